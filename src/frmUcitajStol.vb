''' <summary>
''' Lets the user pick PNG images for a table icon set (empty, full, lock and offered), store them
''' as one row of PlanStolovaSlike, and step through the stored rows by id. Me.Tag is the state
''' every handler shares: a numeric Tag is the id of the row on screen, and a non-numeric one marks
''' a new, unsaved set. prikaz_po_id sets Tag and fills the picture boxes, and the forward and back
''' buttons find the neighbouring id and call it after Prazni clears the boxes. Saving either
''' inserts a row and takes its identity into Tag, or replaces the row under the same id. The
''' optional lock and offered images are then written by separate updates on the same command.
''' </summary>
Public Class frmUcitajStol
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Clears all four picture boxes before closing the form.
        Prazni()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Loads the empty-table image; Button2, Button6 and Button5 repeat this pattern for the full,
    ''' lock and offered boxes.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        With OpenFileDialog1
            .InitialDirectory = "C:\"
            .Filter = "PNGs|*.png"
            .FileName = ""
            .FilterIndex = 4
        End With

        'popunjava polje sa dijalog search
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Image.FromFile keeps the file locked for as long as the image is in use, so a copy is
            ' shown and the file is released at once.
            Dim staraSlika As Image = pic_prazan.Image
            Using novaSlika As Image = Image.FromFile(OpenFileDialog1.FileName)
                pic_prazan.Image = New Bitmap(novaSlika)
            End Using
            If staraSlika IsNot Nothing Then staraSlika.Dispose()
        End If
        ' Resets the working directory to the application folder whether or not a file was chosen,
        ' because browsing in the dialog can change it.
        ChDir(Application.StartupPath)
    End Sub

    Private Sub btn_spremi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_spremi.Click
        ' The empty and full images are required because the insert below writes both columns,
        ' while lock and offered are optional.
        If IsNothing(pic_prazan.Image) Or IsNothing(pic_pun.Image) Then
            moj_msgbox("Plan stolova mora sadržavati najmanje slike za pun i prazan stol !!!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' One command, bound to the shared connection and transaction, is reused for the insert
        ' and both updates, so its parameters accumulate across them.
        Dim cmdSQL As New SqlClient.SqlCommand("", myConnection, mTransaction)

        Dim ImgByte As Byte() = Nothing
        Dim ImgByte1 As Byte() = Nothing
        Dim ImgByte2 As Byte() = Nothing
        Dim ImgByte3 As Byte() = Nothing
        ' Each image is encoded as PNG bytes. The lock and offered arrays stay Nothing when their
        ' boxes are empty, and that later skips their updates.
        If Not IsNothing(pic_prazan.Image) Then
            Dim mStream = New IO.MemoryStream
            pic_prazan.Image.Save(mStream, Imaging.ImageFormat.Png)
            ImgByte = mStream.ToArray
        End If

        If Not IsNothing(pic_pun.Image) Then
            Dim mStream1 = New IO.MemoryStream
            pic_pun.Image.Save(mStream1, Imaging.ImageFormat.Png)
            ImgByte1 = mStream1.ToArray
        End If

        If Not IsNothing(pic_lock.Image) Then
            Dim mStream2 = New IO.MemoryStream
            pic_lock.Image.Save(mStream2, Imaging.ImageFormat.Png)
            ImgByte2 = mStream2.ToArray
        End If

        If Not IsNothing(pic_ponuda.Image) Then
            Dim mStream3 = New IO.MemoryStream
            pic_ponuda.Image.Save(mStream3, Imaging.ImageFormat.Png)
            ImgByte3 = mStream3.ToArray
        End If

        Try
            Dim Param1 As New SqlClient.SqlParameter("@ImgByte", SqlDbType.Image)
            Dim Param2 As New SqlClient.SqlParameter("@ImgByte1", SqlDbType.Image)
            Param1.Value = ImgByte
            Param2.Value = ImgByte1
            cmdSQL.Parameters.Add(Param1)
            cmdSQL.Parameters.Add(Param2)
            ' A numeric Tag means the row already exists; an empty Tag, from Button9 or before the
            ' first save, means insert.
            If Not IsNumeric(Me.Tag) Then
                ' SCOPE_IDENTITY returns the id generated by this insert, and ExecuteScalar stores
                ' it in Tag so the later updates and the navigation buttons target the new row.
                cmdSQL.CommandText = "Insert Into PlanStolovaSlike (SlikaPrazan,SlikaPun) values (@imgByte,@imgByte1); select id from planstolovaslike where (id=SCOPE_IDENTITY())"
                Me.Tag = cmdSQL.ExecuteScalar()
            Else
                ' The row is deleted and re-inserted with its old id by turning IDENTITY_INSERT
                ' on. Because the whole row is removed, any stored lock or offered image stays
                ' NULL unless its box is filled, since the updates below run only then.
                cmdSQL.CommandText = "delete from planstolovaslike where id=" & CInt(Me.Tag) & "; set identity_insert planstolovaslike on; Insert Into PlanStolovaSlike (id,SlikaPrazan,SlikaPun) values (" & CInt(Me.Tag) & ",@imgByte,@imgByte1)set identity_insert planstolovaslike off; "
                cmdSQL.ExecuteNonQuery()
            End If

            ' The earlier @imgByte parameters remain on the command, but the update text refers
            ' only to @imgByte2.
            If Not IsNothing(ImgByte2) Then
                Dim Param3 As New SqlClient.SqlParameter("@ImgByte2", SqlDbType.Image)
                Param3.Value = ImgByte2
                cmdSQL.Parameters.Add(Param3)
                cmdSQL.CommandText = "Update PlanStolovaSlike set SlikaLock= @imgByte2 where id=" & CInt(Me.Tag)
                cmdSQL.ExecuteNonQuery()
            End If

            If Not IsNothing(ImgByte3) Then
                Dim Param4 As New SqlClient.SqlParameter("@ImgByte3", SqlDbType.Image)
                Param4.Value = ImgByte3
                cmdSQL.Parameters.Add(Param4)
                cmdSQL.CommandText = "Update PlanStolovaSlike set SlikaPonuda= @imgByte3 where id=" & CInt(Me.Tag)
                cmdSQL.ExecuteNonQuery()
            End If
            moj_msgbox(My.Resources.Ikona_stola_unesena_u_bazu, "SmartTABLE", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Catch ex As Exception
            ' Any database error is shown with its message. Statements that already ran before the
            ' error are not undone here.
            moj_msgbox("" & My.Resources.Greška5 & vbCrLf & vbCrLf & ex.Message, "SmartTABLE", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Errors while clearing are ignored so that callers can always continue.
    ''' </summary>
    Private Sub Prazni()
        Try
            pic_prazan.Image = Nothing
            pic_pun.Image = Nothing
            pic_ponuda.Image = Nothing
            pic_lock.Image = Nothing
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Tag is set to ID before any query, so even a missing row leaves Tag pointing at that id for
    ''' saving and navigation.
    ''' </summary>
    Private Sub prikaz_po_id(ByVal ID As Integer)
        Try
            Me.Tag = ID
            Dim cmdSQL As New SqlClient.SqlCommand("", myConnection, mTransaction)
            ' This query only confirms that the row exists; each image column is then fetched by
            ' its own ExecuteScalar.
            Dim ImgList As DataTable = SelectResult("Select * from PlanStolovaSlike where id=" & ID, False, Nothing)
            If ImgList.Rows.Count > 0 Then

                cmdSQL.CommandText = "select SlikaPrazan from PlanStolovaSlike where ID=" & ImgList.Rows(0).Item("ID")
                ' A NULL image column makes this cast throw, and the Catch below ends loading.
                ' The lock and offered columns may be empty and are loaded only when present.
                pic_prazan.Image = Image.FromStream(New IO.MemoryStream(CType(cmdSQL.ExecuteScalar, Byte())))


                ' An exception anywhere in this block, such as a NULL empty or full image, is
                ' swallowed, which can leave the boxes partly filled.
                cmdSQL.CommandText = "select SlikaPun from PlanStolovaSlike where ID=" & ImgList.Rows(0).Item("ID")
                pic_pun.Image = Image.FromStream(New IO.MemoryStream(CType(cmdSQL.ExecuteScalar, Byte())))

                cmdSQL.CommandText = "select SlikaLock from PlanStolovaSlike where ID=" & ImgList.Rows(0).Item("ID")
                Dim lockBytes As Object = cmdSQL.ExecuteScalar
                If TypeOf lockBytes Is Byte() Then pic_lock.Image = Image.FromStream(New IO.MemoryStream(CType(lockBytes, Byte())))

                cmdSQL.CommandText = "select SlikaPonuda from PlanStolovaSlike where ID=" & ImgList.Rows(0).Item("ID")
                Dim ponudaBytes As Object = cmdSQL.ExecuteScalar
                If TypeOf ponudaBytes Is Byte() Then pic_ponuda.Image = Image.FromStream(New IO.MemoryStream(CType(ponudaBytes, Byte())))
            End If
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Shows the image of the row with the lowest id on frmLayout and keeps that id in picStol.Tag.
    ''' Back is disabled there, and forward is enabled only when more rows follow; for example,
    ''' three rows enable forward and one row disables it.
    ''' </summary>
    Private Sub PrikaziStolove()
        Dim cmdSQL As New SqlClient.SqlCommand("", myConnection, mTransaction)

        Dim ImgList As DataTable = SelectResult("Select * from PlanStolovaSlike order by ID", False, Nothing)

        If ImgList.Rows.Count > 0 Then
            cmdSQL.CommandText = "select SlikaPrazan from PlanStolovaSlike where ID=" & ImgList.Rows(0).Item("ID")
            My.Forms.frmLayout.picStol.Image = Image.FromStream(New IO.MemoryStream(CType(cmdSQL.ExecuteScalar, Byte())))
            My.Forms.frmLayout.picStol.Tag = ImgList.Rows(0).Item("ID")

            My.Forms.frmLayout.btnNazad.Enabled = False
            If ImgList.Rows.Count > 1 Then
                My.Forms.frmLayout.btnNaprijed.Enabled = True
            Else
                My.Forms.frmLayout.btnNaprijed.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Starts with empty boxes and then shows the row with the lowest id, if any rows exist.
    ''' </summary>
    Private Sub frmUcitajStol_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Prazni()
        Dim Slike As DataTable = SelectResult("select ROW_NUMBER() over (order by id) rb, id from PlanStolovaSlike", False, Nothing)
        If Slike.Rows.Count > 0 Then
            ' Tag briefly holds the row number rb, and prikaz_po_id then replaces it with the
            ' row's id.
            Me.Tag = Slike.Rows(0).Item("rb")
            prikaz_po_id(CInt(Slike.Rows(0).Item("id")))
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        With OpenFileDialog1
            .InitialDirectory = "C:\"
            .Filter = "PNGs|*.png"
            .FileName = ""
            .FilterIndex = 4
        End With

        'popunjava polje sa dijalog search
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim staraSlika As Image = pic_pun.Image
            Using novaSlika As Image = Image.FromFile(OpenFileDialog1.FileName)
                pic_pun.Image = New Bitmap(novaSlika)
            End Using
            If staraSlika IsNot Nothing Then staraSlika.Dispose()
        End If
        ChDir(Application.StartupPath)
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        With OpenFileDialog1
            .InitialDirectory = "C:\"
            .Filter = "PNGs|*.png"
            .FileName = ""
            .FilterIndex = 4
        End With

        'popunjava polje sa dijalog search
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim staraSlika As Image = pic_lock.Image
            Using novaSlika As Image = Image.FromFile(OpenFileDialog1.FileName)
                pic_lock.Image = New Bitmap(novaSlika)
            End Using
            If staraSlika IsNot Nothing Then staraSlika.Dispose()
        End If
        ChDir(Application.StartupPath)
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        With OpenFileDialog1
            .InitialDirectory = "C:\"
            .Filter = "PNGs|*.png"
            .FileName = ""
            .FilterIndex = 4
        End With

        'popunjava polje sa dijalog search
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim staraSlika As Image = pic_ponuda.Image
            Using novaSlika As Image = Image.FromFile(OpenFileDialog1.FileName)
                pic_ponuda.Image = New Bitmap(novaSlika)
            End Using
            If staraSlika IsNot Nothing Then staraSlika.Dispose()
        End If
        ChDir(Application.StartupPath)
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' A new set has an empty Tag and no id yet, so there is nothing to move forward from.
        If Not IsNumeric(Me.Tag) Then Exit Sub
        ' With ascending order, the first row is the immediate successor. For example, ids 3, 7
        ' and 9 with Tag 3 give 7; at id 9 no row is returned and the screen stays as it is.
        Dim NextSlikaID As DataTable = SelectResult("select id from PlanStolovaSlike where id > " & CInt(Me.Tag) & " order by id", False, Nothing)
        If NextSlikaID.Rows.Count > 0 Then
            Prazni()
            prikaz_po_id(CInt(NextSlikaID.Rows(0).Item("id")))
        End If
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        If Not IsNumeric(Me.Tag) Then Exit Sub
        ' With descending order, the first row is the nearest smaller id, so ids 3, 7 and 9 with
        ' Tag 7 give 3.
        Dim PriorSlikaID As DataTable = SelectResult("select id from PlanStolovaSlike where id < " & Me.Tag & " order by id DESC", False, Nothing)
        If PriorSlikaID.Rows.Count > 0 Then
            Prazni()
            prikaz_po_id(CInt(PriorSlikaID.Rows(0).Item("id")))
        End If
    End Sub

    ''' <summary>
    ''' Starts a new set: the empty Tag makes the next save insert a row and makes both navigation
    ''' buttons return at once.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Me.Tag = ""
        Prazni()
    End Sub
End Class
