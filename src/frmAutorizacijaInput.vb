''' <summary>
''' Authorisation of one option by another operator's code or card, on the keypad and card readers
''' of frmAutorizacijaInputVIPStol.
''' </summary>
Public Class frmAutorizacijaInput
    Inherits frmAutorizacijaInputVIPStol

    Private mOdustao As Boolean

    Private Sub btnSveVrati_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSveVrati.Click
        mOdustao = True
    End Sub

    ''' <summary>
    ''' Shows the dialog and returns True when the entered short code or card belongs to an
    ''' operator who holds option IDOpcije at this location. Cancel, empty input and an unknown
    ''' code return False.
    ''' </summary>
    Public Shadows Function Autorizacija(ByVal IDOpcije As Long) As Boolean
        mOdustao = False
        txtInput.Clear()
        Try
            Me.ShowDialog()
        Catch ex As Exception

        End Try
        Dim sTmp As String = Trim(txtInput.Text)
        If mOdustao Or Len(sTmp) = 0 Then Return False

        Try
            Dim dt As DataTable = Nothing
            If GetSetting(myEXEname, "Param", "PrijavaSamoSKarticom", "0") = "0" And IsNumeric(sTmp) And Len(sTmp) <= 10 Then
                dt = Upit("Select ID from Operateri where KratkaSifra=@p0", CLng(sTmp))
            End If
            If dt Is Nothing OrElse dt.Rows.Count = 0 Then dt = Upit("Select ID from Operateri where Sifra=@p0", RFIDConvert(sTmp))
            If dt.Rows.Count = 0 Then
                Poruka(My.Resources.NEISPRAVNA_PRIJAVA)
                System.Windows.Forms.Application.DoEvents()
                Return False
            End If
            If dt.Rows(0)("ID") = 99999999 Then Return True
            Return Upit("Select OperateriOpcije.IDOper from OperateriOpcije inner join MTOper on MTOper.IDOper = OperateriOpcije.IDOper where MTOper.MT=@p0 and OperateriOpcije.IDOper=@p1 and IDOpcijeOper=@p2", _
                        CLng(GetSetting(myEXEname, "Param", "MT", "0")), dt.Rows(0)("ID"), IDOpcije).Rows.Count > 0
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_AUTORIZACIJI & vbCrLf & vbCrLf & ex.Message, "SmartPOS", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Return False
        End Try
    End Function

    Private Function Upit(ByVal SqlString As String, ByVal ParamArray Vrijednosti() As Object) As DataTable
        Dim dt As New DataTable
        Using cmd As New SqlClient.SqlCommand(SqlString, myConnection, mTransaction)
            For i As Integer = 0 To Vrijednosti.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, Vrijednosti(i))
            Next
            Using da As New SqlClient.SqlDataAdapter(cmd)
                da.Fill(dt)
            End Using
        End Using
        Return dt
    End Function
End Class
