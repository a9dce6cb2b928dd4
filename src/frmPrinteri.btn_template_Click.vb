' Copies one terminal's saved printer row in the Orderman table into a named template row. The
' handler first builds the shared column list, then runs one batch that deletes any template with
' the same name and inserts a copy of the terminal's non-template row. The copy carries the
' template name in both SerijskiBroj and template_naziv.
Imports System.Data.SqlClient

Partial Public Class frmPrinteri
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Keeps the saved printer setup of the selected terminal as a template named in
    ''' txttempl_naziv (IsTemplate = 1), replacing a template of the same name, so that cboTmpl can
    ''' later copy it onto another terminal.
    ''' </summary>
    Private Sub btn_template_Click(sender As Object, e As EventArgs) Handles btn_template.Click
        If cboOrderman.SelectedValue Is Nothing Or txttempl_naziv.Text.Trim = "" Then Exit Sub
        If moj_msgbox(My.Resources.Jeste_li_sigurni, My.Resources.Spremanje, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Exit Sub

        ' Stupci names every copied column, 15 fixed ones plus 10 for each of printer slots 1 to
        ' 5, which gives 65. A new printer setting column must be added here, or templates will
        ' not carry it.
        Dim Stupci As String = "POSprinter,MT,BrKase,RnPOS,NarRn,POSRAW,HardInit,BeltPrinter,PONPrinter,PodBrKase,SankKase,reader_timeout,tekst_ponude,tip_ponude,def_stol_ponude"
        For i As Integer = 1 To 5
            Stupci &= ",printer" & i & ",samopor" & i & ",slijediprn" & i & ",prefixstolprn" & i & ",kopijaPOS" & i & ",PratiALL" & i & ",PotvPrem" & i & ",brkopija" & i & ",FontNar" & i & ",tipnar" & i
        Next
        Try
            ' The delete runs first so saving under an existing name replaces it. If no row with
            ' IsTemplate 0 matches the serial, the insert copies nothing, but the old template is
            ' still deleted.
            Dim cmd As New SqlCommand("DELETE FROM Orderman WHERE IsTemplate=1 AND template_naziv=@Naziv; " &
                                      "INSERT INTO Orderman (SerijskiBroj,IsTemplate,template_naziv," & Stupci & ") SELECT @Naziv,1,@Naziv," & Stupci &
                                      " FROM Orderman WHERE IsTemplate=0 AND SerijskiBroj=@SerijskiBroj", myConnection, mTransaction)
            cmd.Parameters.AddWithValue("@Naziv", txttempl_naziv.Text.Trim)
            ' The serial is taken from cboOrderman.Text, while the guard above checks
            ' SelectedValue.
            cmd.Parameters.AddWithValue("@SerijskiBroj", cboOrderman.Text)
            cmd.ExecuteNonQuery()
            moj_msgbox(My.Resources.Spremanje_podataka_za_Orderman, My.Resources.Obavijest, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Catch ex As Exception
            moj_msgbox(My.Resources.Spremanje_podataka_nije_uspjel & vbNewLine & ex.Message, My.Resources.Obavijest, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

End Class
