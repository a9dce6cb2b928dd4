' Closes or cancels (storno) a goods receipt identified by its header ID, and converts a decimal
' digit string to binary text. ZakljuciPrimku reads the PrimkeG header and builds a closing
' timestamp. For trade documents it first checks every grouped item line for a last retail price
' through ZadnjaMpcTRG; if any article lacks one, it lists those articles in a dialog and stops.
' Otherwise it refreshes article–supplier links when closing, marks the header closed or
' cancelled, and for trade documents posts the retail value through SrediKP. Errors are shown in a
' message box and make the function return False.
Imports System.Data.OleDb
Imports DevExpress.XtraReports.UI
Imports System.Data.SqlClient
Imports Tring.Fiscal
Imports System.Transactions
Imports System.Drawing.Imaging

Imports SmartFiskalSLO
Imports SmartPOS.SmartFakt_izdaniRACUNI
Imports DevExpress.XtraEditors.Filtering.Templates
Imports DevExpress.DataProcessing
Imports System.Drawing

Partial Module modPCKasa

#Region "Glavne Funkcije"
    'Zaključi Primku
    Public Function ZakljuciPrimku(ByVal mIDPrimke As Long, ByVal Storno As Boolean, ByVal TrgDok As Boolean, Optional ByVal Konsignacija As Boolean = False) As Boolean
        Dim strSQL As String
        Dim DatZaklj As DateTime

        strSQL = ""
        ' SQLP1 is bound to the module's shared myConnection and mTransaction, so every command
        ' run through it joins whatever transaction mTransaction holds.
        Dim SQLP1 As New SqlCommand()
        SQLP1.CommandText = strSQL
        SQLP1.Connection = myConnection
        SQLP1.Transaction = mTransaction

        Dim mtdok As Integer = 0
        Dim Partner As Long = 0
        Dim dt1, dt2, dt_KalkP As DataTable
        Dim VrijednostMP As Decimal
        Dim BrojPrimke As Long = 0

        Try
            ' A missing header returns False without showing any message.
            dt1 = SelectResult("select MT,PartnerID,Datum,BrojPrimke from PrimkeG where ID=" & mIDPrimke, False, Nothing)
            If dt1.Rows.Count = 0 Then
                ZakljuciPrimku = False
                Exit Function
            End If
            mtdok = CInt(dt1.Rows(0)("MT"))
            Partner = CLng(dt1.Rows(0)("PartnerID"))
            BrojPrimke = CLng(dt1.Rows(0)("BrojPrimke"))
            DatZaklj = ZBO_Datum(mtdok)

            Dim CurrendDateTime As Boolean = False
            ' When the FiskalniDan setting is "1", or absent since "1" is the default, the date
            ' comes from ZBO_Datum; otherwise it comes from the header's Datum. Either way the
            ' current clock time, such as 14:05:09, is appended as text and the string is
            ' converted back to DateTime.
            If GetSetting(myEXEname, "Param", "FiskalniDan", "1") = "1" Then CurrendDateTime = True Else CurrendDateTime = False
            DatZaklj = IIf(CurrendDateTime, DatZaklj & " " & Format(Date.Now, "HH:mm:ss"), dt1.Rows(0).Item("Datum") & " " & Format(Date.Now, "HH:mm:ss"))

            If TrgDok Then
                ' Lines with the same article and identical price fields are summed into one row,
                ' so one article can still appear in several rows if any grouped column differs.
                dt1 = SelectResult("SELECT PrimkeS.IDArtikla, SUM(PrimkeS.Kolicina) as Kolicina, PrimkeS.NC, PrimkeS.MarzaIznos,  PrimkeS.PDVID, PrimkeS.PDVStopa, PrimkeS.PDVIznos, PrimkeS.MPC, PrimkeS.Ambalaza, PrimkeS.EAN, Artikli.Naziv, PrimkeS.Marza " & _
             " FROM PrimkeS inner join Artikli on Artikli.ID = PrimkeS.IDArtikla" & _
             " WHERE PrimkeS.IDGlave=" & mIDPrimke & " Group by PrimkeS.IDArtikla, PrimkeS.NC, PrimkeS.MarzaIznos,  PrimkeS.PDVID, PrimkeS.PDVStopa, PrimkeS.PDVIznos, PrimkeS.MPC, PrimkeS.Ambalaza, PrimkeS.EAN, Artikli.Naziv, PrimkeS.Marza", False, Nothing)
                Dim dtLZM As DataTable = Nothing
                Dim newRow As DataRow
                Dim dt_ArtBezKalk As New DataTable("dtMS")
                Dim c1 As New DataColumn("EAN", GetType(String))
                Dim c2 As New DataColumn("Naziv", GetType(String))
                Dim c3 As New DataColumn("IDArtikla", GetType(Long))
                dt_ArtBezKalk.Columns.Add(c1)
                dt_ArtBezKalk.Columns.Add(c2)
                dt_ArtBezKalk.Columns.Add(c3)

                ' A trade receipt with no item lines returns True without updating the header or
                ' posting anything.
                If dt1.Rows.Count = 0 Then
                    dt1 = Nothing
                    ZakljuciPrimku = True
                    Exit Function
                Else
                    Dim BrRedovaZaPrikaz As Integer = 0

                    If dt1.Rows.Count > 0 Then
                        For S As Integer = 0 To dt1.Rows.Count - 1

                            ' An article counts as lacking a calculation when ZadnjaMpcTRG returns
                            ' no row, or its first row has a null MPC. Such articles are collected
                            ' into dt_ArtBezKalk for the dialog.
                            dtLZM = ZadnjaMpcTRG(mtdok, DatZaklj, CLng(dt1.Rows(S)("IDArtikla")), Nothing)
                            If dtLZM.Rows.Count = 0 Then
                                newRow = dt_ArtBezKalk.NewRow()
                                newRow("EAN") = dt1.Rows(S)("EAN")
                                newRow("Naziv") = dt1.Rows(S)("Naziv")
                                newRow("IDArtikla") = dt1.Rows(S)("IDArtikla")
                                dt_ArtBezKalk.Rows.Add(newRow)

                                BrRedovaZaPrikaz += 1
                            Else
                                If IsDBNull(dtLZM.Rows(0)("MPC")) Then
                                    newRow = dt_ArtBezKalk.NewRow()
                                    newRow("EAN") = dt1.Rows(S)("EAN")
                                    newRow("Naziv") = dt1.Rows(S)("Naziv")
                                    newRow("IDArtikla") = dt1.Rows(S)("IDArtikla")
                                    dt_ArtBezKalk.Rows.Add(newRow)

                                    BrRedovaZaPrikaz += 1
                                End If
                            End If

                        Next
                    End If
                    '---------------------------------------------------------
                    If BrRedovaZaPrikaz > 0 Then
                        ' If any article lacks a price, the busy panel is toggled, the grid is
                        ' filled and sized, and the dialog is shown modally. The function then
                        ' returns False, so nothing is written.
                        Call poruka_radim(True, "", "")
                        My.Application.DoEvents()
                        frmArtikliBezKalkulacije.dgvArtBezKalk.DataSource = dt_ArtBezKalk
                        frmArtikliBezKalkulacije.dgvArtBezKalk.Columns("EAN").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        frmArtikliBezKalkulacije.dgvArtBezKalk.Columns("Naziv").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                        frmArtikliBezKalkulacije.dgvArtBezKalk.Columns("IDArtikla").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        frmArtikliBezKalkulacije.dgvArtBezKalk.Columns("EAN").Width = 120
                        frmArtikliBezKalkulacije.dgvArtBezKalk.Columns("Naziv").Width = 340
                        frmArtikliBezKalkulacije.dgvArtBezKalk.Columns("IDArtikla").Width = 100


                        ' The dialog receives the document type, receipt number, closing date, and
                        ' the receipt's MT as both dopremno and otpremno values.
                        frmArtikliBezKalkulacije.mVrstaDokMSBezKalk = My.Resources.PRIMKA
                        frmArtikliBezKalkulacije.mBrDokBezKalk = BrojPrimke
                        frmArtikliBezKalkulacije.mDopremnoBezKalk = mtdok
                        frmArtikliBezKalkulacije.mOtpremnoBezKalk = mtdok
                        frmArtikliBezKalkulacije.mDatumDokBezKalk = DatZaklj

                        frmArtikliBezKalkulacije.ShowDialog()
                        ZakljuciPrimku = False
                        Exit Function

                    End If
                End If

            End If

            ' For non-trade receipts the distinct article IDs are loaded through SQLP1, inside the
            ' shared transaction. For trade receipts dt1 still holds the grouped rows from above,
            ' which may repeat an article.
            If Not TrgDok Then
                SQLP1.CommandText = "SELECT DISTINCT IDArtikla FROM PrimkeS WHERE IDGlave=@IDGlave"
                SQLP1.Parameters.AddWithValue("@IDGlave", mIDPrimke)
                dt1 = New DataTable
                Using r = SQLP1.ExecuteReader()
                    dt1.Load(r)
                End Using
                SQLP1.Parameters.Clear()
            End If
            ' Deleting before inserting leaves exactly one Artikli_Dobavljaci row per article and
            ' supplier, even when an article repeats in dt1. On storno the links are left
            ' untouched.
            For i As Integer = 0 To dt1.Rows.Count - 1
                If Not Storno Then
                    SQLP1.CommandText = "DELETE FROM Artikli_Dobavljaci WHERE IDArtikla=" & dt1.Rows(i).Item("IDArtikla") & " AND IDDobavljaca=" & Partner
                    SQLP1.ExecuteNonQuery()
                    SQLP1.CommandText = "Insert INTO Artikli_Dobavljaci (IDArtikla, IDDobavljaca) VALUES (" & dt1.Rows(i).Item("IDArtikla") & "," & Partner & ")"
                    SQLP1.ExecuteNonQuery()
                End If
            Next
            If Not Storno Then
                ' DatumZaklj receives the computed closing date, while RealDatumZaklj records the
                ' actual current time. Storno fills the matching Storno columns the same way.
                strSQL = "Update PrimkeG SET Zakljuceno=1,SmartCommStatus=1,DatumZaklj='" & Format(DatZaklj, "yyyy-MM-dd HH:mm:ss") & "', UserZaklj=@UserName,RealDatumZaklj='" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "' WHERE ID=" & mIDPrimke
            Else
                strSQL = "Update PrimkeG SET Storno=1,SmartCommStatus=1,DatumStorno='" & Format(DatZaklj, "yyyy-MM-dd HH:mm:ss") & "', UserStorno=@UserName,RealDatumStorno='" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "' WHERE ID=" & mIDPrimke
            End If
            SQLP1.CommandText = strSQL
            ' @UserName is the only bound parameter, because earlier parameters were cleared after
            ' the article query. It is an empty string when My.User.Name is Nothing.
            SQLP1.Parameters.AddWithValue("@UserName", If(My.User.Name, ""))
            SQLP1.ExecuteNonQuery()

            If TrgDok = True Then
                If Storno = False Then

                    ' The header is read again after the update to get Godina and the DatumZaklj
                    ' value just written for SrediKP.
                    dt2 = SelectResult("Select MT,Godina,DatumZaklj,BrojPrimke from PrimkeG where ID=" & mIDPrimke, False, Nothing)
                    If dt2.Rows.Count > 0 Then
                        ' The retail value is the sum of quantity times MPC over all lines. For
                        ' example, 3 × 2.50 plus 1 × 4.00 gives 11.50, which is passed positive
                        ' with kind code 29 for consignment or 2 otherwise.
                        dt_KalkP = SelectResult("Select sum(kolicina*mpc) as Iznos from PrimkeS where IDGlave=" & mIDPrimke, False, Nothing)
                        If dt_KalkP.Rows.Count = 0 Then
                            VrijednostMP = 0
                        Else
                            VrijednostMP = CDec(dt_KalkP.Rows(0).Item("Iznos"))
                            SrediKP(CInt(dt2.Rows(0).Item("MT")), CInt(dt2.Rows(0).Item("Godina")), CDate(dt2.Rows(0).Item("DatumZaklj")), CLng(dt2.Rows(0).Item("BrojPrimke")), IIf(Konsignacija = True, 29, 2), mIDPrimke, VrijednostMP, 0)
                        End If
                    End If

                Else
                    dt2 = SelectResult("Select MT,Godina,DatumZaklj,BrojPrimke from PrimkeG where ID=" & mIDPrimke, False, Nothing)
                    If dt2.Rows.Count > 0 Then
                        dt_KalkP = SelectResult("Select sum(kolicina*mpc) as Iznos from PrimkeS where IDGlave=" & mIDPrimke, False, Nothing)
                        If dt_KalkP.Rows.Count = 0 Then
                            VrijednostMP = 0
                        Else
                            VrijednostMP = CDec(dt_KalkP.Rows(0).Item("Iznos"))

                            ' Storno posts the same sum negated, so 11.50 becomes -11.50, with
                            ' kind code 30 for consignment or 12 otherwise.
                            SrediKP(CInt(dt2.Rows(0).Item("MT")), CInt(dt2.Rows(0).Item("Godina")), CDate(dt2.Rows(0).Item("DatumZaklj")), CLng(dt2.Rows(0).Item("BrojPrimke")), IIf(Konsignacija = True, 30, 12), mIDPrimke, -VrijednostMP, 0)
                        End If
                    End If
                End If
            End If

            If Not Storno Then
                ' The success message is chosen by Storno, and DoEvents lets the UI repaint before
                ' returning True.
                Poruka(My.Resources.PRIMKA_USPJEŠNO_ZAKLJUČENA)
                My.Application.DoEvents()
            Else
                Poruka(My.Resources.PRIMKA_USPJEŠNO_STORNIRANA)
                My.Application.DoEvents()

            End If
            dt1 = Nothing
            dt2 = Nothing
            dt_KalkP = Nothing
            ZakljuciPrimku = True

        Catch ex As Exception
            ' On any exception the busy panel is toggled only if it is open. The message box title
            ' tells whether closing or storno failed, and the function returns False.
            If Application.OpenForms.OfType(Of pnl_radim).Any Then poruka_radim(True, "", "")
            If Not Storno Then
                moj_msgbox(ex.Message, My.Resources.ZAKLJUČENJE_PRIMKE, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Else
                moj_msgbox(ex.Message, My.Resources.STORNO_PRIMKE, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End If

            ZakljuciPrimku = False
        End Try
    End Function

    ''' <summary>
    ''' Converts a string of decimal digits to binary text by testing successive bits of its numeric
    ''' value.
    ''' </summary>
    Public Function DecToBin(ByVal DecNum As String) As String
        DecToBin = ""
        ' Every runtime error, including the Invalid Input raised below for a non-digit character,
        ' jumps to the empty handler. The function then returns whatever DecToBin held, which is
        ' "" after that raise.
        On Error GoTo Err_DecToBin

        Dim i As Integer
        ' Each character must have a code from 48 to 57 ("0" to "9"), so signs, spaces and decimal
        ' points are rejected.
        For i = 1 To Len(DecNum)
            If (Asc(Mid(DecNum, i, 1)) < 48 Or Asc(Mid(DecNum, i, 1)) > 57) Then
                DecToBin = ""
                Err.Raise(1010, "DecToBin", "Invalid Input")
            End If
        Next i

        Dim bit As Integer
        Dim numValue As Long
        bit = 0
        ' An empty string passes the check and Val gives 0, so the loop below returns "0".
        numValue = Val(DecNum)
        ' The loop tests bits from 0 upward, prepends "1" or "0" for each, and stops once 2^bit
        ' exceeds the value. For "6": bit 0 gives "0", bit 1 gives "10", bit 2 gives "110", then 8
        ' > 6 ends the loop with "110". A value of 0 runs one pass and returns "0".
        Do
            If (numValue And (2 ^ bit)) Then
                DecToBin = "1" & DecToBin
            Else
                DecToBin = "0" & DecToBin
            End If
            bit = bit + 1
        Loop Until ((2 ^ bit) > numValue)
        Exit Function
Err_DecToBin:
    End Function
#End Region
End Module
