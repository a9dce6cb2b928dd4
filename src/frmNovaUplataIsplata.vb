' Creates a new payment-in or payment-out type record, with the constructor flag deciding which
' kind. On load the flag, together with mFiskUplate or mFiskIsplate, picks the heading text. On
' save the form asks for confirmation, reads MT and BrKase from saved settings, takes the next
' number for that pair, builds a composite ID and inserts the row. It then refreshes the list on
' frmUplateIsplate and closes.
Imports System.Data.SqlClient

Public Class frmNovaUplataIsplata
    ''' <summary>
    ''' True marks the type as a payment-in (Uplata=1, Isplata=0); False stores the reverse.
    ''' </summary>
    Private myUplata As Boolean = False
    Public Sub New(ByVal mUplata As Boolean)
        InitializeComponent()
        myUplata = mUplata
    End Sub

    Private Sub btnKraj_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnKraj.ClickButtonArea
        Me.Close()
    End Sub
    Private Sub btnKraj_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnKraj.MouseUp
        Me.Close()
    End Sub

    Private Sub btnSpremi_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnSpremi.ClickButtonArea

    End Sub
    Private Sub btnSpremi_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnSpremi.MouseUp
        ' Answering No leaves the form open and nothing is written.
        If moj_msgbox(My.Resources.JESTE_LI_SIGURNI0, My.Resources.NOVA_VRSTA_UPLATE_ISPLATE, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Exit Sub
        Try
            Dim mySQL As String = ""
            Dim myCommand As New SqlCommand("", myConnection, mTransaction)

            Dim ID As Long = 0
            Dim MT As Long = GetSetting(myEXEname, "Param", "MT", "0")
            Dim KASA As Long = GetSetting(myEXEname, "Param", "BrKase", "0")
            Dim BROJ As Long = 0
            ' Numbering is per MT and Kasa pair; isnull turns an empty table into 0, so the first
            ' type gets Broj 1.
            Dim oBROJ As DataTable = SelectResult("Select isnull(MAX(Broj),0) as Broj from VrsteUplataIsplata where MT=" & MT & " and Kasa=" & KASA, False, Nothing)
            BROJ = oBROJ.Rows(0).Item("Broj") + 1
            ' ID is the last two year digits followed by MT padded to 5, Kasa to 3 and Broj to 8;
            ' e.g. MT 12, Kasa 3, Broj 7 appends 00012, 003 and 00000007, giving 18 digits, which
            ' fits in a Long.
            ID = CLng(Mid(CStr(Date.Now.Year), 3, 2) & MT.ToString.PadLeft(5, "0") & KASA.ToString.PadLeft(3, "0") & BROJ.ToString.PadLeft(8, "0"))

            ' Only Opis and UserOrg go in as parameters; new types are always stored active, with
            ' no required identification and no loyalty link.
            mySQL = ("INSERT INTO VrsteUplataIsplata (ID,MT,Kasa,Broj,Opis,Uplata,Isplata,ObaveznaIdentifikacija,Aktivno,Loyality,IDLoyalityConn,DatumOrg,UserOrg) " _
                   & "Values ( " & ID & "," & MT & "," & KASA & "," & BROJ & ",@Opis," _
                   & IIf(myUplata, 1, 0) & "," & IIf(myUplata = False, 1, 0) & ",0,1,0,0,'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "',@UserOrg)")
            myCommand.CommandText = mySQL
            myCommand.Parameters.AddWithValue("@Opis", txtOpis.Text)
            myCommand.Parameters.AddWithValue("@UserOrg", myUserName & "")
            myCommand.ExecuteNonQuery()

            ' The open list is reloaded for the same kind so the new row shows before this form
            ' closes.
            frmUplateIsplate.PrikaziUplateIsplate(myUplata)

            Poruka(My.Resources.PODACI_USPJEŠNO_SPREMLJENI)
            My.Application.DoEvents()
            Close()

        Catch ex As Exception
            ' Any failure, including the number lookup, is shown here and the form stays open for
            ' another try.
            moj_msgbox(My.Resources.GREŠKA_PRI_SPREMANJU_NOVE_VRST & vbNewLine & vbNewLine & ex.Message, My.Resources.NOVA_UPLATA_ISPLATA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    Private Sub frmNovaUplataIsplata_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If myUplata Then 'uplata
            If mFiskUplate Then lblVrsta.Text = My.Resources.NOVA_VRSTA_FISKALNE_UPLATNICE Else lblVrsta.Text = My.Resources.NOVA_VRSTA_UPLATNICE
        Else 'isplata
            If mFiskIsplate Then lblVrsta.Text = My.Resources.NOVA_VRSTA_FISKALNE_ISPLATNICE Else lblVrsta.Text = My.Resources.NOVA_VRSTA_ISPLATNICE
        End If
    End Sub

    Private Sub CButton1_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CButton1.ClickButtonArea

    End Sub
    Private Sub CButton1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CButton1.MouseUp
        ' The description is replaced by whatever the on-screen keyboard returns.
        txtOpis.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub
End Class
