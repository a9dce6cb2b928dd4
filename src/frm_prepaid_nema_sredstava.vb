''' <summary>
''' Modal prompt for a prepaid card with too little balance: nema_sredstava shows the balance and
''' blocks until closed. The button handlers set _idplacanja and mbCancel, and it returns
''' _idplacanja or -1. On load, option 1/234 equal to "1" hides btnRacun and Label3.
''' </summary>
Public Class frm_prepaid_nema_sredstava

    Private mbCancel As Boolean

    Private _idplacanja As Integer = -1

    Public Function nema_sredstava(ByVal saldo_kartice As Decimal) As Integer
        Me.lblSaldo.Text = "(Saldo kartice: " & Format(saldo_kartice, "#,##0.00") & ")"
        Me.ShowDialog()
        ' Closing the form any other way leaves mbCancel False, so _idplacanja is returned, which
        ' is -1 unless it was set earlier.
        If mbCancel = False Then
            Return _idplacanja
        Else
            Return -1
        End If
    End Function

    Private Sub btnKraj_MouseUp(sender As Object, e As MouseEventArgs) Handles btnKraj.MouseUp
        Me._idplacanja = -1
        mbCancel = True
        Me.Close()
    End Sub

    Private Sub btnRacun_MouseUp(sender As Object, e As MouseEventArgs) Handles btnRacun.MouseUp
        ' The caller must put a value in Tag that CInt can convert, or this throws.
        Me._idplacanja = CInt(Me.Tag)
        mbCancel = False
        Me.Close()
    End Sub

    Private Sub frm_prepaid_nema_sredstava_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If read_opt(1, 234, False) = "1" Then
            Me.btnRacun.Visible = False
            Me.Label3.Visible = False
        Else
            Me.btnRacun.Visible = True
            Me.Label3.Visible = True

        End If

    End Sub
End Class
