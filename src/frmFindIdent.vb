''' <summary>
''' Resolves an article code to one article ID within an identifier group, asking the user only when
''' needed. FindIdent looks up articles by code; if several share it, it loads the group's
''' identifiers into the grid and shows this form modally. The handlers only set mbCancel and close,
''' and FindIdent reads that flag after ShowDialog returns.
''' </summary>
Public Class frmFindIdent

    ''' <summary>
    ''' True after Escape or the cancel button; False after a choice by button, double-click or
    ''' Enter.
    ''' </summary>
    Private mbCancel As Boolean

    Private Sub frmFindIdent_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        If e.KeyCode = Keys.Escape Then
            mbCancel = True
            Me.Close()
        End If
    End Sub

    Private Sub frmFindIdent_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub btnOdaberi_Click(sender As System.Object, e As System.EventArgs) Handles btnOdaberi.Click
        mbCancel = False
        Me.Close()
    End Sub

    Private Sub dgv_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv.CellContentClick

    End Sub

    Private Sub dgv_DoubleClick(sender As System.Object, e As System.EventArgs) Handles dgv.DoubleClick

        mbCancel = False
        Me.Close()

    End Sub

    Private Sub btnOdustani_Click(sender As System.Object, e As System.EventArgs) Handles btnOdustani.Click
        mbCancel = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns the article ID for the code, or 0 when none applies. SelectedIDArtikla is returned
    ''' only when several articles share the code, none has an identifier in the group and the user
    ''' answers Yes.
    ''' </summary>
    Public Function FindIdent(ByVal IDGrupe As Integer, ByVal Sifra As String, ByVal SelectedIDArtikla As Long) As Long

        Dim dt As DataTable = Nothing
        ' Single quotes are doubled so a code such as O'Neil stays inside the SQL string literal.
        dt = modPCKasa.SelectResult(" Select Artikli.ID from Artikli where Artikli.Sifra = '" & Replace(Sifra, "'", "''") & "'", False, Nothing)

        If dt.Rows.Count = 0 Then

            FindIdent = 0

        ElseIf dt.Rows.Count = 1 Then

            FindIdent = dt.Rows(0).Item("ID")

        Else

            Dim sFilter As String = ""
            sFilter = " ("
            ' For IDs 5 and 9 this builds " ( IDArtikla = 5 or IDArtikla = 9 ) "; this branch has
            ' at least two rows, so the parenthesis is always closed.
            For i As Integer = 0 To dt.Rows.Count - 1
                sFilter = sFilter & " IDArtikla = " & dt.Rows(i).Item("ID")
                If i = (dt.Rows.Count - 1) Then
                    sFilter = sFilter & " ) "
                Else
                    sFilter = sFilter & " or"
                End If
            Next

            Dim dtR As DataTable = Nothing

            dtR = modPCKasa.SelectResult("Select IdentID from Artikli_Identifikatori where " & sFilter & " and IDGrupe = " & IDGrupe, False, Nothing)

            If dtR.Rows.Count = 0 Then


                Dim iResult = modPCKasa.moj_msgbox(My.Resources.ARTIKL & Sifra & My.Resources._NEMA_DEFINIRAN_IDENTIFIKATOR & vbCrLf & vbCrLf & My.Resources.ŽELITE_LI_POTVRDITI_ARTIKL_NEV, My.Resources.ARTIKLI0, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)

                If iResult = vbNo Then
                    FindIdent = 0
                Else
                    FindIdent = SelectedIDArtikla
                End If

            Else

                Dim sIdentFilter As String = ""
                sIdentFilter = " ("
                ' dtR has at least one row here, so the identifier filter is closed the same way.
                For i As Integer = 0 To dtR.Rows.Count - 1
                    sIdentFilter = sIdentFilter & " IdentID = " & dtR.Rows(i).Item("IdentID")
                    If i = (dtR.Rows.Count - 1) Then
                        sIdentFilter = sIdentFilter & " ) "
                    Else
                        sIdentFilter = sIdentFilter & " or"
                    End If
                Next

                dgv.DataSource = modPCKasa.SelectResult("Select IdentID, NazivIdent from Identifikatori where " & sIdentFilter & " and IDGrupe = " & IDGrupe & " ORDER BY NazivIdent", False, Nothing)
                Grid()

                Try
                    Me.ShowDialog()
                Catch ex As Exception

                End Try

                If mbCancel = False Then
                    If dgv.Rows.Count = 0 Then
                        ' An empty grid leaves FindIdent unassigned, so the function returns the
                        ' Long default of 0.
                        Exit Function
                    End If

                    ' Maps the chosen identifier back to the article with this code in the same
                    ' group, giving 0 if no such link exists.
                    Dim dtArtikl As DataTable = modPCKasa.SelectResult("Select Artikli.ID from Artikli inner join Artikli_Identifikatori on Artikli.ID = Artikli_Identifikatori.IDArtikla where Artikli.Sifra = '" & Replace(Sifra, "'", "''") & "'" & " and Artikli_Identifikatori.IDGrupe = " & IDGrupe & " and Artikli_Identifikatori.IdentID = " & dgv.SelectedRows(0).Cells("IdentID").Value, False, Nothing)

                    If dtArtikl.Rows.Count = 0 Then
                        FindIdent = 0
                    Else
                        FindIdent = dtArtikl.Rows(0).Item("ID")
                    End If

                Else
                    FindIdent = 0
                End If

                Me.Close()

            End If

        End If

    End Function

    Public Sub Grid()
        ' Column 0 is IdentID and column 1 NazivIdent, following the select order in FindIdent, so
        ' the ID stays readable without being shown.
        dgv.Columns(0).Visible = False
        dgv.Columns(1).Width = 435
        dgv.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

    End Sub

    Private Sub dgv_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles dgv.KeyDown

        If e.KeyCode = Keys.Enter Then
            ' Suppressing the key stops the grid moving to the next row, so the row selected when
            ' Enter was pressed is the one FindIdent reads.
            e.SuppressKeyPress = True
            mbCancel = False
            Me.Close()
        ElseIf e.KeyCode = Keys.Escape Then
            mbCancel = True
            Me.Close()
        End If

    End Sub

End Class
