' Lets the user assign payment types to nine payment-button slots and store a picture for each
' payment type. Slot assignments live in TipkePlacanja rows keyed by MT, Kasa and BrTipke. MT and
' Kasa come from this application's registry settings, with "0" as the default. Load binds the
' active payment types to the grid, and Prikaz then paints all nine rbPlacanje buttons from their
' stored rows. Checking a button runs PostaviPlacanje, which loads that slot into the grid
' selection, TextBox1 and the picture option. Save and delete act on the checked button and then
' call Prikaz to redraw. Picture buttons read a file into VrstePlacanja.Slika, and CitanjeSlike
' and CitanjeSlike2 read it back. Every command runs on the shared myConnection and mTransaction.
Imports System.Data.SqlClient
Imports System.IO
Public Class frmDefiniranjePlacanja_1024

    Private Sub frmDefiniranjePlacanja_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only payment types with Aktivno=1 are listed, in ID order. The grid is bound before
        ' Prikaz runs so that later slot lookups can match stored IDs against its rows.
        dgvPlacanja.DataSource = SelectResult("Select ID, Naziv from VrstePlacanja where Aktivno=1 ORDER by ID", False, Nothing)
        Prikaz()
    End Sub

    Private Sub btnKraj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKraj.Click
        ' frmOstaleFunkcije is shown before this form closes, so the user returns to it.
        frmOstaleFunkcije.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Loads the stored Slika bytes of one payment type into the PictureBox1 preview. A missing row
    ''' or a NULL column leaves ExecuteScalar's result unusable as a Byte array. So do bytes that
    ''' are not an image. In each of these cases the exception is swallowed and the preview stays
    ''' empty. The MemoryStream is left open, which Image.FromStream requires for as long as the
    ''' image is displayed.
    ''' </summary>
    Public Sub CitanjeSlike2(IDPlacanja As Integer)
        ' The old bitmap is disposed before it is replaced, so repeated grid clicks release the
        ' previous image's resources.
        If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
        PictureBox1.Image = Nothing
        ' The ID is an Integer, so concatenating it only ever produces a number in the query text.
        Dim mycmdSLIKE As SqlClient.SqlCommand = New SqlClient.SqlCommand("select Slika from VrstePlacanja where ID= " & IDPlacanja, myConnection, mTransaction)
        Try
            Dim btImage() As Byte
            Dim stImage As MemoryStream
            btImage = mycmdSLIKE.ExecuteScalar()
            stImage = New MemoryStream(btImage)
            PictureBox1.Image = Image.FromStream(stImage)
        Catch ex As Exception
        Finally
        End Try

    End Sub
    ''' <summary>
    ''' Reads the same Slika column as CitanjeSlike2, but puts the image on the slot button chosen
    ''' by BrojTipke. For example, BrojTipke=4 targets rbPlacanje4. Values outside 1 to 9 match no
    ''' branch, so the query is never executed.
    ''' </summary>
    Public Sub CitanjeSlike(ByVal IDPlacanja As Integer, BrojTipke As Integer)
        ' The ID is passed as a parameter. A caller passing a button Tag that is Nothing arrives
        ' here as 0.
        Dim mycmdSLIKE As SqlClient.SqlCommand = New SqlClient.SqlCommand("select Slika from VrstePlacanja where ID= @IDPlacanja", myConnection, mTransaction)
        mycmdSLIKE.Parameters.AddWithValue("@IDPlacanja", IDPlacanja)
        Try
            Dim btImage() As Byte
            Dim stImage As MemoryStream
            If BrojTipke = 1 Then
                ' The button's image is cleared before the read. If the read then fails, the
                ' button ends up with no picture rather than the previous payment type's picture.
                rbPlacanje1.Image = Nothing
                btImage = mycmdSLIKE.ExecuteScalar()
                stImage = New MemoryStream(btImage)
                rbPlacanje1.Image = Image.FromStream(stImage)
            ElseIf BrojTipke = 2 Then
                rbPlacanje2.Image = Nothing
                btImage = mycmdSLIKE.ExecuteScalar()
                stImage = New MemoryStream(btImage)
                rbPlacanje2.Image = Image.FromStream(stImage)
            ElseIf BrojTipke = 3 Then
                rbPlacanje3.Image = Nothing
                btImage = mycmdSLIKE.ExecuteScalar()
                stImage = New MemoryStream(btImage)
                rbPlacanje3.Image = Image.FromStream(stImage)
            ElseIf BrojTipke = 4 Then
                rbPlacanje4.Image = Nothing
                btImage = mycmdSLIKE.ExecuteScalar()
                stImage = New MemoryStream(btImage)
                rbPlacanje4.Image = Image.FromStream(stImage)
            ElseIf BrojTipke = 5 Then
                rbPlacanje5.Image = Nothing
                btImage = mycmdSLIKE.ExecuteScalar()
                stImage = New MemoryStream(btImage)
                rbPlacanje5.Image = Image.FromStream(stImage)
            ElseIf BrojTipke = 6 Then
                rbPlacanje6.Image = Nothing
                btImage = mycmdSLIKE.ExecuteScalar()
                stImage = New MemoryStream(btImage)
                rbPlacanje6.Image = Image.FromStream(stImage)
            ElseIf BrojTipke = 7 Then
                rbPlacanje7.Image = Nothing
                btImage = mycmdSLIKE.ExecuteScalar()
                stImage = New MemoryStream(btImage)
                rbPlacanje7.Image = Image.FromStream(stImage)
            ElseIf BrojTipke = 8 Then
                rbPlacanje8.Image = Nothing
                btImage = mycmdSLIKE.ExecuteScalar()
                stImage = New MemoryStream(btImage)
                rbPlacanje8.Image = Image.FromStream(stImage)
            ElseIf BrojTipke = 9 Then
                rbPlacanje9.Image = Nothing
                btImage = mycmdSLIKE.ExecuteScalar()
                stImage = New MemoryStream(btImage)
                rbPlacanje9.Image = Image.FromStream(stImage)
            End If
        Catch ex As Exception
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' Creates the slot row for the checked button if none exists, otherwise updates it. The row
    ''' stores the selected payment type, TextBox1 as the button text, and the picture option.
    ''' Prikaz then redraws every button.
    ''' </summary>
    Private Sub btnSpremi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSpremi.Click
        Dim mycmd As SqlClient.SqlCommand
        Dim mycmd2 As SqlClient.SqlCommand
        Dim selradio As Integer
        Dim tablica As DataTable

        ' An empty grid means there is nothing to assign, so the user is told to define payment
        ' types first.
        If dgvPlacanja.RowCount = 0 Then
            Poruka(My.Resources.DEFINIRAJTE_VRSTE_PLAĆANJA)
            My.Application.DoEvents()
            Exit Sub
        End If

        ' The save continues only when DozvolaOK returns True for these arguments.
        If Not DozvolaOK(248, myID, True) Then Exit Sub

        Dim Odabrana As Boolean = False
        ' At least one selected row is required. SelectedRows(0) is read further down and would
        ' fail on an empty selection.
        For i As Integer = 0 To dgvPlacanja.RowCount - 1
            If dgvPlacanja.Rows(i).Selected = True Then
                Odabrana = True
                Exit For
            End If
        Next

        If Odabrana = False Then
            Poruka(My.Resources.ODABERITE_VRSTU_PLAĆANJA)
            My.Application.DoEvents()
            Exit Sub
        End If

        Try
            ' The first checked button in 1 to 9 decides the slot number. If none is checked,
            ' selradio keeps its default of 0.
            If rbPlacanje1.Checked Then
                selradio = 1

            ElseIf rbPlacanje2.Checked Then
                selradio = 2

            ElseIf rbPlacanje3.Checked Then
                selradio = 3

            ElseIf rbPlacanje4.Checked Then
                selradio = 4

            ElseIf rbPlacanje5.Checked Then
                selradio = 5

            ElseIf rbPlacanje6.Checked Then
                selradio = 6

            ElseIf rbPlacanje7.Checked Then
                selradio = 7
            ElseIf rbPlacanje8.Checked Then
                selradio = 8
            ElseIf rbPlacanje9.Checked Then
                selradio = 9
            End If
            ' This exit is inside the Try, so with no slot checked nothing is saved, no message is
            ' shown and Prikaz at the end is skipped.
            If selradio = 0 Then Exit Sub


            ' This lookup decides between INSERT and UPDATE. The same MT, Kasa and BrTipke triple
            ' then serves as the key for the row.
            tablica = SelectResult("Select * from TipkePlacanja WHERE mt=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and BrTipke=" & selradio, False, Nothing)

            If tablica.Rows.Count = 0 Then

                mycmd = New SqlClient.SqlCommand("Insert INTO TipkePlacanja(MT,Kasa,BrTipke,IDPlacanja,TekstTipke,PrikazSlike) values (@MT,@Kasa,@BrTipke,@IDPlacanja,@TekstTipke,@PrikazSlike)", myConnection, mTransaction)
                mycmd.Parameters.AddWithValue("@MT", GetSetting(myEXEname, "Param", "MT", "0"))
                mycmd.Parameters.AddWithValue("@Kasa", GetSetting(myEXEname, "Param", "BrKase", "0"))
                mycmd.Parameters.AddWithValue("@BrTipke", selradio)
                mycmd.Parameters.AddWithValue("@IDPlacanja", dgvPlacanja.SelectedRows(0).Cells("IDPlacanja").Value)
                mycmd.Parameters.AddWithValue("@TekstTipke", TextBox1.Text)
                ' IIf turns the picture option into 1 or 0 for the PrikazSlike column.
                mycmd.Parameters.AddWithValue("@PrikazSlike", IIf(rbSlikaDA.Checked, 1, 0))
                mycmd.ExecuteNonQuery()
            Else
                ' The WHERE clause uses the same three key values as the lookup, so only the slot
                ' that was found is changed.
                mycmd2 = New SqlClient.SqlCommand("Update TipkePlacanja set IDPlacanja= @IDPlacanja, TekstTipke=@TekstTipke, PrikazSlike=@PrikazSlike WHERE MT=@MT AND Kasa=@Kasa AND BrTipke=@BrTipke", myConnection, mTransaction)
                mycmd2.Parameters.AddWithValue("@IDPlacanja", dgvPlacanja.SelectedRows(0).Cells("IDPlacanja").Value)
                mycmd2.Parameters.AddWithValue("@TekstTipke", TextBox1.Text)
                mycmd2.Parameters.AddWithValue("@PrikazSlike", IIf(rbSlikaDA.Checked, 1, 0))
                mycmd2.Parameters.AddWithValue("@MT", GetSetting(myEXEname, "Param", "MT", "0"))
                mycmd2.Parameters.AddWithValue("@Kasa", GetSetting(myEXEname, "Param", "BrKase", "0"))
                mycmd2.Parameters.AddWithValue("@BrTipke", selradio)
                mycmd2.ExecuteNonQuery()
            End If
            Poruka(My.Resources.PODACI_USPJEŠNO_SPREMLJENI)
            My.Application.DoEvents()

        Catch ex As Exception
            ' A database error is shown to the user. Execution then falls through to Prikaz, so
            ' the buttons always show what is actually stored.
            moj_msgbox(ex.Message, "Msgbox", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
        End Try

        Prikaz()
    End Sub

    ''' <summary>
    ''' CheckedChanged fires on the button being unchecked as well as on the one being checked. The
    ''' guard makes PostaviPlacanje run only for the newly checked button, once per switch.
    ''' </summary>
    Private Sub rbPlacanje1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbPlacanje1.CheckedChanged
        If rbPlacanje1.Checked = True Then
            PostaviPlacanje(1)
        End If
    End Sub
    ''' <summary>
    ''' Loads one slot's stored row into the editing controls. It shows the marker picture for that
    ''' slot, puts the stored text on the button and in TextBox1, and selects the matching grid row.
    ''' It also sets the picture option and previews the payment type's image. If the slot has no
    ''' row, the markers still switch, but the text box, grid selection and preview keep their
    ''' previous contents. Errors are swallowed.
    ''' </summary>
    Private Sub PostaviPlacanje(BrojTipke As Integer)
        Dim ds As DataTable
        Try
            ' The current cell is cleared before the stored payment type's row is selected below.
            dgvPlacanja.CurrentCell = Nothing
            ' All nine markers are hidden first, so only one stays visible. For BrojTipke=3, only
            ' picPlacanje3 is shown afterwards.
            picPlacanje1.Visible = False
            picPlacanje2.Visible = False
            picPlacanje3.Visible = False
            picPlacanje4.Visible = False
            picPlacanje5.Visible = False
            picPlacanje6.Visible = False
            picPlacanje7.Visible = False
            picPlacanje8.Visible = False
            picPlacanje9.Visible = False
            If BrojTipke = 1 Then picPlacanje1.Visible = True
            If BrojTipke = 2 Then picPlacanje2.Visible = True
            If BrojTipke = 3 Then picPlacanje3.Visible = True
            If BrojTipke = 4 Then picPlacanje4.Visible = True
            If BrojTipke = 5 Then picPlacanje5.Visible = True
            If BrojTipke = 6 Then picPlacanje6.Visible = True
            If BrojTipke = 7 Then picPlacanje7.Visible = True
            If BrojTipke = 8 Then picPlacanje8.Visible = True
            If BrojTipke = 9 Then picPlacanje9.Visible = True
            ds = Nothing
            ' MT and Kasa are read from the registry settings and placed in the query text, with
            ' "0" used when a setting is absent.
            ds = SelectResult(" SELECT * From TipkePlacanja where BrTipke=" & BrojTipke & " AND MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0"), False, Nothing)
            If ds.Rows.Count > 0 Then
                If BrojTipke = 1 Then
                    rbPlacanje1.Text = ds.Rows(0).Item("TekstTipke")
                ElseIf BrojTipke = 2 Then
                    rbPlacanje2.Text = ds.Rows(0).Item("TekstTipke")
                ElseIf BrojTipke = 3 Then
                    rbPlacanje3.Text = ds.Rows(0).Item("TekstTipke")
                ElseIf BrojTipke = 4 Then
                    rbPlacanje4.Text = ds.Rows(0).Item("TekstTipke")
                ElseIf BrojTipke = 5 Then
                    rbPlacanje5.Text = ds.Rows(0).Item("TekstTipke")
                ElseIf BrojTipke = 6 Then
                    rbPlacanje6.Text = ds.Rows(0).Item("TekstTipke")
                ElseIf BrojTipke = 7 Then
                    rbPlacanje7.Text = ds.Rows(0).Item("TekstTipke")
                ElseIf BrojTipke = 8 Then
                    rbPlacanje8.Text = ds.Rows(0).Item("TekstTipke")
                ElseIf BrojTipke = 9 Then
                    rbPlacanje9.Text = ds.Rows(0).Item("TekstTipke")
                End If

                For index As Integer = 0 To dgvPlacanja.RowCount - 1
                    ' Every grid row whose IDPlacanja equals the stored value gets selected. This
                    ' is the row btnSpremi later reads through SelectedRows(0).
                    If ds.Rows(0).Item("IDPlacanja") = dgvPlacanja.Rows(index).Cells("IDPlacanja").Value Then
                        dgvPlacanja.Rows(index).Selected = True
                    End If
                Next
                TextBox1.Text = ds.Rows(0).Item("TekstTipke")

                ' Checking rbSlikaDA or rbSlikaNE here raises rbSlikaDA_CheckedChanged whenever
                ' the state actually changes. That handler then loads or clears the image on the
                ' checked slot button.
                If ds.Rows(0).Item("PrikazSlike") = True Then
                    rbSlikaDA.Checked = True
                Else
                    rbSlikaNE.Checked = True
                End If

                ' The preview shows the picture of the stored payment type, not the grid's
                ' previous selection.
                CitanjeSlike2(ds.Rows(0).Item("IDPlacanja"))
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub rbPlacanje2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbPlacanje2.CheckedChanged
        If rbPlacanje2.Checked = True Then
            PostaviPlacanje(2)
        End If
    End Sub

    Private Sub rbPlacanje3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbPlacanje3.CheckedChanged
        If rbPlacanje3.Checked = True Then
            PostaviPlacanje(3)
        End If
    End Sub

    Private Sub rbPlacanje4_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbPlacanje4.CheckedChanged
        If rbPlacanje4.Checked = True Then
            PostaviPlacanje(4)
        End If
    End Sub

    Private Sub rbPlacanje5_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbPlacanje5.CheckedChanged
        If rbPlacanje5.Checked = True Then
            PostaviPlacanje(5)
        End If
    End Sub

    Private Sub rbPlacanje6_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbPlacanje6.CheckedChanged
        If rbPlacanje6.Checked = True Then
            PostaviPlacanje(6)
        End If
    End Sub

    Private Sub rbPlacanje7_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbPlacanje7.CheckedChanged
        If rbPlacanje7.Checked = True Then
            PostaviPlacanje(7)
        End If
    End Sub

    Private Sub rbPlacanje8_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbPlacanje8.CheckedChanged
        If rbPlacanje8.Checked = True Then
            PostaviPlacanje(8)
        End If
    End Sub

    Private Sub rbPlacanje9_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbPlacanje9.CheckedChanged
        If rbPlacanje9.Checked = True Then
            PostaviPlacanje(9)
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds all nine slot buttons from the database, running one query per BrojTipke from 1 to
    ''' 9 for the current MT and Kasa. A slot with a row gets its text, the payment type ID in Tag
    ''' and, when PrikazSlike is true, the picture. A slot without a row has its text, Tag and image
    ''' cleared. Visible is only ever set to True here, never back to False. The empty Catch ends
    ''' the loop on the first failure, so later slots keep their old state.
    ''' </summary>
    Public Sub Prikaz()
        Dim ds As DataTable
        Try
            ds = Nothing
            For index As Integer = 1 To 9
                If index = 1 Then
                    ds = SelectResult("SELECT * From TipkePlacanja where BrTipke=" & index & " and MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0"), False, Nothing)
                    If ds.Rows.Count > 0 Then
                        ' Prefixing "" makes a NULL TekstTipke display as an empty string instead
                        ' of failing the assignment.
                        rbPlacanje1.Text = "" & ds.Rows(0).Item("TekstTipke")
                        ' Tag keeps the assigned payment type ID. rbSlikaDA_CheckedChanged reads
                        ' it later to load the picture without querying the slot again.
                        rbPlacanje1.Tag = ds.Rows(0).Item("IDPlacanja")
                        rbPlacanje1.Visible = True
                        ' When PrikazSlike is false, the button's current image is left as it is
                        ' by this branch.
                        If ds.Rows(0).Item("PrikazSlike") = True Then CitanjeSlike(ds.Rows(0).Item("IDPlacanja"), index)
                    Else
                        ' A slot without a row loses its text, ID and picture.
                        rbPlacanje1.Text = ""
                        rbPlacanje1.Tag = Nothing
                        rbPlacanje1.Image = Nothing
                    End If
                ElseIf index = 2 Then
                    ds = SelectResult("SELECT * From TipkePlacanja where BrTipke=" & index & " and MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0"), False, Nothing)
                    If ds.Rows.Count > 0 Then
                        rbPlacanje2.Text = "" & ds.Rows(0).Item("TekstTipke")
                        rbPlacanje2.Tag = ds.Rows(0).Item("IDPlacanja")
                        rbPlacanje2.Visible = True
                        If ds.Rows(0).Item("PrikazSlike") = True Then CitanjeSlike(ds.Rows(0).Item("IDPlacanja"), index)
                    Else
                        rbPlacanje2.Text = ""
                        rbPlacanje2.Tag = Nothing
                        rbPlacanje2.Image = Nothing
                    End If
                ElseIf index = 3 Then
                    ds = SelectResult("SELECT * From TipkePlacanja where BrTipke=" & index & " and MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0"), False, Nothing)
                    If ds.Rows.Count > 0 Then
                        rbPlacanje3.Text = "" & ds.Rows(0).Item("TekstTipke")
                        rbPlacanje3.Tag = ds.Rows(0).Item("IDPlacanja")
                        rbPlacanje3.Visible = True
                        If ds.Rows(0).Item("PrikazSlike") = True Then CitanjeSlike(ds.Rows(0).Item("IDPlacanja"), index)
                    Else
                        rbPlacanje3.Text = ""
                        rbPlacanje3.Tag = Nothing
                        rbPlacanje3.Image = Nothing
                    End If
                ElseIf index = 4 Then
                    ds = SelectResult("SELECT * From TipkePlacanja where BrTipke=" & index & " and MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0"), False, Nothing)
                    If ds.Rows.Count > 0 Then
                        rbPlacanje4.Text = "" & ds.Rows(0).Item("TekstTipke")
                        rbPlacanje4.Tag = ds.Rows(0).Item("IDPlacanja")
                        rbPlacanje4.Visible = True
                        If ds.Rows(0).Item("PrikazSlike") = True Then CitanjeSlike(ds.Rows(0).Item("IDPlacanja"), index)
                    Else
                        rbPlacanje4.Text = ""
                        rbPlacanje4.Tag = Nothing
                        rbPlacanje4.Image = Nothing
                    End If
                ElseIf index = 5 Then
                    ds = SelectResult("SELECT * From TipkePlacanja where BrTipke=" & index & " and MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0"), False, Nothing)
                    If ds.Rows.Count > 0 Then
                        rbPlacanje5.Text = "" & ds.Rows(0).Item("TekstTipke")
                        rbPlacanje5.Tag = ds.Rows(0).Item("IDPlacanja")
                        rbPlacanje5.Visible = True
                        If ds.Rows(0).Item("PrikazSlike") = True Then CitanjeSlike(ds.Rows(0).Item("IDPlacanja"), index)
                    Else
                        rbPlacanje5.Text = ""
                        rbPlacanje5.Tag = Nothing
                        rbPlacanje5.Image = Nothing
                    End If
                ElseIf index = 6 Then
                    ds = SelectResult("SELECT * From TipkePlacanja where BrTipke=" & index & " and MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0"), False, Nothing)
                    If ds.Rows.Count > 0 Then
                        rbPlacanje6.Text = "" & ds.Rows(0).Item("TekstTipke")
                        rbPlacanje6.Tag = ds.Rows(0).Item("IDPlacanja")
                        rbPlacanje6.Visible = True
                        If ds.Rows(0).Item("PrikazSlike") = True Then CitanjeSlike(ds.Rows(0).Item("IDPlacanja"), index)
                    Else
                        rbPlacanje6.Text = ""
                        rbPlacanje6.Tag = Nothing
                        rbPlacanje6.Image = Nothing
                    End If
                ElseIf index = 7 Then
                    ds = SelectResult("SELECT * From TipkePlacanja where BrTipke=" & index & " and MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0"), False, Nothing)
                    If ds.Rows.Count > 0 Then
                        rbPlacanje7.Text = "" & ds.Rows(0).Item("TekstTipke")
                        rbPlacanje7.Tag = ds.Rows(0).Item("IDPlacanja")
                        rbPlacanje7.Visible = True
                        If ds.Rows(0).Item("PrikazSlike") = True Then CitanjeSlike(ds.Rows(0).Item("IDPlacanja"), index)
                    Else
                        rbPlacanje7.Text = ""
                        rbPlacanje7.Tag = Nothing
                        rbPlacanje7.Image = Nothing
                    End If
                ElseIf index = 8 Then
                    ds = SelectResult("SELECT * From TipkePlacanja where BrTipke=" & index & " and MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0"), False, Nothing)
                    If ds.Rows.Count > 0 Then
                        rbPlacanje8.Text = "" & ds.Rows(0).Item("TekstTipke")
                        rbPlacanje8.Tag = ds.Rows(0).Item("IDPlacanja")
                        rbPlacanje8.Visible = True
                        If ds.Rows(0).Item("PrikazSlike") = True Then CitanjeSlike(ds.Rows(0).Item("IDPlacanja"), index)
                    Else
                        rbPlacanje8.Text = ""
                        rbPlacanje8.Tag = Nothing
                        rbPlacanje8.Image = Nothing
                    End If
                ElseIf index = 9 Then
                    ds = SelectResult("SELECT * From TipkePlacanja where BrTipke=" & index & " and MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0"), False, Nothing)
                    If ds.Rows.Count > 0 Then
                        rbPlacanje9.Text = "" & ds.Rows(0).Item("TekstTipke")
                        rbPlacanje9.Tag = ds.Rows(0).Item("IDPlacanja")
                        rbPlacanje9.Visible = True
                        If ds.Rows(0).Item("PrikazSlike") = True Then CitanjeSlike(ds.Rows(0).Item("IDPlacanja"), index)
                    Else
                        rbPlacanje9.Text = ""
                        rbPlacanje9.Tag = Nothing
                        rbPlacanje9.Image = Nothing
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub dgvPlacanja_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPlacanja.CellContentClick

    End Sub

    ''' <summary>
    ''' Entering a grid cell offers the payment type's name as the default button text and previews
    ''' its picture. With no selected row, SelectedRows(0) throws and the handler does nothing.
    ''' </summary>
    Private Sub dgvPlacanja_CellEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPlacanja.CellEnter
        Try
            TextBox1.Text = dgvPlacanja.SelectedRows(0).Cells("NazivPlacanja").Value
            CitanjeSlike2(dgvPlacanja.SelectedRows(0).Cells("IDPlacanja").Value)

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Whatever frmTipkovnica.ABC returns replaces the button text being edited.
        TextBox1.Text = frmTipkovnica.ABC(False, True, True, True, False, "")
    End Sub

    ''' <summary>
    ''' Applies the picture option at once to the checked slot button, for display only. Nothing is
    ''' written until btnSpremi is used.
    ''' </summary>
    Private Sub rbSlikaDA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSlikaDA.CheckedChanged
        Try
            ' This handler also fires when rbSlikaNE is checked, because rbSlikaDA then becomes
            ' unchecked. The Else branch covers that case.
            If rbSlikaDA.Checked Then

                If rbPlacanje1.Checked = True Then
                    ' Tag holds the ID that Prikaz stored. For a slot with no row, Tag is Nothing
                    ' and reaches CitanjeSlike as 0.
                    CitanjeSlike(rbPlacanje1.Tag, 1)
                ElseIf rbPlacanje2.Checked = True Then
                    CitanjeSlike(rbPlacanje2.Tag, 2)
                ElseIf rbPlacanje3.Checked = True Then
                    CitanjeSlike(rbPlacanje3.Tag, 3)
                ElseIf rbPlacanje4.Checked = True Then
                    CitanjeSlike(rbPlacanje4.Tag, 4)
                ElseIf rbPlacanje5.Checked = True Then
                    CitanjeSlike(rbPlacanje5.Tag, 5)
                ElseIf rbPlacanje6.Checked = True Then
                    CitanjeSlike(rbPlacanje6.Tag, 6)
                ElseIf rbPlacanje7.Checked = True Then
                    CitanjeSlike(rbPlacanje7.Tag, 7)
                ElseIf rbPlacanje8.Checked = True Then
                    CitanjeSlike(rbPlacanje8.Tag, 8)
                ElseIf rbPlacanje9.Checked = True Then
                    CitanjeSlike(rbPlacanje9.Tag, 9)
                End If

            Else
                If rbPlacanje1.Checked = True Then
                    rbPlacanje1.Image = Nothing
                ElseIf rbPlacanje2.Checked = True Then
                    rbPlacanje2.Image = Nothing
                ElseIf rbPlacanje3.Checked = True Then
                    rbPlacanje3.Image = Nothing
                ElseIf rbPlacanje4.Checked = True Then
                    rbPlacanje4.Image = Nothing
                ElseIf rbPlacanje5.Checked = True Then
                    rbPlacanje5.Image = Nothing
                ElseIf rbPlacanje6.Checked = True Then
                    rbPlacanje6.Image = Nothing
                ElseIf rbPlacanje7.Checked = True Then
                    rbPlacanje7.Image = Nothing
                ElseIf rbPlacanje8.Checked = True Then
                    rbPlacanje8.Image = Nothing
                ElseIf rbPlacanje9.Checked = True Then
                    rbPlacanje9.Image = Nothing
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the checked button's row for this MT and Kasa. On failure the error is shown in a
    ''' message and the buttons are refreshed.
    ''' </summary>
    Private Sub btnBrisi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrisi.Click

        ' The slot is resolved from the checked button in the same way as in btnSpremi_Click.
        Dim cmdBrisanje As SqlCommand
        Dim SQLquery As String
        Dim selradio As Integer
        Try
            SQLquery = ""
            ' The command is created with empty text. The DELETE is only assigned once a slot
            ' number is known.
            cmdBrisanje = New SqlCommand("", myConnection, mTransaction)

            If rbPlacanje1.Checked = True Then
                selradio = 1
            ElseIf rbPlacanje2.Checked = True Then
                selradio = 2
            ElseIf rbPlacanje3.Checked = True Then
                selradio = 3
            ElseIf rbPlacanje4.Checked = True Then
                selradio = 4
            ElseIf rbPlacanje5.Checked = True Then
                selradio = 5
            ElseIf rbPlacanje6.Checked = True Then
                selradio = 6
            ElseIf rbPlacanje7.Checked = True Then
                selradio = 7
            ElseIf rbPlacanje8.Checked = True Then
                selradio = 8
            ElseIf rbPlacanje9.Checked = True Then
                selradio = 9
            End If
            ' With no button checked, the handler leaves without deleting, messaging or
            ' refreshing.
            If selradio = 0 Then Exit Sub

            SQLquery = "Delete from TipkePlacanja WHERE MT = @MT AND Kasa = @Kasa and BrTipke=@BrTipke"

            cmdBrisanje.CommandText = SQLquery
            ' MT and Kasa are sent as the same registry setting strings used by the other queries,
            ' so the delete matches the rows Prikaz shows.
            cmdBrisanje.Parameters.AddWithValue("@MT", GetSetting(myEXEname, "Param", "MT", "0"))
            cmdBrisanje.Parameters.AddWithValue("@Kasa", GetSetting(myEXEname, "Param", "BrKase", "0"))
            cmdBrisanje.Parameters.AddWithValue("@BrTipke", selradio)
            cmdBrisanje.ExecuteNonQuery()

            Poruka(My.Resources.PODACI_USPJEŠNO_OBRISANI)
            My.Application.DoEvents()

            ' Redrawing clears the deleted slot's text, Tag and image.
            Prikaz()
        Catch ex As Exception
            moj_msgbox(ex.Message, "Msgbox", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
            ' The buttons are redrawn after a failure too, so they reflect whatever is still
            ' stored.
            Prikaz()
        End Try

    End Sub

    ''' <summary>
    ''' Lets the user pick an image file and stores it straight away as the picture of the selected
    ''' payment type. The grid must be non-empty and have a selected row, the same guards as
    ''' btnSpremi_Click.
    ''' </summary>
    Private Sub btnPostaviSliku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPostaviSliku.Click
        Dim Odabrana As Boolean
        If dgvPlacanja.RowCount = 0 Then
            Poruka(My.Resources.DEFINIRAJTE_VRSTE_PLAĆANJA)
            My.Application.DoEvents()
            Exit Sub
        End If
        Odabrana = False
        For i As Integer = 0 To dgvPlacanja.RowCount - 1
            If dgvPlacanja.Rows(i).Selected = True Then
                Odabrana = True
                Exit For
            End If
        Next

        If Odabrana = False Then
            Poruka(My.Resources.ODABERITE_VRSTU_PLAĆANJA)
            My.Application.DoEvents()
            Exit Sub
        End If
        Dim rezultatDijaloga As Long
        ' The dialog filter text comes from the application resources.
        OpenFileDialog1.Filter = My.Resources.slike_jpg_gif_jpg_gif
        rezultatDijaloga = OpenFileDialog1.ShowDialog()
        If rezultatDijaloga = DialogResult.OK Then
            ' CheckFileExists and CheckPathExists are dialog settings, not checks run on the
            ' chosen file. When they are on, the dialog itself only accepts existing paths.
            If OpenFileDialog1.CheckFileExists And OpenFileDialog1.CheckPathExists Then
                ' lblSlika.Text is the hand-off to SpremanjeSlike, which reads the file from this
                ' path.
                lblSlika.Text = OpenFileDialog1.FileName
                If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
                ' The bitmap is built from the file path, so the preview shows the new picture
                ' before it is written.
                PictureBox1.Image = New Bitmap(lblSlika.Text)
                SpremanjeSlike(dgvPlacanja.SelectedRows(0).Cells("IDPlacanja").Value)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Writes the whole file named in lblSlika.Text into VrstePlacanja.Slika for the given ID. If
    ''' lblSlika.Text is empty, the command text stays empty, so ExecuteNonQuery throws and the
    ''' message is shown in a box.
    ''' </summary>
    Sub SpremanjeSlike(ByVal IDPlacanja As Integer)
        Dim strUpdate As String = ""
        Dim ImageData() As Byte = Nothing 'the full file (by all the bytes)
        Dim cmdUpdate As SqlCommand
        ' SqlDbType.Image carries the raw byte array unchanged, whatever its length.
        Dim ImageParam As SqlParameter = New SqlParameter("@ImageData", SqlDbType.Image) 'image parameter
        If Len(lblSlika.Text) > 0 Then
            strUpdate = "Update VrstePlacanja set Slika = @ImageData where ID=" & IDPlacanja
            ' ReadAllBytes loads the complete file into memory before the update is sent.
            ImageData = System.IO.File.ReadAllBytes(lblSlika.Text) 'load the full file
        Else

        End If
        cmdUpdate = New SqlCommand(strUpdate, myConnection, mTransaction)

        ImageParam.Value = ImageData 'set the parameter
        cmdUpdate.Parameters.Add(ImageParam) 'add the parameter to the query
        Try
            cmdUpdate.ExecuteNonQuery() 'execute
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Removes the stored picture of the selected payment type, with the same grid guards as
    ''' btnPostaviSliku_Click. Slot buttons already showing the picture keep it until Prikaz next
    ''' runs.
    ''' </summary>
    Private Sub btnBrisiSliku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrisiSliku.Click
        Dim Odabrana As Boolean
        Dim cmdUpdate As SqlCommand

        If dgvPlacanja.RowCount = 0 Then
            Poruka(My.Resources.DEFINIRAJTE_VRSTE_PLAĆANJA)
            My.Application.DoEvents()
            Exit Sub
        End If
        Odabrana = False
        For i As Integer = 0 To dgvPlacanja.RowCount - 1
            If dgvPlacanja.Rows(i).Selected = True Then
                Odabrana = True
                Exit For
            End If
        Next

        If Odabrana = False Then
            Poruka(My.Resources.ODABERITE_VRSTU_PLAĆANJA)
            My.Application.DoEvents()
            Exit Sub
        End If

        ' The preview and the remembered file path are cleared before the update, so a later save
        ' cannot write the old file again.
        PictureBox1.Image = Nothing
        lblSlika.Text = ""
        cmdUpdate = New SqlCommand("Update VrstePlacanja set Slika = '' where ID=@ID", myConnection, mTransaction)
        ' The ID comes from the first selected grid row, which the guard above ensures exists.
        cmdUpdate.Parameters.AddWithValue("@ID", dgvPlacanja.SelectedRows(0).Cells("IDPlacanja").Value)
        Try
            cmdUpdate.ExecuteNonQuery() 'execute
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
        End Try
    End Sub

    Private Sub btnBrisiTekst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrisiTekst.Click
        TextBox1.Clear()
    End Sub
End Class
