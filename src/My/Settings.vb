Namespace My

    Partial Friend NotInheritable Class MySettings

        ''' <summary>
        ''' Replaces a setting's value for this run only (for example the connection string the
        ''' login forms build from the decrypted sql_* settings); Save does not write
        ''' application-scoped values.
        ''' </summary>
        Public Sub SetUserOverride(ByVal naziv As String, ByVal vrijednost As Object)
            Me(naziv) = vrijednost
        End Sub

    End Class
End Namespace
