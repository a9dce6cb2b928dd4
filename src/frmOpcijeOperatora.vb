' Shows one operator's option permissions as a checkable tree and writes the checked options back
' to the database. On load, UcitajOpcije builds a root node "Opcije", one child node per row of
' GrupeOpcija, and one grandchild per option of that group from OpcijeSOSP. PostaviOpcijeOper then
' checks and colours the options stored in OperateriOpcije for the operator in nudIDOper. Both it
' and SnimiOpcije find tree nodes by position, so they need the tree that UcitajOpcije built from
' the same ordered queries. Saving deletes all of the operator's rows and then inserts one row per
' checked option, using the shared myConnection and mTransaction.
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Windows.Forms

Public Class frmOpcijeOperatora

    Private Sub frmOpcijeOperatora_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The light colour scheme is applied only when the stored NacinRada setting is "0". A
        ' missing setting defaults to "1", which keeps the designer colours.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            Me.BackColor = Color.LightSteelBlue
            ' Me.Controls holds only the form's direct children, so labels, buttons and check
            ' boxes inside group boxes keep their colours. The late-bound c.forecolor works
            ' because c is typed as Object.
            For Each c In Me.Controls
                If TypeOf c Is Label Or TypeOf c Is Button Or TypeOf c Is CheckBox Then c.forecolor = Color.Black
            Next
            btnOdustani.BackColor = Color.LightSteelBlue
            btnPrikaziSve.BackColor = Color.LightSteelBlue
            btnSkupiSve.BackColor = Color.LightSteelBlue
            btnSpremi.BackColor = Color.LightSteelBlue
        End If
        ' poruka_radim is called with False before the database work and with True after it.
        ' DoEvents lets pending window messages run so the form paints before the blocking queries
        ' start.
        poruka_radim(False, "", "")
        My.Application.DoEvents()

        UcitajOpcije()
        PostaviOpcijeOper()

        poruka_radim(True, "", "")

    End Sub

    Private Sub UcitajOpcije()
        Dim dt, dtGrupe As DataTable
        dt = SelectResult("Select * from OpcijeSOSP order by IDOpcije", False, Nothing)
        dtGrupe = SelectResult("Select * from GrupeOpcija order by IDGrupe", False, Nothing)
        Try
            ' If there are no groups, the tree is neither cleared nor rebuilt, so it keeps
            ' whatever it showed before.
            If dtGrupe.Rows.Count > 0 Then
                tvOpcije.BeginUpdate()
                tvOpcije.Nodes.Clear()
                tvOpcije.Nodes.Add("Opcije")
                Dim iGrupe, i, j, iGrupaOpcije As Integer
                Dim dtGrupeOpcija As DataTable
                ' Group nodes are added in query order, so group node iGrupe matches row iGrupe of
                ' dtGrupe. The later methods rely on this position match.
                For iGrupe = 0 To dtGrupe.Rows.Count - 1
                    iGrupaOpcije = dtGrupe.Rows(iGrupe).Item("IDGrupe")
                    dtGrupeOpcija = SelectResult("Select * from OpcijeSOSP where IDGrupeOpcija=" & iGrupaOpcije & " order by IDOpcije", False, Nothing)
                    j = dtGrupeOpcija.Rows.Count
                    tvOpcije.Nodes(0).Nodes.Add(dtGrupe.Rows(iGrupe).Item("NazivGrupe"))
                    ' Group tags are offset by 1000. For example, IDGrupe 3 gives a tag of 1003,
                    ' while option nodes carry the raw IDOpcije.
                    tvOpcije.Nodes(0).Nodes(iGrupe).Tag = iGrupaOpcije + 1000
                    For i = 0 To j - 1
                        tvOpcije.Nodes(0).Nodes(iGrupe).Nodes.Add(dtGrupeOpcija.Rows(i).Item("NazivOpcijeOper"))
                        tvOpcije.Nodes(0).Nodes(iGrupe).Nodes(i).Tag = dtGrupeOpcija.Rows(i).Item("IDOpcije")
                    Next
                Next

                tvOpcije.EndUpdate()
            End If
        Catch ex As Exception
            ' EndUpdate is also called on failure so the tree resumes redrawing after BeginUpdate.
            tvOpcije.EndUpdate()
            poruka_radim(True, "", "")
            moj_msgbox(My.Resources.Greška_kod_učitavanja_opcija, My.Resources.Opcije_operatera, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    Private Sub PostaviOpcijeOper()
        Dim dtOpcijeOper, dt, dtGrupe, dtGrupeOpis As DataTable
        Try
            dtOpcijeOper = SelectResult(" Select * from OperateriOpcije where IDOper=" & nudIDOper.Value, False, Nothing)
            ' An operator with no stored options leaves every node unchecked, and the per-option
            ' queries are skipped.
            If dtOpcijeOper.Rows.Count > 0 Then
                dt = SelectResult("Select * from OpcijeSOSP order by IDOpcije", False, Nothing)
                dtGrupe = SelectResult("Select * from GrupeOpcija order by IDGrupe", False, Nothing)
                Dim iGrupe, i, j, iGrupaOpcije As Integer
                Dim dtGrupeOpcija, dtOper As DataTable
                If dtGrupe.Rows.Count > 0 Then
                    For iGrupe = 0 To dtGrupe.Rows.Count - 1
                        iGrupaOpcije = dtGrupe.Rows(iGrupe).Item("IDGrupe")
                        dtGrupeOpcija = SelectResult("Select * from OpcijeSOSP where IDGrupeOpcija=" & iGrupaOpcije & " order by IDOpcije", False, Nothing)
                        j = dtGrupeOpcija.Rows.Count
                        ' This indexes the tree by the same group and option positions
                        ' UcitajOpcije used. If the database now returns more groups or options
                        ' than the tree holds, the indexing throws and the Catch shows the error
                        ' message.
                        For i = 0 To j - 1
                            ' Comparing the node's Tag with IDOpcije makes sure the option at this
                            ' position is still the same one before its state is set.
                            If tvOpcije.Nodes(0).Nodes(iGrupe).Nodes(i).Tag = dtGrupeOpcija.Rows(i).Item("IDOpcije") Then
                                dtOper = SelectResult(" Select * from OperateriOpcije where IDOpcijeOper=" & dtGrupeOpcija.Rows(i).Item("IDOpcije") & " and IDOper=" & nudIDOper.Value, False, Nothing)
                                If dtOper.Rows.Count > 0 Then
                                    If dtOper.Rows(0).Item("IDOpcijeOper") = tvOpcije.Nodes(0).Nodes(iGrupe).Nodes(i).Tag Then
                                        ' Setting Checked in code raises AfterCheck with Action
                                        ' Unknown, so the handler does not cascade to child nodes
                                        ' here. Only option nodes are checked; group nodes stay
                                        ' unchecked.
                                        tvOpcije.Nodes(0).Nodes(iGrupe).Nodes(i).Checked = True
                                        tvOpcije.Nodes(0).Nodes(iGrupe).Nodes(i).ForeColor = Color.Red
                                    End If
                                End If
                            End If
                        Next
                    Next
                End If
            End If
        Catch ex As Exception
            poruka_radim(True, "", "")
            moj_msgbox(My.Resources.Greška_kod_postavljanja_opcija, My.Resources.Opcije_djelatnika, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try


    End Sub

    Private Sub btnOdustani_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOdustani.Click
        Close()
    End Sub

    Private Sub btnSpremi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSpremi.Click
        SnimiOpcije()
    End Sub

    Private Sub SnimiOpcije()
        ' Answering No leaves both the database and the tree unchanged.
        If moj_msgbox(My.Resources.Jeste_li_sigurni, My.Resources.Opcije_djelatnika, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then
            Exit Sub
        End If
        poruka_radim(False, "", "")
        My.Application.DoEvents()
        Dim myQuery As String = ""
        ' The command is created with empty text, and its text and parameter are set inside the
        ' Try.
        Dim MyCommand As New SqlCommand(myQuery, myConnection, mTransaction)
        Try
            myQuery = " Delete from OperateriOpcije where IDOper=@IDOper"
            MyCommand.CommandText = myQuery
            MyCommand.Parameters.AddWithValue("@IDOper", nudIDOper.Value)
            ' All stored options of the operator are removed first, so the inserts below fully
            ' replace the set. If the delete fails, the method exits before any insert.
            MyCommand.ExecuteNonQuery()
        Catch ex As Exception
            poruka_radim(True, "", "")
            moj_msgbox(My.Resources.GREŠKA_PRI_BRISANJU_OPCIJA_DJE, My.Resources.Djelatnici, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End Try
        Dim dt, dtGrupe As DataTable
        dt = SelectResult("Select * from OpcijeSOSP order by IDOpcije", False, Nothing)
        dtGrupe = SelectResult("Select * from GrupeOpcija order by IDGrupe", False, Nothing)
        Try
            If dtGrupe.Rows.Count > 0 Then
                Dim iGrupe, i, j, iGrupaOpcije As Integer
                Dim dtGrupeOpcija As DataTable
                For iGrupe = 0 To dtGrupe.Rows.Count - 1

                    iGrupaOpcije = dtGrupe.Rows(iGrupe).Item("IDGrupe")
                    dtGrupeOpcija = SelectResult("Select * from OpcijeSOSP where IDGrupeOpcija=" & iGrupaOpcije & " order by IDOpcije", False, Nothing)
                    j = dtGrupeOpcija.Rows.Count


                    For i = 0 To j - 1
                        ' Nodes are matched by position and display text against NazivOpcijeOper.
                        ' Only checked option nodes are written, and the check state of group
                        ' nodes is never stored.
                        If tvOpcije.Nodes(0).Nodes(iGrupe).Nodes(i).Text = dtGrupeOpcija.Rows(i).Item("NazivOpcijeOper") Then
                            If tvOpcije.Nodes(0).Nodes(iGrupe).Nodes(i).Checked = True Then
                                ' Snimi rethrows on failure, so the first failed insert jumps to
                                ' the Catch below and the remaining checked options are not
                                ' inserted.
                                Snimi(tvOpcije.Nodes(0).Nodes(iGrupe).Nodes(i).Tag, nudIDOper.Value)
                            End If
                        End If
                    Next
                Next

            End If

            poruka_radim(True, "", "")
            Poruka(My.Resources.OPCIJE_OPERATORA_SNIMLJENE)
        Catch ex As Exception
            poruka_radim(True, "", "")
            moj_msgbox(My.Resources.Greška_kod_upisivanja_opcija_o, My.Resources.Opcije_operatera, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    ''' <summary>
    ''' Each call builds its own SqlCommand, so the two parameters are added to a fresh collection
    ''' and never pile up across calls.
    ''' </summary>
    Private Sub Snimi(ByVal IDOpcije As Long, ByVal IDOper As Long)

        Dim myQuery As String = ""
        Dim MyCommand As New SqlCommand(myQuery, myConnection, mTransaction)
        Try

            myQuery = " INSERT INTO OperateriOpcije (IDOper, IDOpcijeOper) " _
                      & " VALUES ( @IDOper, @IDOpcije )"
            MyCommand.CommandText = myQuery
            MyCommand.Parameters.AddWithValue("@IDOper", IDOper)
            MyCommand.Parameters.AddWithValue("@IDOpcije", IDOpcije)
            MyCommand.ExecuteNonQuery()



        Catch ex As Exception
            poruka_radim(True, "", "")
            moj_msgbox(My.Resources.GREŠKA_PRI_SNIMANJU_OPCIJA_DJE, My.Resources.Djelatnici, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            ' Rethrowing stops SnimiOpcije's loop, which then shows its own error message as well.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Recursively sets every descendant, not just direct children, to nodeChecked. Each assignment
    ''' raises AfterCheck with Action Unknown, so the recursion here is the only one.
    ''' </summary>
    Private Sub CheckAllChildNodes(treeNode As TreeNode, ByVal nodeChecked As Boolean)
        For Each node As TreeNode In treeNode.Nodes()

            node.Checked = nodeChecked
            If node.Nodes.Count > 0 Then
                Me.CheckAllChildNodes(node, nodeChecked)
            End If

        Next node

    End Sub
    Private Sub tvOpcije_AfterCheck(sender As Object, e As System.Windows.Forms.TreeViewEventArgs) Handles tvOpcije.AfterCheck

        ' Action is Unknown when Checked was changed in code. Only changes made by the user's
        ' mouse or keyboard cascade down to child nodes.
        If e.Action <> TreeViewAction.Unknown _
        Then
            If e.Node.Nodes.Count() > 0 Then
                ' Calls the CheckAllchildNodes method, passing in the current 
                ' Checked value of the TreeNode whose checked state changed. 
                Me.CheckAllChildNodes(e.Node, e.Node.Checked)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Selecting a node flips its check box. Because the flip is made in code, AfterCheck sees
    ''' Action Unknown and the children of a selected group are not changed. Clicking the node that
    ''' is already selected raises no AfterSelect, so it does not flip.
    ''' </summary>
    Private Sub tvOpcije_AfterSelect(sender As Object, e As System.Windows.Forms.TreeViewEventArgs) Handles tvOpcije.AfterSelect
        If Not tvOpcije.SelectedNode.Checked Then

            tvOpcije.SelectedNode.Checked = True

        ElseIf tvOpcije.SelectedNode.Checked Then
            tvOpcije.SelectedNode.Checked = False

        End If
    End Sub

    Private Sub btnPrikaziSve_Click(sender As Object, e As System.EventArgs) Handles btnPrikaziSve.Click
        ' Expands every level, root, groups and options alike.
        tvOpcije.ExpandAll()
    End Sub

    Private Sub btnSkupiSve_Click(sender As Object, e As System.EventArgs) Handles btnSkupiSve.Click

        poruka_radim(False, "", "")
        My.Application.DoEvents()

        ' Rebuilds the tree from the database and reapplies the stored options, so unsaved check
        ' changes are lost. The new nodes start out collapsed.
        UcitajOpcije()
        PostaviOpcijeOper()

        poruka_radim(True, "", "")
    End Sub

    Private Sub GroupBox2_Enter(sender As System.Object, e As System.EventArgs) Handles GroupBox2.Enter

    End Sub

    Private Sub GroupBox1_Enter(sender As System.Object, e As System.EventArgs) Handles GroupBox1.Enter

    End Sub
End Class
