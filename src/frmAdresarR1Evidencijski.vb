' Links a customer from AdresarEvidencijski to one RacuniG receipt. On load, the receipt ID is
' resolved, either from nudIDRacuna or as the highest ID for this MT and till from settings. The
' receipt number and date are shown, along with any customer already stored on it. The finder
' button and PrikaziKupca set mKupac, which the save handler writes to RacuniG.Kupac before the
' optional print and close. Every query runs on the shared myConnection inside mTransaction, so
' all reads and the update see that transaction's uncommitted changes.
Imports System.Data.SqlClient
''' <summary>
''' R1 invoice for a retail receipt: a customer from AdresarEvidencijski is picked and written to
''' the receipt (RacuniG.Kupac), and the receipt is printed with the customer's header when
''' chkIspisi is ticked. nudIDRacuna 0 means the newest receipt of this till.
''' </summary>
Public Class frmAdresarR1Evidencijski

    ''' <summary>
    ''' Set by the caller when the receipt holds hazardous goods rather than fuel. The receipt print
    ''' reads both kinds from the receipt's items itself.
    ''' </summary>
    Public OpasnaTvar As Boolean

    ''' <summary>
    ''' Receipt ID fixed at load. It stays 0 when no receipt exists for this MT and till, and the
    ''' lookup by ID 0 then finds no row.
    ''' </summary>
    Private mIDRacuna As Long
    ''' <summary>
    ''' Set only by PrikaziKupca after the customer row is found. While it is 0, saving is refused.
    ''' </summary>
    Private mKupac As Long

    Private Function Upit(ByVal SqlString As String, ByVal ParamArray Vrijednosti() As Object) As DataTable
        Dim dt As New DataTable
        Using cmd As New SqlCommand(SqlString, myConnection, mTransaction)
            For i As Integer = 0 To Vrijednosti.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, Vrijednosti(i))
            Next
            Using da As New SqlDataAdapter(cmd)
                da.Fill(dt)
            End Using
        End Using
        Return dt
    End Function

    Private Sub frmAdresarR1Evidencijski_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mKupac = 0
        lblKupac.Text = ""
        Try
            mIDRacuna = nudIDRacuna.Value
            If mIDRacuna = 0 Then
                ' MT and BrKase default to "0" when unset. Non-numeric text makes CInt throw, and
                ' the Catch below reports it. Max always returns one row, which is NULL when
                ' nothing matches, so Rows(0) is always present.
                Dim dtMax As DataTable = Upit("Select max(ID) as Max from RacuniG where MT=@p0 and Kasa=@p1", CInt(GetSetting(myEXEname, "Param", "MT", "0")), CInt(GetSetting(myEXEname, "Param", "BrKase", "0")))
                If Not IsDBNull(dtMax.Rows(0)("Max")) Then mIDRacuna = dtMax.Rows(0)("Max")
            End If
            Dim dt As DataTable = Upit("Select BrRacuna,DatumRacuna,Kupac from RacuniG where ID=@p0", mIDRacuna)
            ' With no receipt, saving is disabled and the form stays open showing nothing.
            If dt.Rows.Count = 0 Then
                lblRacun.Text = ""
                btnSpremi.Enabled = False
                Exit Sub
            End If
            lblRacun.Text = dt.Rows(0)("BrRacuna") & "  " & Format(dt.Rows(0)("DatumRacuna"), "dd.MM.yyyy")
            ' A Kupac of NULL or 0 means no customer is stored yet.
            If Not IsDBNull(dt.Rows(0)("Kupac")) AndAlso dt.Rows(0)("Kupac") <> 0 Then PrikaziKupca(dt.Rows(0)("Kupac"))
        Catch ex As Exception
            moj_msgbox(ex.Message, lblNaslov.Text, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub PrikaziKupca(ByVal IDKupca As Long)
        Dim dt As DataTable = Upit("Select Naziv,PB,Adresa,Grad from AdresarEvidencijski where ID=@p0", IDKupca)
        ' An unknown ID leaves the previously shown customer and mKupac unchanged.
        If dt.Rows.Count = 0 Then Exit Sub
        mKupac = IDKupca
        lblKupac.Text = dt.Rows(0)("Naziv") & " (" & dt.Rows(0)("PB") & ")" & vbCrLf & dt.Rows(0)("Adresa") & ", " & dt.Rows(0)("Grad")
    End Sub

    Private Sub btnKupac_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnKupac.ClickButtonArea
        ' The finder returns 0 when nothing is picked, and the current choice is then kept.
        Dim IDKupca As Long = frmFindKupac.FindKupac(False, False)
        If IDKupca <> 0 Then PrikaziKupca(IDKupca)
    End Sub

    Private Sub btnSpremi_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnSpremi.ClickButtonArea
        ' The message is shown and the form stays open for a choice.
        If mKupac = 0 Then Poruka(My.Resources.ODABERITE_KUPCA) : My.Application.DoEvents() : Exit Sub
        Try
            Dim MyCommand As New SqlCommand("UPDATE RacuniG SET Kupac=@Kupac WHERE ID=@ID", myConnection, mTransaction)
            MyCommand.Parameters.AddWithValue("@Kupac", mKupac)
            MyCommand.Parameters.AddWithValue("@ID", mIDRacuna)
            MyCommand.ExecuteNonQuery()
        Catch ex As Exception
            moj_msgbox(My.Resources.Greška_pri_spremanju_R_1_račun & vbNewLine & ex.Message, My.Resources.Spremanje_R_1, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End Try
        ' Printing happens only after a successful update. On error the handler exits above and
        ' the form stays open.
        If chkIspisi.Checked Then IspisRačuna(mIDRacuna)
        Me.Close()
    End Sub

    Private Sub btnOdustani_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOdustani.ClickButtonArea
        Me.Close()
    End Sub
End Class
