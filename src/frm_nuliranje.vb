''' <summary>
''' Lists the base tables of the connected SQL Server database in a grid, where ticks in the odabir
''' column mark the tables to empty. Rows are ticked by clicking them, by the tick-all and clear-all
''' buttons, or by buttons that tick groups of tables by name prefix. On OK and a Yes answer, each
''' ticked table is emptied with one reused command on the shared connection and transaction.
''' </summary>
Public Class frm_nuliranje
  

   
    Private Sub frm_nuliranje_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The rows are ordered by name, and every other handler reads or writes the selection only
        ' through the grid's odabir cells.
        Me.dg.DataSource = SelectResult("SELECT table_name FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_TYPE='BASE TABLE' order by TABLE_NAME", False, Nothing)
      
        dg.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.Color.FromArgb(255, 224, 192)

    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Private Sub OK_Click(sender As Object, e As EventArgs) Handles OK.Click
        Dim sve As String = ""
        For i = 0 To dg.Rows.Count - 1
            ' Only a cell value equal to 1 counts as ticked, so empty or 0 cells are skipped.
            If dg.Rows(i).Cells("odabir").Value = 1 Then
                sve += vbLf & dg.Rows(i).Cells("table_name").Value
            End If
        Next

        ' With nothing ticked the list is empty, and answering Yes runs no statements but still
        ' shows the final message.
        If moj_MsgBox("Jeste li sigurni ?" + vbLf + vbLf + "Bit će obrisane tablice: " + vbLf + sve, "BRISANJE TABLICA", MessageBoxButtons.YesNo, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1) = vbNo Then
            Exit Sub
        End If

        Dim MyCommand As SqlClient.SqlCommand
        MyCommand = New SqlClient.SqlCommand("", myConnection, mTransaction)
        ' A timeout of 0 means no limit, so emptying a very large table is not cut off.
        MyCommand.CommandTimeout = 0

        Dim dt As DataTable
        dt = Nothing
    
        For t As Integer = 0 To dg.Rows.Count - 1
            If dg.Rows(t).Cells("odabir").Value = 1 Then

                Try
                    Dim tableName As String = Convert.ToString(dg.Rows(t).Cells("table_name").Value)
                    ' Doubling closing brackets keeps any name valid once bracketed; for example
                    ' a]b becomes [a]]b].
                    Dim quotedName As String = "[" + tableName.Replace("]", "]]") + "]"
                    ' Any returned row means the table has an identity column, which decides
                    ' between the two statements below.
                    dt = SelectResult("SELECT * FROM sys.identity_columns WHERE OBJECT_NAME(object_id) = '" + tableName.Replace("'", "''") + "'", False, Nothing)
                    If dt.Rows.Count = 0 Then
                        MyCommand.CommandText = "truncate table " + quotedName
                    Else
                        ' TRUNCATE is used only for tables without an identity column; here DELETE
                        ' is followed by a reseed to 0, so with increment 1 the next inserted row
                        ' gets identity 1.
                        MyCommand.CommandText = "delete from " + quotedName + "; DBCC CHECKIDENT ('" + quotedName.Replace("'", "''") + "', RESEED, 0)"
                    End If
                    MyCommand.ExecuteNonQuery()

                Catch ex As Exception
                    ' A failure on one table is shown and the loop goes on with the next ticked
                    ' table.
                    moj_MsgBox(ex.Message, "Msgbox", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
                End Try
             
            End If
        Next

        ' This message appears even if some tables failed above.
        moj_MsgBox("ODABANE TABLICE OBRISANE !!!", "BRISANJE TSABLICA", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

    End Sub

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        dg.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.Color.FromArgb(255, 224, 192)

    End Sub

 
    Private Sub btnUP_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
     
    End Sub

    Private Sub dg_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dg.CellContentClick

    End Sub

    Private Sub dg_Click(sender As Object, e As EventArgs) Handles dg.Click

        ' Toggles the first selected row between 1 and 0, so at least one row must be selected
        ' when the grid is clicked.
        If dg.SelectedRows(0).Cells("odabir").Value = 1 Then
            dg.SelectedRows(0).Cells("odabir").Value = 0
        Else
            dg.SelectedRows(0).Cells("odabir").Value = 1
        End If

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        For i = 0 To dg.Rows.Count - 1
            ' Clears every tick, which is the only way the prefix buttons' ticks are undone in
            ' bulk.
            dg.Rows(i).Cells("odabir").Value = 0
        Next


    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        For i = 0 To dg.Rows.Count - 1
            dg.Rows(i).Cells("odabir").Value = 1
        Next
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        For i = 0 To dg.Rows.Count - 1
            ' Mid returns at most the first 8 characters and ToUpper makes the match
            ' case-insensitive, so narudzbe_x is ticked; this adds ticks and never clears any.
            If Mid(dg.Rows(i).Cells("table_name").Value, 1, 8).ToUpper = "NARUDZBE" Then
                dg.Rows(i).Cells("odabir").Value = 1
            End If
        Next
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        For i = 0 To dg.Rows.Count - 1
            ' Any one of the three prefixes is enough; names shorter than a prefix never match it.
            If Mid(dg.Rows(i).Cells("table_name").Value, 1, 5).ToUpper = "RACUN" Or Mid(dg.Rows(i).Cells("table_name").Value, 1, 3).ToUpper = "MPR" Or Mid(dg.Rows(i).Cells("table_name").Value, 1, 3).ToUpper = "VPR" Then
                dg.Rows(i).Cells("odabir").Value = 1
            End If
        Next
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        For i = 0 To dg.Rows.Count - 1
            ' Ticks the tables whose names start with any of these six prefixes.
            If Mid(dg.Rows(i).Cells("table_name").Value, 1, 6).ToUpper = "PRIMKE" Or Mid(dg.Rows(i).Cells("table_name").Value, 1, 5).ToUpper = "OTPIS" Or Mid(dg.Rows(i).Cells("table_name").Value, 1, 6).ToUpper = "POVRAT" Or Mid(dg.Rows(i).Cells("table_name").Value, 1, 8).ToUpper = "MEDJUSKL" Or Mid(dg.Rows(i).Cells("table_name").Value, 1, 8).ToUpper = "OTPREMNI" Or Mid(dg.Rows(i).Cells("table_name").Value, 1, 6).ToUpper = "IZDATN" Then
                dg.Rows(i).Cells("odabir").Value = 1
            End If
        Next
    End Sub
End Class
