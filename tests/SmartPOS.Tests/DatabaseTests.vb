Imports System.Data.SqlClient
Imports SmartPOS

''' <summary>The program's own query helpers against the SQL Server stand-in, after the start's upgrade.</summary>
<Collection("Program")>
Public Class DatabaseTests
    Private ReadOnly db As ProgramDb

    Public Sub New(db As ProgramDb)
        Me.db = db
    End Sub

    <Fact>
    Public Sub Upgrade_leaves_the_config_row_and_runs_again_without_change()
        Dim before = modPCKasa.SelectResult("SELECT COUNT(*) AS n FROM INFORMATION_SCHEMA.COLUMNS", False, Nothing).Rows(0)("n")
        modPCKasa.ProvjeriVerziju(False, True, False)
        Dim after = modPCKasa.SelectResult("SELECT COUNT(*) AS n FROM INFORMATION_SCHEMA.COLUMNS", False, Nothing).Rows(0)("n")
        Assert.Equal(before, after)
        Assert.Equal(1, modPCKasa.SelectResult("SELECT * FROM Config", False, Nothing).Rows.Count)
    End Sub
End Class
