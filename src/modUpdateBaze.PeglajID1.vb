' Gives the header rows of several document tables new IDs built from each document's own fields,
' and points their item tables at those IDs. PeglajID1 first checks a per-user registry flag. It
' then compares a version stored in the registry with Config.VerzijaDB and returns early unless
' the stored one is lower. Each region runs on one SqlCommand in the same order: drop the item
' foreign keys and the header key, copy every header under its new ID marked 'aaa', repoint items
' through the old ID kept in UserLast, delete the old rows, and restore the constraints. A failing
' region shows its error and the next region still runs, but the completion flag is then not
' saved.
Imports System.Data.SqlClient
Imports DevExpress.XtraEditors

Partial Module modUpdateBaze

#Region "31.03.2015 update 1.04.14 u 31.03.15 i 123"
    ''' <summary>
    ''' mServer and mBaza are used only to build the registry value name (LastVer + server +
    ''' database) that holds the last version. Every SQL statement after the version test runs on
    ''' myConnection together with the module's mTransaction. The Config read goes through
    ''' SelectResult and does not receive myConnection.
    ''' </summary>
    Sub PeglajID1(ByVal mServer As String, ByVal mBaza As String, Optional ByVal myConnection As SqlConnection = Nothing)
        Dim MyCommand As SqlCommand
        ' "1" is written at the very end, and only after a run in which no region failed. Once it
        ' is set, every later call returns here at once, whatever server or database it is given.
        If GetSetting("Bratenex", "UpdateID", "UpdateID", "0") = "1" Then
            Exit Sub
        End If
        ' The Split calls below replace these arrays with their own string arrays, so the declared
        ' size of two plays no part.
        Dim mVerzijaBaze(1), mVerzijaNoviID(1), mVerzijaDB(1) As Object
        Try
            Dim PromjenaVerzije As Boolean
            PromjenaVerzije = False
            Dim mTable As DataTable
            mTable = Nothing


            ' Only the first row of Config is read. An empty table makes Rows(0) throw, and the
            ' Catch below turns that into a message and an early return, before any schema change.
            mTable = SelectResult("Select VerzijaDB from Config", False, Nothing)

            ' VerzijaDB must hold two comma-separated parts. Only the first part, split on '-',
            ' takes part in the version test. Without a comma, index 1 does not exist, the next
            ' line throws, and the Catch is taken.
            mVerzijaBaze = Split(mTable.Rows(0)("VerzijaDB"), ",")
            ' A first part such as "1-05" gives mVerzijaDB = {"1", "05"}: a major piece at index 0
            ' and a minor piece at index 1. These are compared with the two pieces read from the
            ' registry.
            mVerzijaDB = Split(mVerzijaBaze(0), "-")
            mVerzijaNoviID = Split(mVerzijaBaze(1), "-")


            Dim mServerDB As String
            Dim mBazaDB As String
            Dim mVer1, mVer2 As String

            mServerDB = mServer
            mBazaDB = mBaza
            mVer1 = ""
            mVer2 = ""
            ' This is the first character position for the scan. Mid counts positions from 1.
            Dim brojacslova As Integer : brojacslova = 1

            Dim kraj1, kraj2 As Integer
            ' kraj1 first holds the length of the stored LastVer text and then becomes the loop
            ' counter. A For bound is evaluated once, so reusing the variable does not change the
            ' number of passes. An absent setting has length 0, so the loop body never runs.
            kraj1 = Len(GetSetting(myEXEname, "Temp", "LastVer" & (mServerDB & mBazaDB).ToString, ""))
            ' Characters before the first '.' are collected into mVer2. At that '.', the inner
            ' loop collects the characters up to the next '.' into mVer1, and the scan ends. For
            ' "1.04.14", mVer2 = "1" and mVer1 = "04". Anything after the second dot is never
            ' looked at.
            For kraj1 = brojacslova To kraj1
                If Mid(GetSetting(myEXEname, "Temp", "LastVer" & (mServerDB & mBazaDB).ToString, ""), kraj1, 1) = "." Then
                    kraj2 = Len(GetSetting(myEXEname, "Temp", "LastVer" & (mServerDB & mBazaDB).ToString, ""))
                    ' The upper bound is the length of the value, read once. For "1.04.14" that is
                    ' 7, so positions from 3 are read, and the '.' at 5 ends the loop.
                    For kraj2 = kraj1 + 1 To kraj2
                        If Mid(GetSetting(myEXEname, "Temp", "LastVer" & (mServerDB & mBazaDB).ToString, ""), kraj2, 1) = "." Then
                            Exit For
                        End If
                        mVer1 = mVer1 & Mid(GetSetting(myEXEname, "Temp", "LastVer" & (mServerDB & mBazaDB).ToString, ""), kraj2, 1)
                    Next
                    ' This leaves the outer scan as soon as the second piece has been read, so
                    ' later characters are ignored.
                    Exit For
                End If
                ' This is reached only for characters before the first dot. A value with no dot at
                ' all, such as "7", ends up entirely in mVer2.
                mVer2 = mVer2 & Mid(GetSetting(myEXEname, "Temp", "LastVer" & (mServerDB & mBazaDB).ToString, ""), kraj1, 1)
            Next
            ' An absent setting leaves both pieces empty, and a dot-free one leaves mVer1 empty.
            ' Each empty piece becomes 0, held as the string "0", so the comparison below always
            ' has a value on both sides.
            If mVer1 = "" Then mVer1 = 0
            If mVer2 = "" Then mVer2 = 0

            ' The update is needed when the stored major piece is below the database's, or is
            ' equal to it with a lower minor piece. With LastVer "1.04.14" and VerzijaDB starting
            ' "1-05", "1" equals "1" and "04" is below "05", so the work runs. With "1-04" it does
            ' not. And and Or evaluate both sides, so mVerzijaDB(1) is always read. A first part
            ' without '-' therefore throws into the Catch.
            If mVer2 < mVerzijaDB(0) _
                        Or (mVer2 = mVerzijaDB(0) And mVer1 < mVerzijaDB(1)) Then
                PromjenaVerzije = True
            End If
            ' When the stored version is equal or higher, nothing in the database is touched and
            ' the completion flag is not written.
            If Not PromjenaVerzije Then
                Exit Sub
            End If

        Catch ex As Exception
            ' Any failure while reading or splitting the versions is shown here. The routine then
            ' ends before the first ALTER or UPDATE. The flag stays unset, so the next call
            ' repeats the check.
            XtraMessageBox.Show(ex.Message, "Update DB", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        Dim mSQL As String = ""
        ' Each region's Catch sets this. It only decides whether the completion flag is saved at
        ' the end. It does not stop the regions that follow.
        Dim mGreska As Boolean = False

        ' Every statement runs on myConnection. With its default Nothing, each ExecuteNonQuery
        ' throws, every region reports its error, and the flag is not written at the end.
        MyCommand = New SqlCommand("", myConnection, mTransaction)
        ' A CommandTimeout of 0 means ADO.NET waits without limit for each statement. Each region
        ' copies and deletes a whole table, and rebuilds its keys.
        MyCommand.CommandTimeout = 0
#Region "PrimkeG"
        ' The steps below depend on their order. Copies can only be inserted once the key is gone.
        ' Items can only be repointed while the copies still carry the old ID in UserLast and the
        ' 'aaa' marker. The key can only return after the old rows are deleted. If any statement
        ' throws, the rest of this region is skipped and control passes to the next region.
        Try

            '1 Brisanje veze
            mSQL = " IF  EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_PrimkeT_PrimkeG]') AND parent_object_id = OBJECT_ID(N'[dbo].[PrimkeT]')) ALTER TABLE [dbo].[PrimkeT] DROP CONSTRAINT [FK_PrimkeT_PrimkeG]"
            ' Both foreign keys that reference PrimkeG go first, because SQL Server refuses to
            ' drop a primary key that a foreign key still references. The IF EXISTS tests make
            ' each drop do nothing when the constraint is already absent.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()


            '2 Brisanje veze
            mSQL = " IF  EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_PrimkeS_PrimkeG]') AND parent_object_id = OBJECT_ID(N'[dbo].[PrimkeS]')) ALTER TABLE [dbo].[PrimkeS] DROP CONSTRAINT [FK_PrimkeS_PrimkeG]"
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            '3 Brisanje primARY KEY
            mSQL = " IF  EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[PrimkeG]') AND name = N'PK_PrimkeG') ALTER TABLE [dbo].[PrimkeG] DROP CONSTRAINT [PK_PrimkeG]"
            ' With the primary key gone, a copy may receive an ID that an old row still holds, and
            ' the insert is not refused. The old rows are deleted before the key is created again.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            '04 GLAVA

            mSQL = " UPDATE PrimkeG set UserLast='', UserStorno=''"
            ' This leaves '' in both columns of every header. Later steps rely on it: the copies
            ' are told apart by UserStorno = 'aaa', and the delete keeps only rows where
            ' UserStorno is 'aaa'. A NULL UserStorno would pass neither test.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            ' The new ID is built as text: MT, then the last two digits of Godina, then a
            ' warehouse digit ('U' 0, 'T' 1, any other value 2), then BrojPrimke padded with zeros
            ' to 10 places by STR and REPLACE. MT 5, Godina 2015, VrstaSkladista 'T' and
            ' BrojPrimke 123 give '5' + '15' + '1' + '0000000123' = 51510000000123. UserLast
            ' receives the old ID and UserStorno the marker 'aaa'. Every other column is copied as
            ' it is.
            mSQL = " SET IDENTITY_INSERT PrimkeG ON; INSERT INTO PrimkeG " & _
           "           (ID, [MT]            ,[Godina]            ,[BrojPrimke]            ,[Datum]            ,[PartnerID]            ,[Otpremnica]            ,[Racun]            ,[Zakljuceno]            ,[Storno]            ,[VrstaSkladista]            ,[UserOrg]            ,[DatumOrg]            ,[UserLast]            ,[DatumLast]            ,[UserZaklj]            ,[DatumZaklj]            ,[UserStorno]            ,[DatumStorno]            ,[ExportZaklj]            ,[ExportStorno]            ,[Z]            ,[RealDatumZaklj]            ,[RealDatumStorno]            ,[DatumOtklj]            ,[UserOtklj]            ,[VanjskiID]            ,[InfokomStatus]) " & _
           "Select CAST(MT AS nvarchar) + substring(CAST(Godina AS nvarchar),3,2)+ case when VrstaSkladista='U' then '0' when VrstaSkladista='T' then '1' else '2' end + REPLACE(STR(BrojPrimke, 10), SPACE(1), '0') " & _
           "            ,MT            ,Godina            ,BrojPrimke            ,Datum           ,PartnerID            ,Otpremnica            ,Racun            ,Zakljuceno            ,Storno            ,VrstaSkladista            ,UserOrg            ,DatumOrg            ,ID            ,DatumLast            ,UserZaklj            ,DatumZaklj            ,'aaa'            ,DatumStorno            ,ExportZaklj            ,ExportStorno            ,Z            ,RealDatumZaklj            ,RealDatumStorno            ,DatumOtklj            ,UserOtklj            ,VanjskiID            ,InfokomStatus " & _
           "            from PrimkeG; " & _
           "           SET IDENTITY_INSERT PrimkeG OFF"

            ' The SELECT reads only the rows that existed before this statement, so each old
            ' header yields exactly one copy. The new rows are not copied again.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()
            '5 SADA VEZU U STAVKAMA MORAM POPRAVITI
            'FK_PrimkeS_PrimkeG
            mSQL = " UPDATE " & _
      "     PrimkeS  " & _
 "        SET " & _
  "          PrimkeS.idglave = PrimkeG.ID " & _
 "     FROM " & _
  "        PrimkeG  " & _
  "          INNER JOIN " & _
   "          PrimkeS  ON" & _
    "            PrimkeS.idglave = PrimkeG.UserLast" & _
    " where PrimkeG.UserStorno='aaa'"
            ' Each PrimkeS row whose idglave equals a copy's UserLast, which is the old header ID,
            ' takes the copy's new ID. For example, every item that had idglave 42 moves to
            ' 51510000000123. The WHERE limits the join to the copies, because the old rows now
            ' have '' in UserLast.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            mSQL = " UPDATE " & _
     " PrimkeT  " & _
 "      SET " & _
  "        PrimkeT.id = PrimkeG.ID " & _
 "    FROM " & _
  "      PrimkeG  " & _
  "        INNER JOIN " & _
   "        PrimkeT  ON" & _
    "          PrimkeT.id = PrimkeG.UserLast" & _
    " where PrimkeG.UserStorno='aaa'"
            ' PrimkeT refers to the header through its own id column, which is the column
            ' FK_PrimkeT_PrimkeG uses. It is rewritten in the same way.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            'deleteanje zapisa kojima UserStorno nije aaa
            mSQL = " delete from PrimkeG where UserStorno<>'aaa'"
            ' This removes every row that does not carry 'aaa', which is all the old rows. One row
            ' per document is left, under its new ID.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            ' This clears the marker. UserLast is left holding the old ID of each header.
            mSQL = " update PrimkeG set UserStorno=''"
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()


            ' The clustered key can only be built when every composed ID is unique. Two headers
            ' equal in MT, year digits, warehouse and number would make this statement throw.
            mSQL = " ALTER TABLE [dbo].[PrimkeG] ADD  CONSTRAINT [PK_PrimkeG] PRIMARY KEY CLUSTERED " & _
           " ( " & _
           "	[ID] ASC" & _
           ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, SORT_IN_TEMPDB = OFF, IGNORE_DUP_KEY = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]"


            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            '6
            mSQL = " ALTER TABLE [dbo].[PrimkeS]  WITH NOCHECK ADD  CONSTRAINT [FK_PrimkeS_PrimkeG] FOREIGN KEY([IDGlave])" & _
" REFERENCES [dbo].[PrimkeG] ([ID])" & _
          " ALTER TABLE [dbo].[PrimkeS] CHECK CONSTRAINT [FK_PrimkeS_PrimkeG]"

            ' WITH NOCHECK adds the key without testing the rows already in PrimkeS. The CHECK
            ' CONSTRAINT that follows enables it, so later inserts and updates are tested.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            ' WITH CHECK tests every existing PrimkeT row. A row whose id matches no header makes
            ' this throw, and the region reports an error.
            mSQL = " ALTER TABLE [dbo].[PrimkeT]  WITH CHECK ADD  CONSTRAINT [FK_PrimkeT_PrimkeG] FOREIGN KEY([ID])" & _
" REFERENCES [dbo].[PrimkeG] ([ID])" & _
" ALTER TABLE [dbo].[PrimkeT] CHECK CONSTRAINT [FK_PrimkeT_PrimkeG]"

            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

        Catch ex As Exception
            mGreska = True
            ' The message names the table group and the failing statement's error. The next region
            ' still starts, and mGreska keeps the completion flag from being saved.
            XtraMessageBox.Show("GREŠKA PRI UPDATE ID PRIMKE" + vbCrLf + ex.Message, "UPDATE ID", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
#End Region

#Region "MEDJUSKLADISTE"
        ' This region follows the same order for MedjusklG. The composed ID also depends on Ulaz,
        ' and only MedjusklS refers to these headers.
        Try

            '1 Brisanje veze
            mSQL = "IF  EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_MedjusklS_MedjusklG]') AND parent_object_id = OBJECT_ID(N'[dbo].[MedjusklS]')) ALTER TABLE [dbo].[MedjusklS] DROP CONSTRAINT [FK_MedjusklS_MedjusklG]"
            ' MedjusklS is the only table whose foreign key to MedjusklG is dropped and later
            ' restored in this region.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            '3 Brisanje primARY KEY
            mSQL = "IF  EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[MedjusklG]') AND name = N'PK_MedjusklG') ALTER TABLE [dbo].[MedjusklG] DROP CONSTRAINT [PK_MedjusklG]"
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            '04 GLAVA

            mSQL = " UPDATE MedjusklG set UserLast='', UserStorno=''"
            ' Blanking both columns means the old rows fail the UserStorno = 'aaa' tests. The
            ' delete below then removes them.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()


            '''''''''''''''''''''''''''''''''''''ULAZNA
            mSQL = " SET IDENTITY_INSERT MedjusklG ON " & _
         "INSERT INTO [MedjusklG] " & _
           "           (ID,[Otpremno] " & _
         "         ,[Dopremno]            ,[Datum]            ,[Godina]            ,[RbMedjuskl]            ,[Napomena]            ,[VrstaSkladista]            ,[Ulaz]            ,[Storno]            ,[Zakljuceno]            ,[UserOrg]            ,[DatumOrg]            ,[UserLast]            ,[DatumLast]            ,[UserZaklj]            ,[DatumZaklj]            ,[UserStorno]            ,[DatumStorno]            ,[ExportZaklj]            ,[ExportStorno]            ,[Z]            ,[IDOrg]            ,[RealDatumZaklj]            ,[RealDatumStorno]            ,[SmartCommStatus]) " & _
           " Select REPLACE(STR(medjusklg.dopremno, 5), SPACE(1), '0') " & _
           "  + substring(convert(varchar,Medjusklg.Godina),3,2) + " & _
               " case when MedjusklG.Ulaz=0 then '0' else '1' end + " & _
           " case when MedjusklG.VrstaSkladista='U' then '0' when MedjusklG.VrstaSkladista='T' then '1' else '2' end + " & _
           " REPLACE(STR(medjusklg.RbMedjuskl, 9), SPACE(1), '0') " & _
           "            ,Otpremno            ,Dopremno            ,Datum            ,Godina            ,RbMedjuskl            ,Napomena            ,VrstaSkladista            ,Ulaz            ,Storno            ,Zakljuceno            ,UserOrg            ,DatumOrg            ,ID            ,DatumLast            ,UserZaklj            ,DatumZaklj            ,'aaa'            ,DatumStorno            ,ExportZaklj            ,ExportStorno            ,Z            ,IDOrg            ,RealDatumZaklj            ,RealDatumStorno            ,SmartCommStatus " & _
           "            from MedjusklG where Ulaz=1 " & _
           "           SET IDENTITY_INSERT MedjusklG OFF"

            ' This copies the rows with Ulaz = 1. The ID is Dopremno padded to 5 digits, the year
            ' digits, '1', a warehouse digit, and RbMedjuskl padded to 9. Dopremno 12, Godina
            ' 2015, 'U' and RbMedjuskl 7 give '00012' + '15' + '1' + '0' + '000000007'. Stored as
            ' a number in the identity column, that becomes 121510000000007.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()
            '''''''''''''''''''''''''''''''''''''IZLAZNA

            mSQL = " SET IDENTITY_INSERT MedjusklG ON " & _
         "INSERT INTO [MedjusklG] " & _
           "           (ID,[Otpremno] " & _
         "         ,[Dopremno]            ,[Datum]            ,[Godina]            ,[RbMedjuskl]            ,[Napomena]            ,[VrstaSkladista]            ,[Ulaz]            ,[Storno]            ,[Zakljuceno]            ,[UserOrg]            ,[DatumOrg]            ,[UserLast]            ,[DatumLast]            ,[UserZaklj]            ,[DatumZaklj]            ,[UserStorno]            ,[DatumStorno]            ,[ExportZaklj]            ,[ExportStorno]            ,[Z]            ,[IDOrg]            ,[RealDatumZaklj]            ,[RealDatumStorno]            ,[SmartCommStatus]) " & _
           " Select REPLACE(STR(medjusklg.otpremno, 5), SPACE(1), '0') " & _
           "  + substring(convert(varchar,Medjusklg.Godina),3,2) + " & _
               " case when MedjusklG.Ulaz=0 then '0' else '1' end + " & _
           " case when MedjusklG.VrstaSkladista='U' then '0' when MedjusklG.VrstaSkladista='T' then '1' else '2' end + " & _
           " REPLACE(STR(medjusklg.RbMedjuskl, 9), SPACE(1), '0') " & _
           "            ,Otpremno            ,Dopremno            ,Datum            ,Godina            ,RbMedjuskl            ,Napomena            ,VrstaSkladista            ,Ulaz            ,Storno            ,Zakljuceno            ,UserOrg            ,DatumOrg            ,ID            ,DatumLast            ,UserZaklj            ,DatumZaklj            ,'aaa'            ,DatumStorno            ,ExportZaklj            ,ExportStorno            ,Z            ,IDOrg            ,RealDatumZaklj            ,RealDatumStorno            ,SmartCommStatus " & _
           "            from MedjusklG where Ulaz=0 " & _
           "           SET IDENTITY_INSERT MedjusklG OFF"

            ' This copies the rows with Ulaz = 0, using Otpremno for the first five digits and '0'
            ' as the direction digit. Otpremno 3, Godina 2015, 'T' and RbMedjuskl 7 give
            ' 31501000000007. A header whose Ulaz is neither 0 nor 1 is copied by neither insert,
            ' so the delete below removes it without a replacement.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()


            '5 SADA VEZU U STAVKAMA MORAM POPRAVITI
            'FK_MedjusklS_MedjusklG
            mSQL = " UPDATE " & _
      "     MedjusklS  " & _
 "        SET " & _
  "          MedjusklS.idglave = MedjusklG.ID " & _
 "     FROM " & _
  "        MedjusklG  " & _
  "          INNER JOIN " & _
   "          MedjusklS  ON" & _
    "            MedjusklS.idglave = MedjusklG.UserLast" & _
    " where MedjusklG.UserStorno='aaa'"
            ' Both inserts mark their copies with 'aaa', so this single update moves the items of
            ' incoming and outgoing headers alike, through the old ID kept in UserLast.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()


            'deleteanje zapisa kojima UserStorno nije aaa
            mSQL = " delete from MedjusklG where UserStorno<>'aaa'"
            ' This removes the old rows, which still carry '' in UserStorno.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            mSQL = " update MedjusklG set UserStorno=''"
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()


            ' The key is created only after the old rows are gone. It needs every composed ID to
            ' be unique.
            mSQL = " ALTER TABLE [dbo].[MedjusklG] ADD  CONSTRAINT [PK_MedjusklG] PRIMARY KEY CLUSTERED" & _
"([ID] ASC" & _
")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, SORT_IN_TEMPDB = OFF, IGNORE_DUP_KEY = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]"


            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()
            '6
            mSQL = " ALTER TABLE [dbo].[MedjusklS]  WITH NOCHECK ADD  CONSTRAINT [FK_MedjusklS_MedjusklG]" & _
" FOREIGN KEY([IDGlave])" & _
" REFERENCES [dbo].[MedjusklG] ([ID])" & _
" ALTER TABLE [dbo].[MedjusklS] CHECK CONSTRAINT [FK_MedjusklS_MedjusklG]"

            ' The foreign key is added without testing the existing MedjusklS rows. It is then
            ' enabled for later writes.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

        Catch ex As Exception
            mGreska = True
            ' The next region runs even when this one stopped halfway.
            XtraMessageBox.Show("GREŠKA PRI UPDATE ID MEDJUSKLG" + vbCrLf + ex.Message, "UPDATE ID", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
#End Region

#Region "POVRATG"
        ' This region runs the same sequence for PovratG and its item table PovratS.
        Try

            '1 Brisanje veze
            mSQL = " IF  EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_PovratS_PovratG]') AND parent_object_id = OBJECT_ID(N'[dbo].[PovratS]')) ALTER TABLE [dbo].[PovratS] DROP CONSTRAINT [FK_PovratS_PovratG]"
            ' The foreign key from PovratS must go before PK_PovratG can be dropped.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()


            '3 Brisanje primARY KEY
            mSQL = " IF  EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[PovratG]') AND name = N'PK_PovratG') ALTER TABLE [dbo].[PovratG] DROP CONSTRAINT [PK_PovratG]"
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            '04 GLAVA

            mSQL = " UPDATE PovratG set UserLast='', UserStorno=''"
            ' This blanks the columns so that, after the insert, the marker 'aaa' tells the copies
            ' apart from the old rows.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            ' The ID is MT, the year digits, a warehouse digit and BrojPovrata padded to 10
            ' places. MT is not padded, so MT 12, Godina 2014, 'U' and BrojPovrata 7 give '12' +
            ' '14' + '0' + '0000000007' = 121400000000007. That is one digit longer than the same
            ' document with MT 5.
            mSQL = " SET IDENTITY_INSERT PovratG ON " & _
           "INSERT INTO [PovratG] " & _
           "           (ID,[MT] " & _
           "           ,[Godina] " & _
           "           ,[BrojPovrata] " & _
           "           ,[Datum] " & _
           "           ,[PartnerID] " & _
           "           ,[Napomena] " & _
           "           ,[Zakljuceno] " & _
           "           ,[Storno] " & _
           "           ,[VrstaSkladista] " & _
           "           ,[UserOrg] " & _
           "           ,[DatumOrg] " & _
           "           ,[UserLast] " & _
           "           ,[DatumLast] " & _
           "           ,[UserZaklj] " & _
           "           ,[DatumZaklj] " & _
           "           ,[UserStorno] " & _
           "           ,[DatumStorno] " & _
           "           ,[ExportZaklj] " & _
           "           ,[ExportStorno] " & _
           "           ,[Z] " & _
           "           ,[RealDatumZaklj] " & _
           "           ,[RealDatumStorno] " & _
           "           ,[InfokomStatus] " & _
           "           ,[DatumOtklj] " & _
           "           ,[UserOtklj] " & _
           "           ,[VanjskiID] " & _
           "           ,[OdjavaProdaje] " & _
           "           ,[PeriodOdjaveProdajeOd] " & _
           "           ,[PeriodOdjaveProdajeDo] " & _
           "           ,[DatumOdjaveProdaje] " & _
           "    )" & _
    " Select CAST(MT AS nvarchar) + substring(CAST(Godina AS nvarchar),3,2)+ case when VrstaSkladista='U' then '0' when VrstaSkladista='T' then '1' else '2' end + REPLACE(STR(BrojPovrata, 10), SPACE(1), '0') " & _
           "            ,MT            ,Godina            ,BrojPovrata            ,Datum            ,PartnerID            ,Napomena            ,Zakljuceno            ,Storno            ,VrstaSkladista            ,UserOrg            ,DatumOrg            ,ID            ,DatumLast            ,UserZaklj            ,DatumZaklj            ,'aaa'            ,DatumStorno            ,ExportZaklj            ,ExportStorno            ,Z            ,RealDatumZaklj            ,RealDatumStorno            ,InfokomStatus            ,DatumOtklj            ,UserOtklj            ,VanjskiID            ,OdjavaProdaje            ,PeriodOdjaveProdajeOd            ,PeriodOdjaveProdajeDo            ,DatumOdjaveProdaje " & _
           "           from PovratG " & _
           "           SET IDENTITY_INSERT PovratG OFF"

            ' ID comes first in the column list and receives the composed value. The old ID goes
            ' into UserLast, at the position where the SELECT list names ID.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            '5 SADA VEZU U STAVKAMA MORAM POPRAVITI
            'FK_PovratS_PovratG
            mSQL = " UPDATE " & _
                  "     PovratS  " & _
             "        SET " & _
              "          PovratS.idglave = PovratG.ID " & _
             "     FROM " & _
              "        PovratG  " & _
              "          INNER JOIN " & _
               "          PovratS  ON" & _
                "            PovratS.idglave = PovratG.UserLast" & _
                " where PovratG.UserStorno='aaa'"
            ' This moves each PovratS item from its old header ID, found through UserLast, to the
            ' new one.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()


            'deleteanje zapisa kojima UserStorno nije aaa
            mSQL = " delete from PovratG where UserStorno<>'aaa'"
            ' This leaves only the copies in PovratG.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            mSQL = " update PovratG set UserStorno=''"
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            ' The key is rebuilt over the new IDs and requires that none of them repeat.
            mSQL = " ALTER TABLE [dbo].[PovratG] ADD  CONSTRAINT [PK_PovratG] PRIMARY KEY CLUSTERED " & _
           " ( " & _
           "	[ID] ASC" & _
           ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, SORT_IN_TEMPDB = OFF, IGNORE_DUP_KEY = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]"


            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            '6
            mSQL = " ALTER TABLE [dbo].[PovratS]  WITH NOCHECK ADD  CONSTRAINT [FK_PovratS_PovratG] FOREIGN KEY([IDGlave])" & _
" REFERENCES [dbo].[PovratG] ([ID])" & _
" ALTER TABLE [dbo].[PovratS] CHECK CONSTRAINT [FK_PovratS_PovratG]"

            ' The foreign key is added without testing the existing PovratS rows, then enabled.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()


        Catch ex As Exception
            mGreska = True
            ' A failure here sets mGreska, so the completion flag is not saved, and the next
            ' region still runs.
            XtraMessageBox.Show("GREŠKA PRI UPDATE ID POVRAT" + vbCrLf + ex.Message, "UPDATE ID", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
#End Region

#Region "OTPIS"
        'OtpisG
        Try

            '1 Brisanje veze
            mSQL = " IF  EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_OtpisS_OtpisG]') AND parent_object_id = OBJECT_ID(N'[dbo].[OtpisS]')) ALTER TABLE [dbo].[OtpisS] DROP CONSTRAINT [FK_OtpisS_OtpisG]"
            ' The foreign key from OtpisS is dropped before the key it references.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()


            '3 Brisanje primARY KEY
            mSQL = " IF  EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[OtpisG]') AND name = N'PK_OtpisG') ALTER TABLE [dbo].[OtpisG] DROP CONSTRAINT [PK_OtpisG]"
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            '04 GLAVA

            mSQL = " UPDATE OtpisG set UserLast='', UserStorno=''"
            ' This blanks the columns so the old rows fail the 'aaa' tests later on.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            ' The column list starts with Godina and then MT, and the SELECT list follows the same
            ' order. The ID text still begins with MT. MT 3, Godina 2015, a VrstaSkladista other
            ' than 'U' or 'T', and BrojOtpisa 45 give '3' + '15' + '2' + '0000000045' =
            ' 31520000000045.
            mSQL = " SET IDENTITY_INSERT OtpisG ON " & _
           "INSERT INTO OtpisG " & _
           "           (ID,[Godina] " & _
           "           ,[MT] " & _
           "           ,[BrojOtpisa] " & _
           "           ,[Datum] " & _
           "           ,[Napomena] " & _
           "           ,[Zakljuceno] " & _
           "           ,[Storno] " & _
           "           ,[VrstaSkladista] " & _
           "           ,[UserOrg] " & _
           "           ,[DatumOrg] " & _
           "           ,[UserLast] " & _
           "           ,[DatumLast] " & _
           "           ,[UserZaklj] " & _
           "           ,[DatumZaklj] " & _
           "           ,[UserStorno] " & _
           "           ,[DatumStorno] " & _
           "           ,[ExportZaklj] " & _
           "           ,[ExportStorno] " & _
           "           ,[Z] " & _
           "           ,[RealDatumZaklj] " & _
           "           ,[RealDatumStorno])" & _
    " Select CAST(MT AS nvarchar) + substring(CAST(Godina AS nvarchar),3,2)+ case when VrstaSkladista='U' then '0' when VrstaSkladista='T' then '1' else '2' end + REPLACE(STR(BrojOtpisa, 10), SPACE(1), '0') " & _
           "            ,Godina            ,MT            ,BrojOtpisa            ,Datum            ,Napomena            ,Zakljuceno            ,Storno            ,VrstaSkladista            ,UserOrg            ,DatumOrg            ,ID            ,DatumLast            ,UserZaklj            ,DatumZaklj            ,'aaa'            ,DatumStorno            ,ExportZaklj            ,ExportStorno            ,Z            ,RealDatumZaklj            ,RealDatumStorno " & _
           "            from OtpisG " & _
           "           SET IDENTITY_INSERT OtpisG OFF"

            ' This inserts one copy per existing OtpisG row, with UserLast holding the old ID and
            ' UserStorno holding 'aaa'.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()


            '5 SADA VEZU U STAVKAMA MORAM POPRAVITI
            'FK_OtpisS_OtpisG
            mSQL = " UPDATE " & _
                  "     OtpisS  " & _
             "        SET " & _
              "          OtpisS.idglave = OtpisG.ID " & _
             "     FROM " & _
              "        OtpisG  " & _
              "          INNER JOIN " & _
               "          OtpisS  ON" & _
                "            OtpisS.idglave = OtpisG.UserLast" & _
                " where OtpisG.UserStorno='aaa'"
            ' This moves each OtpisS item to the new ID of the header whose old ID it held.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()


            'deleteanje zapisa kojima UserStorno nije aaa
            mSQL = " delete from OtpisG where UserStorno<>'aaa'"
            ' This deletes the old rows, which carry '' rather than 'aaa'.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            mSQL = " update OtpisG set UserStorno=''"
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()


            ' The key is rebuilt only after the old rows are gone, and the IDs must be unique for
            ' it to succeed.
            mSQL = " ALTER TABLE [dbo].[OtpisG] ADD  CONSTRAINT [PK_OtpisG] PRIMARY KEY CLUSTERED " & _
           " ( " & _
           "	[ID] ASC" & _
           ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, SORT_IN_TEMPDB = OFF, IGNORE_DUP_KEY = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]"


            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            '6
            mSQL = " ALTER TABLE [dbo].[OtpisS]  WITH NOCHECK ADD  CONSTRAINT [FK_OtpisS_OtpisG] FOREIGN KEY([IDGlave])" & _
" REFERENCES [dbo].[OtpisG] ([ID])" & _
" ALTER TABLE [dbo].[OtpisS] CHECK CONSTRAINT [FK_OtpisS_OtpisG]"

            ' The foreign key is added without testing the existing OtpisS rows, then enabled.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()


        Catch ex As Exception
            mGreska = True
            XtraMessageBox.Show("GREŠKA PRI UPDATE ID OTPIS" + vbCrLf + ex.Message, "UPDATE ID", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
#End Region

#Region "ZAPISNIK"
        'ZapisnikG
        Try

            '1 Brisanje veze
            mSQL = " IF  EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_ZapisnikS_ZapisnikG]') AND parent_object_id = OBJECT_ID(N'[dbo].[ZapisnikS]')) ALTER TABLE [dbo].[ZapisnikS] DROP CONSTRAINT [FK_ZapisnikS_ZapisnikG]"
            ' ZapisnikS refers to its header through IDZapisnika rather than an idglave column.
            ' That column is used both in the repointing update and in the restored foreign key.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()


            '3 Brisanje primARY KEY
            mSQL = " IF  EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[ZapisnikG]') AND name = N'PK_ZapisnikG') ALTER TABLE [dbo].[ZapisnikG] DROP CONSTRAINT [PK_ZapisnikG]"
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            '04 GLAVA

            mSQL = " UPDATE ZapisnikG set UserLast='', UserStorno=''"
            ' This blanks the columns so that only the copies will carry 'aaa' after the insert.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            ' The ID is MT, the year digits, a warehouse digit and BrojZapisnika padded to 10
            ' places. DokumentUzrokID is copied unchanged like every other column.
            mSQL = " SET IDENTITY_INSERT ZapisnikG ON " & _
           "INSERT INTO ZapisnikG " & _
           "           (ID,[MT] " & _
           "           ,[Godina] " & _
           "           ,[BrojZapisnika] " & _
           "           ,[Datum] " & _
           "           ,[DokumentUzrokVrsta] " & _
           "           ,[DokumentUzrokID] " & _
           "           ,[Zakljuceno] " & _
           "           ,[Storno] " & _
           "           ,[VrstaSkladista] " & _
           "           ,[UserOrg] " & _
           "           ,[DatumOrg] " & _
           "           ,[UserLast] " & _
           "           ,[DatumLast] " & _
           "           ,[UserZaklj] " & _
           "           ,[DatumZaklj] " & _
           "           ,[UserStorno] " & _
           "           ,[DatumStorno] " & _
           "           ,[ExportZaklj] " & _
           "           ,[ExportStorno] " & _
           "           ,[Z] " & _
           "           ,[RealDatumZaklj] " & _
           "           ,[RealDatumStorno] " & _
           "           ,[RucnoKreiran] )" & _
    " Select CAST(MT AS nvarchar) + substring(CAST(Godina AS nvarchar),3,2)+ case when VrstaSkladista='U' then '0' when VrstaSkladista='T' then '1' else '2' end + REPLACE(STR(BrojZapisnika, 10), SPACE(1), '0') " & _
           "            ,MT            ,Godina            ,BrojZapisnika            ,Datum            ,DokumentUzrokVrsta            ,DokumentUzrokID            ,Zakljuceno            ,Storno            ,VrstaSkladista            ,UserOrg            ,DatumOrg            ,ID            ,DatumLast            ,UserZaklj            ,DatumZaklj            ,'aaa'            ,DatumStorno            ,ExportZaklj            ,ExportStorno            ,Z            ,RealDatumZaklj            ,RealDatumStorno            ,RucnoKreiran " & _
           "            from ZapisnikG " & _
           "           SET IDENTITY_INSERT ZapisnikG OFF"

            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()
            '5 SADA VEZU U STAVKAMA MORAM POPRAVITI
            'FK_ZapisnikS_ZapisnikG
            mSQL = " UPDATE " & _
                  "     ZapisnikS  " & _
             "        SET " & _
              "          ZapisnikS.IDZapisnika = Zapisnikg.ID " & _
             "     FROM " & _
              "        Zapisnikg  " & _
              "          INNER JOIN " & _
               "          ZapisnikS  ON" & _
                "            ZapisnikS.IDZapisnika = Zapisnikg.UserLast" & _
                " where Zapisnikg.UserStorno='aaa'"
            ' This moves each ZapisnikS row from the old header ID, held in UserLast, to the new
            ' one.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            ' This deletes the old rows. After it, only the marked copies remain.
            mSQL = " delete from Zapisnikg where UserStorno<>'aaa'"
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            mSQL = " update Zapisnikg set UserStorno=''"
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()


            ' The key is rebuilt once every ID is the composed one.
            mSQL = " ALTER TABLE [dbo].[ZapisnikG] ADD  CONSTRAINT [PK_ZapisnikG] PRIMARY KEY CLUSTERED " & _
           " ( " & _
           "	[ID] ASC" & _
           ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, SORT_IN_TEMPDB = OFF, IGNORE_DUP_KEY = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]"


            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            '6
            mSQL = " ALTER TABLE [dbo].[ZapisnikS]  WITH NOCHECK ADD  CONSTRAINT [FK_ZapisnikS_ZapisnikG] FOREIGN KEY([IDZapisnika])" & _
" REFERENCES [dbo].[ZapisnikG] ([ID])" & _
" ALTER TABLE [dbo].[ZapisnikS] CHECK CONSTRAINT [FK_ZapisnikS_ZapisnikG]"

            ' The foreign key is added on IDZapisnika without testing the existing rows, then
            ' enabled.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

        Catch ex As Exception
            mGreska = True
            XtraMessageBox.Show("GREŠKA PRI UPDATE ID ZAPISNIK" + vbCrLf + ex.Message, "UPDATE ID", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
#End Region

#Region "VPR"
        'VPRGLavA
        Try

            '1 Brisanje veze
            mSQL = " IF  EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_VPRStavke_VPRGlava]') AND parent_object_id = OBJECT_ID(N'[dbo].[VPRStavke]')) ALTER TABLE [dbo].[VPRStavke] DROP CONSTRAINT [FK_VPRStavke_VPRGlava]"
            ' The foreign key from VPRStavke is dropped so that PK_VPRGlava can be dropped next.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()


            '3 Brisanje primARY KEY
            mSQL = " IF  EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[VPRGlava]') AND name = N'PK_VPRGlava') ALTER TABLE [dbo].[VPRGlava] DROP CONSTRAINT [PK_VPRGlava]"
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            '3.5 Brisanje indeksa

            mSQL = " IF  EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[VPRGlava]') AND name = N'IX_VPRGlava') DROP INDEX [IX_VPRGlava] ON [dbo].[VPRGlava] WITH ( ONLINE = OFF )"

            ' IX_VPRGlava is unique over Godina, MT, Broj and VrstaSkladista. Each copy repeats
            ' those four values of its old row, so the insert would be refused while the index
            ' exists. The index is created again as step 7, after the old rows are deleted.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()
            '04 GLAVA

            mSQL = " UPDATE VPRGlava set UserLast='', UserStorno=''"
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            ' The ID is MT, the year digits, a warehouse digit and Broj padded to 10 places. MT 1,
            ' Godina 2015, 'T' and Broj 250 give '1' + '15' + '1' + '0000000250' = 11510000000250.
            mSQL = " SET IDENTITY_INSERT VPRGlava ON " & _
           "INSERT INTO [VPRGlava] " & _
           "           (ID,[MT] " & _
           "           ,[Godina] " & _
           "           ,[Broj] " & _
           "           ,[Datum] " & _
           "           ,[PartnerID] " & _
           "           ,[Otpremnica] " & _
           "           ,[Racun] " & _
           "           ,[Zakljuceno] " & _
           "           ,[Storno] " & _
           "           ,[VrstaSkladista] " & _
           "           ,[UserOrg] " & _
           "           ,[DatumOrg] " & _
           "           ,[UserLast] " & _
           "           ,[DatumLast] " & _
           "           ,[UserZaklj] " & _
           "           ,[DatumZaklj] " & _
           "           ,[UserStorno] " & _
           "           ,[DatumStorno] " & _
           "           ,[ExportZaklj] " & _
           "           ,[ExportStorno] " & _
           "           ,[Z] " & _
           "           ,[RealDatumZaklj] " & _
           "           ,[RealDatumStorno] " & _
           "           ,[Napomena] " & _
           "           ,[Dospijece] " & _
           "           ,[BrojFakture] " & _
           "           ,[DatumFakture] " & _
           "           ,[GodinaFakture] " & _
           "           ,[UserFakture] " & _
           "           ,[UserZakljFakture] " & _
           "           ,[DatumZakljFakture] " & _
           "           ,[UserStornoFakture] " & _
           "           ,[DatumStornoFakture] " & _
           "           ,[Valuta] " & _
           "           ,[Tecaj] " & _
           "           ,[Napomena2])" & _
    " Select CAST(MT AS nvarchar) + substring(CAST(Godina AS nvarchar),3,2)+ case when VrstaSkladista='U' then '0' when VrstaSkladista='T' then '1' else '2' end + REPLACE(STR(Broj, 10), SPACE(1), '0') " & _
           "  ,MT            ,Godina            ,Broj            ,Datum            ,PartnerID            ,Otpremnica            ,Racun            ,Zakljuceno            ,Storno            ,VrstaSkladista            ,UserOrg            ,DatumOrg            ,ID            ,DatumLast            ,UserZaklj            ,DatumZaklj            ,'aaa'            ,DatumStorno            ,ExportZaklj            ,ExportStorno            ,Z            ,RealDatumZaklj            ,RealDatumStorno            ,Napomena            ,Dospijece            ,BrojFakture            ,DatumFakture            ,GodinaFakture            ,UserFakture            ,UserZakljFakture            ,DatumZakljFakture            ,UserStornoFakture            ,DatumStornoFakture            ,Valuta            ,Tecaj            ,Napomena2 " & _
           "            from VPRGlava " & _
           "           SET IDENTITY_INSERT VPRGlava OFF"

            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()
            '5 SADA VEZU U STAVKAMA MORAM POPRAVITI
            'FK_VPRStavke_VPRGlava
            mSQL = " UPDATE " & _
      "     VPRStavke  " & _
 "        SET " & _
  "          VPRStavke.ID = VPRGlava.ID " & _
 "     FROM " & _
  "        VPRGlava  " & _
  "          INNER JOIN " & _
   "          VPRStavke  ON" & _
    "            VPRStavke.ID = VPRGlava.UserLast" & _
    " where VPRGlava.UserStorno='aaa'"
            ' VPRStavke holds the header ID in its ID column, so that column is rewritten from the
            ' old ID to the new one.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            ' VPRStavkeValuta is repointed in the same way. No foreign key of that table is
            ' dropped or recreated in this region.
            mSQL = " UPDATE " & _
     " VPRStavkeValuta " & _
 "        SET " & _
  "          VPRStavkeValuta.ID = VPRGlava.ID " & _
 "     FROM " & _
  "        VPRGlava  " & _
  "          INNER JOIN " & _
   "          VPRStavkeValuta  ON" & _
    "            VPRStavkeValuta.ID = VPRGlava.UserLast" & _
    " where VPRGlava.UserStorno='aaa'"
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()


            'deleteanje zapisa kojima UserStorno nije aaa
            mSQL = " delete from VPRGlava where UserStorno<>'aaa'"
            ' This deletes the old rows, so each Godina, MT, Broj and VrstaSkladista combination
            ' again appears once.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            mSQL = " update VPRGlava set UserStorno=''"
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()


            ' The key is rebuilt over the composed IDs.
            mSQL = " ALTER TABLE [dbo].[VPRGlava] ADD  CONSTRAINT [PK_VPRGlava] PRIMARY KEY CLUSTERED " & _
           " ( " & _
           "	[ID] ASC" & _
           ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, SORT_IN_TEMPDB = OFF, IGNORE_DUP_KEY = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]"


            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()
            '6
            mSQL = " ALTER TABLE [dbo].[VPRStavke]  WITH CHECK ADD  CONSTRAINT [FK_VPRStavke_VPRGlava] FOREIGN KEY([ID])" & _
          " REFERENCES [dbo].[VPRGlava] ([ID])" & _
          " ALTER TABLE [dbo].[VPRStavke] CHECK CONSTRAINT [FK_VPRStavke_VPRGlava]"

            ' WITH CHECK tests every existing VPRStavke row against the new keys. An item whose ID
            ' matches no header makes this throw.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            '7
            mSQL = " CREATE UNIQUE NONCLUSTERED INDEX [IX_VPRGlava] ON [dbo].[VPRGlava] " & _
           " ( " & _
           "	[Godina] ASC," & _
           "	[MT] ASC," & _
           "	[Broj] ASC," & _
           "	[VrstaSkladista] ASC" & _
           ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, SORT_IN_TEMPDB = OFF, IGNORE_DUP_KEY = OFF, DROP_EXISTING = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]"

            ' This restores the unique index. It succeeds only if no two remaining headers share
            ' Godina, MT, Broj and VrstaSkladista.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

        Catch ex As Exception
            mGreska = True
            XtraMessageBox.Show("GREŠKA PRI UPDATE ID VPR" + vbCrLf + ex.Message, "UPDATE ID", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
#End Region

#Region "OTPREMNICA"
        'OtpremnicaG
        Try

            '1 Brisanje veze
            mSQL = " IF  EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_OtpremnicaS_OtpremnicaG]') AND parent_object_id = OBJECT_ID(N'[dbo].[OtpremnicaS]')) ALTER TABLE [dbo].[OtpremnicaS] DROP CONSTRAINT [FK_OtpremnicaS_OtpremnicaG]"
            ' The foreign key from OtpremnicaS is dropped before PK_OtpremnicaG.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()


            '3 Brisanje primARY KEY
            mSQL = " IF  EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[OtpremnicaG]') AND name = N'PK_OtpremnicaG') ALTER TABLE [dbo].[OtpremnicaG] DROP CONSTRAINT [PK_OtpremnicaG]"
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            '04 GLAVA

            mSQL = " UPDATE OtpremnicaG set UserLast='', UserStorno=''"
            ' This blanks the columns so the 'aaa' marker identifies the copies alone.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            ' The ID is MT, the year digits, a warehouse digit and Broj padded to 10 places. VPRID
            ' and BrojFakture are copied unchanged with the other columns.
            mSQL = " SET IDENTITY_INSERT OtpremnicaG ON " & _
           "INSERT INTO [OtpremnicaG] " & _
           "           (ID,[MT] " & _
           "           ,[Godina] " & _
           "           ,[Broj] " & _
           "           ,[Datum] " & _
           "           ,[PartnerID] " & _
           "           ,[Napomena] " & _
           "           ,[Zakljuceno] " & _
           "           ,[Storno] " & _
           "           ,[VrstaSkladista] " & _
           "           ,[UserOrg] " & _
           "           ,[DatumOrg] " & _
           "           ,[UserLast] " & _
           "           ,[DatumLast] " & _
           "           ,[UserZaklj] " & _
           "           ,[DatumZaklj] " & _
           "           ,[UserStorno] " & _
           "           ,[DatumStorno] " & _
           "           ,[ExportZaklj] " & _
           "           ,[ExportStorno] " & _
           "           ,[Z] " & _
           "           ,[RealDatumZaklj] " & _
           "           ,[RealDatumStorno] " & _
           "           ,[VPRID] " & _
           "           ,[BrojFakture] " & _
           "           ,[Auto] " & _
           "           ,[Napomena2])" & _
    " Select CAST(MT AS nvarchar) + substring(CAST(Godina AS nvarchar),3,2)+ case when VrstaSkladista='U' then '0' when VrstaSkladista='T' then '1' else '2' end + REPLACE(STR(Broj, 10), SPACE(1), '0') " & _
           "            ,MT            ,Godina            ,Broj            ,Datum            ,PartnerID            ,Napomena            ,Zakljuceno            ,Storno            ,VrstaSkladista            ,UserOrg            ,DatumOrg            ,ID            ,DatumLast            ,UserZaklj            ,DatumZaklj            ,'aaa'            ,DatumStorno            ,ExportZaklj            ,ExportStorno            ,Z            ,RealDatumZaklj            ,RealDatumStorno            ,VPRID            ,BrojFakture            ,Auto            ,Napomena2 " & _
           "            from OtpremnicaG " & _
           "           SET IDENTITY_INSERT OtpremnicaG OFF"

            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()
            '5 SADA VEZU U STAVKAMA MORAM POPRAVITI
            'FK_OtpremnicaS_OtpremnicaG
            mSQL = " UPDATE " & _
      "     OtpremnicaS  " & _
 "        SET " & _
  "          OtpremnicaS.ID = OtpremnicaG.ID " & _
 "     FROM " & _
  "        OtpremnicaG  " & _
  "          INNER JOIN " & _
   "          OtpremnicaS  ON" & _
    "            OtpremnicaS.ID = OtpremnicaG.UserLast" & _
    " where OtpremnicaG.UserStorno='aaa'"
            ' OtpremnicaS uses its ID column for the header, so the column moves from the old ID,
            ' matched through UserLast, to the new one.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()


            'deleteanje zapisa kojima UserStorno nije aaa
            mSQL = " delete from OtpremnicaG where UserStorno<>'aaa'"
            ' This deletes the old rows that do not carry the marker.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            mSQL = " update OtpremnicaG set UserStorno=''"
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()


            ' The key can be rebuilt because the old rows, which might share ID values with
            ' copies, are gone.
            mSQL = " ALTER TABLE [dbo].[OtpremnicaG] ADD  CONSTRAINT [PK_OtpremnicaG] PRIMARY KEY CLUSTERED " & _
           " ( " & _
           "	[ID] ASC" & _
           ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, SORT_IN_TEMPDB = OFF, IGNORE_DUP_KEY = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]"


            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()
            '6

            mSQL = " ALTER TABLE [dbo].[OtpremnicaS]  WITH CHECK ADD  CONSTRAINT [FK_OtpremnicaS_OtpremnicaG] FOREIGN KEY([ID])" & _
" REFERENCES [dbo].[OtpremnicaG] ([ID])" & _
" ALTER TABLE [dbo].[OtpremnicaS] CHECK CONSTRAINT [FK_OtpremnicaS_OtpremnicaG]"

            ' WITH CHECK tests every existing OtpremnicaS row, so an item without a header makes
            ' this throw.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

        Catch ex As Exception
            mGreska = True
            XtraMessageBox.Show("GREŠKA PRI UPDATE ID OTPREMNICA" + vbCrLf + ex.Message, "UPDATE ID", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
#End Region

#Region "INVENTURA"
        'InventuraG
        Try

            '1 Brisanje veze
            mSQL = " IF  EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_InventuraS_InventuraG]') AND parent_object_id = OBJECT_ID(N'[dbo].[InventuraS]')) ALTER TABLE [dbo].[InventuraS] DROP CONSTRAINT [FK_InventuraS_InventuraG]"
            ' The foreign key from InventuraS is dropped before PK_InventuraG.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()


            '3 Brisanje primARY KEY
            mSQL = " IF  EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[InventuraG]') AND name = N'PK_InventuraG') ALTER TABLE [dbo].[InventuraG] DROP CONSTRAINT [PK_InventuraG]"
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            '3.5 Brisanje indeksa

            mSQL = " IF  EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[InventuraG]') AND name = N'IX_InventuraG') DROP INDEX [IX_InventuraG] ON [dbo].[InventuraG] WITH ( ONLINE = OFF )"

            ' IX_InventuraG is unique over MT, Godina, BrInventure, VrstaSkladista and
            ' VrstaInventure, and every copy repeats those values. It is dropped here and rebuilt
            ' as step 7.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()
            '04 GLAVA

            mSQL = " UPDATE InventuraG set UserLast='', UserStorno=''"
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            ' VrstaInventure is placed as text between the warehouse digit and BrInventure, which
            ' is padded to 9 places. MT 2, Godina 2015, 'U', VrstaInventure 1 and BrInventure 8
            ' give '2' + '15' + '0' + '1' + '000000008' = 215010000000008. A VrstaInventure with
            ' more digits lengthens the ID.
            mSQL = " SET IDENTITY_INSERT InventuraG ON " & _
           "INSERT INTO InventuraG " & _
           "           (ID,[Godina] " & _
           "           ,[MT] " & _
           "           ,[BrInventure] " & _
           "           ,[VrstaInventure] " & _
           "           ,[Datum] " & _
           "           ,[Napomena] " & _
           "           ,[IznosPrije] " & _
           "           ,[IznosPoslije] " & _
           "           ,[Zakljuceno] " & _
           "           ,[Storno] " & _
           "           ,[VrstaSkladista] " & _
           "           ,[UserOrg] " & _
           "           ,[DatumOrg] " & _
           "           ,[UserLast] " & _
           "           ,[DatumLast] " & _
           "           ,[UserZaklj] " & _
           "           ,[DatumZaklj] " & _
           "           ,[UserStorno] " & _
           "           ,[DatumStorno] " & _
           "           ,[ExportZaklj] " & _
           "           ,[ExportStorno] " & _
           "           ,[Z] " & _
           "           ,[RealDatumZaklj] " & _
           "           ,[RealDatumStorno] " & _
           "           ,[InfokomStatus] " & _
           "           ,[DatumOtklj] " & _
           "           ,[UserOtklj])" & _
    " Select CAST(MT AS nvarchar) + substring(CAST(Godina AS nvarchar),3,2)+ case when VrstaSkladista='U' then '0' when VrstaSkladista='T' then '1' else '2' end + CAST(VrstaInventure AS nvarchar) + REPLACE(STR(BrInventure, 9), SPACE(1), '0') " & _
           "  ,Godina            ,MT            ,BrInventure            ,VrstaInventure            ,Datum            ,Napomena            ,IznosPrije            ,IznosPoslije            ,Zakljuceno            ,Storno            ,VrstaSkladista            ,UserOrg            ,DatumOrg            ,ID            ,DatumLast            ,UserZaklj            ,DatumZaklj            ,'aaa'            ,DatumStorno            ,ExportZaklj            ,ExportStorno            ,Z            ,RealDatumZaklj            ,RealDatumStorno            ,InfokomStatus            ,DatumOtklj            ,UserOtklj " & _
           "            from InventuraG " & _
           "           SET IDENTITY_INSERT InventuraG OFF"

            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()
            '5 SADA VEZU U STAVKAMA MORAM POPRAVITI
            'FK_InventuraS_InventuraG
            mSQL = " UPDATE " & _
      "     InventuraS  " & _
 "        SET " & _
  "          InventuraS.ID = InventuraG.ID " & _
 "     FROM " & _
  "        InventuraG  " & _
  "          INNER JOIN " & _
   "          InventuraS  ON" & _
    "            InventuraS.ID = InventuraG.UserLast" & _
    " where InventuraG.UserStorno='aaa'"
            ' InventuraS rows move from the old header ID, held in UserLast, to the new one.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()


            'deleteanje zapisa kojima UserStorno nije aaa
            mSQL = " delete from InventuraG where UserStorno<>'aaa'"
            ' This deletes the old rows, so the unique index can be rebuilt below.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            mSQL = " update InventuraG set UserStorno=''"
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()


            ' The key is rebuilt over the composed IDs, which must not repeat.
            mSQL = " ALTER TABLE [dbo].[InventuraG] ADD  CONSTRAINT [PK_InventuraG] PRIMARY KEY CLUSTERED " & _
           " ( " & _
           "	[ID] ASC" & _
           ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, SORT_IN_TEMPDB = OFF, IGNORE_DUP_KEY = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]"


            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()
            '6

            mSQL = " ALTER TABLE [dbo].[InventuraS]  WITH NOCHECK ADD  CONSTRAINT [FK_InventuraS_InventuraG] FOREIGN KEY([ID])" & _
" REFERENCES [dbo].[InventuraG] ([ID])" & _
" ALTER TABLE [dbo].[InventuraS] CHECK CONSTRAINT [FK_InventuraS_InventuraG]"

            ' The foreign key is added without testing the existing InventuraS rows, then enabled.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            '7
            mSQL = " CREATE UNIQUE NONCLUSTERED INDEX [IX_InventuraG] ON [dbo].[InventuraG] ( [MT] ASC, [Godina] ASC, [BrInventure] ASC, [VrstaSkladista] ASC, [VrstaInventure] ASC )WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, SORT_IN_TEMPDB = OFF, IGNORE_DUP_KEY = OFF, DROP_EXISTING = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]"


            ' This rebuilds the unique index. It succeeds only if no two remaining headers share
            ' all five indexed columns.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

        Catch ex As Exception
            mGreska = True
            XtraMessageBox.Show("GREŠKA PRI UPDATE ID INVENTURA" + vbCrLf + ex.Message, "UPDATE ID", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
#End Region

#Region "PONUDA"
        'PonudaG
        Try

            '1 Brisanje veze
            mSQL = " IF  EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_PonudaS_PonudaG]') AND parent_object_id = OBJECT_ID(N'[dbo].[PonudaS]')) ALTER TABLE [dbo].[PonudaS] DROP CONSTRAINT [FK_PonudaS_PonudaG]"
            ' The foreign key from PonudaS is dropped before PK_PonudaG.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()


            '3 Brisanje primARY KEY
            mSQL = " IF  EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[PonudaG]') AND name = N'PK_PonudaG') ALTER TABLE [dbo].[PonudaG] DROP CONSTRAINT [PK_PonudaG]"
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            '04 GLAVA

            mSQL = " UPDATE PonudaG set UserLast='', UserStorno=''"
            ' This blanks the columns so that, after the insert, only the copies hold 'aaa'.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            ' The ID is MT, the year digits, a warehouse digit and Broj padded to 10 places. The
            ' column list and the SELECT list keep the same order, with the old ID going into
            ' UserLast.
            mSQL = " SET IDENTITY_INSERT PonudaG ON " & _
           "INSERT INTO [PonudaG] " & _
           "           (ID,[MT] " & _
           "           ,[Godina] " & _
           "           ,[Broj] " & _
           "           ,[Datum] " & _
           "           ,[VrijediDo] " & _
           "           ,[PartnerID] " & _
           "           ,[Zakljuceno] " & _
           "           ,[Storno] " & _
           "           ,[VrstaSkladista] " & _
           "           ,[UserOrg] " & _
           "           ,[DatumOrg] " & _
           "           ,[UserLast] " & _
           "           ,[DatumLast] " & _
           "           ,[UserZaklj] " & _
           "           ,[DatumZaklj] " & _
           "           ,[UserStorno] " & _
           "           ,[DatumStorno] " & _
           "           ,[ExportZaklj] " & _
           "           ,[ExportStorno] " & _
           "           ,[Z] " & _
           "           ,[RealDatumZaklj] " & _
           "           ,[RealDatumStorno] " & _
           "           ,[Napomena]" & _
          "           ,[Valuta] " & _
           "           ,[Tecaj] " & _
           "           ,[BrojFakture] " & _
           "           ,[DatumFakture] " & _
           "           ,[GodinaFakture] " & _
           "           ,[UserFakture] " & _
           "           ,[UserZakljFakture] " & _
           "           ,[DatumZakljFakture] " & _
           "           ,[UserStornoFakture] " & _
           "           ,[DatumStornoFakture] " & _
           "           ,[Napomena2])" & _
    " Select CAST(MT AS nvarchar) + substring(CAST(Godina AS nvarchar),3,2)+ case when VrstaSkladista='U' then '0' when VrstaSkladista='T' then '1' else '2' end + REPLACE(STR(Broj, 10), SPACE(1), '0') " & _
           "            ,MT            ,Godina            ,Broj            ,Datum            ,VrijediDo            ,PartnerID            ,Zakljuceno            ,Storno            ,VrstaSkladista            ,UserOrg            ,DatumOrg            ,ID            ,DatumLast            ,UserZaklj            ,DatumZaklj            ,'aaa'            ,DatumStorno            ,ExportZaklj            ,ExportStorno            ,Z            ,RealDatumZaklj            ,RealDatumStorno            ,Napomena            ,Valuta            ,Tecaj            ,BrojFakture            ,DatumFakture            ,GodinaFakture            ,UserFakture            ,UserZakljFakture            ,DatumZakljFakture            ,UserStornoFakture            ,DatumStornoFakture            ,Napomena2 " & _
           "            from PonudaG " & _
           "           SET IDENTITY_INSERT PonudaG OFF"

            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            '5 SADA VEZU U STAVKAMA MORAM POPRAVITI
            'FK_PonudaS_PonudaG
            mSQL = " UPDATE " & _
      "     PonudaS  " & _
 "        SET " & _
  "          PonudaS.ID = PonudaG.ID " & _
 "     FROM " & _
  "        PonudaG  " & _
  "          INNER JOIN " & _
   "          PonudaS  ON" & _
    "            PonudaS.ID = PonudaG.UserLast" & _
    " where PonudaG.UserStorno='aaa'"
            ' PonudaS rows move from the old header ID to the new one through UserLast.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()


            'deleteanje zapisa kojima UserStorno nije aaa
            mSQL = " delete from PonudaG where UserStorno<>'aaa'"
            ' This deletes the old rows that do not carry the marker.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            mSQL = " update PonudaG set UserStorno=''"
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()


            ' The key is rebuilt after the old rows are removed.
            mSQL = " ALTER TABLE [dbo].[PonudaG] ADD  CONSTRAINT [PK_PonudaG] PRIMARY KEY CLUSTERED " & _
           " ( " & _
           "	[ID] ASC" & _
           ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, SORT_IN_TEMPDB = OFF, IGNORE_DUP_KEY = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]"


            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()
            '6

            mSQL = " ALTER TABLE [dbo].[PonudaS]  WITH NOCHECK ADD  CONSTRAINT [FK_PonudaS_PonudaG] FOREIGN KEY([ID])" & _
" REFERENCES [dbo].[PonudaG] ([ID])" & _
" ALTER TABLE [dbo].[PonudaS] CHECK CONSTRAINT [FK_PonudaS_PonudaG]"

            ' The foreign key is added WITH NOCHECK, so existing PonudaS rows are not tested. The
            ' CHECK CONSTRAINT in the same batch enables it for later writes.
            MyCommand.CommandText = mSQL

            MyCommand.ExecuteNonQuery()



        Catch ex As Exception
            ' A failure here does not prevent the last region from running.
            mGreska = True
            XtraMessageBox.Show("GREŠKA PRI UPDATE ID PONUDA" + vbCrLf + ex.Message, "UPDATE ID", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
#End Region

#Region "KALKULACIJE"
        'KalkulacijeG
        Try

            '1 Brisanje veze
            mSQL = " IF  EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_KalkulacijeS_KalkulacijeG1]') AND parent_object_id = OBJECT_ID(N'[dbo].[KalkulacijeS]')) ALTER TABLE [dbo].[KalkulacijeS] DROP CONSTRAINT [FK_KalkulacijeS_KalkulacijeG1]"
            ' The constraint and index names ending in 1 are used exactly as written. The IF
            ' EXISTS tests look for these names, and the same names are recreated at the end of
            ' the region.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            '2 Brisanje veze
            mSQL = " IF  EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_KalkulacijeT_KalkulacijeG]') AND parent_object_id = OBJECT_ID(N'[dbo].[KalkulacijeT]')) ALTER TABLE [dbo].[KalkulacijeT] DROP CONSTRAINT [FK_KalkulacijeT_KalkulacijeG]"
            ' Both tables that reference KalkulacijeG lose their foreign keys before the key is
            ' dropped.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            '3 Brisanje primARY KEY
            mSQL = " IF  EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[KalkulacijeG]') AND name = N'PK_KalkulacijeG1') ALTER TABLE [dbo].[KalkulacijeG] DROP CONSTRAINT [PK_KalkulacijeG1]"
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            '3.5 Brisanje indeksa

            mSQL = " IF  EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[KalkulacijeS]') AND name = N'IX_KalkulacijeS1') DROP INDEX [IX_KalkulacijeS1] ON [dbo].[KalkulacijeS] WITH ( ONLINE = OFF )"
            ' IX_KalkulacijeS1 on KalkulacijeS covers ID and RB. It is dropped before the items'
            ' ID is rewritten and is created again at the end, over the new IDs.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()
            ' IX_KalkulacijeG1 is unique over MT, Godina and Broj, and every copy repeats those
            ' values. The index has to be gone before the insert.
            mSQL = " IF  EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[KalkulacijeG]') AND name = N'IX_KalkulacijeG1') DROP INDEX [IX_KalkulacijeG1] ON [dbo].[KalkulacijeG] WITH ( ONLINE = OFF )"
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            '04 GLAVA

            mSQL = " UPDATE KalkulacijeG set UserLast='', UserStorno=''"
            ' This blanks the columns so the old rows can be told apart from the copies.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            ' The insert lists no VrstaSkladista, and the fourth part of the ID is always '1'. MT
            ' 5, Godina 2015 and Broj 9 give '5' + '15' + '1' + '0000000009' = 51510000000009.
            mSQL = " SET IDENTITY_INSERT KalkulacijeG ON " & _
           "INSERT INTO KalkulacijeG " & _
           "           (ID,[MT] " & _
           "           ,[Godina] " & _
           "           ,[Broj] " & _
           "           ,[Datum] " & _
           "           ,[Dobavljac] " & _
           "           ,[VrijediOd] " & _
           "           ,[Napomena] " & _
           "           ,[Zakljuceno] " & _
           "           ,[Storno] " & _
           "           ,[UserOrg] " & _
           "           ,[DatumOrg] " & _
           "           ,[UserLast] " & _
           "           ,[DatumLast] " & _
           "           ,[UserZaklj] " & _
           "           ,[DatumZaklj] " & _
           "           ,[UserStorno] " & _
           "           ,[DatumStorno] " & _
           "           ,[ExportZaklj] " & _
           "           ,[ExportStorno] " & _
           "           ,[Aktivna] " & _
           "           ,[UserAktiviranja] " & _
           "           ,[DatumAktiviranja] " & _
           "           ,[VrijediDo] " & _
           "           ,[RealDatumZaklj] " & _
           "           ,[RealDatumStorno] " & _
           "           ,[Valuta] " & _
           "           ,[Tecaj] " & _
           "           ,[IznosRn] " & _
           "           ,[IDPrimke] " & _
           "           ,[DeviznaKalk] " & _
           "           ,[VanjskiID] " & _
           "           ,[InfokomStatus])" & _
    " Select CAST(MT AS nvarchar) + substring(CAST(Godina AS nvarchar),3,2) + '1' + REPLACE(STR(Broj, 10), SPACE(1), '0') " & _
           "  ,MT            ,Godina            ,Broj            ,Datum            ,Dobavljac            ,VrijediOd            ,Napomena            ,Zakljuceno            ,Storno            ,UserOrg            ,DatumOrg            ,ID            ,DatumLast            ,UserZaklj            ,DatumZaklj            ,'aaa'            ,DatumStorno            ,ExportZaklj            ,ExportStorno            ,Aktivna            ,UserAktiviranja            ,DatumAktiviranja            ,VrijediDo            ,RealDatumZaklj            ,RealDatumStorno            ,Valuta            ,Tecaj            ,IznosRn            ,IDPrimke            ,DeviznaKalk            ,VanjskiID            ,InfokomStatus " & _
           "            from KalkulacijeG " & _
           "           SET IDENTITY_INSERT KalkulacijeG OFF"

            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()
            '5 SADA VEZU U STAVKAMA MORAM POPRAVITI
            'FK_KalkulacijeS_KalkulacijeG1
            mSQL = " UPDATE " & _
      "     KalkulacijeS  " & _
 "        SET " & _
  "          KalkulacijeS.ID = KalkulacijeG.ID " & _
 "     FROM " & _
  "        KalkulacijeG  " & _
  "          INNER JOIN " & _
   "          KalkulacijeS  ON" & _
    "            KalkulacijeS.ID = KalkulacijeG.UserLast" & _
    " where KalkulacijeG.UserStorno='aaa'"
            ' KalkulacijeS rows move from the old header ID, held in UserLast, to the new ID.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            ' KalkulacijeT is repointed in the same way, through the old ID in UserLast.
            mSQL = " UPDATE " & _
     " KalkulacijeT  " & _
 "      SET " & _
  "        KalkulacijeT.ID = KalkulacijeG.ID " & _
 "    FROM " & _
  "       KalkulacijeG  " & _
  "        INNER JOIN " & _
   "        KalkulacijeT  ON" & _
    "          KalkulacijeT.ID = KalkulacijeG.UserLast" & _
    " where KalkulacijeG.UserStorno='aaa'"
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()


            'deleteanje zapisa kojima UserStorno nije aaa
            mSQL = " delete from KalkulacijeG where UserStorno<>'aaa'"
            ' This deletes the old rows, leaving one row per MT, Godina and Broj for the index
            ' below.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            mSQL = " update KalkulacijeG set UserStorno=''"
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()


            ' The key is rebuilt under the name PK_KalkulacijeG1, which the drop at the top of the
            ' region looks for.
            mSQL = " ALTER TABLE [dbo].[KalkulacijeG] ADD  CONSTRAINT [PK_KalkulacijeG1] PRIMARY KEY CLUSTERED " & _
           " ( " & _
           "	[ID] ASC" & _
           ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, SORT_IN_TEMPDB = OFF, IGNORE_DUP_KEY = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]"


            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()
            '6
            mSQL = " ALTER TABLE [dbo].[KalkulacijeS]  WITH NOCHECK ADD  CONSTRAINT [FK_KalkulacijeS_KalkulacijeG1] FOREIGN KEY([ID])" & _
          " REFERENCES [dbo].[KalkulacijeG] ([ID])" & _
          " ALTER TABLE [dbo].[KalkulacijeS] CHECK CONSTRAINT [FK_KalkulacijeS_KalkulacijeG1]"

            ' The foreign key is added without testing the existing KalkulacijeS rows, then
            ' enabled.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            ' WITH CHECK tests every existing KalkulacijeT row, so an orphan row makes this throw.
            mSQL = " ALTER TABLE [dbo].[KalkulacijeT]  WITH CHECK ADD  CONSTRAINT [FK_KalkulacijeT_KalkulacijeG] FOREIGN KEY([ID])" & _
 " REFERENCES [dbo].[KalkulacijeG] ([ID])" & _
 " ALTER TABLE [dbo].[KalkulacijeT] CHECK CONSTRAINT [FK_KalkulacijeT_KalkulacijeG]"

            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()
            '7
            mSQL = " CREATE UNIQUE NONCLUSTERED INDEX [IX_KalkulacijeG1] ON [dbo].[KalkulacijeG] " & _
           " ( " & _
           "	[MT] ASC," & _
           "	[Godina] ASC," & _
           "	[Broj] ASC" & _
           ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, SORT_IN_TEMPDB = OFF, IGNORE_DUP_KEY = OFF, DROP_EXISTING = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]"

            ' This restores the unique index over MT, Godina and Broj. It succeeds only if those
            ' values do not repeat.
            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

            ' Each old header ID was moved to a single new ID, and the key rebuilt above
            ' guarantees the new IDs are distinct. Item rows that were distinct in ID and RB
            ' therefore stay distinct, and this index can be created again.
            mSQL = " CREATE UNIQUE NONCLUSTERED INDEX [IX_KalkulacijeS1] ON [dbo].[KalkulacijeS] " & _
           " ( " & _
           "	[ID] ASC," & _
           "	[RB] ASC" & _
           ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, SORT_IN_TEMPDB = OFF, IGNORE_DUP_KEY = OFF, DROP_EXISTING = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]"

            MyCommand.CommandText = mSQL
            MyCommand.ExecuteNonQuery()

        Catch ex As Exception
            ' This is the last region. mGreska alone decides whether the completion flag below is
            ' written.
            mGreska = True
            XtraMessageBox.Show("GREŠKA PRI UPDATE ID KALKULACIJA" + vbCrLf + ex.Message, "UPDATE ID", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
#End Region

        ' This is written after all regions, and only when no region reported an error. From
        ' then on the check at the top skips the whole routine. The
        ' key holds no server or database name, unlike LastVer, so it covers every database used
        ' under this Windows user.
        If Not mGreska Then SaveSetting("Bratenex", "UpdateID", "UpdateID", "1")

    End Sub
#End Region

End Module
