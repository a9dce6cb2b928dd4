' Imports master data from encrypted dBase files in a shared folder into local SQL Server tables:
' departments, articles, the price list, loyalty cards and guest types. Each public Cent_ method
' follows the same path. It reads the root folder from the PathCent setting and checks that the
' subfolder and source file exist. It then copies the file into a fixed local working folder under
' another name, decrypts it back to the original name with Dekriptiraj, reads it through the Jet
' dBase provider, and inserts or updates rows matched on an external code. All writes go through a
' SqlCommand bound to modPCKasa.myConnection and mTransaction, which these methods never commit or
' roll back, so the caller must open that transaction first and decide its outcome. Articles look
' up departments by external code and prices look up articles, so the lookups need departments
' loaded before articles and articles before prices.
Imports System.Data.OleDb
Module modUcitajIzCenta

    ''' <summary>
    ''' Runs the external decrypter with the encrypted copy as the first argument and the output
    ''' path as the second. It returns False, without running anything, when the program file is
    ''' missing, and also when Shell raises an exception because the program cannot be started; each
    ''' of these cases is reported in a message box.
    ''' </summary>
    Private Function Dekriptiraj(ByVal mKriptiraniFile As String, ByVal mFileName As String) As Boolean
        ' Dir returns an empty string when no file matches the path, which is how a missing
        ' decrypter is detected.
        If Dir("C:\Smart\Cript\UNSCR.EXE", FileAttribute.Normal) = "" Then
            ' Throughout this module poruka_radim is called with True and empty texts before every
            ' error message, and with False and a progress text when a load starts.
            Call poruka_radim(True, "", "")
            moj_msgbox("NEDOSTAJE APLIKACIJA ZA DEKRIPTIRANJE !", "SmartPOS", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Return False
        End If
        Try
            ' With Wait set to True, Shell blocks until the program exits, so the caller reads the
            ' decrypted output only after the program has finished.
            Shell("C:\Smart\Cript\UNSCR.EXE " & mKriptiraniFile & " " & mFileName, AppWinStyle.Hide, True)
            Return True
        Catch ex As System.Exception
            Call poruka_radim(True, "", "")
            moj_msgbox("GREŠKA PRI DEKRIPTIRANJU DATOTEKE " & mKriptiraniFile & " !" & vbCrLf & ex.Message, "DEKRIPTIRANJE", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Deletes one temporary file. Any failure, including a file that does not exist, is shown in a
    ''' message box and not rethrown, so callers continue with their next step.
    ''' </summary>
    Public Sub BrisiDatoteku(ByVal mFile As String)

        Try
            My.Computer.FileSystem.DeleteFile(mFile)
        Catch ex As System.Exception
            moj_msgbox("GREŠKA PRI BRISANJU DATOTEKE " & mFile & " !" & vbCrLf & ex.Message, "BRISANJE DATOTEKE", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Upserts departments from PRENPROB.DBF in the SVA_PM\OstDat folder into Odjeli, matching the
    ''' file's Sifra against Odjeli.VanjskiID. New rows get an ID computed here rather than by the
    ''' database. Existing rows have only Naziv and the last-change audit fields rewritten. An
    ''' exception inside the row loop stops the import, deletes both temporary files and shows an
    ''' error; rows written before it stay pending in the transaction.
    ''' </summary>
    Public Sub Cent_Odjeli()

        Dim sConection As String
        Dim myComand As OleDbCommand
        Dim myConnection As OleDbConnection
        Dim myDatareader As OleDbDataReader

        Dim sqlCmd As SqlClient.SqlCommand
        Dim IDOdjela As Long
        Dim dt As DataTable = Nothing
        Dim dtNewDBF As New DataTable
        Dim mSQL As String = ""

        ' The connection must be qualified with modPCKasa because the local myConnection is the
        ' OleDb connection to the dBase folder. CommandTimeout 0 removes the time limit. The same
        ' command object is reused for every row, with only its CommandText changing.
        sqlCmd = New SqlClient.SqlCommand("", modPCKasa.myConnection, mTransaction)
        sqlCmd.CommandTimeout = 0

        Call poruka_radim(False, "UČITAVANJE PODATAKA - ODJELI, PRIČEKAJTE...", "")
        ' DoEvents lets the window repaint the progress text before the blocking file and database
        ' work starts.
        Application.DoEvents()

        Dim myPath As String
        ' The value is read from the VB registry settings store under myEXEname. When PathCent is
        ' absent the root defaults to C:\, and appending \SVA_PM without trimming then gives
        ' C:\\SVA_PM.
        myPath = GetSetting(myEXEname, "Param", "PathCent", "C:\")

        ' Each missing level is reported separately, so the message names the exact folder that is
        ' absent; the method returns without touching the database.
        If My.Computer.FileSystem.DirectoryExists(myPath & "\SVA_PM") = False Then
            Call poruka_radim(True, "", "")
            moj_msgbox("FOLDER " & myPath & "\SVA_PM NE POSTOJI !" & vbCrLf & "PODACI ODJELA NEĆE BITI UČITANI !", "UČITAVANJE ODJELA IZ APP CENT", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        If My.Computer.FileSystem.DirectoryExists(myPath & "\SVA_PM\OstDat") = False Then
            Call poruka_radim(True, "", "")
            moj_msgbox("FOLDER " & myPath & "\SVA_PM\OstDat NE POSTOJI !" & vbCrLf & "PODACI ODJELA NEĆE BITI UČITANI !", "UČITAVANJE ODJELA IZ APP CENT", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' A missing source file ends the load with a message; nothing has been copied or written
        ' at this point.
        If My.Computer.FileSystem.FileExists(myPath & "\SVA_PM\OstDat\PRENPROB.DBF") = False Then
            Call poruka_radim(True, "", "")
            moj_msgbox("DATOTEKA PRENPROB.DBF NE POSTOJI NA LOKACIJI " & myPath & "\SVA_PM\OstDat", "UČITAVANJE ODJELA IZ APP CENT", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' The source is copied under a different name, overwriting any earlier copy. This lets the
        ' decrypter write its output under the original name PRENPROB.DBF, which is the table name
        ' the query below reads.
        My.Computer.FileSystem.CopyFile(myPath & "\SVA_PM\OstDat\PRENPROB.DBF", "C:\Smart\Cript\ODJELI.DBF", True)
        ' Dekriptiraj has already shown its own message on failure, so the method only returns.
        If Dekriptiraj("C:\Smart\Cript\ODJELI.DBF", "C:\Smart\Cript\PRENPROB.DBF") = False Then
            Exit Sub
        End If

        ' For the Jet dBase IV provider the Data Source is a folder and each DBF file in it is a
        ' table, so the working folder acts as the database and the file name as the table.
        sConection = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=C:\Smart\Cript;Extended Properties=dBase IV"

        myConnection = New OleDbConnection(sConection)
        myConnection.Open()

        ' Ordering by sifra makes the rows, and so the IDs handed out to new departments, follow
        ' the external code order.
        myComand = New OleDbCommand("SELECT * FROM PRENPROB.DBF order by sifra", myConnection)
        ' The OleDb connection is opened and the reader created before the Try, so an exception at
        ' these steps is not handled by the Catch below and reaches the caller.
        myDatareader = myComand.ExecuteReader()

        Try

            ' Load reads every row into memory, so the loop below works on a detached table.
            dtNewDBF.Load(myDatareader)
            For i As Integer = 0 To dtNewDBF.Rows.Count - 1
                ' The next ID is MAX(ID)+1: a maximum of 12 gives 13, and an empty table yields
                ' DBNull and starts at 1. It is recomputed for every source row, even when that
                ' row ends up as an update.
                dt = SelectResult("Select MAX(ID) as max from Odjeli", False, Nothing)
                If IsDBNull(dt.Rows(0)("max")) = True Then
                    IDOdjela = 1
                Else
                    IDOdjela = dt.Rows(0)("max") + 1
                End If

                ' Apostrophes are doubled in each text value placed in these SQL strings, so a
                ' value containing ' stays inside its quoted literal.
                dt = SelectResult("Select VanjskiID from Odjeli where VanjskiID = '" & Replace(dtNewDBF.Rows(i)("Sifra").ToString, "'", "''") & "'", False, Nothing)
                If dt.Rows.Count = 0 Then
                    ' A new department gets an empty StraniNaziv, Sort 0 and the creation audit
                    ' fields. Timestamps are formatted yyyy-MM-dd HH:mm:ss, so the SQL text does
                    ' not depend on regional date settings.
                    mSQL = " INSERT INTO Odjeli ( ID,Naziv,StraniNaziv,Sort,UserOrg,DatumOrg,VanjskiID) " & _
                           " VALUES ( " & IDOdjela & ",'" & Replace(dtNewDBF.Rows(i)("Naziv").ToString, "'", "''") & "','',0,'" & myUserName & "','" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "','" & Replace(dtNewDBF.Rows(i)("Sifra").ToString, "'", "''") & "')"
                    sqlCmd.CommandText = mSQL
                    sqlCmd.ExecuteNonQuery()
                Else
                    ' An existing department keeps its ID, Sort and StraniNaziv; only the name and
                    ' the last-change user and time change.
                    mSQL = " UPDATE Odjeli  SET Naziv = '" & Replace(dtNewDBF.Rows(i)("Naziv").ToString, "'", "''") & "', " & _
                           " UserLast = '" & myUserName & "', " & _
                           " DatumLast = '" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "' " & _
                           " where VanjskiID = '" & Replace(dtNewDBF.Rows(i)("Sifra").ToString, "'", "''") & "'"
                    sqlCmd.CommandText = mSQL
                    sqlCmd.ExecuteNonQuery()
                End If
            Next

            ' The OleDb connection is closed before the temporary files are deleted. Both the copy
            ' and the decrypted file are removed on success and also in the Catch.
            myConnection.Close()
            Call BrisiDatoteku("C:\Smart\Cript\PRENPROB.DBF")
            Call BrisiDatoteku("C:\Smart\Cript\ODJELI.DBF")

        Catch ex As System.Exception
            ' Nothing here rolls back mTransaction, so the rows already written before the failure
            ' remain pending in it for the caller to commit or discard.
            myConnection.Close()
            Call poruka_radim(True, "", "")
            Call BrisiDatoteku("C:\Smart\Cript\PRENPROB.DBF")
            Call BrisiDatoteku("C:\Smart\Cript\ODJELI.DBF")
            moj_msgbox("GREŠKA PRI UČITAVANJU ODJELA IZ APP CENT !", "ODJELI", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    ''' <summary>
    ''' Upserts articles from PRENOBRO.DBF in the PM_&lt;external MT&gt;\Obroci folder into Artikli
    ''' and ARTIKLI_DODATNO, matching Sifra against Artikli.VanjskiID. For each row it resolves the
    ''' unit of measure, the department and the tax fields before writing. It returns a table of the
    ''' articles inserted in this run, without the updated ones. It returns Nothing when a folder or
    ''' file is missing, decryption fails or any row raises an exception.
    ''' </summary>
    Public Function Cent_Artikli() As DataTable

        Dim sConection As String
        Dim myComand As OleDbCommand
        Dim myConnection As OleDbConnection
        Dim myDatareader As OleDbDataReader
        Dim sqlCmd As SqlClient.SqlCommand
        Dim dt As DataTable = Nothing
        Dim dtNewDBF As New DataTable
        Dim IDArtikla As Long
        Dim IDOdjeli As Integer
        ' These per-row working values are declared once, outside the loop, so a row that sets
        ' none of them inherits the previous row's values.
        Dim VratiPorez As Integer = 0
        Dim JeSlozena As Boolean = False
        Dim StopaSlozenePP As Integer = 0
        Dim Obrok As Boolean = False
        Dim VanjskiMT As Integer = 0
        Dim IDJMJ As Integer = 0

        Dim sSQL As String = ""

        sqlCmd = New SqlClient.SqlCommand("", modPCKasa.myConnection, mTransaction)
        sqlCmd.CommandTimeout = 0
        IDJMJ = 0
        IDOdjeli = 0
        VratiPorez = 0
        JeSlozena = False
        StopaSlozenePP = 0
        Obrok = False

        ' The local MT number comes from the MT setting, and its VanjskiID names the source
        ' folder: an MT row with VanjskiID 7 gives PM_7. With no matching MT row, VanjskiMT stays
        ' 0 and the folder PM_0 is checked.
        dt = SelectResult("Select VanjskiID from MT where MT=" & GetSetting(myEXEname, "Param", "MT", "0"), False, Nothing)
        If dt.Rows.Count > 0 Then
            VanjskiMT = dt.Rows(0)("VanjskiID")
        End If

        Call poruka_radim(False, "UČITAVANJE PODATAKA - ARTIKLI, PRIČEKAJTE...", "")
        Application.DoEvents()

        ' dtReturn collects only newly inserted articles, as IDArtikla and NazivArtikla, for the
        ' caller.
        Dim dtReturn As New DataTable

        Dim dc3 As New DataColumn("IDArtikla", GetType(Long))
        Dim dc4 As New DataColumn("NazivArtikla", GetType(String))

        dtReturn.Columns.Add(dc3)
        dtReturn.Columns.Add(dc4)

        Dim myPath As String
        myPath = GetSetting(myEXEname, "Param", "PathCent", "C:\")

        ' Exit Function at any of these checks returns Nothing, the default value of a DataTable
        ' result.
        If My.Computer.FileSystem.DirectoryExists(myPath & "\PM_" & VanjskiMT) = False Then
            Call poruka_radim(True, "", "")
            moj_msgbox("FOLDER " & myPath & "\PM_" & VanjskiMT & " NE POSTOJI !" & vbCrLf & "PODACI ARTIKALA NEĆE BITI UČITANI !", "UČITAVANJE ARTIKALA IZ APP CENT", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Function
        End If

        If My.Computer.FileSystem.DirectoryExists(myPath & "\PM_" & VanjskiMT & "\Obroci") = False Then
            Call poruka_radim(True, "", "")
            moj_msgbox("FOLDER " & myPath & "\PM_" & VanjskiMT & "\Obroci NE POSTOJI !" & vbCrLf & "PODACI ARTIKALA NEĆE BITI UČITANI !", "UČITAVANJE ARTIKALA IZ APP CENT", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Function
        End If

        If My.Computer.FileSystem.FileExists(myPath & "\PM_" & VanjskiMT & "\Obroci\PRENOBRO.DBF") = False Then
            Call poruka_radim(True, "", "")
            moj_msgbox("DATOTEKA PRENOBRO.DBF NE POSTOJI NA LOKACIJI " & myPath & "\PM_" & VanjskiMT & "\Obroci", "UČITAVANJE ARTIKALA IZ APP CENT", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Function
        End If

        ' Same copy-then-decrypt scheme as for departments: the decrypted file takes the original
        ' name PRENOBRO.DBF, which the query reads as its table.
        My.Computer.FileSystem.CopyFile(myPath & "\PM_" & VanjskiMT & "\Obroci\PRENOBRO.DBF", "C:\Smart\Cript\ARTIKLI.DBF", True)
        If Dekriptiraj("C:\Smart\Cript\ARTIKLI.DBF", "C:\Smart\Cript\PRENOBRO.DBF") = False Then
            Exit Function
        End If

        sConection = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=C:\Smart\Cript;Extended Properties=dBase IV"

        myConnection = New OleDbConnection(sConection)
        myConnection.Open()

        myComand = New OleDbCommand("SELECT * FROM PRENOBRO.DBF order by sifra", myConnection)
        myDatareader = myComand.ExecuteReader()

        Try

            ' All source rows are loaded first, and each one then costs several SELECTs and one or
            ' two writes on the SQL side.
            dtNewDBF.Load(myDatareader)
            For i As Integer = 0 To dtNewDBF.Rows.Count - 1

                'dodaj novo JMJ
                dt = SelectResult("Select IDJMJ from JMJ where NazivJMJ = '" & Replace(dtNewDBF.Rows(i)("JED_MJ").ToString, "'", "''") & "'", False, Nothing)
                ' Units are matched by name, and an unknown name is inserted. For a DBNull unit,
                ' ToString is empty, so the lookup searches for an empty NazivJMJ; when none
                ' exists, no unit is inserted and the fixed IDJMJ 5 is used.
                If dt.Rows.Count = 0 Then
                    If IsDBNull(dtNewDBF.Rows(i)("JED_MJ")) = True Then
                        IDJMJ = 5
                    Else
                        sSQL = " INSERT INTO JMJ ( NazivJMJ )  VALUES ( '" & Replace(dtNewDBF.Rows(i)("JED_MJ").ToString, "'", "''") & "');" & _
                               " SELECT IDJMJ,NazivJMJ FROM JMJ WHERE (IDJMJ = SCOPE_IDENTITY())"
                        sqlCmd.CommandText = sSQL
                        ' ExecuteScalar returns the first column of the first row of the trailing
                        ' SELECT, which is the IDJMJ of the row just inserted.
                        IDJMJ = sqlCmd.ExecuteScalar()
                    End If
                Else
                    IDJMJ = dt.Rows(0)("IDJMJ")
                End If

                'pronadji ID - ARTIKLP ID
                dt = SelectResult("Select ID from Odjeli where VanjskiID = '" & Replace(dtNewDBF.Rows(i)("GRUPA_PR").ToString, "'", "''") & "'", False, Nothing)
                ' The department must already exist with VanjskiID equal to GRUPA_PR, as
                ' Cent_Odjeli creates them. With no match, Rows(0) throws, and the Catch ends the
                ' whole import and returns Nothing.
                IDOdjeli = dt.Rows(0)("ID")

                'pronadi POREZ
                If dtNewDBF.Rows(i)("POREZ_SK") = "01" Then
                    ' POREZ_SK sets Porez, PPDa and PP. Code 01 gives Porez 6, codes 02 and 04
                    ' give 5, and 05 gives 4. Codes 03 and 06 also set the compound flag with PP
                    ' 5, on top of Porez 5 and 4 respectively. Any other code leaves the previous
                    ' row's values in force.
                    VratiPorez = 6
                    JeSlozena = False
                    StopaSlozenePP = 0

                ElseIf dtNewDBF.Rows(i)("POREZ_SK") = "02" Then
                    VratiPorez = 5 '2 je vada, 5 ne mijenjati porez kod promjene porez stope
                    JeSlozena = False
                    StopaSlozenePP = 0

                ElseIf dtNewDBF.Rows(i)("POREZ_SK") = "03" Then
                    VratiPorez = 5
                    JeSlozena = True
                    StopaSlozenePP = 5

                ElseIf dtNewDBF.Rows(i)("POREZ_SK") = "04" Then
                    VratiPorez = 5
                    JeSlozena = False
                    StopaSlozenePP = 0

                ElseIf dtNewDBF.Rows(i)("POREZ_SK") = "05" Then
                    VratiPorez = 4
                    JeSlozena = False
                    StopaSlozenePP = 0

                ElseIf dtNewDBF.Rows(i)("POREZ_SK") = "06" Then
                    VratiPorez = 4
                    JeSlozena = True
                    StopaSlozenePP = 5

                End If

                'pronadi dali je hrana
                If dtNewDBF.Rows(i)("OZNAKA") = "P" Then
                    ' OZNAKA P marks a non-meal item, and every other value marks a meal (Obrok
                    ' True).
                    Obrok = False
                Else
                    Obrok = True
                End If

                ' This lookup decides between insert and update. On update it also supplies the
                ' article ID used for ARTIKLI_DODATNO.
                dt = SelectResult("Select ID, VanjskiID from Artikli where VanjskiID = '" & Replace(dtNewDBF.Rows(i)("Sifra").ToString, "'", "''") & "'", False, Nothing)
                If dt.Rows.Count = 0 Then

                    ' Values are appended in column order, so adding or moving a column means
                    ' changing the VALUES sequence at the same position. For a meal, Printer is 2,
                    ' Orderman 0 and Hrana 1; otherwise Printer is 1, Orderman 1 and Hrana 0.
                    ' Aktivan, ObvezneOpcije and KoefJMJDodatno are 1, and the remaining numeric
                    ' fields are 0.
                    sSQL = "INSERT INTO Artikli (Naziv, NazivKasa, Odjel, Porez, PPDa, PP, Vrsta, Promjena, Opis, Printer, Opcija1, Opcija2, Opcija3, Opcija4, Opcija5, " & _
                           " Aktivan, Iden1, Iden2, Iden3, Iden4, Iden5, Orderman, Oman_ID, Kalo, Hrana, StraniNaziv, OpisJela, UserOrg, DatumOrg, " & _
                           " Slika, Uskladjenje, RokUpotrebe, JMJ, VanjskiID, IDOdjelVanjski, Skladistenje, ObvezneOpcije, JMJDodatno, " & _
                           " KoefJMJDodatno, PredefPoruka) " & _
                           "VALUES ('" & Replace(dtNewDBF.Rows(i)("Naziv1"), "'", "''") & "','',"

                    sSQL = sSQL & IDOdjeli & ","
                    sSQL = sSQL & VratiPorez & ","
                    sSQL = sSQL & IIf(JeSlozena = True, 1, 0) & ","
                    sSQL = sSQL & StopaSlozenePP & ","
                    sSQL = sSQL & "0,1,'',"
                    sSQL = sSQL & IIf(Obrok = True, 2, 1) & ","
                    sSQL = sSQL & "0,0,0,0,0,1,0,0,0,0,0,"
                    sSQL = sSQL & IIf(Obrok = True, 0, 1) & ","
                    sSQL = sSQL & "0,0,"
                    sSQL = sSQL & IIf(Obrok = True, 1, 0) & ",'"
                    sSQL = sSQL & Replace(dtNewDBF.Rows(i)("Naziv2"), "'", "''") & "','','"
                    sSQL = sSQL & myUserName & "','"
                    sSQL = sSQL & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "',0,0,0,"
                    sSQL = sSQL & IDJMJ & ",'"
                    sSQL = sSQL & Replace(dtNewDBF.Rows(i)("SIFRA").ToString, "'", "''") & "',0,0,1,0,1,0); "
                    sSQL = sSQL & "SELECT ID, Naziv, NazivKasa, Odjel, Porez, PPDa, PP, Vrsta, Promjena, Opis, Printer, " & _
                                  "Opcija1, Opcija2, Opcija3, Opcija4, Opcija5, Aktivan, Iden1, Iden2, Iden3, Iden4, Iden5, " & _
                                  "Orderman, Oman_ID, Kalo, Hrana, StraniNaziv, OpisJela, UserOrg, DatumOrg, Slika, Uskladjenje, " & _
                                  "RokUpotrebe, JMJ, IDArtiklaVanjski, IDOdjelVanjski, Skladistenje, ObvezneOpcije, JMJDodatno, " & _
                                  "KoefJMJDodatno, PredefPoruka " & _
                           "FROM Artikli WHERE (ID = SCOPE_IDENTITY())"

                    sqlCmd.CommandText = sSQL
                    ' ExecuteScalar returns the first column of the trailing SELECT, which is the
                    ' new article ID read through SCOPE_IDENTITY().
                    IDArtikla = sqlCmd.ExecuteScalar()

                    ' Each new article gets its ARTIKLI_DODATNO row in the same run, with UnosMase
                    ' and DozvoljenPopust set to 1, the other flags 0, and MJESTO_TR stored as
                    ' MTCent.
                    sSQL = " INSERT INTO ARTIKLI_DODATNO(IDArtikla, Hotel, UnosMase, DnevnaPonuda, " & _
                           " Keub, GrupaKeub, PodgrupaKeub,DozvoljenPopustHAK, DozvoljenPopust, PolaPola, MTCent) VALUES(" & _
                           IDArtikla & ",0,1,0,0,0,0,0,1,0,'" & Replace(dtNewDBF.Rows(i)("MJESTO_TR").ToString, "'", "''") & "')"
                    sqlCmd.CommandText = sSQL
                    sqlCmd.ExecuteNonQuery()

                    'dodaj novi artikal u DataTable
                    Dim drNew As DataRow
                    drNew = dtReturn.NewRow()
                    drNew.Item("IDArtikla") = IDArtikla
                    ' The returned name is Naziv1 with each apostrophe doubled, as in the SQL
                    ' text, not the raw value.
                    drNew.Item("NazivArtikla") = Replace(dtNewDBF.Rows(i)("Naziv1"), "'", "''")
                    dtReturn.Rows.Add(drNew)

                Else
                    ' An update rewrites name, department, tax, unit, Hrana and Orderman. It
                    ' resets NazivKasa and Opis to empty, Vrsta to 0 and Promjena to 1, and leaves
                    ' Printer, Aktivan and the option fields as they were.
                    sSQL = "UPDATE Artikli SET Naziv = '" & Replace(dtNewDBF.Rows(i)("Naziv1"), "'", "''") & "', " & _
                           "NazivKasa = '', " & _
                           "Odjel = " & IDOdjeli & ", " & _
                           "Porez = " & VratiPorez & ", " & _
                           "PPDa = " & IIf(JeSlozena = True, 1, 0) & ", " & _
                           "PP = " & StopaSlozenePP & ", " & _
                           "Vrsta = 0, " & _
                           "Promjena = 1, " & _
                           "Opis = '', " & _
                           "Hrana = " & IIf(Obrok = True, 1, 0) & ", " & _
                           "StraniNaziv = '" & Replace(dtNewDBF.Rows(i)("Naziv2"), "'", "''") & "', " & _
                           "UserLast = '" & myUserName & "', " & _
                           "DatumLast = '" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "', " & _
                           "JMJ = " & IDJMJ & "," & _
                           " Orderman=" & IIf(Obrok = True, 0, 1) & _
                           " WHERE VanjskiID = '" & Replace(dtNewDBF.Rows(i)("SIFRA").ToString, "'", "''") & "'"

                    sqlCmd.CommandText = sSQL
                    sqlCmd.ExecuteNonQuery()

                    ' Only MTCent is refreshed for an existing article. If the article has no
                    ' ARTIKLI_DODATNO row, this update affects nothing and no row is created.
                    sSQL = "UPDATE Artikli_Dodatno SET MTCent = '" & Replace(dtNewDBF.Rows(i)("MJESTO_TR").ToString, "'", "''") & "' where IDArtikla = " & dt.Rows(0)("ID")
                    sqlCmd.CommandText = sSQL
                    sqlCmd.ExecuteNonQuery()

                End If

            Next
            myConnection.Close()

            ' The working copies are removed only after the whole file has been processed;
            ' dtReturn is returned afterwards.
            Call BrisiDatoteku("C:\Smart\Cript\PRENOBRO.DBF")
            Call BrisiDatoteku("C:\Smart\Cript\Artikli.DBF")

            'vrati dataTable sa dodanim artiklima
            Return dtReturn

        Catch ex As System.Exception
            ' On failure the caller receives Nothing rather than the partly filled dtReturn,
            ' although the inserts made so far remain in the transaction.
            myConnection.Close()
            Call poruka_radim(True, "", "")
            Call BrisiDatoteku("C:\Smart\Cript\PRENOBRO.DBF")
            Call BrisiDatoteku("C:\Smart\Cript\Artikli.DBF")
            moj_msgbox("GREŠKA PRI UČITAVANJU ARTIKALA IZ APP CENT !", "ARTIKLI", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Writes prices from PRENCJEN.DBF into CjenikPriprema, one row per article and till of the
    ''' local MT. Only source rows whose SIFRA starts with this MT's two-digit external code are
    ''' used, and the rest of SIFRA is the article's external code. Articles not yet in Artikli are
    ''' skipped. Each till's price category picks which source price becomes MPC1, and each written
    ''' row is marked Poslano 0.
    ''' </summary>
    Public Sub Cent_Cjenik()

        Dim sConection As String
        Dim myComand As OleDbCommand
        Dim myConnection As OleDbConnection
        Dim myDatareader As OleDbDataReader

        Dim sqlCmd As SqlClient.SqlCommand
        Dim IDArtikla As Long
        Dim mMPC As Integer
        Dim dt As DataTable = Nothing
        Dim dtKase As DataTable
        Dim dtSviNaSkladistu As DataTable
        Dim dtNewDBF As New DataTable

        Dim VanjskiMT As Integer
        Dim VanjskiArtikl As String
        Dim MPC11, MPC12, MPC13 As Decimal
        Dim mSQL As String = ""

        sqlCmd = New SqlClient.SqlCommand("", modPCKasa.myConnection, mTransaction)
        sqlCmd.CommandTimeout = 0

        ' mMPC is the local MT number used in the Kase and CjenikPriprema keys. VanjskiMT below is
        ' its external code, used for the folder name and the SIFRA prefix.
        mMPC = GetSetting(myEXEname, "Param", "MT", "0")

        dt = SelectResult("Select VanjskiID from MT where MT=" & GetSetting(myEXEname, "Param", "MT", "0"), False, Nothing)
        If dt.Rows.Count > 0 Then
            VanjskiMT = dt.Rows(0)("VanjskiID")
        End If

        dtKase = Nothing
        dtSviNaSkladistu = Nothing

        MPC11 = 0
        MPC12 = 0
        MPC13 = 0

        Call poruka_radim(False, "UČITAVANJE PODATAKA - CJENIK, PRIČEKAJTE...", "")
        Application.DoEvents()

        Dim myPath As String
        myPath = GetSetting(myEXEname, "Param", "PathCent", "C:\")

        ' The folder checks mirror Cent_Artikli, because prices come from the same PM_<external
        ' MT>\Obroci folder.
        If My.Computer.FileSystem.DirectoryExists(myPath & "\PM_" & VanjskiMT) = False Then
            Call poruka_radim(True, "", "")
            moj_msgbox("FOLDER " & myPath & "\PM_" & VanjskiMT & " NE POSTOJI !" & vbCrLf & "CJENIK NEĆE BITI UČITAN !", "UČITAVANJE CJENIKA IZ APP CENT", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        If My.Computer.FileSystem.DirectoryExists(myPath & "\PM_" & VanjskiMT & "\Obroci") = False Then
            Call poruka_radim(True, "", "")
            moj_msgbox("FOLDER " & myPath & "\PM_" & VanjskiMT & "\Obroci NE POSTOJI !" & vbCrLf & "CJENIK NEĆE BITI UČITAN !", "UČITAVANJE CJENIKA IZ APP CENT", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        If My.Computer.FileSystem.FileExists(myPath & "\PM_" & VanjskiMT & "\Obroci\PRENCJEN.DBF") = False Then
            Call poruka_radim(True, "", "")
            moj_msgbox("DATOTEKA PRENCJEN.DBF NE POSTOJI NA LOKACIJI " & myPath & "\PM_" & VanjskiMT & "\Obroci", "UČITAVANJE CJENIKA IZ APP CENT", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' Copy and decrypt as in the other loaders; the query reads the decrypted PRENCJEN.DBF.
        My.Computer.FileSystem.CopyFile(myPath & "\PM_" & VanjskiMT & "\Obroci\PRENCJEN.DBF", "C:\Smart\Cript\CJENIK.DBF", True)
        If Dekriptiraj("C:\Smart\Cript\CJENIK.DBF", "C:\Smart\Cript\PRENCJEN.DBF") = False Then
            Exit Sub
        End If

        sConection = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=C:\Smart\Cript;Extended Properties=dBase IV"

        myConnection = New OleDbConnection(sConection)
        myConnection.Open()

        myComand = New OleDbCommand("SELECT * FROM PRENCJEN.DBF order by sifra", myConnection)
        myDatareader = myComand.ExecuteReader()

        Try

            dtNewDBF.Load(myDatareader)
            For i As Integer = 0 To dtNewDBF.Rows.Count - 1
                ' The prefix test pads the external MT to two digits and keeps two characters.
                ' VanjskiMT 3 gives 03, so SIFRA 03125 matches, and characters from the third on
                ' give the article code 125.
                If Left(dtNewDBF.Rows(i)("SIFRA"), 2) = Left(VanjskiMT.ToString.PadLeft(2, "0"), 2) Then

                    VanjskiArtikl = Mid(dtNewDBF.Rows(i)("SIFRA"), 3)
                    ' A code with no local article is skipped without a message.
                    dtSviNaSkladistu = SelectResult("Select ID from Artikli where VanjskiID = '" & Replace(VanjskiArtikl, "'", "''") & "'", False, Nothing)

                    If dtSviNaSkladistu.Rows.Count > 0 Then
                        IDArtikla = dtSviNaSkladistu.Rows(0)("ID")

                        ' Tills are read as distinct BrKase and KategorijaCijene pairs for the MT,
                        ' again for each matched article. With no tills, nothing is written for
                        ' the article.
                        dtKase = SelectResult(" Select BrKase, KategorijaCijene from Kase where MT=" & mMPC & " group by BrKase, KategorijaCijene order by BrKase", False, Nothing)

                        For j As Integer = 0 To dtKase.Rows.Count - 1
                            ' KategorijaCijene 1 to 8 selects PC11, PC21 and so on up to PC81 as
                            ' MPC1, and any other category falls back to PC11; a till in category
                            ' 3 gets PC31. MPC2 and MPC3 always come from PC12 and PC13.
                            If dtKase.Rows(j)("KategorijaCijene") = 1 Then
                                MPC11 = dtNewDBF.Rows(i)("PC11")
                            ElseIf dtKase.Rows(j)("KategorijaCijene") = 2 Then
                                MPC11 = dtNewDBF.Rows(i)("PC21")
                            ElseIf dtKase.Rows(j)("KategorijaCijene") = 3 Then
                                MPC11 = dtNewDBF.Rows(i)("PC31")
                            ElseIf dtKase.Rows(j)("KategorijaCijene") = 4 Then
                                MPC11 = dtNewDBF.Rows(i)("PC41")
                            ElseIf dtKase.Rows(j)("KategorijaCijene") = 5 Then
                                MPC11 = dtNewDBF.Rows(i)("PC51")
                            ElseIf dtKase.Rows(j)("KategorijaCijene") = 6 Then
                                MPC11 = dtNewDBF.Rows(i)("PC61")
                            ElseIf dtKase.Rows(j)("KategorijaCijene") = 7 Then
                                MPC11 = dtNewDBF.Rows(i)("PC71")
                            ElseIf dtKase.Rows(j)("KategorijaCijene") = 8 Then
                                MPC11 = dtNewDBF.Rows(i)("PC81")
                            Else
                                MPC11 = dtNewDBF.Rows(i)("PC11")
                            End If

                            MPC12 = dtNewDBF.Rows(i)("PC12")
                            MPC13 = dtNewDBF.Rows(i)("PC13")

                            dt = SelectResult(" SELECT MT, Kasa, IDArtikla, MPC1, MPC2, MPC3, MPC4, MPC5, NC, Rabat " & _
                                              " FROM CjenikPriprema WHERE MT = " & mMPC & " AND Kasa = " & dtKase.Rows(j)("BrKase") & " AND IDArtikla = " & IDArtikla, False, Nothing)
                            ' Price rows are matched on MT, till and article. Both branches zero
                            ' MPC4, MPC5, NC and Rabat and stamp the creating user and time.
                            If dt.Rows.Count > 0 Then
                                ' Replace turns the culture-formatted decimal into a SQL numeric
                                ' literal by swapping a comma decimal separator for a dot, so
                                ' 12,50 becomes 12.50. With a dot separator the text is unchanged.
                                mSQL = " UPDATE CjenikPriprema  SET " & _
                                       "MPC1 = " & Replace(MPC11, ",", ".") & ", " & _
                                       "MPC2 = " & Replace(MPC12, ",", ".") & ", " & _
                                       "MPC3 = " & Replace(MPC13, ",", ".") & ", " & _
                                       "MPC4 = 0 " & _
                                       ", MPC5 = 0 , " & _
                                       "NC = 0, " & _
                                       "Rabat = 0, " & _
                                       "UserKreiranja = '" & myUserName & "', " & _
                                       "DatumKreiranja = '" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "', " & _
                                       "Poslano = 0 " & _
                                       "WHERE MT = " & mMPC & " AND Kasa = " & dtKase.Rows(j)("BrKase") & " AND IDArtikla = " & IDArtikla
                                sqlCmd.CommandText = mSQL
                                sqlCmd.ExecuteNonQuery()
                            Else
                                mSQL = "INSERT INTO CjenikPriprema (MT, Kasa, IDArtikla, MPC1, MPC2, MPC3, MPC4, MPC5, NC, Rabat, " & _
                                       "UserKreiranja, DatumKreiranja, Poslano) " & _
                                       "VALUES (" & mMPC & "," & dtKase.Rows(j)("BrKase") & "," & IDArtikla & "," & Replace(MPC11, ",", ".") & "," & Replace(MPC12, ",", ".") & "," & Replace(MPC13, ",", ".") & ",0,0,0,0,'" & myUserName & "','" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "',0)"
                                sqlCmd.CommandText = mSQL
                                sqlCmd.ExecuteNonQuery()
                            End If
                        Next
                    End If
                End If
            Next
            ' Temporary files are deleted whether or not any source row matched the MT prefix.
            myConnection.Close()

            Call BrisiDatoteku("C:\Smart\Cript\PRENCJEN.DBF")
            Call BrisiDatoteku("C:\Smart\Cript\CJENIK.DBF")

        Catch ex As System.Exception
            myConnection.Close()
            Call poruka_radim(True, "", "")
            Call BrisiDatoteku("C:\Smart\Cript\PRENCJEN.DBF")
            Call BrisiDatoteku("C:\Smart\Cript\CJENIK.DBF")
            moj_msgbox("GREŠKA PRI UČITAVANJU CJENIKA IZ APP CENT !", "CJENIK", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    ''' <summary>
    ''' Upserts loyalty cards from PRENPOKA.DBF in SVA_PM\OstDat into LoyalityCard, matching Sifra
    ''' against Kartica. Missing validity dates are replaced by fixed bounds and a missing note by
    ''' an empty string before the write.
    ''' </summary>
    Public Sub Cent_LoyalityKartice()
        Dim sConection As String
        Dim myComand As OleDbCommand
        Dim myConnection As OleDbConnection
        Dim myDatareader As OleDbDataReader
        Dim sqlCmd As SqlClient.SqlCommand
        Dim dt As DataTable = Nothing
        Dim dtNewDBF As New DataTable
        Dim VazeniOd, VazeniDo As Date
        Dim Napomena As String
        Dim mSQL As String = ""

        sqlCmd = New SqlClient.SqlCommand("", modPCKasa.myConnection, mTransaction)
        sqlCmd.CommandTimeout = 0

        Call poruka_radim(False, "UČITAVANJE PODATAKA - LOYALITY KARTICE, PRIČEKAJTE...", "")
        Application.DoEvents()

        Dim myPath As String
        myPath = GetSetting(myEXEname, "Param", "PathCent", "C:\")

        If My.Computer.FileSystem.DirectoryExists(myPath & "\SVA_PM") = False Then
            Call poruka_radim(True, "", "")
            moj_msgbox("FOLDER " & myPath & "\SVA_PM NE POSTOJI !" & vbCrLf & "PODACI LOYALITY KARTICA NEĆE BITI UČITANI !", "UČITAVANJE LOYALITY KARTICA IZ APP CENT", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        If My.Computer.FileSystem.DirectoryExists(myPath & "\SVA_PM\OstDat") = False Then
            Call poruka_radim(True, "", "")
            moj_msgbox("FOLDER " & myPath & "\SVA_PM\OstDat NE POSTOJI !" & vbCrLf & "PODACI LOYALITY KARTICA NEĆE BITI UČITANI !", "UČITAVANJE LOYALITY KARTICA IZ APP CENT", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        If My.Computer.FileSystem.FileExists(myPath & "\SVA_PM\OstDat\PRENPOKA.DBF") = False Then
            Call poruka_radim(True, "", "")
            moj_msgbox("DATOTEKA PRENPOKA.DBF NE POSTOJI NA LOKACIJI " & myPath & "\SVA_PM\OstDat", "UČITAVANJE LOYALITY KARTICA IZ APP CENT", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' The copy is named LOYKART.DBF so the decrypted output can take the name PRENPOKA.DBF
        ' that the query reads.
        My.Computer.FileSystem.CopyFile(myPath & "\SVA_PM\OstDat\PRENPOKA.DBF", "C:\Smart\Cript\LOYKART.DBF", True)
        If Dekriptiraj("C:\Smart\Cript\LOYKART.DBF", "C:\Smart\Cript\PRENPOKA.DBF") = False Then
            Exit Sub
        End If

        sConection = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=C:\Smart\Cript;Extended Properties=dBase IV"

        myConnection = New OleDbConnection(sConection)
        myConnection.Open()

        myComand = New OleDbCommand("SELECT * FROM PRENPOKA.DBF order by sifra", myConnection)
        myDatareader = myComand.ExecuteReader()

        Try

            dtNewDBF.Load(myDatareader)
            For i As Integer = 0 To dtNewDBF.Rows.Count - 1
                ' The result of this lookup is used only after the dates are prepared, to choose
                ' between INSERT and UPDATE.
                dt = SelectResult("Select Kartica from LoyalityCard where Kartica = '" & Replace(dtNewDBF.Rows(i)("Sifra").ToString, "'", "''") & "'", False, Nothing)

                ' Napomena is reset for every row, so a DBNull note never carries over the
                ' previous card's text.
                Napomena = ""

                If IsDBNull(dtNewDBF.Rows(i)("Vazi_od")) = True Then
                    ' A card without a start date is treated as valid from 2000-01-01, and one
                    ' without an end date until 2049-01-01, so both SQL date literals are always
                    ' filled.
                    VazeniOd = CDate("2000-01-01")
                Else
                    VazeniOd = dtNewDBF.Rows(i)("Vazi_od")
                End If

                If IsDBNull(dtNewDBF.Rows(i)("Vazi_Do")) = True Then
                    VazeniDo = CDate("2049-01-01")
                Else
                    VazeniDo = dtNewDBF.Rows(i)("Vazi_Do")
                End If

                If IsDBNull(dtNewDBF.Rows(i)("Napomena")) = True Then
                    Napomena = ""
                Else
                    Napomena = dtNewDBF.Rows(i)("Napomena")
                End If

                If dt.Rows.Count = 0 Then
                    ' SviArtikli is set to 0 only when the card is created; an update leaves it as
                    ' it is.
                    mSQL = " INSERT INTO LoyalityCard ( Kartica,NazivKorisnika,KorisnikOd,VrijediDo,Napomena,SviArtikli ) " & _
                           " VALUES ( '" & Replace(dtNewDBF.Rows(i)("Sifra").ToString, "'", "''") & "','" & Replace(dtNewDBF.Rows(i)("Naziv"), "'", "''") & "','" & _
                           Format(VazeniOd, "yyyy-MM-dd HH:mm:ss") & "','" & Format(VazeniDo, "yyyy-MM-dd HH:mm:ss") & "','" & Replace(Napomena, "'", "''") & "',0)"

                    sqlCmd.CommandText = mSQL
                    sqlCmd.ExecuteNonQuery()

                Else
                    mSQL = " UPDATE LoyalityCard  SET" & _
                           " NazivKorisnika = '" & Replace(dtNewDBF.Rows(i)("Naziv"), "'", "''") & "', " & _
                           " KorisnikOd = '" & Format(VazeniOd, "yyyy-MM-dd HH:mm:ss") & "', " & _
                           " VrijediDo = '" & Format(VazeniDo, "yyyy-MM-dd HH:mm:ss") & "', " & _
                           " Napomena = '" & Replace(Napomena, "'", "''") & "' " & _
                           " where Kartica = '" & Replace(dtNewDBF.Rows(i)("Sifra").ToString, "'", "''") & "'"
                    sqlCmd.CommandText = mSQL
                    sqlCmd.ExecuteNonQuery()
                End If
            Next

            myConnection.Close()
            Call BrisiDatoteku("C:\Smart\Cript\PRENPOKA.DBF")
            Call BrisiDatoteku("C:\Smart\Cript\LOYKART.DBF")

        Catch ex As System.Exception
            myConnection.Close()
            Call poruka_radim(True, "", "")
            Call BrisiDatoteku("C:\Smart\Cript\PRENPOKA.DBF")
            Call BrisiDatoteku("C:\Smart\Cript\LOYKART.DBF")
            moj_msgbox("GREŠKA PRI UČITAVANJU LOYALITY KARTICA IZ APP CENT !", "LOYALITY KARTICE", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    ''' <summary>
    ''' Upserts guest types from PRENTIPG.DBF in SVA_PM\OstDat into TipGosta, matching on Sifra. The
    ''' allowed and forbidden payment lists arrive as comma-separated external codes.
    ''' IDVrstePlacanja translates them into local VrstePlacanja IDs, which are stored as
    ''' comma-separated text. Pov_cijene and Def_iznos are passed as SQL parameters, and the
    ''' remaining values are inlined as literals.
    ''' </summary>
    Public Sub Cent_TipGosta()
        Dim sConection As String
        Dim myComand As OleDbCommand
        Dim myConnection As OleDbConnection
        Dim myDatareader As OleDbDataReader
        Dim sqlCmd As SqlClient.SqlCommand
        Dim dt As DataTable = Nothing
        Dim dtNewDBF As New DataTable
        Dim mSQL As String = ""

        sqlCmd = New SqlClient.SqlCommand("", modPCKasa.myConnection, mTransaction)
        sqlCmd.CommandTimeout = 0

        Call poruka_radim(False, "UČITAVANJE PODATAKA - TIP GOSTA, PRIČEKAJTE...", "")
        Application.DoEvents()

        Dim myPath As String
        myPath = GetSetting(myEXEname, "Param", "PathCent", "C:\")

        If My.Computer.FileSystem.DirectoryExists(myPath & "\SVA_PM") = False Then
            Call poruka_radim(True, "", "")
            moj_msgbox("FOLDER " & myPath & "\SVA_PM NE POSTOJI !" & vbCrLf & "PODACI TIPA GOSTA NEĆE BITI UČITANI !", "UČITAVANJE TIPA GOSTA IZ APP CENT", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        If My.Computer.FileSystem.DirectoryExists(myPath & "\SVA_PM\OstDat") = False Then
            Call poruka_radim(True, "", "")
            moj_msgbox("FOLDER " & myPath & "\SVA_PM\OstDat NE POSTOJI !" & vbCrLf & "PODACI TIPA GOSTA NEĆE BITI UČITANI !", "UČITAVANJE TIPA GOSTA IZ APP CENT", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        If My.Computer.FileSystem.FileExists(myPath & "\SVA_PM\OstDat\PRENTIPG.DBF") = False Then
            Call poruka_radim(True, "", "")
            moj_msgbox("DATOTEKA PRENTIPG.DBF NE POSTOJI NA LOKACIJI " & myPath & "\SVA_PM\OstDat", "UČITAVANJE TIPA GOSTA IZ APP CENT", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        My.Computer.FileSystem.CopyFile(myPath & "\SVA_PM\OstDat\PRENTIPG.DBF", "C:\Smart\Cript\TIPGOSTA.DBF", True)
        If Dekriptiraj("C:\Smart\Cript\TIPGOSTA.DBF", "C:\Smart\Cript\PRENTIPG.DBF") = False Then
            Exit Sub
        End If

        sConection = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=C:\Smart\Cript;Extended Properties=dBase IV"

        myConnection = New OleDbConnection(sConection)
        myConnection.Open()

        myComand = New OleDbCommand("SELECT * FROM PRENTIPG.DBF order by sifra", myConnection)
        myDatareader = myComand.ExecuteReader()

        Try

            dtNewDBF.Load(myDatareader)
            For i As Integer = 0 To dtNewDBF.Rows.Count - 1

                ' Declared inside the loop, so both lists start empty for each source row.
                Dim mVP() As Object
                Dim tmpPotrosnja As String = ""
                Dim tmpZabrana As String = ""
                Dim IDPlacanja As Integer

                'vidi koje su vrste placanja 
                If IsDBNull(dtNewDBF.Rows(i)("Dop_tip_pl")) = False Then
                    ' Each code is translated separately, and codes without a local match (-1) are
                    ' dropped. For example, A,B,C where only A and C map, to 2 and 5, builds ,2,5.
                    mVP = Split(dtNewDBF.Rows(i)("Dop_tip_pl"), ",")
                    For z As Integer = 0 To mVP.Length - 1
                        IDPlacanja = IDVrstePlacanja(mVP(z))
                        If IDPlacanja <> -1 Then
                            tmpPotrosnja = tmpPotrosnja & "," & IDPlacanja
                        End If
                    Next
                End If
                ' Mid from position 2 removes the leading comma, giving 2,5; an empty list stays
                ' empty.
                tmpPotrosnja = Mid(tmpPotrosnja, 2)

                If IsDBNull(dtNewDBF.Rows(i)("Zab_tip_pl")) = False Then
                    mVP = Split(dtNewDBF.Rows(i)("Zab_tip_pl"), ",")
                    For z As Integer = 0 To mVP.Length - 1
                        IDPlacanja = IDVrstePlacanja(mVP(z))
                        If IDPlacanja <> -1 Then
                            tmpZabrana = tmpZabrana & "," & IDPlacanja
                        End If
                    Next
                End If
                tmpZabrana = Mid(tmpZabrana, 2)

                ' Guest types are keyed by Sifra alone, and this lookup chooses between the INSERT
                ' and UPDATE below.
                dt = SelectResult("Select Sifra from TipGosta where Sifra = '" & Replace(dtNewDBF.Rows(i)("Sifra").ToString, "'", "''") & "'", False, Nothing)
                ' The command is shared across rows, so its parameters are cleared before this
                ' row's two are added. Without this, the second row would declare the same
                ' parameter names twice.
                sqlCmd.Parameters.Clear()
                sqlCmd.Parameters.AddWithValue("@Pov_cijene", dtNewDBF.Rows(i)("Pov_cijene"))
                sqlCmd.Parameters.AddWithValue("@Def_iznos", dtNewDBF.Rows(i)("Def_iznos"))
                ' Both branches write the same set of fields, so an update replaces everything in
                ' the guest type except its Sifra.
                If dt.Rows.Count = 0 Then
                    mSQL = " INSERT INTO TipGosta ( Sifra,Naziv,Tip_cijene,Pov_cijene,Unos_ukup,Def_iznos,Potr_kart,Dop_tip_pl,Zab_tip_pl) " & _
                           " VALUES ( '" & Replace(dtNewDBF.Rows(i)("Sifra").ToString, "'", "''") & "','" & Replace(dtNewDBF.Rows(i)("Naziv").ToString, "'", "''") & "','" & Replace(dtNewDBF.Rows(i)("Tip_cijene").ToString, "'", "''") & _
                           "',@Pov_cijene,'" & Replace(dtNewDBF.Rows(i)("Unos_ukup").ToString, "'", "''") & "',@Def_iznos," & IIf(dtNewDBF.Rows(i)("Potr_kart") = False, 0, 1) & ",'" & tmpPotrosnja & "','" & tmpZabrana & "')"
                    sqlCmd.CommandText = mSQL
                    sqlCmd.ExecuteNonQuery()

                Else
                    mSQL = " UPDATE TipGosta  SET" & _
                           " Naziv = '" & Replace(dtNewDBF.Rows(i)("Naziv").ToString, "'", "''") & "', " & _
                           " Tip_cijene = '" & Replace(dtNewDBF.Rows(i)("Tip_cijene").ToString, "'", "''") & "'," & _
                           " Pov_cijene = @Pov_cijene," & _
                           " Unos_ukup = '" & Replace(dtNewDBF.Rows(i)("Unos_ukup").ToString, "'", "''") & "'," & _
                           " Def_iznos = @Def_iznos," & _
                           " Potr_kart = " & IIf(dtNewDBF.Rows(i)("Potr_kart") = False, 0, 1) & "," & _
                           " Dop_tip_pl = '" & tmpPotrosnja & "'," & _
                           " Zab_tip_pl = '" & tmpZabrana & "'" & _
                           " where Sifra = '" & Replace(dtNewDBF.Rows(i)("Sifra").ToString, "'", "''") & "'"
                    sqlCmd.CommandText = mSQL
                    sqlCmd.ExecuteNonQuery()
                End If
            Next
            ' The OleDb connection is closed and the two working files deleted once all rows are
            ' written.
            myConnection.Close()

            Call BrisiDatoteku("C:\Smart\Cript\PRENTIPG.DBF")
            Call BrisiDatoteku("C:\Smart\Cript\TIPGOSTA.DBF")

        Catch ex As System.Exception
            myConnection.Close()
            Call poruka_radim(True, "", "")
            Call BrisiDatoteku("C:\Smart\Cript\PRENTIPG.DBF")
            Call BrisiDatoteku("C:\Smart\Cript\TIPGOSTA.DBF")
            moj_msgbox("GREŠKA PRI UČITAVANJU TIPA GOSTA IZ APP CENT !", "TIP GOSTA", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the local VrstePlacanja ID whose VanjskiID equals the given code. It returns -1 both
    ''' when there is no match and when the lookup throws, so callers treat the two cases alike and
    ''' skip the code.
    ''' </summary>
    Private Function IDVrstePlacanja(ByVal mVanjskiID As String) As Integer
        Dim iDT As DataTable = Nothing
        Try
            ' The code is compared as given, so an element with a leading space, as produced by
            ' splitting "A, B", matches only a VanjskiID with the same space.
            iDT = SelectResult("Select ID from VrstePlacanja where VanjskiID='" & Replace(mVanjskiID, "'", "''") & "'", False, Nothing)
            If iDT.Rows.Count = 0 Then
                iDT = Nothing
                Return -1
            End If
            ' The ID value is converted to Integer by the function's return type.
            Return iDT.Rows(0)("ID")
        Catch ex As System.Exception
            iDT = Nothing
            Return -1
        End Try
    End Function

End Module
