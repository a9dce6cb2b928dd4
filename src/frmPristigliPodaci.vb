''' <summary>
''' Lists the documents and data waiting for activation for the MT and BrKase settings, shows any of
''' them as a Crystal report, and activates the selected one. Prikaz builds an eight-column
''' DataTable from several database sources and binds it to dgvPristigliPodaci. AktivirajDokumente
''' and PrikazDokumenta read the selected grid row and dispatch on the first four characters of its
''' Naziv cell. A non-empty NazivDatoteke cell marks a row that can be neither activated nor viewed,
''' and it holds the reason shown to the user. Each activation branch that passes its date check
''' ends by calling Prikaz, so the grid reflects the database afterwards.
''' </summary>
Public Class frmPristigliPodaci
    Private Sub frmPristigliPodaci_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the form whenever the form itself receives the key; no other key is
        ' handled at this level.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmPristigliPodaci_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' poruka_radim is called with False before the work and with True after it. The same
        ' pairing is kept on every exit path in this class.
        poruka_radim(False, "", "")
        ' DoEvents processes pending window messages so the form can repaint before Prikaz runs
        ' its queries on the UI thread.
        My.Application.DoEvents()

        ' The grid is filled once on load; after that only activation reloads it.
        Prikaz()

        poruka_radim(True, "", "")
    End Sub
    ''' <summary>
    ''' Returns True when a document of type mVrstaDok dated mDatum may be activated now, and False
    ''' otherwise. Each refusal except an exception shows a message first. It scans every grid row
    ''' of the same type and refuses if any is strictly older, so documents of one type must be
    ''' activated oldest first. Example: KALK rows valid from day 3 and day 5. Activating the day-5
    ''' row finds day 3 &lt; day 5 and stops. Activating the day-3 row passes, because day 5 is not
    ''' older.
    ''' </summary>
    Private Function FunkProvjeriDatum(ByVal mVrstaDok As String, ByVal mDatum As DateTime, Optional ByVal myID As Long = 0) As Boolean
        ' An empty grid leaves nothing to compare, and Exit Function returns the Boolean default
        ' False. Callers only get here from a selected row, so the grid is not empty in practice.
        If dgvPristigliPodaci.RowCount = 0 Then
            Exit Function
        End If

        Dim Tablica As DataTable = Nothing
        Dim mUpit As String = ""

        Dim mVrijediOd As Date

        Try
            ' The selected row is part of this scan, but its own date equals mDatum and so never
            ' fails the strictly-older test.
            For k = 0 To dgvPristigliPodaci.RowCount - 1
                ' KALK rows are compared by VrijediOd, which Prikaz cuts to midnight, so
                ' calculations compare by day. Other types compare the Datum cell as stored.
                If Mid(dgvPristigliPodaci.Rows(k).Cells("Naziv").Value, 1, 4) = "KALK" Then
                    mVrijediOd = dgvPristigliPodaci.Rows(k).Cells("VrijediOd").Value
                Else
                    mVrijediOd = dgvPristigliPodaci.Rows(k).Cells("Datum").Value
                End If
                ' The prefix test uses the same four characters AktivirajDokumente dispatches on.
                ' Rows of other types have their date read but are otherwise ignored.
                If mVrstaDok = Mid(dgvPristigliPodaci.Rows(k).Cells("Naziv").Value, 1, 4) Then
                    ' Equal dates pass, so two documents of one type dated the same day can be
                    ' activated in either order.
                    If mVrijediOd < mDatum Then
                        ' The True call runs before the message box, because the caller exits
                        ' straight away after a False result.
                        poruka_radim(True, "", "")
                        moj_msgbox(My.Resources.Resources.POSTOJI_DOKUMENT_STARIJEG_DATU, My.Resources.Resources.PRISTIGLI_PODACI, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Return False
                    End If
                End If
            Next
            ' Calculations have a second rule: their validity date may not lie after the date
            ' ZBO_Datum gives for the MT setting. Formatting to dd.MM.yyyy and parsing back with
            ' CDate drops that date's time part. A VrijediOd on that same day therefore passes,
            ' and only a later day is refused.
            If mVrstaDok = "KALK" Then
                If mDatum > CDate(Format(ZBO_Datum(GetSetting(myEXEname, "Param", "MT", "0")), "dd.MM.yyyy")) Then
                    poruka_radim(True, "", "")
                    ' The message names the calculation's own validity date, formatted dd.MM.yyyy.
                    moj_msgbox(My.Resources.Resources.KALKULACIJA_VRIJEDI_OD & Format(mDatum, "dd.MM.yyyy"), My.Resources.Resources.PRISTIGLI_PODACI, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    Return False
                End If
            End If

            ' Reached only when no older document of the type exists and, for KALK, the validity
            ' date is not in the future relative to ZBO_Datum.
            Return True
        Catch ex As Exception

            ' An exception, such as a grid value that will not convert to Date, ends in a refusal.
            ' No message explains it on this path.
            poruka_radim(True, "", "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Activates the document in the selected grid row after a status check, a confirmation and a
    ''' per-type date check, then reloads the list. The values needed by each Zakljuci routine come
    ''' from the row's ID, Datum, VrijediOd and VrstaSkladista cells, or from a small header query.
    ''' Errors from any step are caught below and shown with their exception message.
    ''' </summary>
    Private Sub AktivirajDokumente()
        Dim mMt As Long
        Dim mUpit As String = ""
        Dim mTbl As DataTable

        ' mMt is read once from the MT setting. The PROI and ZAPI branches pass it on; the SAST
        ' branch reads the same setting again and passes it unconverted.
        mMt = GetSetting(myEXEname, "Param", "MT", "0")
        Try
            ' A non-empty NazivDatoteke holds the problem text Prikaz wrote for the row: articles
            ' missing from Artikli, an unknown Otpremno MT, or an unknown Dobavljac. Such rows
            ' only show that text and are never activated.
            If Len(dgvPristigliPodaci.SelectedRows(0).Cells("NazivDatoteke").Value) > 0 Then
                poruka_radim(True, "", "")
                ' The row's problem text follows two blank lines, so the user sees exactly which
                ' IDArtikla, EAN, MT or partner blocked it.
                moj_msgbox(My.Resources.Resources.DOKUMENT_NIJE_MOGUĆE_AKTIVIRAT & vbCrLf & vbCrLf & dgvPristigliPodaci.SelectedRows(0).Cells("NazivDatoteke").Value, My.Resources.Resources.NAPOMENA, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            ' Only a No answer stops here; any other result continues to the activation.
            If moj_msgbox(My.Resources.Resources.JESTE_LI_SIGURNI0, My.Resources.Resources.ZAKLJUČENJE_AKTIVACIJA, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then
                Exit Sub
            End If
            'aktiviraj
            poruka_radim(False, "", "")
            ' DoEvents lets the window update after the poruka_radim(False) call above, before the
            ' activation runs on this thread.
            My.Application.DoEvents()

            ' Dispatch uses the four-character prefix of Naziv. A row whose prefix matches no
            ' case, such as the PORU message rows that PrikazDokumenta opens, falls through with
            ' no action apart from the final poruka_radim call.
            Select Case Mid(dgvPristigliPodaci.SelectedRows(0).Cells("Naziv").Value, 1, 4)
                Case "KALK"

                    ' Calculations are checked by VrijediOd rather than Datum, matching the column
                    ' FunkProvjeriDatum reads for KALK rows during its scan.
                    If Not FunkProvjeriDatum("KALK", dgvPristigliPodaci.SelectedRows(0).Cells("VrijediOd").Value, dgvPristigliPodaci.SelectedRows(0).Cells("ID").Value) Then
                        poruka_radim(True, "", "")
                        Exit Sub
                    End If

                    ' Storno and DeviznaKalk are read fresh from the header, not from the grid.
                    ' Rows(0) requires the header to still exist; otherwise the Catch below
                    ' reports the error.
                    mTbl = SelectResult("Select Storno,DeviznaKalk from KalkulacijeG where ID=" & dgvPristigliPodaci.SelectedRows(0).Cells("ID").Value, False, Nothing)
                    ' The four branches map header values straight onto the flags: the second
                    ' argument of ZakljuciKalkulaciju is Storno and the third is DeviznaKalk.
                    ' Example: DeviznaKalk True with Storno False calls ZakljuciKalkulaciju(ID,
                    ' False, True). DeviznaKalk False with Storno True calls
                    ' ZakljuciKalkulaciju(ID, True, False).
                    If mTbl.Rows(0)("DeviznaKalk") = True And mTbl.Rows(0)("Storno") = False Then

                        ZakljuciKalkulaciju(dgvPristigliPodaci.SelectedRows(0).Cells("ID").Value, False, True)
                    ElseIf mTbl.Rows(0)("DeviznaKalk") = True And mTbl.Rows(0)("Storno") = True Then

                        ZakljuciKalkulaciju(dgvPristigliPodaci.SelectedRows(0).Cells("ID").Value, True, True)
                    ElseIf mTbl.Rows(0)("DeviznaKalk") = False And mTbl.Rows(0)("Storno") = False Then

                        ZakljuciKalkulaciju(dgvPristigliPodaci.SelectedRows(0).Cells("ID").Value, False, False)
                    ElseIf mTbl.Rows(0)("DeviznaKalk") = False And mTbl.Rows(0)("Storno") = True Then

                        ZakljuciKalkulaciju(dgvPristigliPodaci.SelectedRows(0).Cells("ID").Value, True, False)
                    End If

                    ' Prikaz rebinds the grid, so SelectedRows no longer points at the activated
                    ' row. Nothing later in any branch reads it after this call.
                    Prikaz()
                Case "MEĐU"
                    ' MEĐU rows compare by Datum, the column FunkProvjeriDatum also uses for this
                    ' type in its scan.
                    If Not FunkProvjeriDatum("MEĐU", dgvPristigliPodaci.SelectedRows(0).Cells("Datum").Value, 0) Then
                        poruka_radim(True, "", "")
                        Exit Sub
                    End If
                    ' VrstaSkladista picks the three flags: T gives (False, True, False), K gives
                    ' (False, True, True), and any other value gives all False. PRIM and POVR use
                    ' the same mapping below.
                    If dgvPristigliPodaci.SelectedRows(0).Cells("VrstaSkladista").Value = "T" Then
                        ZakljuciMedjuskladisnicu(dgvPristigliPodaci.SelectedRows(0).Cells("ID").Value, False, True, False)
                    ElseIf dgvPristigliPodaci.SelectedRows(0).Cells("VrstaSkladista").Value = "K" Then
                        ZakljuciMedjuskladisnicu(dgvPristigliPodaci.SelectedRows(0).Cells("ID").Value, False, True, True)
                    Else
                        ZakljuciMedjuskladisnicu(dgvPristigliPodaci.SelectedRows(0).Cells("ID").Value, False, False, False)
                    End If

                    ' Reloading removes nothing by itself; the grid shows whatever Prikaz's
                    ' queries return after the activation routine has run.
                    Prikaz()

                Case "PROI"
                    If Not FunkProvjeriDatum("PROI", dgvPristigliPodaci.SelectedRows(0).Cells("Datum").Value, 0) Then
                        poruka_radim(True, "", "")
                        Exit Sub
                    End If
                    ' PROI ignores VrstaSkladista and passes the MT setting read at the top of the
                    ' method as the third argument.
                    ZakljuciProizvodnuKalkulaciju(dgvPristigliPodaci.SelectedRows(0).Cells("ID").Value, False, mMt)

                    Prikaz()

                Case "ZAPI"

                    ' BrojZapisnika is loaded before the date check because ZakljuciZapisnik needs
                    ' it. A missing header makes Rows(0) throw, and the Catch reports it.
                    Dim myTbl1 As DataTable = SelectResult("Select BrojZapisnika from ZapisnikG where ID=" & dgvPristigliPodaci.SelectedRows(0).Cells("ID").Value, False, Nothing)


                    ' ZAPI is the only Datum-based branch that also hands the row ID to
                    ' FunkProvjeriDatum; the comparison itself still uses the Datum cell.
                    If Not FunkProvjeriDatum("ZAPI", dgvPristigliPodaci.SelectedRows(0).Cells("Datum").Value, dgvPristigliPodaci.SelectedRows(0).Cells("ID").Value) Then
                        poruka_radim(True, "", "")
                        Exit Sub
                    End If

                    ' The same Datum cell, converted with CDate, and the header's BrojZapisnika go
                    ' to ZakljuciZapisnik together with mMt.
                    ZakljuciZapisnik(dgvPristigliPodaci.SelectedRows(0).Cells("ID").Value, mMt, CDate(dgvPristigliPodaci.SelectedRows(0).Cells("Datum").Value), myTbl1.Rows(0)("BrojZapisnika"))

                    Prikaz()

                Case "CJEN"
                    ' CJEN is activated through aktivacija_podataka with the fifth argument True
                    ' and the sixth False; the MENU branch swaps them. No date check applies, and
                    ' no value from the selected row is passed, so the call is not tied to the
                    ' clicked row's Kasa.
                    If aktivacija_podataka(myMT, myKasa, Date.Now, myUserName, True, False, -1, -1, -1, False) = 0 Then

                    End If

                    ' The list is reloaded whatever aktivacija_podataka returned.
                    Prikaz()

                Case "PRIM"
                    ' PRIM rows use the Datum column, like MEĐU, POVR, OTPI and SAST.
                    If Not FunkProvjeriDatum("PRIM", dgvPristigliPodaci.SelectedRows(0).Cells("Datum").Value, 0) Then
                        poruka_radim(True, "", "")
                        Exit Sub
                    End If
                    ' Same T/K/other flag mapping as the MEĐU branch, passed to ZakljuciPrimku.
                    If dgvPristigliPodaci.SelectedRows(0).Cells("VrstaSkladista").Value = "T" Then
                        ZakljuciPrimku(dgvPristigliPodaci.SelectedRows(0).Cells("ID").Value, False, True, False)
                    ElseIf dgvPristigliPodaci.SelectedRows(0).Cells("VrstaSkladista").Value = "K" Then
                        ZakljuciPrimku(dgvPristigliPodaci.SelectedRows(0).Cells("ID").Value, False, True, True)
                    Else
                        ZakljuciPrimku(dgvPristigliPodaci.SelectedRows(0).Cells("ID").Value, False, False, False)
                    End If

                    Prikaz()

                Case "POVR"
                    If Not FunkProvjeriDatum("POVR", dgvPristigliPodaci.SelectedRows(0).Cells("Datum").Value, 0) Then
                        poruka_radim(True, "", "")
                        Exit Sub
                    End If
                    ' Same T/K/other flag mapping, passed to ZakljuciPovrat.
                    If dgvPristigliPodaci.SelectedRows(0).Cells("VrstaSkladista").Value = "T" Then
                        ZakljuciPovrat(dgvPristigliPodaci.SelectedRows(0).Cells("ID").Value, False, True, False)
                    ElseIf dgvPristigliPodaci.SelectedRows(0).Cells("VrstaSkladista").Value = "K" Then
                        ZakljuciPovrat(dgvPristigliPodaci.SelectedRows(0).Cells("ID").Value, False, True, True)
                    Else
                        ZakljuciPovrat(dgvPristigliPodaci.SelectedRows(0).Cells("ID").Value, False, False, False)
                    End If

                    Prikaz()

                Case "OTPI"
                    If Not FunkProvjeriDatum("OTPI", dgvPristigliPodaci.SelectedRows(0).Cells("Datum").Value, 0) Then
                        poruka_radim(True, "", "")
                        Exit Sub
                    End If
                    ' OTPI distinguishes only T. A K row gets the same False flag as any other
                    ' value, unlike MEĐU, PRIM and POVR.
                    If dgvPristigliPodaci.SelectedRows(0).Cells("VrstaSkladista").Value = "T" Then
                        ZakljuciOtpis(dgvPristigliPodaci.SelectedRows(0).Cells("ID").Value, False, True)
                    Else
                        ZakljuciOtpis(dgvPristigliPodaci.SelectedRows(0).Cells("ID").Value, False, False)
                    End If

                    Prikaz()

                Case "SAST"
                    If Not FunkProvjeriDatum("SAST", dgvPristigliPodaci.SelectedRows(0).Cells("Datum").Value, 0) Then
                        poruka_radim(True, "", "")
                        Exit Sub
                    End If
                    ' SAST also separates only T from the rest, and it adds the MT setting as read
                    ' by GetSetting rather than the mMt Long.
                    If dgvPristigliPodaci.SelectedRows(0).Cells("VrstaSkladista").Value = "T" Then
                        ZakljuciSastavnicu(dgvPristigliPodaci.SelectedRows(0).Cells("ID").Value, False, True, GetSetting(myEXEname, "Param", "MT", "0"))
                    Else
                        ZakljuciSastavnicu(dgvPristigliPodaci.SelectedRows(0).Cells("ID").Value, False, False, GetSetting(myEXEname, "Param", "MT", "0"))
                    End If

                    Prikaz()

                Case "MENU"
                    ' MENU rows call aktivacija_podataka with only the sixth flag set. As with
                    ' CJEN, no row value is passed, and the list is reloaded afterwards.
                    If aktivacija_podataka(myMT, myKasa, Date.Now, myUserName, False, True, -1, -1, -1, False) = 0 Then

                    End If

                    Prikaz()
            End Select

            ' Reached after every case, including a prefix with no case, so the False call above
            ' is always followed by a True call.
            poruka_radim(True, "", "")
            My.Application.DoEvents()

        Catch ex As Exception
            ' On an error the True call still runs, and DoEvents lets the window update before the
            ' message box appears.
            poruka_radim(True, "", "")
            My.Application.DoEvents()

            ' The exception message is appended to the Greška5 text so the failing step's own
            ' error reaches the user.
            moj_msgbox(My.Resources.Resources.Greška5 & vbCrLf & ex.Message, "Msgbox", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Column index 7 views and 6 activates. The indexes are positional, so changing the grid's
    ''' column order changes what a click does.
    ''' </summary>
    Private Sub dgvPristigliPodaci_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPristigliPodaci.CellContentClick


        ' With no rows there is no SelectedRows(0) to read, so clicks on an empty grid are
        ' ignored.
        If dgvPristigliPodaci.RowCount = 0 Then
            Exit Sub
        End If

        If e.ColumnIndex = 7 Then
            'prikaži

            Try
                ' The ID cell is converted with CLng. For CJEN and MENU rows it holds the Kasa
                ' number, and for message rows the IPoruke ID. Errors from the view are discarded
                ' here; PrikazDokumenta shows its own.
                PrikazDokumenta(dgvPristigliPodaci.SelectedRows(0).Cells("Naziv").Value, CLng(dgvPristigliPodaci.SelectedRows(0).Cells("ID").Value), dgvPristigliPodaci.SelectedRows(0).Cells("VrstaSkladista").Value)
            Catch ex As Exception
            End Try
        ElseIf e.ColumnIndex = 6 Then

            ' AktivirajDokumente handles its own confirmation and errors, so no Try is needed
            ' around it here.
            AktivirajDokumente()
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the pending list from scratch and binds it to the grid; it is Public and is called
    ''' on load and after each activation. Each source adds rows to one DataTable. In every row,
    ''' Naziv's prefix drives dispatch, ID holds the key used by the view and activation code, and
    ''' NazivDatoteke is empty for ready rows or holds the blocking reason. Rows appear grouped by
    ''' source in this order: MEĐU, KALK, PROI, ZAPI, messages, CJEN, MENU.
    ''' </summary>
    Public Sub Prikaz()
        ' Both keys come from the Param section of the application settings, default to 0, and are
        ' local to this method.
        Dim myMT As Long = GetSetting(myEXEname, "Param", "MT", "0")

        Dim myKasa As Long = GetSetting(myEXEname, "Param", "BrKase", "0")

        Dim myArtCount As Integer = 0

        ' Column names must match the cell names that FunkProvjeriDatum, AktivirajDokumente and
        ' PrikazDokumenta read. The declared types make the DataTable convert the formatted
        ' strings assigned below into Int64 and DateTime values.
        Dim myTbl As New DataTable("dtTmp")
        Dim myColumn As New DataColumn("Naziv", GetType(System.String))
        Dim myColumn1 As New DataColumn("Broj", GetType(System.Int64))
        Dim myColumn2 As New DataColumn("Datum", GetType(System.DateTime))
        Dim myColumn3 As New DataColumn("ID", GetType(System.Int64))
        Dim myColumn4 As New DataColumn("NazivDatoteke", GetType(System.String))
        Dim myColumn5 As New DataColumn("VrijediOd", GetType(System.DateTime))
        Dim myColumn6 As New DataColumn("VrstaSkladista", GetType(System.String))
        Dim myColumn7 As New DataColumn("VrijediDo", GetType(System.DateTime))

        myTbl.Columns.Add(myColumn)
        myTbl.Columns.Add(myColumn1)
        myTbl.Columns.Add(myColumn2)
        myTbl.Columns.Add(myColumn3)
        myTbl.Columns.Add(myColumn4)
        myTbl.Columns.Add(myColumn5)
        myTbl.Columns.Add(myColumn6)
        myTbl.Columns.Add(myColumn7)


        ' Every other source is skipped when more than one MT row has Centrala=1. The method then
        ' returns before binding, so the grid keeps whatever it showed before.
        Dim myT As DataTable = SelectResult("Select * from MT where Centrala=1", False, Nothing)

        If myT.Rows.Count > 1 Then
            moj_msgbox(My.Resources.Resources.POSTOJI_VIŠE_MJESTA_TROŠKA_POS & vbCrLf, My.Resources.Resources.PRISTIGLI_PODACI, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

            Exit Sub
        End If
        Dim myTbl1, myTbl2 As DataTable
        Dim myNazivMT As String
        'može kreirati višestruki MT pa mora ovako proći sve mjesta troška
        'Medjuskladisnice USLUGE
        myTbl2 = SelectResult("Select MedjusklG.ID from MedjusklG inner join MedjusklS on MedjusklG.ID = MedjusklS.IDGlave where Dopremno=" & myMT & " and Ulaz=1 and Zakljuceno=0 and Godina=" & Date.Now.Year & " group by MedjusklG.ID,Datum order by Datum", False, Nothing)

        ' MEĐU candidates are MedjusklG headers with Dopremno equal to this MT, Ulaz=1,
        ' Zakljuceno=0 and Godina equal to the current year, ordered by Datum. The inner join to
        ' MedjusklS keeps only headers with at least one item.
        For i = 0 To myTbl2.Rows.Count - 1

            ' This completeness test is repeated for every document source. Count the distinct
            ' IDArtikla values in the items, then count how many of them join to Artikli; equal
            ' counts mean every article is known. Example: 5 distinct IDs with 4 found gives 4 ≠
            ' 5, so the Else branch lists the missing one.
            myTbl1 = SelectResult("Select IDArtikla from MedjusklS where idGlave=" & myTbl2.Rows(i)("ID") & " group by IDArtikla", False, Nothing)
            ' When the items query returns no rows, nothing is added for this header.
            If myTbl1.Rows.Count > 0 Then
                myArtCount = myTbl1.Rows.Count
                myT = SelectResult("select Artikli.id from MedjusklS INNER Join Artikli on MedjusklS.IDArtikla=Artikli.ID where MedjusklS.IDGlave=" & myTbl2.Rows(i)("ID") & " group by Artikli.id", False, Nothing)
                If myT.Rows.Count = myArtCount Then
                    ' The sender's name comes from MT through Otpremno. When it is found, the row
                    ' is ready and the name is shown in parentheses after the document title.
                    myT = SelectResult("Select MT.MT, MT.NazivMT from MT INNER JOIN MedjusklG on MedjusklG.Otpremno=MT.MT where MedjusklG.ID=" & myTbl2.Rows(i)("ID"), False, Nothing)
                    If myT.Rows.Count > 0 Then
                        myNazivMT = myT.Rows(0)("NazivMT")
                        ' The literal 'MEĐUSKLADIŠNI ULAZ ' supplies the MEĐU prefix used for
                        ' dispatch. Its trailing space separates the title from the parenthesised
                        ' MT name.
                        myT = SelectResult("SELECT 'MEĐUSKLADIŠNI ULAZ ' as Dokument, RbMedjuskl as Broj, Datum as Datum, VrstaSkladista FROM MedjusklG where Ulaz=1 and ID=" & myTbl2.Rows(i)("ID"), False, Nothing)
                        If myT.Rows.Count > 0 Then
                            Dim NewRw As DataRow = myTbl.NewRow()
                            NewRw("Naziv") = myT.Rows(0)("Dokument") & "(" & myNazivMT & ")"
                            NewRw("Broj") = myT.Rows(0)("Broj")
                            NewRw("Datum") = myT.Rows(0)("Datum")
                            ' ID is the MedjusklG key that the view and activation code pass to
                            ' their queries and to ZakljuciMedjuskladisnicu.
                            NewRw("ID") = myTbl2.Rows(i)("ID")
                            NewRw("NazivDatoteke") = ""
                            ' VrijediOd and VrijediDo both take the full Datum, including its
                            ' time.
                            NewRw("VrijediOd") = myT.Rows(0)("Datum")
                            ' Trim removes padding so the exact comparisons with "T" and "K" in
                            ' the view and activation code match.
                            NewRw("VrstaSkladista") = Trim(myT.Rows(0)("VrstaSkladista"))
                            NewRw("VrijediDo") = myT.Rows(0)("Datum")
                            myTbl.Rows.Add(NewRw)

                            myT = Nothing
                        End If
                    Else
                        ' When no MT row matches, the Otpremno code itself is written into
                        ' NazivDatoteke. This blocks the row and tells the user which sender is
                        ' unknown.
                        Dim myOtp As String = ""
                        myT = SelectResult("SELECT 'MEĐUSKLADIŠNI ULAZ ' as Dokument, RbMedjuskl as Broj, Datum as Datum, VrstaSkladista, Otpremno FROM MedjusklG where Ulaz=1 and ID=" & myTbl2.Rows(i)("ID"), False, Nothing)
                        If myT.Rows.Count > 0 Then
                            myOtp = myOtp & vbCrLf & My.Resources.Resources.OTPREMNO_MT & myT.Rows(0)("Otpremno") & vbCrLf

                            Dim NewRw As DataRow = myTbl.NewRow()
                            ' Without a sender name Naziv is only the title, but it keeps the MEĐU
                            ' prefix.
                            NewRw("Naziv") = myT.Rows(0)("Dokument")
                            NewRw("Broj") = myT.Rows(0)("Broj")
                            NewRw("Datum") = myT.Rows(0)("Datum")
                            NewRw("ID") = myTbl2.Rows(i)("ID")
                            NewRw("NazivDatoteke") = myOtp
                            NewRw("VrijediOd") = myT.Rows(0)("Datum")

                            NewRw("VrstaSkladista") = Trim(myT.Rows(0)("VrstaSkladista"))
                            NewRw("VrijediDo") = myT.Rows(0)("Datum")

                            myTbl.Rows.Add(NewRw)

                            myT = Nothing
                        End If
                    End If
                Else
                    Dim myRez As String = ""
                    ' Missing articles are listed with their EAN. Grouping by IDArtikla and EAN
                    ' means an article with two EANs appears twice, and the ARTIKLI1 header
                    ' repeats before every entry.
                    myT = SelectResult("Select MedjusklS.IDArtikla,MedjusklS.EAN from MedjusklS where MedjusklS.IDArtikla not in (Select ID from Artikli) and MedjusklS.IDGlave=" & myTbl2.Rows(i)("ID") & " group by MedjusklS.IDArtikla,MedjusklS.EAN", False, Nothing)
                    If myT.Rows.Count > 0 Then
                        For j = 0 To myT.Rows.Count - 1
                            myRez = myRez & My.Resources.Resources.ARTIKLI1 & vbCrLf & My.Resources.Resources.IDArtikla & myT.Rows(j)("IDArtikla") & vbTab & My.Resources.Resources.EAN0 & myT.Rows(j)("EAN") & vbCrLf

                        Next
                    End If
                    ' The sender lookup still follows. If the sender is missing as well, its line
                    ' is added to the article list so that NazivDatoteke names both problems.
                    myT = SelectResult("Select MT.MT, MT.NazivMT from MT INNER JOIN MedjusklG on MedjusklG.Otpremno=MT.MT where MedjusklG.ID=" & myTbl2.Rows(i)("ID"), False, Nothing)
                    If myT.Rows.Count > 0 Then
                        myNazivMT = myT.Rows(0)("NazivMT")
                        myT = SelectResult("SELECT 'MEĐUSKLADIŠNI ULAZ ' as Dokument, RbMedjuskl as Broj, Datum as Datum, VrstaSkladista FROM MedjusklG where Ulaz=1 and ID=" & myTbl2.Rows(i)("ID"), False, Nothing)
                        If myT.Rows.Count > 0 Then

                            Dim NewRw As DataRow = myTbl.NewRow()
                            NewRw("Naziv") = myT.Rows(0)("Dokument") & "(" & myNazivMT & ")"
                            NewRw("Broj") = myT.Rows(0)("Broj")
                            NewRw("Datum") = myT.Rows(0)("Datum")
                            NewRw("ID") = myTbl2.Rows(i)("ID")
                            ' myRez is non-empty here whenever at least one missing article was
                            ' found, so the row is blocked even though its sender is known.
                            NewRw("NazivDatoteke") = myRez
                            NewRw("VrijediOd") = myT.Rows(0)("Datum")
                            NewRw("VrstaSkladista") = Trim(myT.Rows(0)("VrstaSkladista"))
                            NewRw("VrijediDo") = myT.Rows(0)("Datum")
                            myTbl.Rows.Add(NewRw)

                            myT = Nothing
                        End If
                    Else
                        myT = SelectResult("SELECT 'MEĐUSKLADIŠNI ULAZ ' as Dokument, RbMedjuskl as Broj, Datum as Datum, VrstaSkladista, Otpremno FROM MedjusklG where Ulaz=1 and ID=" & myTbl2.Rows(i)("ID"), False, Nothing)
                        If myT.Rows.Count > 0 Then
                            ' The Otpremno line is added after any article entries, producing one
                            ' combined message.
                            myRez = myRez & vbCrLf & My.Resources.Resources.OTPREMNO_MT & myT.Rows(0)("Otpremno") & vbCrLf

                            Dim NewRw As DataRow = myTbl.NewRow()
                            NewRw("Naziv") = myT.Rows(0)("Dokument")
                            NewRw("Broj") = myT.Rows(0)("Broj")
                            NewRw("Datum") = myT.Rows(0)("Datum")
                            NewRw("ID") = myTbl2.Rows(i)("ID")
                            NewRw("NazivDatoteke") = myRez
                            NewRw("VrijediOd") = myT.Rows(0)("Datum")
                            NewRw("VrstaSkladista") = Trim(myT.Rows(0)("VrstaSkladista"))
                            NewRw("VrijediDo") = myT.Rows(0)("Datum")
                            myTbl.Rows.Add(NewRw)

                            myT = Nothing
                        End If
                    End If
                End If
            End If
        Next
        ' The working tables are cleared between sections; myT is reused throughout for one-off
        ' lookups.
        myTbl2 = Nothing
        myTbl1 = Nothing
        myT = Nothing

        'Kalkulacije PL
        myTbl2 = SelectResult("Select KalkulacijeG.ID from KalkulacijeG inner join KalkulacijeS on KalkulacijeG.ID=KalkulacijeS.ID where MT=" & myMT & " and Zakljuceno=0 and Godina=" & Date.Now.Year & " group by kalkulacijeg.id,VrijediOd order by VrijediOd", False, Nothing)

        ' KALK candidates are KalkulacijeG headers for this MT that are open and from the current
        ' year, with at least one KalkulacijeS row joined on ID, ordered by VrijediOd.
        For i = 0 To myTbl2.Rows.Count - 1

            ' Same completeness test as for MEĐU; KalkulacijeS links to its header through ID
            ' rather than IDGlave.
            myTbl1 = SelectResult("Select IDArtikla from KalkulacijeS where ID=" & myTbl2.Rows(i)("ID") & " group by IDArtikla", False, Nothing)
            If myTbl1.Rows.Count > 0 Then
                myArtCount = myTbl1.Rows.Count
                myT = SelectResult("select Artikli.id from KalkulacijeS INNER Join Artikli on KalkulacijeS.IDArtikla=Artikli.ID where KalkulacijeS.ID=" & myTbl2.Rows(i)("ID") & " group by Artikli.ID", False, Nothing)
                If myT.Rows.Count = myArtCount Then
                    ' The name in parentheses is Adresar.NazivTvrtke of the header's Dobavljac. An
                    ' unknown Dobavljac takes the blocked path below.
                    myT = SelectResult("Select Adresar.ID, Adresar.NazivTvrtke from Adresar INNER JOIN KalkulacijeG on KalkulacijeG.Dobavljac=Adresar.ID where KalkulacijeG.ID=" & myTbl2.Rows(i)("ID"), False, Nothing)
                    If myT.Rows.Count > 0 Then
                        myNazivMT = myT.Rows(0)("NazivTvrtke")
                        ' VrstaSkladista is the literal 'T' for every calculation.
                        ' AktivirajDokumente does not read it for KALK.
                        myT = SelectResult("SELECT 'KALKULACIJA ' as Dokument, Broj as Broj, Datum as Datum, VrijediOd as VrijediOd, 'T' as VrstaSkladista, VrijediDo as VrijediDo FROM KalkulacijeG where ID=" & myTbl2.Rows(i)("ID"), False, Nothing)
                        If myT.Rows.Count > 0 Then
                            Dim NewRw As DataRow = myTbl.NewRow()
                            NewRw("Naziv") = myT.Rows(0)("Dokument") & "(" & myNazivMT & ")"
                            NewRw("Broj") = myT.Rows(0)("Broj")
                            NewRw("Datum") = myT.Rows(0)("Datum")
                            NewRw("ID") = myTbl2.Rows(i)("ID")
                            NewRw("NazivDatoteke") = ""
                            ' VrijediOd is cut to midnight through the yyyy-MM-dd 00:00:00 format
                            ' before the DataTable converts it back to DateTime, so
                            ' FunkProvjeriDatum compares KALK rows by day. Example: a value at
                            ' 14:30 on day 5 is stored as day 5 00:00, so it is not older than
                            ' another day-5 calculation made at 09:00.
                            NewRw("VrijediOd") = Format(myT.Rows(0)("VrijediOd"), "yyyy-MM-dd 00:00:00")
                            NewRw("VrstaSkladista") = Trim(myT.Rows(0)("VrstaSkladista"))
                            ' Trim turns VrijediDo into text, which the DateTime column converts
                            ' back; its time part is kept.
                            NewRw("VrijediDo") = Trim(myT.Rows(0)("VrijediDo"))
                            myTbl.Rows.Add(NewRw)
                        End If
                    Else
                        ' With no matching Adresar row, the Dobavljac value is written into
                        ' NazivDatoteke to block the row and name the missing partner.
                        myT = SelectResult("SELECT 'KALKULACIJA ' as Dokument, Broj as Broj, Datum as Datum, VrijediOd as VrijediOd, 'T' as VrstaSkladista, VrijediDo as VrijediDo, Dobavljac FROM KalkulacijeG where ID=" & myTbl2.Rows(i)("ID"), False, Nothing)
                        If myT.Rows.Count > 0 Then
                            Dim myRez As String = ""
                            myRez = myRez & vbCrLf & My.Resources.Resources.DOBAVLJAČ0 & myT.Rows(0)("Dobavljac") & vbCrLf
                            Dim NewRw As DataRow = myTbl.NewRow()
                            NewRw("Naziv") = myT.Rows(0)("Dokument")
                            NewRw("Broj") = myT.Rows(0)("Broj")
                            NewRw("Datum") = myT.Rows(0)("Datum")
                            NewRw("ID") = myTbl2.Rows(i)("ID")
                            NewRw("NazivDatoteke") = myRez
                            NewRw("VrijediOd") = Format(myT.Rows(0)("VrijediOd"), "yyyy-MM-dd 00:00:00")
                            NewRw("VrstaSkladista") = Trim(myT.Rows(0)("VrstaSkladista"))
                            NewRw("VrijediDo") = Trim(myT.Rows(0)("VrijediDo"))
                            myTbl.Rows.Add(NewRw)
                        End If
                    End If
                Else
                    Dim myRez As String = ""
                    ' Missing articles are listed exactly as in the MEĐU section, and the supplier
                    ' check below may add one more line.
                    myT = SelectResult("Select KalkulacijeS.IDArtikla,KalkulacijeS.EAN from KalkulacijeS where KalkulacijeS.IDArtikla not in (Select ID from Artikli) and KalkulacijeS.ID=" & myTbl2.Rows(i)("ID") & " group by KalkulacijeS.IDArtikla,KalkulacijeS.EAN", False, Nothing)
                    If myT.Rows.Count > 0 Then
                        For j = 0 To myT.Rows.Count - 1
                            myRez = myRez & My.Resources.Resources.ARTIKLI1 & vbCrLf & My.Resources.Resources.IDArtikla & myT.Rows(j)("IDArtikla") & vbTab & My.Resources.Resources.EAN0 & myT.Rows(j)("EAN") & vbCrLf
                        Next
                    End If
                    myT = SelectResult("Select Adresar.ID, Adresar.NazivTvrtke from Adresar INNER JOIN KalkulacijeG on KalkulacijeG.Dobavljac=Adresar.ID where KalkulacijeG.ID=" & myTbl2.Rows(i)("ID"), False, Nothing)
                    If myT.Rows.Count > 0 Then
                        myNazivMT = myT.Rows(0)("NazivTvrtke")
                        myT = SelectResult("SELECT 'KALKULACIJA ' as Dokument, Broj as Broj, Datum as Datum, VrijediOd as VrijediOd, 'T' as VrstaSkladista, VrijediDo as VrijediDo FROM KalkulacijeG where ID=" & myTbl2.Rows(i)("ID"), False, Nothing)
                        If myT.Rows.Count > 0 Then
                            Dim NewRw As DataRow = myTbl.NewRow()
                            NewRw("Naziv") = myT.Rows(0)("Dokument") & "(" & myNazivMT & ")"
                            NewRw("Broj") = myT.Rows(0)("Broj")
                            NewRw("Datum") = myT.Rows(0)("Datum")
                            NewRw("ID") = myTbl2.Rows(i)("ID")
                            NewRw("NazivDatoteke") = myRez
                            NewRw("VrijediOd") = Format(myT.Rows(0)("VrijediOd"), "yyyy-MM-dd 00:00:00")
                            NewRw("VrstaSkladista") = Trim(myT.Rows(0)("VrstaSkladista"))
                            NewRw("VrijediDo") = Trim(myT.Rows(0)("VrijediDo"))
                            myTbl.Rows.Add(NewRw)

                            myT = Nothing
                        End If
                    Else
                        ' Both problems present: the Dobavljac line is added to the article list
                        ' and Naziv carries no supplier name.
                        myT = SelectResult("SELECT 'KALKULACIJA ' as Dokument, Broj as Broj, Datum as Datum, VrijediOd as VrijediOd, 'T' as VrstaSkladista, VrijediDo as VrijediDo, Dobavljac FROM KalkulacijeG where ID=" & myTbl2.Rows(i)("ID"), False, Nothing)
                        If myT.Rows.Count > 0 Then
                            myRez = myRez & vbCrLf & My.Resources.Resources.DOBAVLJAČ0 & myT.Rows(0)("Dobavljac") & vbCrLf
                            Dim NewRw As DataRow = myTbl.NewRow()
                            NewRw("Naziv") = myT.Rows(0)("Dokument")
                            NewRw("Broj") = myT.Rows(0)("Broj")
                            NewRw("Datum") = myT.Rows(0)("Datum")
                            NewRw("ID") = myTbl2.Rows(i)("ID")
                            NewRw("NazivDatoteke") = myRez
                            NewRw("VrijediOd") = Format(myT.Rows(0)("VrijediOd"), "yyyy-MM-dd 00:00:00")
                            NewRw("VrstaSkladista") = Trim(myT.Rows(0)("VrstaSkladista"))
                            NewRw("VrijediDo") = Trim(myT.Rows(0)("VrijediDo"))
                            myTbl.Rows.Add(NewRw)
                        End If
                    End If
                End If
            End If
        Next
        myTbl2 = Nothing
        myTbl1 = Nothing
        myT = Nothing

        'Proizvodne Kalkulacije PL
        myTbl2 = SelectResult("Select KalkulacijeProizvG.ID from KalkulacijeProizvG inner join KalkulacijeProizvS on KalkulacijeProizvG.ID=KalkulacijeProizvS.ID where MT=" & myMT & " and Zakljuceno=0 and Godina=" & Date.Now.Year & "group by KalkulacijeProizvG.ID,Datum,Broj order by Datum,Broj", False, Nothing)

        ' PROI candidates are KalkulacijeProizvG headers for this MT that are open and from the
        ' current year, with items, ordered by Datum then Broj. There is no partner lookup, so
        ' only missing articles can block a row.
        For i = 0 To myTbl2.Rows.Count - 1

            myTbl1 = SelectResult("Select IDArtikla from KalkulacijeProizvS where ID=" & myTbl2.Rows(i)("ID") & " group by IDArtikla", False, Nothing)
            If myTbl1.Rows.Count > 0 Then
                myArtCount = myTbl1.Rows.Count
                myT = SelectResult("select Artikli.ID from KalkulacijeProizvS INNER Join Artikli on KalkulacijeProizvS.IDArtikla=Artikli.ID where KalkulacijeProizvS.ID=" & myTbl2.Rows(i)("ID") & " group by Artikli.ID", False, Nothing)
                If myT.Rows.Count = myArtCount Then
                    'kraj
                    myT = SelectResult("SELECT 'PROIZVODNA KALKULACIJA ' as Dokument, Broj as Broj, Datum as Datum, VrstaSkladista FROM KalkulacijeProizvG where ID=" & myTbl2.Rows(i)("ID"), False, Nothing)
                    ' VrstaSkladista comes from the header here. AktivirajDokumente ignores it for
                    ' PROI, but PrikazDokumenta uses it to choose between MPC and NC.
                    If myT.Rows.Count > 0 Then
                        Dim NewRw As DataRow = myTbl.NewRow()
                        NewRw("Naziv") = myT.Rows(0)("Dokument")
                        NewRw("Broj") = myT.Rows(0)("Broj")
                        NewRw("Datum") = myT.Rows(0)("Datum")
                        NewRw("ID") = myTbl2.Rows(i)("ID")
                        NewRw("NazivDatoteke") = ""
                        ' VrijediOd and VrijediDo are the header Datum cut to midnight.
                        ' FunkProvjeriDatum still compares PROI rows by the full Datum cell.
                        NewRw("VrijediOd") = Format(myT.Rows(0)("Datum"), "yyyy-MM-dd 00:00:00")
                        NewRw("VrstaSkladista") = Trim(myT.Rows(0)("VrstaSkladista"))
                        NewRw("VrijediDo") = Format(myT.Rows(0)("Datum"), "yyyy-MM-dd 00:00:00")
                        myTbl.Rows.Add(NewRw)
                    End If
                Else
                    Dim myRez As String = ""
                    ' The missing-article list is built as in the earlier sections, and the row is
                    ' added either way, blocked by that text.
                    myT = SelectResult("Select KalkulacijeProizvS.IDArtikla,KalkulacijeProizvS.EAN from KalkulacijeProizvS where KalkulacijeProizvS.IDArtikla not in (Select ID from Artikli) and KalkulacijeProizvS.ID=" & myTbl2.Rows(i)("ID") & " group by KalkulacijeProizvS.IDArtikla,KalkulacijeProizvS.EAN", False, Nothing)
                    If myT.Rows.Count > 0 Then
                        For j = 0 To myT.Rows.Count - 1
                            myRez = myRez & My.Resources.Resources.ARTIKLI1 & vbCrLf & My.Resources.Resources.IDArtikla & myT.Rows(j)("IDArtikla") & vbTab & My.Resources.Resources.EAN0 & myT.Rows(j)("EAN") & vbCrLf
                        Next
                    End If
                    myT = SelectResult("SELECT 'PROIZVODNA KALKULACIJA ' as Dokument, Broj as Broj, Datum as Datum, VrstaSkladista FROM KalkulacijeProizvG where ID=" & myTbl2.Rows(i)("ID"), False, Nothing)
                    If myT.Rows.Count > 0 Then
                        Dim NewRw As DataRow = myTbl.NewRow()
                        NewRw("Naziv") = myT.Rows(0)("Dokument")
                        NewRw("Broj") = myT.Rows(0)("Broj")
                        NewRw("Datum") = myT.Rows(0)("Datum")
                        NewRw("ID") = myTbl2.Rows(i)("ID")
                        NewRw("NazivDatoteke") = myRez
                        NewRw("VrijediOd") = Format(myT.Rows(0)("Datum"), "yyyy-MM-dd 00:00:00")
                        NewRw("VrstaSkladista") = Trim(myT.Rows(0)("VrstaSkladista"))
                        NewRw("VrijediDo") = Format(myT.Rows(0)("Datum"), "yyyy-MM-dd 00:00:00")
                        myTbl.Rows.Add(NewRw)
                    End If
                End If
            End If
        Next
        myTbl2 = Nothing
        myTbl1 = Nothing
        myT = Nothing


        'Zapisnici
        myTbl2 = SelectResult("Select ZapisnikG.ID from ZapisnikG inner join ZapisnikS on ZapisnikG.ID=ZapisnikS.IDZapisnika where MT=" & myMT & " and RucnoKreiran=1 and Zakljuceno=0 and Godina=" & Date.Now.Year & " group by ZapisnikG.ID,Datum,BrojZapisnika order by Datum,BrojZapisnika", False, Nothing)
        ' ZAPI candidates also require RucnoKreiran=1. Items link through IDZapisnika rather than
        ' ID, and the order is Datum then BrojZapisnika.
        For i = 0 To myTbl2.Rows.Count - 1

            myTbl1 = SelectResult("Select IDArtikla from ZapisnikS where IDZapisnika=" & myTbl2.Rows(i)("ID") & " group by IDArtikla", False, Nothing)
            If myTbl1.Rows.Count > 0 Then
                myArtCount = myTbl1.Rows.Count
                myT = SelectResult("select Artikli.ID from ZapisnikS INNER Join Artikli on ZapisnikS.IDArtikla=Artikli.ID where ZapisnikS.IDZapisnika=" & myTbl2.Rows(i)("ID") & " group by Artikli.ID", False, Nothing)
                If myT.Rows.Count = myArtCount Then
                    'kraj
                    myT = SelectResult("SELECT 'ZAPISNIK ' as Dokument, BrojZapisnika as Broj, Datum as Datum, 'T' as VrstaSkladista FROM ZapisnikG where ID=" & myTbl2.Rows(i)("ID"), False, Nothing)
                    If myT.Rows.Count > 0 Then
                        Dim NewRw As DataRow = myTbl.NewRow()
                        NewRw("Naziv") = myT.Rows(0)("Dokument")
                        NewRw("Broj") = myT.Rows(0)("Broj")
                        NewRw("Datum") = myT.Rows(0)("Datum")
                        NewRw("ID") = myTbl2.Rows(i)("ID")
                        NewRw("NazivDatoteke") = ""
                        NewRw("VrijediOd") = Format(myT.Rows(0)("Datum"), "yyyy-MM-dd 00:00:00")
                        NewRw("VrstaSkladista") = Trim(myT.Rows(0)("VrstaSkladista"))
                        NewRw("VrijediDo") = Format(myT.Rows(0)("Datum"), "yyyy-MM-dd 00:00:00")
                        myTbl.Rows.Add(NewRw)
                    End If
                Else
                    'sačini string
                    Dim myRez As String = ""
                    ' Missing articles are collected as in the other sections; no further lookup
                    ' follows for ZAPI.
                    myT = SelectResult("Select ZapisnikS.IDArtikla,ZapisnikS.EAN from ZapisnikS where ZapisnikS.IDArtikla not in (Select ID from Artikli) and ZapisnikS.IDZapisnika=" & myTbl2.Rows(i)("ID") & " group by ZapisnikS.IDArtikla,ZapisnikS.EAN", False, Nothing)

                    If myT.Rows.Count > 0 Then
                        For j = 0 To myT.Rows.Count - 1
                            myRez = myRez & My.Resources.Resources.ARTIKLI1 & vbCrLf & My.Resources.Resources.IDArtikla & myT.Rows(j)("IDArtikla") & vbTab & My.Resources.Resources.EAN0 & myT.Rows(j)("EAN") & vbCrLf
                        Next
                    End If

                    myT = SelectResult("SELECT 'ZAPISNIK ' as Dokument, BrojZapisnika as Broj, Datum as Datum, 'T' as VrstaSkladista FROM ZapisnikG where ID=" & myTbl2.Rows(i)("ID"), False, Nothing)
                    If myT.Rows.Count > 0 Then
                        Dim NewRw As DataRow = myTbl.NewRow()
                        NewRw("Naziv") = myT.Rows(0)("Dokument")
                        NewRw("Broj") = myT.Rows(0)("Broj")
                        NewRw("Datum") = myT.Rows(0)("Datum")
                        NewRw("ID") = myTbl2.Rows(i)("ID")
                        NewRw("NazivDatoteke") = myRez
                        NewRw("VrijediOd") = Format(myT.Rows(0)("Datum"), "yyyy-MM-dd 00:00:00")
                        NewRw("VrstaSkladista") = Trim(myT.Rows(0)("VrstaSkladista"))
                        NewRw("VrijediDo") = Format(myT.Rows(0)("Datum"), "yyyy-MM-dd 00:00:00")
                        myTbl.Rows.Add(NewRw)
                    End If

                End If
            End If
        Next
        myTbl2 = Nothing
        myTbl1 = Nothing
        myT = Nothing

        'Poruke kreirane centralno
        myTbl2 = SelectResult("Select * from IPoruke where MTPrima = " & myMT & " and SmartCommStatus <> 3 and Godina=" & Date.Now.Year & " order by ID", False, Nothing)

        ' Each IPoruke row with this MT as MTPrima, SmartCommStatus other than 3 and the current
        ' year becomes one row, with no completeness check. Broj and ID both hold the message ID,
        ' which PrikazDokumenta passes to the message form.
        For i = 0 To myTbl2.Rows.Count - 1
            Dim NewRw As DataRow = myTbl.NewRow()
            ' Naziv is the PORUKA_OD_MJESTO_TROŠKA text followed by the sender's name.
            ' PrikazDokumenta dispatches it by its first four characters.
            NewRw("Naziv") = My.Resources.Resources.PORUKA_OD_MJESTO_TROŠKA & myTbl2.Rows(i)("MTSaljeNaziv")
            NewRw("Broj") = myTbl2.Rows(i)("ID")
            ' Datum is the creation time. VrijediOd and VrijediDo are the current time, written as
            ' dd.MM.yyyy HH:mm:ss text for the DataTable to convert.
            NewRw("Datum") = Format(myTbl2.Rows(i)("DatumKreiranja"), "dd.MM.yyyy HH:mm:ss")
            NewRw("ID") = myTbl2.Rows(i)("ID")
            NewRw("NazivDatoteke") = ""
            NewRw("VrijediOd") = Format(Date.Now, "dd.MM.yyyy HH:mm:ss")
            ' 'U' is the VrstaSkladista given to every non-document row built in this method.
            NewRw("VrstaSkladista") = "U"
            NewRw("VrijediDo") = Format(Date.Now, "dd.MM.yyyy HH:mm:ss")
            myTbl.Rows.Add(NewRw)
        Next
        myTbl2 = Nothing
        myTbl1 = Nothing

        ' Filtering on this Kasa and grouping by Kasa gives at most one row, so at most one
        ' price-list entry appears, keyed by the Kasa number.
        myTbl2 = SelectResult("Select Kasa from CjenikPriprema where MT = " & myMT & " and Kasa=" & myKasa & " group by Kasa order by kasa", False, Nothing)

        For i = 0 To myTbl2.Rows.Count - 1
            Dim myRez As String = ""
            ' Articles in CjenikPriprema that are missing from Artikli block the row. Each entry
            ' repeats the KASA1 line and the ARTIKLI1 header before the ID.
            myTbl1 = SelectResult("Select CjenikPriprema.IDArtikla from CjenikPriprema where CjenikPriprema.IDArtikla not in (Select ID from Artikli) and CjenikPriprema.MT=" & myMT & " and CjenikPriprema.Kasa=" & myTbl2.Rows(i)("Kasa") & " group by CjenikPriprema.IDArtikla", False, Nothing)

            If myTbl1.Rows.Count > 0 Then
                For j = 0 To myTbl1.Rows.Count - 1
                    myRez = myRez & My.Resources.Resources.KASA1 & myTbl2.Rows(i)("Kasa") & vbCrLf & My.Resources.Resources.ARTIKLI1 & vbCrLf & My.Resources.Resources.IDArtikla & myTbl1.Rows(j)("IDArtikla") & vbCrLf
                Next
            End If

            Dim NewRw As DataRow = myTbl.NewRow()
            ' Naziv is the CJENIK_MT text followed by the MT number. PrikazDokumenta reads the
            ' number back from character 12 onward, so that text must be exactly 11 characters
            ' long for the parse to work.
            NewRw("Naziv") = My.Resources.Resources.CJENIK_MT & myMT
            NewRw("Broj") = myTbl2.Rows(i)("Kasa")
            NewRw("Datum") = Format(Date.Now, "dd.MM.yyyy HH:mm:ss")
            ' ID holds the Kasa number, not a document key; the CJEN view uses it as its Kasa
            ' filter.
            NewRw("ID") = myTbl2.Rows(i)("Kasa")
            NewRw("NazivDatoteke") = myRez
            NewRw("VrijediOd") = Format(Date.Now, "dd.MM.yyyy HH:mm:ss")
            NewRw("VrstaSkladista") = "U"
            NewRw("VrijediDo") = Format(Date.Now, "dd.MM.yyyy HH:mm:ss")
            myTbl.Rows.Add(NewRw)

        Next

        myTbl2 = Nothing
        myTbl1 = Nothing

        'aktivacija menu designera
        myTbl2 = SelectResult("Select Kasa, VrijediOd from MenuDesignerPriprema where MT = " & myMT & " and (Kasa=" & myKasa & " or Kasa=0) and Aktivirano=0 and VrijediOd <= '" & Format(DatumZBO(), "yyyy-MM-dd") & "'", False, Nothing)

        ' Menu records are not grouped: each MenuDesignerPriprema row for this MT that is not yet
        ' activated, valid on or before DatumZBO(), and for this Kasa or Kasa 0 yields its own
        ' grid row.
        For i = 0 To myTbl2.Rows.Count - 1
            Dim myRez As String = ""
            ' The check looks up IDMenu in Artikli and filters on the record's own Kasa, so a
            ' Kasa-0 record is checked only against Kasa-0 entries.
            myTbl1 = SelectResult("Select MenuDesignerPriprema.IDMenu from MenuDesignerPriprema where MenuDesignerPriprema.IDMenu not in (Select ID from Artikli) and MenuDesignerPriprema.MT=" & myMT & " and MenuDesignerPriprema.Kasa=" & myTbl2.Rows(i)("Kasa") & " and Aktivirano=0 and VrijediOd <= '" & Format(DatumZBO(), "yyyy-MM-dd") & "' group by MenuDesignerPriprema.IDMenu", False, Nothing)

            If myTbl1.Rows.Count > 0 Then
                For j = 0 To myTbl1.Rows.Count - 1
                    myRez = myRez & My.Resources.Resources.KASA1 & myTbl2.Rows(i)("Kasa") & vbCrLf & My.Resources.Resources.ARTIKLI1 & vbCrLf & My.Resources.Resources.IDArtikla & myTbl1.Rows(j)("IDMenu") & vbCrLf
                Next
            End If

            Dim NewRw As DataRow = myTbl.NewRow()
            ' The literal MENU-DESIGNER gives the MENU prefix for activation. PrikazDokumenta has
            ' no MENU case, so viewing such a row ends in its Case Else message.
            NewRw("Naziv") = "MENU-DESIGNER"
            NewRw("Broj") = myTbl2.Rows(i)("Kasa")
            NewRw("Datum") = Format(Date.Now, "dd.MM.yyyy HH:mm:ss")
            NewRw("ID") = myTbl2.Rows(i)("Kasa")
            NewRw("NazivDatoteke") = myRez
            ' VrijediOd keeps only the record's own date, formatted dd.MM.yyyy; the other date
            ' cells use the current time.
            NewRw("VrijediOd") = Format(myTbl2.Rows(i)("VrijediOd"), "dd.MM.yyyy")
            NewRw("VrstaSkladista") = "U"
            NewRw("VrijediDo") = Format(Date.Now, "dd.MM.yyyy HH:mm:ss")
            myTbl.Rows.Add(NewRw)

        Next

        myTbl2 = Nothing
        myTbl1 = Nothing

        ' Binding replaces the previous DataSource, so any earlier selection no longer applies.
        dgvPristigliPodaci.DataSource = myTbl

    End Sub
    'prikaz
    Sub PrikazDokumenta(ByVal Naziv As String, ByVal IDDokumenta As Long, ByVal mVrstaSkladista As String)

        ' Shows the given document as a Crystal report in frmCR, or opens the message form for
        ' PORU rows. The blocked-status check reads the selected row, not the parameters, so
        ' callers must pass that row's own Naziv, ID and VrstaSkladista. Each document case runs a
        ' line query, installs a new report through PostaviIzvjestaj, sets the company and caption
        ' parameters, and shows frmCR.
        Try

            ' Blocked rows are refused with the same text AktivirajDokumente shows, since their
            ' line queries could omit the missing articles.
            If Len(dgvPristigliPodaci.SelectedRows(0).Cells("NazivDatoteke").Value) > 0 Then
                poruka_radim(True, "", "")
                moj_msgbox(My.Resources.Resources.DOKUMENT_NIJE_MOGUĆE_AKTIVIRAT & vbCrLf & vbCrLf & dgvPristigliPodaci.SelectedRows(0).Cells("NazivDatoteke").Value, My.Resources.Resources.NAPOMENA, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            ' Errors from poruka_radim or DoEvents are ignored so they cannot stop the report from
            ' opening.
            Try
                poruka_radim(False, "", "")
                My.Application.DoEvents()
            Catch ex As Exception

            End Try

            Dim Dobavljac As String
            Dim VrijediOd, VrijediDo As DateTime
            Dim myTbl As DataTable
            Dim mQR As String = ""
            ' The cases cover the prefixes Prikaz produces plus PRIM, POVR, OTPI and SAST. Any
            ' other prefix, including MENU, reaches Case Else.
            Select Case Mid(Naziv, 1, 4)
                Case "KALK"
                    ' The LEFT JOIN keeps the calculation even without a matching partner, and
                    ' prefixing "" turns a DBNull name into an empty string.
                    myTbl = SelectResult("Select NazivTvrtke,VrijediOd,VrijediDo from KalkulacijeG LEFT JOIN Adresar on KalkulacijeG.Dobavljac=Adresar.ID WHERE KalkulacijeG.ID=" & IDDokumenta, False, Nothing)
                    If (myTbl.Rows.Count = 0) Then
                        Exit Sub
                    End If
                    Dobavljac = "" & myTbl.Rows(0)("NazivTvrtke")
                    VrijediOd = myTbl.Rows(0)("VrijediOd")
                    VrijediDo = myTbl.Rows(0)("VrijediDo")
                    ' Each line gets the highest EAN of its article through max(EAN.EAN), the name
                    ' with Sifra in parentheses when Sifra is not empty, the calculation MPC, and
                    ' a constant 0 as Kolicina. The cases that use rptPristigliDokument feed it
                    ' these four columns.
                    mQR = " select Art.EAN, Art.Naziv, KalkulacijeS.MPC, 0 as Kolicina from KalkulacijeS INNER JOIN " & _
                                    " (select Artikli.ID , max(EAN.EAN) as EAN, case when Artikli.Sifra <> '' then Artikli.Naziv + '( ' + Artikli.Sifra + ' )' else Artikli.Naziv end as Naziv from Artikli LEFT join EAN on Artikli.ID=Ean.IDARtikla " & _
                                    " group by Artikli.ID, Artikli.Naziv, Artikli.Sifra) Art " & _
                                    " on KalkulacijeS.IDArtikla=Art.ID " & _
                                    " where(KalkulacijeS.ID = " & IDDokumenta & ")"
                    myTbl = SelectResult(mQR, False, Nothing)

                    Dim rpt As New rptPristigliDokument
                    rpt.SetDataSource(myTbl)
                    ' PostaviIzvjestaj hands the report to the viewer and disposes the previous
                    ' one. The parameters are then set on the same object the viewer now holds.
                    PostaviIzvjestaj(rpt)

                    ' The company fields come from the shared mNazivKorisnika, mAdresaKorisnika
                    ' and similar values; the mTel-style parameters carry the localised captions
                    ' for them.
                    rpt.SetParameterValue("NazivKorisnika", mNazivKorisnika)
                    rpt.SetParameterValue("AdresaKorisnika", mAdresaKorisnika)
                    rpt.SetParameterValue("Tel", mTelefon)
                    rpt.SetParameterValue("Fax", mFax)
                    rpt.SetParameterValue("Ziro", mZiro)
                    rpt.SetParameterValue("MB", mOIBKorisnika)

                    rpt.SetParameterValue("mTel", My.Resources.Resources.Telefon)
                    rpt.SetParameterValue("mFax", My.Resources.Resources.Fax)
                    rpt.SetParameterValue("mZiro", My.Resources.Resources.Žiro_račun)
                    rpt.SetParameterValue("mMB", My.Resources.Resources.OIB)

                    ' VrstaDokumenta is the report title; each case sets its own title and fills
                    ' Tekst1 to Tekst3 with case-specific lines or empty strings.
                    rpt.SetParameterValue("VrstaDokumenta", My.Resources.Resources.MALOPRODAJNA_KALKULACIJA)

                    rpt.SetParameterValue("Tekst1", My.Resources.Resources.Dobavljač1 & Dobavljac)
                    rpt.SetParameterValue("Tekst2", My.Resources.Resources.Kalkulacija_vrijedi_od0 & Format(VrijediOd, "dd.MM.yyyy"))
                    ' A VrijediDo that formats as 01.01.1900 selects the caption without an end
                    ' date; any other value is printed after Kalkulacija_vrijedi_do0.
                    If Format(VrijediDo, "dd.MM.yyyy") = "01.01.1900" Then
                        rpt.SetParameterValue("Tekst3", My.Resources.Resources.Kalkulacija_vrijedi_do)
                    Else
                        rpt.SetParameterValue("Tekst3", My.Resources.Resources.Kalkulacija_vrijedi_do0 & Format(VrijediDo, "dd.MM.yyyy"))
                    End If
                    'Kreirano
                    rpt.SetParameterValue("rptInfo", " SmartPOS Ver:" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build & ", " & My.Computer.Name & ", " & My.User.Name & ", " & Format(Date.Now, "dd.MM.yyyy HH:mm:ss"))


                    ' frmCR is shown non-modally for KALK, PROI, ZAPI, MEĐU and CJEN, so this
                    ' method returns while the report stays open, and the next view replaces its
                    ' report.
                    frmCR.WindowState = FormWindowState.Maximized

                    frmCR.Show()

                Case "PROI"
                    Dim Napomena As String = ""
                    Dim Datum As Date
                    ' Without a header row, Napomena stays empty, Datum keeps its default value,
                    ' and the report is still built.
                    myTbl = SelectResult("Select Datum,Napomena from KalkulacijeProizvG where ID=" & IDDokumenta, False, Nothing)
                    If myTbl.Rows.Count > 0 Then
                        Napomena = myTbl.Rows(0)("Napomena")
                        Datum = myTbl.Rows(0)("Datum")
                    End If

                    ' T rows show KalkulacijeProizvS.MPC. Other types show NC under the MPC alias,
                    ' so the report column name is the same.
                    If mVrstaSkladista = "T" Then
                        mQR = " select KalkulacijeProizvS.EAN, case when Artikli.Sifra <> '' then Artikli.Naziv + '( ' + Artikli.Sifra + ' )' else Artikli.Naziv end as Naziv, KalkulacijeProizvS.MPC, 0 as Kolicina from KalkulacijeProizvS inner join Artikli on Artikli.ID = KalkulacijeProizvS.IDArtikla where KalkulacijeProizvS.ID = " & IDDokumenta
                    Else
                        mQR = " select KalkulacijeProizvS.EAN, case when Artikli.Sifra <> '' then Artikli.Naziv + '( ' + Artikli.Sifra + ' )' else Artikli.Naziv end as Naziv, KalkulacijeProizvS.NC as MPC, 0 as Kolicina from KalkulacijeProizvS inner join Artikli on Artikli.ID = KalkulacijeProizvS.IDArtikla where KalkulacijeProizvS.ID = " & IDDokumenta
                    End If

                    myTbl = SelectResult(mQR, False, Nothing)

                    Dim rpt As New rptPristigliDokument
                    rpt.SetDataSource(myTbl)
                    PostaviIzvjestaj(rpt)

                    rpt.SetParameterValue("NazivKorisnika", mNazivKorisnika)
                    rpt.SetParameterValue("AdresaKorisnika", mAdresaKorisnika)
                    rpt.SetParameterValue("Tel", mTelefon)
                    rpt.SetParameterValue("Fax", mFax)
                    rpt.SetParameterValue("Ziro", mZiro)
                    rpt.SetParameterValue("MB", mOIBKorisnika)

                    rpt.SetParameterValue("mTel", My.Resources.Resources.Telefon)
                    rpt.SetParameterValue("mFax", My.Resources.Resources.Fax)
                    rpt.SetParameterValue("mZiro", My.Resources.Resources.Žiro_račun)
                    rpt.SetParameterValue("mMB", My.Resources.Resources.OIB)

                    rpt.SetParameterValue("VrstaDokumenta", My.Resources.Resources.PROIZVODNA_KALKULACIJA)

                    rpt.SetParameterValue("Tekst1", My.Resources.Resources.Datum & Format(Datum, "dd.MM.yyyy"))
                    rpt.SetParameterValue("Tekst2", My.Resources.Resources.Napomena1 & Napomena)

                    rpt.SetParameterValue("Tekst3", "")
                    'Kreirano
                    rpt.SetParameterValue("rptInfo", " SmartPOS Ver:" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build & ", " & My.Computer.Name & ", " & My.User.Name & ", " & Format(Date.Now, "dd.MM.yyyy HH:mm:ss"))

                    frmCR.WindowState = FormWindowState.Maximized

                    frmCR.Show()


                Case "ZAPI"

                    Dim Datum As Date
                    myTbl = SelectResult("Select Datum from ZapisnikG where ID=" & IDDokumenta, False, Nothing)
                    If myTbl.Rows.Count > 0 Then
                        Datum = myTbl.Rows(0)("Datum")
                    End If

                    ' ZAPI lines show NovaMPC as MPC and take EAN from ZapisnikS itself, not from
                    ' the derived Art table the other cases join.
                    mQR = " select ZapisnikS.EAN, case when Artikli.Sifra <> '' then Artikli.Naziv + '( ' + Artikli.Sifra + ' )' else Artikli.Naziv end as Naziv, ZapisnikS.NovaMPC AS MPC, 0 as Kolicina from ZapisnikS inner join Artikli on Artikli.ID = ZapisnikS.IDArtikla where ZapisnikS.IDZapisnika = " & IDDokumenta


                    myTbl = SelectResult(mQR, False, Nothing)

                    Dim rpt As New rptPristigliDokument
                    rpt.SetDataSource(myTbl)
                    PostaviIzvjestaj(rpt)

                    rpt.SetParameterValue("NazivKorisnika", mNazivKorisnika)
                    rpt.SetParameterValue("AdresaKorisnika", mAdresaKorisnika)
                    rpt.SetParameterValue("Tel", mTelefon)
                    rpt.SetParameterValue("Fax", mFax)
                    rpt.SetParameterValue("Ziro", mZiro)
                    rpt.SetParameterValue("MB", mOIBKorisnika)

                    rpt.SetParameterValue("mTel", My.Resources.Resources.Telefon)
                    rpt.SetParameterValue("mFax", My.Resources.Resources.Fax)
                    rpt.SetParameterValue("mZiro", My.Resources.Resources.Žiro_račun)
                    rpt.SetParameterValue("mMB", My.Resources.Resources.OIB)

                    rpt.SetParameterValue("VrstaDokumenta", My.Resources.Resources.ZAPISNIK_O_PROMJENI_CIJENE)

                    rpt.SetParameterValue("Tekst1", My.Resources.Resources.Datum & Format(Datum, "dd.MM.yyyy"))
                    rpt.SetParameterValue("Tekst2", "")
                    rpt.SetParameterValue("Tekst3", "")
                    'Kreirano
                    rpt.SetParameterValue("rptInfo", " SmartPOS Ver:" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build & ", " & My.Computer.Name & ", " & My.User.Name & ", " & Format(Date.Now, "dd.MM.yyyy HH:mm:ss"))
                    frmCR.WindowState = FormWindowState.Maximized

                    frmCR.Show()

                Case "MEĐU"
                    ' The sender name comes through Otpremno; NazivMT and Napomena are assigned to
                    ' String variables directly.
                    myTbl = SelectResult("Select NazivMT,Napomena from MedjusklG LEFT JOIN MT on MedjusklG.Otpremno=MT.MT WHERE MedjusklG.ID=" & IDDokumenta, False, Nothing)
                    If myTbl.Rows.Count = 0 Then
                        Exit Sub
                    End If
                    Dim mOtpremno As String = myTbl.Rows(0)("NazivMT")
                    Dim mMUNapomena As String = myTbl.Rows(0)("Napomena")
                    ' T and K rows show MPC on rptPristigliDokument; other types show NC on
                    ' rptPristiglaMSUGO. Both queries produce the same four columns.
                    If mVrstaSkladista = "T" Or mVrstaSkladista = "K" Then
                        mQR = " select Art.EAN, Art.Naziv, MedjusklS.MPC, Kolicina from MedjusklS INNER JOIN " & _
                                        " (select Artikli.ID , max(EAN.EAN) as EAN, case when Artikli.Sifra <> '' then Artikli.Naziv + '( ' + Artikli.Sifra + ' )' else Artikli.Naziv end as Naziv from Artikli LEFT join EAN on Artikli.ID=Ean.IDARtikla " & _
                                        " group by Artikli.ID, Artikli.Naziv, Artikli.Sifra) Art " & _
                                        " on MedjusklS.IDArtikla=Art.ID " & _
                                        " where(MedjusklS.IDGlave = " & IDDokumenta & ")"

                    Else
                        mQR = " select Art.EAN, Art.Naziv, MedjusklS.NC as MPC, Kolicina from MedjusklS INNER JOIN " & _
                                        " (select Artikli.ID , max(EAN.EAN) as EAN, case when Artikli.Sifra <> '' then Artikli.Naziv + '( ' + Artikli.Sifra + ' )' else Artikli.Naziv end as Naziv from Artikli LEFT join EAN on Artikli.ID=Ean.IDARtikla " & _
                                        " group by Artikli.ID, Artikli.Naziv, Artikli.Sifra) Art " & _
                                        " on MedjusklS.IDArtikla=Art.ID " & _
                                        " where(MedjusklS.IDGlave = " & IDDokumenta & ")"
                    End If

                    myTbl = SelectResult(mQR, False, Nothing)

                    If mVrstaSkladista = "T" Or mVrstaSkladista = "K" Then
                        Dim rpt As New rptPristigliDokument
                        rpt.SetDataSource(myTbl)
                        PostaviIzvjestaj(rpt)

                        rpt.SetParameterValue("NazivKorisnika", mNazivKorisnika)
                        rpt.SetParameterValue("AdresaKorisnika", mAdresaKorisnika)
                        rpt.SetParameterValue("Tel", mTelefon)
                        rpt.SetParameterValue("Fax", mFax)
                        rpt.SetParameterValue("Ziro", mZiro)
                        rpt.SetParameterValue("MB", mOIBKorisnika)

                        rpt.SetParameterValue("mTel", My.Resources.Resources.Telefon)
                        rpt.SetParameterValue("mFax", My.Resources.Resources.Fax)
                        rpt.SetParameterValue("mZiro", My.Resources.Resources.Žiro_račun)
                        rpt.SetParameterValue("mMB", My.Resources.Resources.OIB)

                        ' IIf picks the T title or the K title; other types never reach this
                        ' branch.
                        rpt.SetParameterValue("VrstaDokumenta", IIf(mVrstaSkladista = "T", My.Resources.Resources.MEĐUSKLADIŠNI_ULAZ, My.Resources.Resources.MEĐUSKLADIŠNI_ULAZ_KONSIGNACIJ))

                        rpt.SetParameterValue("Tekst1", My.Resources.Resources.Otpremno_skladište & mOtpremno)
                        rpt.SetParameterValue("Tekst2", My.Resources.Resources.Napomena1 & mMUNapomena)
                        rpt.SetParameterValue("Tekst3", "")
                        'Kreirano
                        rpt.SetParameterValue("rptInfo", " SmartPOS Ver:" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build & ", " & My.Computer.Name & ", " & My.User.Name & ", " & Format(Date.Now, "dd.MM.yyyy HH:mm:ss"))
                        frmCR.WindowState = FormWindowState.Maximized
                        frmCR.Show()
                    Else
                        ' The MSUGO report gets the same company parameters, its own title, and
                        ' the sender and note lines.
                        Dim rpt As New rptPristiglaMSUGO
                        rpt.SetDataSource(myTbl)
                        PostaviIzvjestaj(rpt)
                        rpt.SetParameterValue("NazivKorisnika", mNazivKorisnika)
                        rpt.SetParameterValue("AdresaKorisnika", mAdresaKorisnika)
                        rpt.SetParameterValue("Tel", mTelefon)
                        rpt.SetParameterValue("Fax", mFax)
                        rpt.SetParameterValue("Ziro", mZiro)
                        rpt.SetParameterValue("MB", mOIBKorisnika)
                        rpt.SetParameterValue("mTel", My.Resources.Resources.Telefon)
                        rpt.SetParameterValue("mFax", My.Resources.Resources.Fax)
                        rpt.SetParameterValue("mZiro", My.Resources.Resources.Žiro_račun)
                        rpt.SetParameterValue("mMB", My.Resources.Resources.OIB)
                        rpt.SetParameterValue("VrstaDokumenta", My.Resources.Resources.UGOSTITELJSKI_MEĐUSKLADIŠNI_UL)

                        rpt.SetParameterValue("Tekst1", My.Resources.Resources.Otpremno_skladište & mOtpremno)

                        rpt.SetParameterValue("Tekst2", My.Resources.Resources.Napomena1 & mMUNapomena)

                        rpt.SetParameterValue("rptInfo", " SmartPOS Ver:" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build & ", " & My.Computer.Name & ", " & My.User.Name & ", " & Format(Date.Now, "dd.MM.yyyy HH:mm:ss"))
                        frmCR.WindowState = FormWindowState.Maximized
                        frmCR.Show()
                    End If

                Case "CJEN"
                    ' The MT number is parsed from Naziv after the 11-character CJENIK_MT text,
                    ' and IDDokumenta holds the Kasa number Prikaz stored in ID. Rows show the
                    ' five MPC columns and OtvorenaCijena for each article.
                    mQR = " SELECT Artikli.Naziv, CjenikPriprema.MPC1, CjenikPriprema.MPC2, " & _
                          " CjenikPriprema.MPC3, CjenikPriprema.MPC4, CjenikPriprema.MPC5, CjenikPriprema.OtvorenaCijena " & _
                          " FROM Artikli INNER JOIN  CjenikPriprema ON Artikli.ID = CjenikPriprema.IDArtikla " & _
                          " where MT=" & CLng(Mid(Naziv, 12)) & " and Kasa=" & IDDokumenta

                    myTbl = SelectResult(mQR, False, Nothing)

                    ' rptPristigliCjenik takes Datum, MT and Kasa parameters instead of the Tekst
                    ' lines used by the document report.
                    Dim rpt As New rptPristigliCjenik
                    rpt.SetDataSource(myTbl)
                    PostaviIzvjestaj(rpt)

                    rpt.SetParameterValue("NazivKorisnika", mNazivKorisnika)
                    rpt.SetParameterValue("AdresaKorisnika", mAdresaKorisnika)
                    rpt.SetParameterValue("Tel", mTelefon)
                    rpt.SetParameterValue("Fax", mFax)
                    rpt.SetParameterValue("Ziro", mZiro)
                    rpt.SetParameterValue("MB", mOIBKorisnika)

                    rpt.SetParameterValue("mTel", My.Resources.Resources.Telefon)
                    rpt.SetParameterValue("mFax", My.Resources.Resources.Fax)
                    rpt.SetParameterValue("mZiro", My.Resources.Resources.Žiro_račun)
                    rpt.SetParameterValue("mMB", My.Resources.Resources.OIB)

                    ' The date printed is the time of viewing, not a value stored with the price
                    ' list.
                    rpt.SetParameterValue("Datum", My.Resources.Resources.Datum & Format(Date.Now, "dd.MM.yyyy HH:mm:ss"))

                    rpt.SetParameterValue("MT", My.Resources.Resources.Mjesto_troška1 & Mid(Naziv, 12))
                    rpt.SetParameterValue("Kasa", My.Resources.Resources.Naplatno_mjesto_kasa & IDDokumenta)
                    'Kreirano
                    rpt.SetParameterValue("rptInfo", " SmartPOS Ver:" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build & ", " & My.Computer.Name & ", " & My.User.Name & ", " & Format(Date.Now, "dd.MM.yyyy HH:mm:ss"))
                    frmCR.WindowState = FormWindowState.Maximized

                    frmCR.Show()
                Case "PORU"

                    ' The message form gets the ID and is opened modally with btnSpremi disabled
                    ' and btnNaslov and btnPoruka hidden.
                    frmInfoPoruke_NovaPoruka.nudID.Value = IDDokumenta
                    frmInfoPoruke_NovaPoruka.btnSpremi.Enabled = False
                    frmInfoPoruke_NovaPoruka.btnNaslov.Visible = False
                    frmInfoPoruke_NovaPoruka.btnPoruka.Visible = False
                    ' poruka_radim(True) runs before ShowDialog, because the modal call blocks
                    ' until the message form closes.
                    poruka_radim(True, "", "")
                    frmInfoPoruke_NovaPoruka.ShowDialog()


                Case "PRIM"
                    ' PRIM, POVR, OTPI and SAST follow one pattern. Lines come from the items
                    ' table by IDGlave, the title depends on T, K or any other type, and frmCR is
                    ' shown modally.
                    myTbl = SelectResult("Select NazivTvrtke from PrimkeG LEFT JOIN Adresar on PrimkeG.PartnerID=Adresar.ID WHERE PrimkeG.ID=" & IDDokumenta, False, Nothing)
                    If (myTbl.Rows.Count = 0) Then
                        Exit Sub
                    End If
                    ' Prefixing "" turns a missing partner name into an empty Dobavljač line
                    ' instead of an error.
                    Dim Dobavljac1 As String = "" & myTbl.Rows(0)("NazivTvrtke")
                    mQR = " select Art.EAN, Art.Naziv, PrimkeS.MPC, Kolicina from PrimkeS INNER JOIN " & _
                                " (select Artikli.ID , max(EAN.EAN) as EAN, case when Artikli.Sifra <> '' then Artikli.Naziv + '( ' + Artikli.Sifra + ' )' else Artikli.Naziv end as Naziv from Artikli LEFT join EAN on Artikli.ID=Ean.IDArtikla group by Artikli.ID, Artikli.Naziv, Artikli.Sifra) Art " & _
                                " on PrimkeS.IDArtikla=Art.ID where(PrimkeS.IDGlave = " & IDDokumenta & ")"

                    myTbl = SelectResult(mQR, False, Nothing)

                    Dim rpt As New rptPristigliDokument
                    rpt.SetDataSource(myTbl)
                    PostaviIzvjestaj(rpt)

                    rpt.SetParameterValue("NazivKorisnika", mNazivKorisnika)
                    rpt.SetParameterValue("AdresaKorisnika", mAdresaKorisnika)
                    rpt.SetParameterValue("Tel", mTelefon)
                    rpt.SetParameterValue("Fax", mFax)
                    rpt.SetParameterValue("Ziro", mZiro)
                    rpt.SetParameterValue("MB", mOIBKorisnika)

                    rpt.SetParameterValue("mTel", My.Resources.Resources.Telefon)
                    rpt.SetParameterValue("mFax", My.Resources.Resources.Fax)
                    rpt.SetParameterValue("mZiro", My.Resources.Resources.Žiro_račun)
                    rpt.SetParameterValue("mMB", My.Resources.Resources.OIB)

                    If mVrstaSkladista = "T" Then
                        rpt.SetParameterValue("VrstaDokumenta", My.Resources.Resources.TRGOVAČKA_PRIMKA)
                    ElseIf mVrstaSkladista = "K" Then
                        rpt.SetParameterValue("VrstaDokumenta", My.Resources.Resources.PRIMKA_KONSIGNACIJA)
                    Else
                        rpt.SetParameterValue("VrstaDokumenta", My.Resources.Resources.UGOSTITELJSKA_PRIMKA)
                    End If

                    rpt.SetParameterValue("Tekst1", My.Resources.Resources.Dobavljač1 & Dobavljac1)

                    rpt.SetParameterValue("Tekst2", "")

                    rpt.SetParameterValue("Tekst3", "")
                    'Kreirano
                    rpt.SetParameterValue("rptInfo", " SmartPOS Ver:" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build & ", " & My.Computer.Name & ", " & My.User.Name & ", " & Format(Date.Now, "dd.MM.yyyy HH:mm:ss"))
                    frmCR.WindowState = FormWindowState.Maximized
                    ' poruka_radim(True) runs before the modal dialog. frmCR is hidden first
                    ' because ShowDialog throws InvalidOperationException on a form that is
                    ' already visible, which happens when an earlier non-modal view is still open.
                    poruka_radim(True, "", "")
                    If frmCR.Visible Then frmCR.Hide()
                    frmCR.ShowDialog()


                Case "POVR"
                    myTbl = SelectResult("Select NazivTvrtke from PovratG LEFT JOIN Adresar on PovratG.PartnerID=Adresar.ID WHERE PovratG.ID=" & IDDokumenta, False, Nothing)
                    If (myTbl.Rows.Count = 0) Then
                        Exit Sub
                    End If
                    ' Same partner lookup as PRIM, against PovratG and its PartnerID.
                    Dim Dobavljac1 As String = "" & myTbl.Rows(0)("NazivTvrtke")
                    mQR = " select Art.EAN, Art.Naziv, PovratS.MPC, Kolicina from PovratS INNER JOIN " & _
                                " (select Artikli.ID , max(EAN.EAN) as EAN, case when Artikli.Sifra <> '' then Artikli.Naziv + '( ' + Artikli.Sifra + ' )' else Artikli.Naziv end as Naziv from Artikli LEFT join EAN on Artikli.ID=Ean.IDArtikla group by Artikli.ID, Artikli.Naziv, Artikli.Sifra) Art " & _
                                " on PovratS.IDArtikla=Art.ID where(PovratS.IDGlave = " & IDDokumenta & ")"

                    myTbl = SelectResult(mQR, False, Nothing)

                    Dim rpt As New rptPristigliDokument
                    rpt.SetDataSource(myTbl)
                    PostaviIzvjestaj(rpt)

                    rpt.SetParameterValue("NazivKorisnika", mNazivKorisnika)
                    rpt.SetParameterValue("AdresaKorisnika", mAdresaKorisnika)
                    rpt.SetParameterValue("Tel", mTelefon)
                    rpt.SetParameterValue("Fax", mFax)
                    rpt.SetParameterValue("Ziro", mZiro)
                    rpt.SetParameterValue("MB", mOIBKorisnika)

                    rpt.SetParameterValue("mTel", My.Resources.Resources.Telefon)
                    rpt.SetParameterValue("mFax", My.Resources.Resources.Fax)
                    rpt.SetParameterValue("mZiro", My.Resources.Resources.Žiro_račun)
                    rpt.SetParameterValue("mMB", My.Resources.Resources.OIB)

                    If mVrstaSkladista = "T" Then
                        rpt.SetParameterValue("VrstaDokumenta", My.Resources.Resources.TRGOVAČKI_POVRAT)
                    ElseIf mVrstaSkladista = "K" Then
                        rpt.SetParameterValue("VrstaDokumenta", My.Resources.Resources.POVRAT_KONSIGNACIJA)
                    Else
                        rpt.SetParameterValue("VrstaDokumenta", My.Resources.Resources.UGOSTITELJSKI_POVRAT)
                    End If

                    rpt.SetParameterValue("Tekst1", My.Resources.Resources.Dobavljač1 & Dobavljac1)

                    rpt.SetParameterValue("Tekst2", "")

                    rpt.SetParameterValue("Tekst3", "")
                    'Kreirano
                    rpt.SetParameterValue("rptInfo", " SmartPOS Ver:" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build & ", " & My.Computer.Name & ", " & My.User.Name & ", " & Format(Date.Now, "dd.MM.yyyy HH:mm:ss"))
                    frmCR.WindowState = FormWindowState.Maximized
                    poruka_radim(True, "", "")
                    If frmCR.Visible Then frmCR.Hide()
                    frmCR.ShowDialog()


                Case "OTPI"
                    ' OTPI has no header lookup; the report shows only the lines and a title
                    ' chosen by VrstaSkladista.
                    mQR = " select Art.EAN, Art.Naziv, OtpisS.MPC, Kolicina from OtpisS INNER JOIN " & _
                                " (select Artikli.ID , max(EAN.EAN) as EAN, case when Artikli.Sifra <> '' then Artikli.Naziv + '( ' + Artikli.Sifra + ' )' else Artikli.Naziv end as Naziv from Artikli LEFT join EAN on Artikli.ID=Ean.IDArtikla group by Artikli.ID, Artikli.Naziv, Artikli.Sifra) Art " & _
                                " on OtpisS.IDArtikla=Art.ID where(OtpisS.IDGlave = " & IDDokumenta & ")"

                    myTbl = SelectResult(mQR, False, Nothing)

                    Dim rpt As New rptPristigliDokument
                    rpt.SetDataSource(myTbl)
                    PostaviIzvjestaj(rpt)

                    rpt.SetParameterValue("NazivKorisnika", mNazivKorisnika)
                    rpt.SetParameterValue("AdresaKorisnika", mAdresaKorisnika)
                    rpt.SetParameterValue("Tel", mTelefon)
                    rpt.SetParameterValue("Fax", mFax)
                    rpt.SetParameterValue("Ziro", mZiro)
                    rpt.SetParameterValue("MB", mOIBKorisnika)

                    rpt.SetParameterValue("mTel", My.Resources.Resources.Telefon)
                    rpt.SetParameterValue("mFax", My.Resources.Resources.Fax)
                    rpt.SetParameterValue("mZiro", My.Resources.Resources.Žiro_račun)
                    rpt.SetParameterValue("mMB", My.Resources.Resources.OIB)

                    If mVrstaSkladista = "T" Then
                        rpt.SetParameterValue("VrstaDokumenta", My.Resources.Resources.TRGOVAČKI_OTPIS)
                    ElseIf mVrstaSkladista = "K" Then
                        rpt.SetParameterValue("VrstaDokumenta", My.Resources.Resources.OTPIS_KONSIGNACIJA)
                    Else
                        rpt.SetParameterValue("VrstaDokumenta", My.Resources.Resources.UGOSTITELJSKI_OTPIS)
                    End If


                    rpt.SetParameterValue("Tekst1", "")
                    rpt.SetParameterValue("Tekst2", "")
                    rpt.SetParameterValue("Tekst3", "")
                    'Kreirano
                    rpt.SetParameterValue("rptInfo", " SmartPOS Ver:" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build & ", " & My.Computer.Name & ", " & My.User.Name & ", " & Format(Date.Now, "dd.MM.yyyy HH:mm:ss"))
                    frmCR.WindowState = FormWindowState.Maximized
                    poruka_radim(True, "", "")
                    If frmCR.Visible Then frmCR.Hide()
                    frmCR.ShowDialog()

                Case "SAST"
                    ' SAST lines come from ProizvodnjaS, and as with OTPI all three Tekst lines
                    ' are empty.
                    mQR = " select Art.EAN, Art.Naziv, ProizvodnjaS.MPC, Kolicina from ProizvodnjaS INNER JOIN " & _
                                " (select Artikli.ID , max(EAN.EAN) as EAN, case when Artikli.Sifra <> '' then Artikli.Naziv + '( ' + Artikli.Sifra + ' )' else Artikli.Naziv end as Naziv from Artikli LEFT join EAN on Artikli.ID=Ean.IDArtikla group by Artikli.ID, Artikli.Naziv, Artikli.Sifra) Art " & _
                                " on ProizvodnjaS.IDArtikla=Art.ID where(ProizvodnjaS.IDGlave = " & IDDokumenta & ")"

                    myTbl = SelectResult(mQR, False, Nothing)

                    Dim rpt As New rptPristigliDokument
                    rpt.SetDataSource(myTbl)
                    PostaviIzvjestaj(rpt)

                    rpt.SetParameterValue("NazivKorisnika", mNazivKorisnika)
                    rpt.SetParameterValue("AdresaKorisnika", mAdresaKorisnika)
                    rpt.SetParameterValue("Tel", mTelefon)
                    rpt.SetParameterValue("Fax", mFax)
                    rpt.SetParameterValue("Ziro", mZiro)
                    rpt.SetParameterValue("MB", mOIBKorisnika)

                    rpt.SetParameterValue("mTel", My.Resources.Resources.Telefon)
                    rpt.SetParameterValue("mFax", My.Resources.Resources.Fax)
                    rpt.SetParameterValue("mZiro", My.Resources.Resources.Žiro_račun)
                    rpt.SetParameterValue("mMB", My.Resources.Resources.OIB)

                    If mVrstaSkladista = "T" Then
                        rpt.SetParameterValue("VrstaDokumenta", My.Resources.Resources.TRGOVAČKA_SASTAVNICA)
                    ElseIf mVrstaSkladista = "K" Then
                        rpt.SetParameterValue("VrstaDokumenta", My.Resources.Resources.SASTAVNICA_KONSIGNACIJA)
                    Else
                        rpt.SetParameterValue("VrstaDokumenta", My.Resources.Resources.UGOSTITELJSKA_SASTAVNICA)
                    End If


                    rpt.SetParameterValue("Tekst1", "")
                    rpt.SetParameterValue("Tekst2", "")
                    rpt.SetParameterValue("Tekst3", "")
                    'Kreirano
                    rpt.SetParameterValue("rptInfo", " SmartPOS Ver:" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build & ", " & My.Computer.Name & ", " & My.User.Name & ", " & Format(Date.Now, "dd.MM.yyyy HH:mm:ss"))
                    frmCR.WindowState = FormWindowState.Maximized
                    poruka_radim(True, "", "")
                    If frmCR.Visible Then frmCR.Hide()
                    frmCR.ShowDialog()

                ' An unrecognised prefix shows an error with the Naziv, so the user can see which
                ' row could not be shown.
                Case Else
                    poruka_radim(True, "", "")
                    moj_msgbox(My.Resources.Resources.Greška5 & vbCrLf & Naziv, My.Resources.Resources.Prikaz_dokumenta, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Select

            ' Reached after every case, so the earlier poruka_radim(False) is always followed by a
            ' True call, even when a case already made one.
            poruka_radim(True, "", "")


        Catch ex As Exception
            ' Any failure in a query, a conversion or the report setup is reported with its
            ' exception message after the True call.
            poruka_radim(True, "", "")
            moj_msgbox(My.Resources.Resources.Greška5 & vbCrLf & ex.Message, My.Resources.Resources.Prikaz_dokumenta, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

        End Try
    End Sub

    Private Sub btnOdustani_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOdustani.Click
        ' Cancel closes the form, as Escape does.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Installs rpt as the viewer's source and then closes and disposes the report it replaced, so
    ''' repeated views do not keep old ReportDocument instances open. TryCast yields Nothing when
    ''' the viewer holds no ReportDocument.
    ''' </summary>
    Private Sub PostaviIzvjestaj(ByVal rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument)
        Dim stari As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(frmCR.CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
        frmCR.CrystalReportViewer1.ReportSource = rpt
        ' The identity check prevents a report from being disposed when the same instance is set a
        ' second time.
        If stari IsNot Nothing AndAlso stari IsNot rpt Then
            stari.Close()
            stari.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' F3 views and F2 activates the selected row, mirroring clicks on grid columns 7 and 6. An
    ''' empty grid ignores both keys.
    ''' </summary>
    Private Sub dgvPristigliPodaci_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvPristigliPodaci.KeyDown
        If dgvPristigliPodaci.RowCount = 0 Then
            Exit Sub
        End If

        If e.KeyCode = Keys.F3 Then
            Try
                ' View errors are discarded here, as in the click handler; PrikazDokumenta reports
                ' its own errors before they reach this point.
                PrikazDokumenta(dgvPristigliPodaci.SelectedRows(0).Cells("Naziv").Value, CLng(dgvPristigliPodaci.SelectedRows(0).Cells("ID").Value), dgvPristigliPodaci.SelectedRows(0).Cells("VrstaSkladista").Value)
            Catch ex As Exception

            End Try
        End If
        ' Both F3 and F2 are tested on the same key press; only one can match a given KeyCode.
        If e.KeyCode = Keys.F2 Then
            AktivirajDokumente()
        End If
    End Sub
End Class
