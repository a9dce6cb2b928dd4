' Adds SmartComm columns to an existing database. Each column gets its own ALTER statement, and
' all of them run through one reused SqlCommand bound to the given connection and the module's
' mTransaction. Each statement first checks INFORMATION_SCHEMA.COLUMNS, so running it again leaves
' existing columns untouched.
Imports System.Data.SqlClient

Partial Module modUpdateBaze


#Region "SmartComm"
    Public Sub SmartCommStatus_1(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim sSQL As String = ""
        Dim myCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand("", myConnection, mTransaction)
        ' Zero removes the time limit, since adding a NOT NULL column fills every existing row and
        ' can take long on large tables.
        myCommand.CommandTimeout = 0
        Try
            ' The flag defaults to 0, so existing remote connections start with SmartComm off.
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'UdaljeneKonekcije' AND COLUMN_NAME = 'SmartComm') " & _
                " ALTER TABLE UdaljeneKonekcije ADD SmartComm bit NOT NULL DEFAULT (0)"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()


            ' Existing rows, and new rows that give no value, get status 1; the same pattern
            ' repeats for the next three header tables.
            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'KalkulacijeG' AND COLUMN_NAME = 'SmartCommStatus') " & _
            " ALTER TABLE KalkulacijeG ADD SmartCommStatus int NOT NULL DEFAULT (1)"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()


            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'PrimkeG' AND COLUMN_NAME = 'SmartCommStatus') " & _
            " ALTER TABLE PrimkeG ADD SmartCommStatus int NOT NULL DEFAULT (1)"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'MedjusklG' AND COLUMN_NAME = 'SmartCommStatus') " & _
            " ALTER TABLE MedjusklG ADD SmartCommStatus int NOT NULL DEFAULT (1)"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

            sSQL = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'ZapisnikG' AND COLUMN_NAME = 'SmartCommStatus') " & _
            " ALTER TABLE ZapisnikG ADD SmartCommStatus int NOT NULL DEFAULT (1)"
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()

        Catch ex As Exception

        End Try
    End Sub
#End Region

End Module
