''' <summary>
''' Recreates the prc_print stored procedure by dropping it and creating it again; the procedure
''' adds a SmartPrint row stamped with the server's getdate() and deleted set to 0.
''' </summary>
Module modSQLProcedure
    Public Sub prc_print()
        Dim strsql As String = ""

        'Drop
        strsql = "DROP PROCEDURE [dbo].[prc_print]"
        ' Any exception from the drop is ignored, so the create below still runs.
        Try
            ExecuteSQLStmt(strsql)
        Catch ex As Exception
        End Try
        'Create
        strsql = " CREATE PROCEDURE [dbo].[prc_print] " & _
                  " @printer_name nvarchar(50), " & _
                  " @sender nvarchar(100),   " & _
                  " @print_text nvarchar(max)  " & _
                  " AS   " & _
                  " INSERT INTO SmartPrint(timestamp,sender,printer_name,print_text,deleted) " & _
                  " VALUES (getdate(), @sender, @printer_name, @print_text,0) "
        ' Exceptions here are caught and discarded too, so this Sub reports no outcome to its
        ' caller.
        Try
            ExecuteSQLStmt(strsql)
        Catch ex As Exception
        End Try

    End Sub
End Module
