' Opens and closes the fiscal business day for the business unit stored in the MT setting, working
' through the shared myConnection and the module-level mTransaction. Opening checks that the unit
' is open, may run fiscalisation, and numbers the new day one past the year's highest Z. On the
' year's first opening it does year-start work. It then commits the new Z row, the daily-offer
' flags in cjenik and the Orderman flags together, and runs cleanup and the float prompt
' afterwards. Closing blocks on listed tills or unfinished inventories, updates purchase prices,
' logs staff out, commits the Z close, then resets counters and mDatumZBO/mZBO_Z. When
' tihi_obracun is True, dialogs are suppressed and some checks are skipped.
Imports DevExpress.XtraPrinting
Imports System.Data.SqlClient
Imports System.Data.Common
Imports System.IO
Imports GRCMidCSC
Imports SmartSRVConector
Imports SmartPOS.BazaPodataka


Module mod_funkcije


    ''' <summary>
    ''' Returns False when the unit is closed, the user answers No, the day is already open, or an
    ''' error occurs before the commit. Once the commit has happened it returns True, even if a
    ''' later step throws.
    ''' </summary>
    Public Function otvaranje_fiskalnog_dana(ByVal fiskalni_datum As Date, Optional ByVal tihi_obracun As Boolean = False) As Boolean

        Dim MTZatvoren As Boolean

        MTZatvoren = MTZatvoreno(GetSetting(myEXEname, "Param", "MT", "1"))

        ' A closed unit stops the opening in silent mode as well; only the message is suppressed.
        If MTZatvoren Then
            If Not tihi_obracun Then moj_msgbox(My.Resources.OPREZ & vbNewLine & vbNewLine & My.Resources.POSLOVNICA_JE_ZATVORENA, My.Resources.PROVJERA_POSLOVNICE)  'Vrati ako je zatvorena poslovnica ...
            Return False

        End If

        If Not tihi_obracun Then
            ' The fiscalisation dialog appears only for Drzava setting 0 or 2, only when
            ' myFiskalizirano is False and fiscalisation is needed. Its date picker is preset to
            ' the day being opened. Silent runs skip it.
            If (GetSetting(myEXEname, "Param", "Drzava", "0") = "0") Or (GetSetting(myEXEname, "Param", "Drzava", "0") = "2") Then

                If myFiskalizirano = False And NijePotrebnoFiskalizirati() = False Then
                    frmFiskalizacija.dtpDatum.Value = fiskalni_datum
                    frmFiskalizacija.ShowDialog()
                End If
            End If
        End If

        If Not tihi_obracun Then
            ' Answering No returns before any database work is done.
            If moj_msgbox(My.Resources.JESTE_LI_SIGURNI_DA_ŽELITE_OTV, My.Resources.OTVARANJE_DANA, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Return False
        End If

        Dim sql_naredba As String = ""

        ' The command starts with empty text. Its transaction is replaced later, once the write
        ' transaction begins.
        Dim myCmd As New SqlCommand(sql_naredba, myConnection, mTransaction)
        Dim Z As Integer = 0
        ' Set right after the commit, so the catch can tell committed work from failed work and
        ' return True without rolling back.
        Dim danOtvoren As Boolean = False
        Try


            If Not tihi_obracun Then
                ' Only interactive runs refuse when a day is already open, meaning DatumZBO
                ' returns something other than the sentinel date. Silent runs go on and insert
                ' another Z row.
                If DatumZBO() <> DateSerial(2000, 1, 1) Then
                    moj_msgbox(My.Resources.FISKALNI_DAN_JE_VEĆ_OTVOREN, My.Resources.Otvaranje_dana0, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    If Not tihi_obracun Then poruka_radim()
                    Return False
                End If

            End If

            Dim Z_table As DataTable

            ' The highest Z for this MT and year decides the new number. With no rows, MAX is
            ' NULL, Z becomes 0 and year-start work runs; if the highest is 41, the new day is 42.
            Z_table = SelectResult("Select max(Z) as Z from Z where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Godina = " & fiskalni_datum.Year)
            If IsDBNull(Z_table.Rows(0).Item("Z")) Then Z = 0 Else Z = Z_table.Rows(0).Item("Z")
            ' Year-start work runs only on the first opening of a year. Its errors are reported
            ' and logged, so the opening still goes on if this block fails.
            If Z = 0 Then

                Try

                    Dim connectionString As String
                    Dim builder As DbConnectionStringBuilder

                    '---------------------------------------------------
                    builder = New DbConnectionStringBuilder
                    ' The live connection string is parsed only to pull out the server, catalog
                    ' and optional credentials used below.
                    builder.ConnectionString = myConnection.ConnectionString

                    Dim servername As String = TryCast(builder("Data Source"), String)
                    Dim dbName As String = TryCast(builder("Initial Catalog"), String)
                    Dim uname As String = If(builder.ContainsKey("User ID"), TryCast(builder("User ID"), String), "")
                    Dim upass As String = If(builder.ContainsKey("Password"), TryCast(builder("Password"), String), "")

                    Dim tablica As DataTable


                    ' Asks the server whether a database named after the current catalog plus an
                    ' underscore and the day's year exists.
                    tablica = SelectResult("if db_id('" & dbName & "_" & fiskalni_datum.Year.ToString() & "') is not null select 'DA' odg else 	select 'NE' odg")


                    ' zamjena konekcije 
                    If tablica.Rows(0).Item("odg") = "DA" Then

                        ' When that database exists, server@catalog_year@user@password is written
                        ' over SmartPOS.tom in the working directory. The End statement then stops
                        ' the process without opening the day, so the opening must be repeated
                        ' after the restart.
                        Using writer As StreamWriter = New StreamWriter("SmartPOS.tom", False)
                            writer.WriteLine(servername & "@" & dbName & "_" & fiskalni_datum.Year.ToString() & "@" & uname & "@" & upass)
                            writer.Close()
                        End Using

                        moj_msgbox("Konekcija na novu bazu uspješno postavljena !" & vbLf & "ponovno pokrenite aplikaciju", "Nova konekcija")
                        End

                    End If

                    ' Opening stock is created only when PotrebnoAzuriratiNC reports that the ULAZ
                    ' update applies to this MT.
                    If PotrebnoAzuriratiNC(GetSetting(myEXEname, "Param", "MT", "0"), "ULAZ") Then

                        Dim god As Integer
                        god = fiskalni_datum.Year

                        If god <> 0 Then

                            Dim inventura_ul As Boolean = False
                            Dim inventura_tr As Boolean = False


                            Dim tblPocetnaInventura As DataTable = Nothing
                            ' An inventory with BrInventure 0 and VrstaInventure 1 counts as
                            ' existing opening stock for its store type, 'U' or 'T'.
                            ' KreirajPocetnoStanje runs only for a type that has none, so
                            ' repeating this block does not duplicate stock.
                            tblPocetnaInventura = SelectResult(" Select ID from InventuraG where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Godina=" & god & " and BrInventure = 0 and VrstaInventure=1 and VrstaSkladista='U'")
                            If tblPocetnaInventura.Rows.Count > 0 Then inventura_ul = True

                            tblPocetnaInventura = SelectResult(" Select ID from InventuraG where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Godina=" & god & " and BrInventure = 0 and VrstaInventure=1 and VrstaSkladista='T'")
                            If tblPocetnaInventura.Rows.Count > 0 Then inventura_tr = True

                            If Not tihi_obracun Then poruka_radim(False, My.Resources.KREIRAM_POČETNO_STANJE_ZA & fiskalni_datum.Year & My.Resources._GODINU_PRIČEKAJTE)
                            ' Lets the busy panel paint before the possibly long stock creation.
                            My.Application.DoEvents()

                            If Not inventura_ul Then
                                KreirajPocetnoStanje(GetSetting(myEXEname, "Param", "MT", "0"), god, "U")
                            End If

                            If Not inventura_tr Then
                                KreirajPocetnoStanje(GetSetting(myEXEname, "Param", "MT", "0"), god, "T")
                            End If
                            If Not tihi_obracun Then poruka_radim()

                        End If
                    End If

                Catch ex As Exception
                    ' The panel is closed only if it is showing, since the error may come before
                    ' or after it was opened. LOG records the failure even in silent mode.
                    If Application.OpenForms.OfType(Of pnl_radim).Any Then poruka_radim()
                    If Not tihi_obracun Then moj_msgbox(My.Resources.KREIRAM_POČETNO_STANJE_ZA & fiskalni_datum.Year & vbCrLf & vbCrLf & ex.Message, My.Resources.OTVARANJE_DANA, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    LOG(GetSetting(myEXEname, "Param", "MT", "0"), GetSetting(myEXEname, "Param", "BrKase", "0"), My.Resources.KREIRAM_POČETNO_STANJE_ZA & fiskalni_datum.Year & " - " & ex.Message)
                End Try

                '------------------------------------------------------------------------------------------
                If fiskalni_datum.Year = 2017 Then provjeriPDV25_01_01_2017()
                '------------------------------------------------------------------------------------------

            End If

            ' The transaction begins only after all reads and year-start work. The Z insert, the
            ' price-flag updates, the Orderman flag and the archive-file handling then commit or
            ' roll back together.
            mTransaction = myConnection.BeginTransaction
            myCmd.Transaction = mTransaction

            ' Otvoreno=1 marks the row as the open day, which closing later finds. Quotes in
            ' myName are doubled so the literal stays intact.
            sql_naredba = "INSERT INTO Z (Z,MT, Datum, DatumOtvaranja, UserOtvaranja, Otvoreno, Godina) " & _
            " VALUES (" & (Z + 1) & _
            "," & GetSetting(myEXEname, "Param", "MT", "0") & _
            ",'" & Format(fiskalni_datum, "yyyy-MM-dd") & "'" & _
            ",getdate()" & _
            ",'" & Replace(myName, "'", "''") & "'" & _
            ",1" & _
            ",'" & fiskalni_datum.Year & "')"

            myCmd.CommandText = sql_naredba
            myCmd.ExecuteNonQuery()

            ' Order matters: every daily-offer article is deactivated first, then only those
            ' listed in DnevnaPonuda for this MT and date are reactivated. Reversing the two steps
            ' would leave every daily-offer article inactive.
            sql_naredba = "Update cjenik set Aktivan=0 where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and idArtikla in (Select IDArtikla from Artikli_dodatno where DnevnaPonuda=1)"
            myCmd.CommandText = sql_naredba
            myCmd.ExecuteNonQuery()


            sql_naredba = "Update cjenik set Aktivan=1 where mt=" & GetSetting(myEXEname, "Param", "MT", "0") & " and idArtikla in (Select IDArtikla from DnevnaPonuda where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and datum='" & Format(fiskalni_datum, "yyyy-MM-dd") & "')"
            myCmd.CommandText = sql_naredba
            myCmd.ExecuteNonQuery()


            ' Flags every Orderman row of this MT with PotrebanInit=1. This lookup defaults MT to
            ' "1", while most others default to "0".
            sql_naredba = "Update Orderman set PotrebanInit=1 where MT=" & GetSetting(myEXEname, "Param", "MT", "1")
            myCmd.CommandText = sql_naredba
            myCmd.ExecuteNonQuery()

            ' Turnover archiving runs only when FiskalnaBlagajna is "1" and KasaPrebacena is
            ' False. The file is <PathFiskalniPrinter>\PROMET_ARHIVA\<MT>_<year>_<Z+1>.txt.
            If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" And Not KasaPrebacena Then
                If (Dir(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\PROMET_ARHIVA\" & GetSetting(myEXEname, "Param", "MT", "0") & "_" & fiskalni_datum.Year & "_" & Z + 1 & ".txt") <> "") Then
                    Dim SufiksArhive As Integer = 1
                    ' Looks for the first free suffix from .001 to .100. If .001 and .002 exist,
                    ' the old file is copied to .003. If all 100 are taken, the loop ends with
                    ' suffix 101.
                    For i As Integer = 1 To 100
                        If (Dir(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\PROMET_ARHIVA\" & GetSetting(myEXEname, "Param", "MT", "0") & "_" & fiskalni_datum.Year & "_" & Z + 1 & ".txt." & SufiksArhive.ToString.PadLeft(3, "0")) = "") Then Exit For
                        SufiksArhive += 1
                    Next

                    FileCopy(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\PROMET_ARHIVA\" & GetSetting(myEXEname, "Param", "MT", "0") & "_" & fiskalni_datum.Year & "_" & Z + 1 & ".txt", GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\PROMET_ARHIVA\" & GetSetting(myEXEname, "Param", "MT", "0") & "_" & fiskalni_datum.Year & "_" & Z + 1 & ".txt." & SufiksArhive.ToString.PadLeft(3, "0"))
                    ' The old file is deleted after copying, so the writer below starts a new
                    ' empty file.
                    Kill(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\PROMET_ARHIVA\" & GetSetting(myEXEname, "Param", "MT", "0") & "_" & fiskalni_datum.Year & "_" & Z + 1 & ".txt")
                End If

                ' Creating and closing the writer leaves an empty turnover file for the new day.
                ' An I/O error here throws inside the transaction and rolls back the Z insert.
                Dim PromjetSaveFile As New System.IO.StreamWriter(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\PROMET_ARHIVA\" & GetSetting(myEXEname, "Param", "MT", "0") & "_" & fiskalni_datum.Year & "_" & Z + 1 & ".txt")


                PromjetSaveFile.Flush()
                PromjetSaveFile.Close()
            End If

            ' Commits through the command's transaction object, which is the same one held in
            ' mTransaction.
            myCmd.Transaction.Commit()
            danOtvoren = True
            If Not tihi_obracun Then poruka_radim()
            If GetSetting(myEXEname, "Param", "NacinRada", "1") <> "0" Then
                ' Runs only when NacinRada is not "0". Its return value does not affect the
                ' outcome.
                If aktivacija_podataka(myMT, myKasa, Date.Now, myUserName) = 0 Then


                End If
            End If

            ' Old cook orders are purged unless the retention setting is 0. A non-numeric setting
            ' throws after the commit, so the catch still returns True but skips the float prompt
            ' and the log entry.
            If Convert.ToInt32(GetSetting(myEXEname, "Param", "BrisiNarCookDana", "30")) <> 0 Then IzbrisiNarudzbeCook()


            ' The float prompt appears only when read_opt(1, 235) returns "1". It is shown even in
            ' silent mode.
            If read_opt(1, 235) = "1" Then
                Dim polog_iznos As Decimal = 0

                Dim tbls As DataTable
                tbls = SelectResult("select polog FROM Polog where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0"))
                ' The last Polog amount stored for this MT and till prefills the prompt. Only a
                ' positive entered amount is recorded through polog_blagajne.
                If tbls.Rows.Count > 0 Then polog_iznos = tbls.Rows(0).Item("polog")


                Dim iznos As Decimal = frmKolicina.Num(True, "Iznos pologa", False, 0D, False, False, False, -1, polog_iznos, False)
                If iznos > 0 Then polog_blagajne(iznos)
            End If


            LOG(GetSetting(myEXEname, "Param", "MT", "0"), GetSetting(myEXEname, "Param", "BrKase", "0"), My.Resources.OTVARANJE_FISKALNOG_DANA & Format(fiskalni_datum, "dd.MM.yyyy") & " ) - SmartPOS")

            If Not tihi_obracun Then moj_msgbox(My.Resources.FISKALNI_DAN_UREDNO_OTVOREN, My.Resources.OTVARANJE_DANA)
            Return True

        Catch ex As Exception
            ' After the commit, the day exists, so errors from the later steps are ignored and the
            ' result is True.
            If danOtvoren Then Return True
            Try
                ' Rolling back can itself fail, for example when mTransaction is Nothing because
                ' the error came before BeginTransaction. That failure is swallowed and False is
                ' returned without a message.
                mTransaction.Rollback()
                mTransaction = Nothing
            Catch ex2 As Exception

            End Try
            Return False
        End Try

    End Function


#Region "IzbrisiNarudzbeCook"

    ''' <summary>
    ''' Deletes this MT and till's cook orders whose Vrijeme is at or before the last second of the
    ''' day N days ago, N being BrisiNarCookDana. With N = 30, that is the end of the calendar day
    ''' 30 days before now. NarudzbeKolicinaCook and NarudzbeMenuCook rows are removed first,
    ''' because they are found through IDs selected from NarudzbeCook; deleting the parents first
    ''' would leave them unmatched. CommandTimeout 0 removes the time limit. Errors are shown, not
    ''' rethrown.
    ''' </summary>
    Private Sub IzbrisiNarudzbeCook()

        poruka_radim(False)
        My.Application.DoEvents()

        Dim trajanje_arhive As Integer = Convert.ToInt32(GetSetting(myEXEname, "Param", "BrisiNarCookDana", "30"))
        Dim myCmd As New SqlCommand("", myConnection, mTransaction)
        myCmd.CommandTimeout = 0
        Dim datumDo As Date = Date.Now.AddDays(-trajanje_arhive)
        Try

            myCmd.CommandText = " DELETE FROM NarudzbeKolicinaCook where ID in (SELECT ID FROM NarudzbeCook where Vrijeme <= '" & Format(datumDo, "yyyy-MM-dd 23:59:59") & "' and MT = " & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & "); DELETE FROM NarudzbeMenuCook where ID in (SELECT ID FROM NarudzbeCook where Vrijeme <= '" & Format(datumDo, "yyyy-MM-dd 23:59:59") & "' and MT = " & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & "); DELETE FROM NarudzbeCook where Vrijeme <= '" & Format(datumDo, "yyyy-MM-dd 23:59:59") & "' and MT = " & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0")

            myCmd.ExecuteNonQuery()
            poruka_radim()
        Catch ex As Exception
            poruka_radim()
            moj_msgbox(My.Resources.GREŠKA_PRI_BRISANJU_ARHIVE_NAR & vbCrLf & vbCrLf & ex.Message, My.Resources.GREŠKA4, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub
#End Region


    ''' <summary>
    ''' Returns True after a successful close; interactive runs then also end the application.
    ''' Returns False on a block, a No answer, or an error.
    ''' </summary>
    Public Function zatvaranje_fiskalnog_dana(ByVal fiskalni_datum As Date, Optional ByVal tihi_obracun As Boolean = False) As Boolean

        Dim sql_naredba As String = ""
        Dim myCmd As New SqlCommand(sql_naredba, myConnection, mTransaction)
        Dim Z As Integer = 0

        Try


            Dim tblKase As DataTable
            ' Any till that has rows in RacuniG for this MT counts as not closed. An interactive
            ' run stops and lists them, for example " (1,3)". A silent run calls Z_Obračun instead
            ' and continues.
            tblKase = SelectResult("Select kasa from RacuniG where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " group by kasa")


            If tblKase.Rows.Count > 0 Then
                Dim lista_nezatvorenih As String = ""
                For i As Integer = 0 To tblKase.Rows.Count - 1
                    lista_nezatvorenih += IIf(i = 0, "", ",") & tblKase.Rows(i).Item("kasa")
                Next
                tblKase = Nothing
                If Not tihi_obracun Then
                    moj_msgbox(My.Resources.NISU_SVE_BLAGAJNE_ZATVORENE & vbCrLf & My.Resources.Molimo_Vas_prvo_napravite_obra & vbLf & " (" & lista_nezatvorenih & ")", My.Resources.ZATVARANJE_DANA0, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If

                Z_Obračun(tihi_obracun)

                '------------------------------------------------------------------------------------------
                If Not tihi_obracun Then poruka_radim()


            End If

            '******************* KONTROLA - JESU LI SVA FIN ZATVORENA****************************
            Dim tblKontrola As DataTable
            ' The year checked is the year of fiskalni_datum.
            tblKontrola = SelectResult("Select * from InventuraG where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and godina=" & fiskalni_datum.Year & " and VrstaInventure=1 and Zakljuceno=0")
            ' An unfinished inventory (VrstaInventure 1, Zakljuceno 0) blocks closing in both
            ' modes.
            If tblKontrola.Rows.Count > 0 Then
                tblKontrola = Nothing
                If Not tihi_obracun Then moj_msgbox(My.Resources.Nisu_svi_dokumenti_inventure_z, My.Resources.Zatvaranje_dana, MessageBoxButtons.OK, MessageBoxIcon.Error)
                If Not tihi_obracun Then poruka_radim()
                Return False
            End If
            '*********************************************************

            If Not tihi_obracun Then poruka_radim()

            My.Application.DoEvents()

            If Not tihi_obracun Then
                If moj_msgbox(My.Resources.JESTE_LI_SIGURNI0, My.Resources.ZATVARANJE_DANA0, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Return False

            End If
            ' The opened day's date from DatumZBO is the start of the purchase-price update range.
            ' If DatumZBO returns the sentinel date, the update is skipped.
            Dim odatum As Date = DateSerial(2000, 1, 1)
            '------------------------------------------------
            ' 12/10/2018 - azuriraj NC preko donje funkcije - provjeri stanje 
            odatum = DatumZBO()
            '-----------------------------------------------------------------

            Try

                If Not tihi_obracun Then poruka_radim(False)
                My.Application.DoEvents()

                ' 12/10/2018 - azuriraj NC preko donje funkcije - provjeri stanje 
                If odatum <> DateSerial(2000, 1, 1) Then

                    Try

                        ' Appends a header line to C:\Smart\ZatvaranjeDanaSP.txt. Failures are
                        ' ignored so that logging cannot stop the close.
                        Using writer As New System.IO.StreamWriter("C:\Smart\ZatvaranjeDanaSP.txt", True)
                            writer.Write("*************************************************************************************" + vbNewLine)
                            writer.Write("AzurirajNCNew" & vbTab & vbTab & _
                                                                         My.Resources._MT1 & GetSetting(myEXEname, "Param", "MT", "0") & vbTab & _
                                                                         My.Resources.Datum_od0 & odatum & vbTab & _
                                                                         My.Resources.Datum_do0 & Date.Now & vbNewLine)

                            writer.Close()

                        End Using

                    Catch ex As Exception

                    End Try

                    Try

                        ' Recalculates from the opened day up to now when the ULAZ update applies.
                        ' Errors are swallowed silently, so closing continues.
                        If PotrebnoAzuriratiNC(GetSetting(myEXEname, "Param", "MT", "0"), "ULAZ") Then AzurirajNCNew(GetSetting(myEXEname, "Param", "MT", "0"), odatum, Date.Now, False)

                    Catch ex As Exception
                    End Try
                End If
                '-----------------------------------------------------------------

                If Not tihi_obracun Then poruka_radim()



            Catch ex As Exception
                ' Runs only if the surrounding block fails outside the two inner handlers. It
                ' reports the error and lets closing continue.
                If Application.OpenForms.OfType(Of pnl_radim).Any Then poruka_radim()
                If Not tihi_obracun Then moj_msgbox(My.Resources.GREŠKA_PRI_AŽURIRANJU_NC_A & vbCrLf & vbCrLf & ex.Message, "SmartPOS", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End Try

            If Not tihi_obracun Then poruka_radim(False)
            ' This Z number selects the receipts used below to find each operator's logout time.
            Z = ZBO_Z(GetSetting(myEXEname, "Param", "MT", "0"))


            ' pročitaj sve prijave iz radnog dana 

            Try
                Dim tblPrijavljeni As DataTable = Nothing
                Dim tbl2 As DataTable = Nothing
                ' Selects operators of this till whose login for the open fiscal day still has the
                ' placeholder Odjava value. Each is logged out at the date and time of their
                ' latest MPRGlava receipt in this Z and year. Operators with no receipt stay
                ' logged in.
                tblPrijavljeni = SelectResult("Select IDOper from PrijavaOdjavaDjelatnika where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and FiskalniDatum='" & Format(DatumZBO(), "yyyy-MM-dd") & "' and Odjava = '" & Format(DateSerial(1900, 1, 1), "yyyy-MM-dd") & "' GROUP BY IDOper ORDER BY IDOper")
                For i As Integer = 0 To tblPrijavljeni.Rows.Count - 1

                    tbl2 = SelectResult(" SELECT DatumRacuna, Sat FROM MPRGlava " & _
                                           "WHERE ID in (SELECT MAX(ID) AS ID FROM MPRGlava " & _
                                           " WHERE Operater = " & tblPrijavljeni.Rows(i).Item("IDOper") & _
                                           " AND MT = " & GetSetting(myEXEname, "Param", "MT", "0") & _
                                           " AND Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & _
                                           " AND ZBO = " & Z & _
                                           " AND Godina = " & Year(DatumZBO()) & ")")

                    If tbl2.Rows.Count > 0 Then PrijaviOdjaviDjelatnika(tblPrijavljeni.Rows(i).Item("IDOper"), False, True, tbl2.Rows(0).Item("DatumRacuna") & " " & tbl2.Rows(0).Item("Sat"))
                Next

            Catch ex As Exception
                If Application.OpenForms.OfType(Of pnl_radim).Any Then poruka_radim()
                If Not tihi_obracun Then moj_msgbox(My.Resources.GREŠKA_PRI_PROVJERI_PRIJAVA_OD & vbCrLf & vbCrLf & ex.Message, My.Resources.PRIJAVA_ODJAVA_DJELATNIKA, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try


            ' This transaction covers only closing the Z rows and resetting the daily-offer flags.
            mTransaction = myConnection.BeginTransaction
            myCmd.Transaction = mTransaction

            ' Closes every open Z row of this MT for the year, not only the current Z number.
            sql_naredba = "UPDATE Z SET Otvoreno=0" & _
                        ", UserZatvaranja='" & Replace(myName, "'", "''") & "'" & _
                        ", DatumZatvaranja=getdate() WHERE MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Otvoreno=1 and Godina=" & fiskalni_datum.Year
            myCmd.CommandText = sql_naredba
            myCmd.ExecuteNonQuery()

            sql_naredba = "Update cjenik set Aktivan=0 where mt=" & GetSetting(myEXEname, "Param", "MT", "0") & " and idArtikla in (Select IDArtikla from Artikli_Dodatno where DnevnaPonuda = 1)"
            myCmd.CommandText = sql_naredba
            myCmd.ExecuteNonQuery()

            ' The remaining updates come after this commit. If one of them fails, the day stays
            ' closed, yet the catch reports an error and returns False.
            myCmd.Transaction.Commit()

            ' Only this MT's UreIre rows are marked as sent.
            sql_naredba = "UPDATE UreIre SET Poslano=1 WHERE MT=" & GetSetting(myEXEname, "Param", "MT", "0")
            myCmd.CommandText = sql_naredba
            myCmd.ExecuteNonQuery()

            ' Resets the UkNarudzbi counter of this MT in Brojcanik.
            sql_naredba = "UPDATE Brojcanik SET UkNarudzbi = 0 where MT = " & GetSetting(myEXEname, "Param", "MT", "0")
            myCmd.CommandText = sql_naredba
            myCmd.ExecuteNonQuery()


            ' Sets the module-level mDatumZBO and mZBO_Z to the sentinel date and zero.
            mDatumZBO = DateSerial(2000, 1, 1)
            mZBO_Z = 0

            ' Resets potroseno in both tables for every row, with no MT filter.
            myCmd.CommandText = "update konzumacije_personal set potroseno=0 ; update konzumacije_personal_grupe set potroseno = 0"
            myCmd.ExecuteNonQuery()

            '------------------------------------------------------------------------------------------
            Try
                ' 28.03.2016 - ThorFIN 
                If GetSetting(myEXEname, "Param", "ThorFIN", "0") = "1" Then UpisiTHORfinBlagajnu(myMT)
            Catch ex As Exception

            End Try
            '------------------------------------------------------------------------------------------

            If Not tihi_obracun Then poruka_radim()

            LOG(GetSetting(myEXEname, "Param", "MT", "0"), GetSetting(myEXEname, "Param", "BrKase", "0"), My.Resources.ZATVARANJE_FISKALNOG_DANA & Format(fiskalni_datum, "dd.MM.yyyy") & My.Resources._SmartPOS)

            If Not tihi_obracun Then moj_msgbox(My.Resources.FISKALNI_DAN_UREDNO_ZATVOREN, My.Resources.ZATVARANJE_DANA0)

            '------------------------------------------------------------------------------------------
            If Not tihi_obracun Then moj_msgbox(My.Resources.Nakon_potvrde_aplikacija_će_se, My.Resources.Zatvaranje_dana, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Silent runs return True and keep the application running. Interactive runs end it
            ' after the message.
            If Not tihi_obracun Then Application.Exit()

            Return True


        Catch ex As Exception
            Try
                ' myCmd.Transaction may be Nothing or already committed when this runs. A failed
                ' rollback is ignored and the error is still reported.
                myCmd.Transaction.Rollback()
            Catch ex2 As Exception

            End Try

            If Application.OpenForms.OfType(Of pnl_radim).Any Then poruka_radim()
            If Not tihi_obracun Then moj_msgbox(My.Resources.GREŠKA_PRI_ZATVARANJU_DANA & ex.Message, My.Resources.ZATVARANJE_DANA0, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try


    End Function


End Module
