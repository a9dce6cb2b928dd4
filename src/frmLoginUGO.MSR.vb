Partial Public Class frmLoginUGO

    ''' <summary>
    ''' Opens the OPOS magnetic stripe reader (setting OrdermanColumbusOposMSR): a card read raises
    ''' DataEvent, which logs the card holder in through mMSR_LoginUGO_DataEvent.
    ''' </summary>
    Private Sub MSR_init()
        Try
            If mMSR.Open("MSR") <> 0 OrElse mMSR.ClaimDevice(1000) <> 0 Then
                moj_msgbox(My.Resources.GREŠKA_PRI_INICIJALIZACIJI_ČIT, "MSR", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            mMSR.DeviceEnabled = True
            AddHandler mMSR.DataEvent, AddressOf mMSR_LoginUGO_DataEvent
            mMSR.DataEventEnabled = True
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_INICIJALIZACIJI_ČIT & vbCrLf & vbCrLf & ex.Message, "MSR", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

End Class
