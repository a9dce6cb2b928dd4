' Exports every row of each entry listed in INFORMATION_SCHEMA.TABLES (base tables and views) as a
' separate XML file with an embedded schema. The files go to %Temp%\XML_Backup\ and are named
' after the table, so each run overwrites the previous export.
Imports System.Data.SqlClient

Module mod_sqlbackup

    Public Sub backup_SQL()

        Dim tempDir As String
        tempDir = Environment.GetEnvironmentVariable("Temp") & "\XML_Backup\"
        If Not System.IO.Directory.Exists(tempDir) Then
            System.IO.Directory.CreateDirectory(tempDir)
        End If

        Dim dt As DataTable = SelectResult("SELECT * FROM INFORMATION_SCHEMA.TABLES", False, Nothing)
        Dim vrijeme As String = Format(Date.Now(), "yyyymmddHHmmss")

        For i As Integer = 0 To dt.Rows.Count - 1

            Dim ds As DataSet
            Dim ad As SqlDataAdapter

            Try
                ds = New DataSet
                ' Doubling any "]" keeps a table name containing brackets correctly quoted inside
                ' [ ].
                ad = New SqlDataAdapter("Select * from [" & Replace(dt.Rows(i).Item("TABLE_NAME").ToString(), "]", "]]") & "]", myConnection.ConnectionString)
                ad.Fill(ds)
                ds.WriteXml(tempDir & dt.Rows(i).Item("TABLE_NAME") & ".xml", XmlWriteMode.WriteSchema)
            Catch ex As Exception
                ' A failing table only shows its name, and the loop continues with the next one.
                MsgBox(dt.Rows(i).Item("TABLE_NAME"))
            End Try

        Next
        MsgBox("Gotovo", MsgBoxStyle.Information, "EXPORT")

    End Sub

End Module
