' The form lays out numbered image buttons on a background picture and stores each layout in SQL
' Server as a PlanStolovaG header row plus one PlanStolovaS row per button. The combo box chooses
' the layout, with a synthetic ID 0 standing for a layout not yet saved. Prikaz rebuilds the
' buttons through DodajStol, and SpremiPrikaz writes the header, the background PNG and the
' visible buttons back. Clicking a button makes it SelControl and places four corner handles and a
' centre Mover around it. Pressing a handle sets a Drag flag, mouse moves then resize or move
' SelControl, and releasing it records the size for the next new button. All SQL shares
' myConnection and mTransaction.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Threading.Thread
Public Class frmLayout
  ''' <summary>
  ''' Collection that creates the layout buttons. DodajStol styles the item at Count - 1, so it
  ''' relies on AddNewButton appending the new button last.
  ''' </summary>
  Dim MyControlArrayTM As clsArrayTM
  ''' <summary>
  ''' Height and width for the next button added by btnDodajNaPlan, starting at 80 each. They are
  ''' updated after every handle resize and reset to picStol's size whenever the picture changes.
  ''' </summary>
  Dim mZadnjiHeight As Integer = 80
  Dim mZadnjiWidth As Integer = 80
  ''' <summary>
  ''' The button last clicked, held late-bound. The handle handlers read and change its Left, Top,
  ''' Width and Height. It is Nothing until a button is clicked, and the handlers' empty Catch
  ''' blocks absorb the resulting errors.
  ''' </summary>
  Public SelControl As Object
  ''' <summary>
  ''' Drag1 to Drag4 belong to the top-left, top-right, bottom-right and bottom-left handles, and
  ''' isMoving belongs to Mover. Each is set on MouseDown and cleared on MouseUp, and only while it
  ''' is set does the matching MouseMove act.
  ''' </summary>
  Public Drag1, Drag2, Drag3, Drag4, isMoving As Boolean


  ''' <summary>
  ''' Adds one layout button showing BrStola as its text. It styles the newest item and loads its
  ''' picture from the SlikaPrazan column of the PlanStolovaSlike row whose ID is IDSlike.
  ''' </summary>
  Public Sub DodajStol(ByVal mXPos As Integer, ByVal mYPos As Integer, ByVal mHeight As Integer, ByVal mWidth As Integer, ByVal IDSlike As Integer, ByVal BrStola As Integer)
    MyControlArrayTM.AddNewButton(mXPos, mYPos, mHeight, mWidth, BrStola.ToString, IDSlike)
    MyControlArrayTM.Item(MyControlArrayTM.Count - 1).TextAlign = ContentAlignment.MiddleCenter
    MyControlArrayTM.Item(MyControlArrayTM.Count - 1).Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold)
    MyControlArrayTM.Item(MyControlArrayTM.Count - 1).Cursor = Cursors.Hand
    Dim mCmdSlika As New SqlCommand("select SlikaPrazan from PlanStolovaSlike where ID=" & IDSlike, myConnection, mTransaction)
    ' If the image row is missing or its bytes are not a readable image, the error is swallowed.
    ' Height and Width are then skipped, so the button keeps the size AddNewButton gave it.
    Try
      Dim img As Image = Image.FromStream(New IO.MemoryStream(DirectCast(mCmdSlika.ExecuteScalar(), Byte())))
      MyControlArrayTM.Item(MyControlArrayTM.Count - 1).BackgroundImage = img
      MyControlArrayTM.Item(MyControlArrayTM.Count - 1).Height = mHeight
      MyControlArrayTM.Item(MyControlArrayTM.Count - 1).Width = mWidth

    Catch ex As Exception

    End Try

    ' Flat style, zero border and transparent back colour leave only the stretched picture and the
    ' number visible.
    MyControlArrayTM.Item(MyControlArrayTM.Count - 1).BackgroundImageLayout = ImageLayout.Stretch
    MyControlArrayTM.Item(MyControlArrayTM.Count - 1).FlatStyle = FlatStyle.Flat
    MyControlArrayTM.Item(MyControlArrayTM.Count - 1).FlatAppearance.BorderSize = 0
    MyControlArrayTM.Item(MyControlArrayTM.Count - 1).BackColor = Color.Transparent
    ' The click selects the button for the handles, and KeyDown lets the Delete key remove it.
    AddHandler MyControlArrayTM.Item(MyControlArrayTM.Count - 1).MouseClick, AddressOf myButton_Klik
    AddHandler MyControlArrayTM.Item(MyControlArrayTM.Count - 1).KeyDown, AddressOf myButton_KeyDown
  End Sub
  Private Sub myButton_Klik(ByVal sender As Object, ByVal e As MouseEventArgs)
    SetActive(sender)
  End Sub
  ''' <summary>
  ''' On Delete, every top-level Button whose text equals the sender's text is hidden. For each
  ''' match, that number's PlanStolovaS row is deleted at once for the current combo layout. Hidden
  ''' buttons are skipped by SpremiPrikaz and by btnDodajNaPlan's on-form duplicate check, so the
  ''' number can be reused.
  ''' </summary>
  Private Sub myButton_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
    Dim sSQL As String = ""
    Dim mCmdDelStol As New SqlCommand("", myConnection, mTransaction)

    ' A CommandTimeout of 0 lets the delete wait without a time limit.
    mCmdDelStol.CommandTimeout = 0
    If e.KeyCode = Keys.Delete Then
      For Each c As Object In Controls
        If TypeOf c Is Button Then
          If c.text = sender.text Then
            sSQL = "Delete from PlanStolovaS where IDGlave=" & ComboBox1.SelectedValue & " and BrojStola=" & sender.text
            mCmdDelStol.CommandText = sSQL
            mCmdDelStol.ExecuteNonQuery()
            c.visible = False
          End If
        End If
      Next
    End If

  End Sub
  ''' <summary>
  ''' Positions the five handles around the button, each 4 pixels outside its edges. For Left 100,
  ''' Top 50, Width 80 and Height 40, the corners go to (96,46), (180,46), (180,90) and (96,90).
  ''' Mover goes to ((100+180)/2-4, (50+90)/2-4) = (136,66). Errors are swallowed, so a control
  ''' without these members leaves the handles where they were.
  ''' </summary>
  Private Sub SetActive(ByVal button As Object)
    Try
      SelControl = button
      H_Top_Left.Left = button.Left - 4
      H_Top_Left.Top = button.Top - 4
      H_Top_Right.Left = button.Left + button.Width
      H_Top_Right.Top = button.Top - 4
      H_Bottom_Right.Left = button.Left + button.Width
      H_Bottom_Right.Top = button.Top + button.Height
      H_Bottom_Left.Left = button.Left - 4
      H_Bottom_Left.Top = button.Top + button.Height
      Mover.Left = (button.Left + button.Left + button.Width) / 2 - 4
      Mover.Top = (button.Top + button.Top + button.Height) / 2 - 4
    Catch ex As Exception
    End Try
  End Sub
  ''' <summary>
  ''' clsArrayTM receives the form itself and is created only after InitializeComponent has built
  ''' the form's controls.
  ''' </summary>
  Public Sub New()
    ' This call is required by the Windows Form Designer.

    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.
    MyControlArrayTM = New clsArrayTM(Me)
  End Sub
  ''' <summary>
  ''' e.X and e.Y are relative to the handle, so they give the pointer's offset from the handle's
  ''' corner. The handle moves by that offset and the button grows by its negative, keeping the
  ''' bottom-right edge fixed. For example, e.X = -10 and e.Y = -5 on an 80x40 button give 90x45,
  ''' shifted 10 left and 5 up. SetActive then snaps every handle back into place.
  ''' </summary>
  Private Sub H_Top_Left_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles H_Top_Left.MouseMove
    Try

      If Me.Drag1 = False Then Exit Sub
      H_Top_Left.Left = H_Top_Left.Left + e.X
      H_Top_Left.Top = H_Top_Left.Top + e.Y
      SelControl.Width = SelControl.Width + (-1 * e.X)
      SelControl.Height = SelControl.Height + (-1 * e.Y)
      SelControl.Top = H_Top_Left.Top + 4
      SelControl.Left = H_Top_Left.Left + 4
      Me.SetActive(Me.SelControl)
    Catch ex As Exception
    End Try
  End Sub
  ''' <summary>
  ''' The right edge follows e.X and the top edge follows e.Y. Left stays put, so the bottom-left
  ''' corner is the fixed point.
  ''' </summary>
  Private Sub H_Top_Right_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles H_Top_Right.MouseMove
    Try
      If Me.Drag2 = False Then Exit Sub
      H_Top_Right.Left = H_Top_Right.Left + e.X
      H_Top_Right.Top = H_Top_Right.Top + e.Y
      SelControl.Width = SelControl.Width + e.X
      SelControl.Height = SelControl.Height + (-1 * e.Y)
      SelControl.Top = H_Top_Right.Top + 4
      Me.SetActive(Me.SelControl)
    Catch ex As Exception
    End Try
  End Sub
  ''' <summary>
  ''' Only the size changes, because the top-left corner is the fixed point.
  ''' </summary>
  Private Sub H_Bottom_Right_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles H_Bottom_Right.MouseMove
    Try
      If Me.Drag3 = False Then Exit Sub
      H_Bottom_Right.Left = H_Bottom_Right.Left + e.X
      H_Bottom_Right.Top = H_Bottom_Right.Top + e.Y
      SelControl.Width = SelControl.Width + e.X
      SelControl.Height = SelControl.Height + e.Y
      Me.SetActive(Me.SelControl)
    Catch ex As Exception
    End Try
  End Sub
  ''' <summary>
  ''' The left edge follows e.X and the bottom edge follows e.Y. Top stays put, so the top-right
  ''' corner is the fixed point.
  ''' </summary>
  Private Sub H_Bottom_Left_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles H_Bottom_Left.MouseMove
    Try
      If Me.Drag4 = False Then Exit Sub
      H_Bottom_Left.Left = H_Bottom_Left.Left + e.X
      H_Bottom_Left.Top = H_Bottom_Left.Top + e.Y
      SelControl.Width = SelControl.Width + (-1 * e.X)
      SelControl.Height = SelControl.Height + e.Y
      SelControl.Left = H_Bottom_Left.Left + 4
      Me.SetActive(Me.SelControl)
    Catch ex As Exception
    End Try
  End Sub
  ''' <summary>
  ''' Mover.Left + 4 and Mover.Top + 4 are treated as the button's new centre, and half the size is
  ''' taken off to get its corner. With Mover.Left at 136 and e.X at 20, Mover goes to 156 and Left
  ''' becomes ((156+4)*2-80)/2 = 120 for an 80-wide button. The button moves the same 20 pixels.
  ''' </summary>
  Private Sub Mover_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Mover.MouseMove
    Try
      If Me.isMoving = False Then Exit Sub
      Mover.Left = Mover.Left + e.X
      Mover.Top = Mover.Top + e.Y
      SelControl.Top = ((Mover.Top + 4) * 2 - SelControl.Height) / 2
      SelControl.Left = ((Mover.Left + 4) * 2 - SelControl.Width) / 2
      SetActive(SelControl)
    Catch ex As Exception
    End Try

  End Sub

  ''' <summary>
  ''' Arms top-left resizing and hides all five handles while the drag lasts.
  ''' </summary>
  Private Sub H_Top_Left_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles H_Top_Left.MouseDown
    Try
      Drag1 = True
      SetVisible(False)

    Catch ex As Exception

    End Try
  End Sub

  Private Sub H_Top_Right_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles H_Top_Right.MouseDown
    Try
      Drag2 = True
      SetVisible(False)
    Catch ex As Exception

    End Try
  End Sub

  Private Sub H_Bottom_Right_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles H_Bottom_Right.MouseDown
    Try
      Drag3 = True
      SetVisible(False)
    Catch ex As Exception

    End Try
  End Sub

  Private Sub H_Bottom_Left_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles H_Bottom_Left.MouseDown
    Try
      Drag4 = True
      SetVisible(False)
    Catch ex As Exception

    End Try
  End Sub

  Private Sub Mover_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Mover.MouseDown
    Try
      isMoving = True
      SetVisible(False)
    Catch ex As Exception

    End Try
  End Sub

  ''' <summary>
  ''' Stores the resized size so the next button added with btnDodajNaPlan gets it. It then disarms
  ''' the drag and shows the handles again.
  ''' </summary>
  Private Sub H_Top_Left_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles H_Top_Left.MouseUp
    Try
      mZadnjiHeight = SelControl.height
      mZadnjiWidth = SelControl.width
      Drag1 = False
      SetVisible(True)
    Catch ex As Exception

    End Try
  End Sub

  Private Sub H_Top_Right_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles H_Top_Right.MouseUp
    Try
      mZadnjiHeight = SelControl.height
      mZadnjiWidth = SelControl.width
      Drag2 = False
      SetVisible(True)
    Catch ex As Exception

    End Try
  End Sub

  Private Sub H_Bottom_Right_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles H_Bottom_Right.MouseUp
    Try
      mZadnjiHeight = SelControl.height
      mZadnjiWidth = SelControl.width
      Drag3 = False
      SetVisible(True)
    Catch ex As Exception

    End Try
  End Sub

  Private Sub H_Bottom_Left_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles H_Bottom_Left.MouseUp
    Try
      mZadnjiHeight = SelControl.height
      mZadnjiWidth = SelControl.width
      Drag4 = False
      SetVisible(True)
    Catch ex As Exception

    End Try
  End Sub

  ''' <summary>
  ''' A move leaves the size unchanged, so only the flag and the handle visibility are reset.
  ''' </summary>
  Private Sub Mover_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Mover.MouseUp
    Try
      isMoving = False
      SetVisible(True)
    Catch ex As Exception

    End Try
  End Sub

  ''' <summary>
  ''' Shows or hides all five handles together.
  ''' </summary>
  Sub SetVisible(ByVal Visibility As Boolean)
    Try
      H_Top_Right.Visible = Visibility
      H_Top_Left.Visible = Visibility
      H_Bottom_Right.Visible = Visibility
      H_Bottom_Left.Visible = Visibility
      Mover.Visible = Visibility

    Catch ex As Exception

    End Try
  End Sub
  ''' <summary>
  ''' Loads a PNG as the form background.
  ''' </summary>
  Private Sub btnTlocrt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTlocrt.Click
    With OpenFileDialog1
      .InitialDirectory = "C:\"
      .Filter = "PNGs|*.png"
      .FileName = ""
      .FilterIndex = 4
    End With
    If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
      Dim mStaraPodloga As Image = Me.BackgroundImage
      ' The file is read fully into memory before decoding, so the image does not depend on the
      ' file staying open. The previous background is disposed only after the new one is in place.
      Me.BackgroundImage = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(OpenFileDialog1.FileName)))
      If mStaraPodloga IsNot Nothing Then mStaraPodloga.Dispose()
      ' ImageLayout.None draws the background at its own size from the top-left corner. Button
      ' positions saved by SpremiPrikaz are form coordinates over that unscaled picture.
      Me.BackgroundImageLayout = ImageLayout.None

    End If

  End Sub


  ''' <summary>
  ''' Only a Yes answer saves the layout. Both answers then show frmOstaleFunkcije and close this
  ''' form.
  ''' </summary>
  Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
    If moj_msgbox(My.Resources.ŽELITE_LI_SPREMITI_PRIKAZ_STOL, My.Resources.SmartTABLE, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.Yes Then

      SpremiPrikaz()
      frmOstaleFunkcije.Show()
      Me.Close()
    Else
      frmOstaleFunkcije.Show()
      Me.Close()
    End If
  End Sub

  ''' <summary>
  ''' Copies the PictureBox image into a new Bitmap and encodes it as BMP bytes. It returns Nothing
  ''' if encoding throws, and it disposes the bitmap and closes the stream in both paths.
  ''' </summary>
  Private Function ConvertFromPictureBoxToArray(ByVal oPictureBox As PictureBox) As Byte()
    Dim oMemoryStream As New IO.MemoryStream
    Dim oBitmap As New Drawing.Bitmap(oPictureBox.Image)
    Dim oByteArray As Byte()
    Try
      oBitmap.Save(oMemoryStream, Imaging.ImageFormat.Bmp)
      oByteArray = oMemoryStream.ToArray
      oBitmap.Dispose()
      oMemoryStream.Close()
    Catch ex As Exception
      oByteArray = Nothing
      oBitmap.Dispose()
      oMemoryStream.Close()
    End Try
    ConvertFromPictureBoxToArray = oByteArray
  End Function

  ''' <summary>
  ''' picStol.Tag = -1 marks that no picture is chosen, and the navigation and add buttons check for
  ''' it. The combo lists the constant row ID 0 first, then the headers matching the MT, BrKase and
  ''' PodBrKase settings. Those settings default to 0, 0 and 1 when they are not set.
  ''' </summary>
  Private Sub frmLayout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    Try
      picStol.Tag = -1
      ComboBox1.DataSource = SelectResult("Select 0 as ID, 'Novi prikaz' as Naziv from Config " & _
                                          "UNION ALL " & _
                                          "select ID, Naziv from PlanStolovaG " & _
                                          "where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and BrKase=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and PodBrKase=" & GetSetting(myEXEname, "Param", "PodBrKase", "1") & " order by ID")
      ' ValueMember is set after DataSource, so SelectedValue yields the ID column only from this
      ' point on.
      ComboBox1.ValueMember = "ID"
      ComboBox1.DisplayMember = "Naziv"

      Dim mCmdSlika As New SqlCommand("", myConnection, mTransaction)
      Dim dtSlika As DataTable = SelectResult("Select * from PlanStolovaSlike order by ID")
      ' Starts on the picture with the lowest ID. Back is disabled because nothing lies below it,
      ' and Forward is enabled only when a second picture exists.
      If dtSlika.Rows.Count > 0 Then
        mCmdSlika.CommandText = "Select SlikaPrazan from PlanStolovaSlike where ID=" & dtSlika.Rows(0).Item("ID")
        picStol.Image = Image.FromStream(New IO.MemoryStream(DirectCast(mCmdSlika.ExecuteScalar(), Byte())))
        picStol.Tag = dtSlika.Rows(0).Item("ID")
        btnNazad.Enabled = False
        If dtSlika.Rows.Count > 1 Then
          btnNaprijed.Enabled = True
        Else
          btnNaprijed.Enabled = False
        End If
      End If
      ' verzija
      Dim myFVI As FileVersionInfo = FileVersionInfo.GetVersionInfo(Application.ExecutablePath)
      ' The label shows the executable's product version as major.minor.build.
      lblVerzija.Text = " Verzija: " & myFVI.ProductMajorPart & "." & myFVI.ProductMinorPart & "." & myFVI.ProductBuildPart

    Catch ex As Exception
      ' Any failure above is reported with its message, and the form stays open.
      moj_msgbox(My.Resources.GREŠKA6 & vbNewLine & vbNewLine & ex.Message, My.Resources.LAYOUT_SmartTable, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
    End Try
  End Sub
  ''' <summary>
  ''' Shows layout IDPrikaza. An ID of 0 only clears the buttons. Any other ID loads the Dostava
  ''' flag and background from the header, clears the buttons and recreates one button per
  ''' PlanStolovaS row.
  ''' </summary>
  Sub Prikaz(ByVal IDPrikaza As Integer)
    If IDPrikaza = 0 Then

      ' Remove is called once for each Button sitting directly on the form. Visibility is not
      ' checked, so buttons hidden by the Delete key are counted too.
      Dim counter As Integer = 0
      For Each c As Object In Controls
        If TypeOf c Is Button Then
          counter = counter + 1
        End If
      Next

      For i = 0 To counter - 1
        MyControlArrayTM.Remove()
      Next
    Else
      Dim dtPrikaz As DataTable = Nothing
      ' Any exception is swallowed here with no message, and the form keeps whatever was loaded
      ' before the failure.
      Try
        dtPrikaz = SelectResult("Select * from PlanStolovaG where id=" & IDPrikaza)
        If dtPrikaz.Rows.Count > 0 Then
          chk_dostava.Checked = dtPrikaz.Rows(0).Item("Dostava")
          ' The first query only tests Tlocrt for DBNull. The bytes are then fetched again by
          ' ExecuteScalar and decoded.
          Dim mImagePodloga As Object = dtPrikaz.Rows(0).Item("Tlocrt")
          If IsDBNull(mImagePodloga) = False Then
            Dim mCmdPodloga As New SqlCommand("select Tlocrt from PlanStolovaG where ID=" & IDPrikaza, myConnection, mTransaction)
            Me.BackgroundImage = Image.FromStream(New System.IO.MemoryStream(DirectCast(mCmdPodloga.ExecuteScalar(), Byte())))
          Else
            Me.BackgroundImage = Nothing
          End If
        Else
          ' With no header row for this ID, the flag and background are reset as for an empty
          ' layout.
          chk_dostava.Checked = False
          Me.BackgroundImage = Nothing
        End If
        Dim counter As Integer = 0
        For Each c As Object In Controls
          If TypeOf c Is Button Then
            counter = counter + 1
          End If
        Next

        For i = 0 To counter - 1
          MyControlArrayTM.Remove()
        Next

        ' DataRow values reach DodajStol's Integer parameters through implicit conversion. A NULL
        ' in any of these columns therefore throws, and the Catch ends the rebuild there.
        dtPrikaz = SelectResult("Select * from PlanStolovaS where idGlave=" & IDPrikaza)
        For i = 0 To dtPrikaz.Rows.Count - 1
          DodajStol(dtPrikaz.Rows(i).Item("PosX"), dtPrikaz.Rows(i).Item("PosY"), dtPrikaz.Rows(i).Item("Height"), dtPrikaz.Rows(i).Item("Width"), dtPrikaz.Rows(i).Item("idSlike"), dtPrikaz.Rows(i).Item("BrojStola"))
        Next

      Catch ex As Exception

      End Try
    End If

  End Sub
  Private Sub btnUcitajStol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUcitajStol.Click
    frmUcitajStol.Show()

  End Sub

  Private Sub GroupBox2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

  End Sub


  ''' <summary>
  ''' Moves to the picture with the next higher ID. For IDs 3, 5 and 9 with Tag 5, the query returns
  ''' only 9. That picture is shown, Tag becomes 9 and Forward is disabled because one row came
  ''' back.
  ''' </summary>
  Private Sub btnNaprijed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNaprijed.Click
    If picStol.Tag = -1 Then
      Poruka(My.Resources.ODABERITE_SLIKU0)
      My.Application.DoEvents()
      Exit Sub
    End If
    Dim mCmdSlika As New SqlCommand("", myConnection, mTransaction)
    Dim dtSlika As DataTable = SelectResult("Select * from PlanStolovaSlike where id > " & picStol.Tag & " order by ID")
    If dtSlika.Rows.Count > 0 Then
      mCmdSlika.CommandText = "select SlikaPrazan from PlanStolovaSlike where ID=" & dtSlika.Rows(0).Item("ID")
      picStol.Image = Image.FromStream(New IO.MemoryStream(DirectCast(mCmdSlika.ExecuteScalar(), Byte())))
      picStol.Tag = dtSlika.Rows(0).Item("ID")
      btnNazad.Enabled = True
      If dtSlika.Rows.Count > 1 Then
        btnNaprijed.Enabled = True
      Else
        btnNaprijed.Enabled = False
      End If
    End If
    ' The next added button takes picStol's size rather than the size of the last resized button.
    mZadnjiHeight = picStol.Height
    mZadnjiWidth = picStol.Width

  End Sub

  ''' <summary>
  ''' Mirror of btnNaprijed. It takes IDs below the current Tag in descending order, so row 0 is the
  ''' nearest lower picture, and Back stays enabled only if more than one remains.
  ''' </summary>
  Private Sub btnNazad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNazad.Click
    If picStol.Tag = -1 Then
      Poruka(My.Resources.ODABERITE_SLIKU0)
      My.Application.DoEvents()
      Exit Sub
    End If

    Dim mCmdSlika As New SqlCommand("", myConnection, mTransaction)
    Dim dtSlika As DataTable = SelectResult("Select * from PlanStolovaSlike where id < " & picStol.Tag & " order by ID DESC ")
    If dtSlika.Rows.Count > 0 Then
      mCmdSlika.CommandText = "select SlikaPrazan from PlanStolovaSlike where ID=" & dtSlika.Rows(0).Item("ID")
      picStol.Image = Image.FromStream(New IO.MemoryStream(DirectCast(mCmdSlika.ExecuteScalar(), Byte())))
      picStol.Tag = dtSlika.Rows(0).Item("ID")
      btnNaprijed.Enabled = True
      If dtSlika.Rows.Count > 1 Then
        btnNazad.Enabled = True
      Else
        btnNazad.Enabled = False
      End If
    End If
    mZadnjiHeight = picStol.Height
    mZadnjiWidth = picStol.Width

  End Sub


  ''' <summary>
  ''' Adds a button for the chosen picture at (10,10) with the remembered size, after asking for a
  ''' number. A number already saved in any layout for this MT, BrKase and PodBrKase is refused, and
  ''' so is one shown on a visible button of this form.
  ''' </summary>
  Private Sub btnDodajNaPlan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDodajNaPlan.Click
    If picStol.Tag = -1 Then
      Poruka(My.Resources.SLIKA_STOLA_NIJE_ODABRANA)
      My.Application.DoEvents()
      Exit Sub
    End If
    Dim myBrStola
    myBrStola = InputBox(My.Resources.Unesite_broj_stola, My.Resources.Odabir_broja_stola)
    ' An empty entry, which is also what InputBox returns on Cancel, ends without adding anything.
    If Len(myBrStola) = 0 Then Exit Sub
    If IsNumeric(myBrStola) = False Then
      Poruka(My.Resources.UNESITE_BROJ_STOLA0)
      My.Application.DoEvents()
      Exit Sub
    End If


    ' provjeri da li postoji vec taj stol
    Dim dtStol As DataTable = Nothing
    dtStol = SelectResult("Select PlanStolovaS.IDGlave, PlanStolovaS.BrojStola, PlanStolovaG.Naziv" & _
                          " from PlanStolovaS inner join PlanStolovaG on PlanStolovaS.IDGlave = PlanStolovaG.ID" & _
                          " where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & _
                          " and BrKase=" & GetSetting(myEXEname, "Param", "BrKase", "0") & _
                          " and PodBrKase=" & GetSetting(myEXEname, "Param", "PodBrKase", "1") & _
                          " and BrojStola=" & myBrStola)
    ' The message names the first layout that already holds the number, and that can be the layout
    ' currently shown.
    If dtStol.Rows.Count > 0 Then
      moj_msgbox(My.Resources.Stol_broj & myBrStola & My.Resources._već_postoji_na_planu & dtStol.Rows(0).Item("Naziv") & " ) !", My.Resources.SmartTABLE, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
    Else

      ' This catches numbers placed on the form but not yet saved. Only visible Buttons count, so
      ' numbers hidden with Delete do not block reuse.
      Dim myControl As Object
      For Each myControl In Controls
        If (TypeOf myControl Is Button) Then
          If myControl.text = myBrStola And myControl.visible = True Then
            moj_msgbox(My.Resources.Stol_broj & myBrStola & My.Resources._već_postoji_na_planu0, My.Resources.SmartTABLE, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
          End If
        End If
      Next

      DodajStol(10, 10, mZadnjiHeight, mZadnjiWidth, picStol.Tag, myBrStola)
    End If
  End Sub

  Private Sub btnSpremiPrikaz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSpremiPrikaz.Click
    SpremiPrikaz()
  End Sub
  ''' <summary>
  ''' Saves the current layout. ID 0 inserts a new header and takes its ID, while any other ID
  ''' updates only the Dostava flag. It then stores the background and replaces every PlanStolovaS
  ''' row of the header with the visible buttons. Cancelling the name prompt for a new layout stops
  ''' before anything is written.
  ''' </summary>
  Private Sub SpremiPrikaz()

    Dim NazivPrikaza As String = ""
    Dim mIDPrikaza As Integer = 0
    Dim mCmdSpremiPrikaz As New SqlCommand("", myConnection, mTransaction)

    If ComboBox1.SelectedValue = 0 Then
      NazivPrikaza = InputBox(My.Resources.Unesite_naziv_novog_prikaza, My.Resources.Novi_prikaz)
      If Len(NazivPrikaza) = 0 Then Exit Sub
      mCmdSpremiPrikaz.Parameters.AddWithValue("@Naziv", NazivPrikaza)
      mCmdSpremiPrikaz.CommandText = "Insert into PlanStolovaG (Naziv,UserOrg,DatumOrg,MT,BrKase,PodBrKase,Dostava) " & _
                                     " VALUES (@Naziv,'','" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "'," & GetSetting(myEXEname, "Param", "MT", "0") & "," & GetSetting(myEXEname, "Param", "BrKase", "0") & "," & GetSetting(myEXEname, "Param", "PodBrKase", "1") & "," & IIf(chk_dostava.Checked, 1, 0) & "); " & _
                                     "SELECT ID,Naziv,Tlocrt,UserOrg,DatumOrg,MT,BrKase,PodBrKase from PlanStolovaG where (ID= SCOPE_IDENTITY())"
      ' ExecuteScalar returns the first column of the trailing SELECT, which is the ID
      ' SCOPE_IDENTITY gives for the row just inserted.
      mIDPrikaza = mCmdSpremiPrikaz.ExecuteScalar()

    Else
      mIDPrikaza = ComboBox1.SelectedValue
      mCmdSpremiPrikaz.CommandText = "Update PlanStolovaG set Dostava=" & IIf(chk_dostava.Checked, 1, 0) & " where ID=" & mIDPrikaza
      mCmdSpremiPrikaz.ExecuteNonQuery()
    End If

    ' spremi tlocrt

    Dim img As Image
    img = Me.BackgroundImage
    ' The background is re-encoded as PNG through a Bitmap copy, whatever format it was loaded
    ' from. When there is no background, Tlocrt is left as it was.
    If Not IsNothing(img) Then
      Dim mBslika As Byte() = Nothing
      Dim mMemoryStream As New IO.MemoryStream
      Dim mBitmap As New Drawing.Bitmap(Me.BackgroundImage)
      Try
        mBitmap.Save(mMemoryStream, Imaging.ImageFormat.Png)
        mBslika = mMemoryStream.ToArray
        mBitmap.Dispose()
        mMemoryStream.Close()
      Catch ex As Exception

      End Try
      Dim mImgBytes As New SqlParameter("@ImgByte", SqlDbType.Image)
      mImgBytes.Value = mBslika
      mCmdSpremiPrikaz.Parameters.Add(mImgBytes)
      ' azuriraj bazu
      mCmdSpremiPrikaz.CommandText = "Update PlanStolovaG set Tlocrt= @imgByte where ID=" & mIDPrikaza
      mCmdSpremiPrikaz.ExecuteNonQuery()
    End If

    ' brisi iz tablice PlanStolovaS gdje je IDGlave=mIDPrikaza
    mCmdSpremiPrikaz.CommandText = "Delete from PlanStolovaS where IDGlave=" & mIDPrikaza
    ' All of the header's button rows are deleted before the visible buttons are reinserted.
    ' Saving therefore replaces the set, and rows removed with the Delete key are not recreated.
    mCmdSpremiPrikaz.ExecuteNonQuery()

    ' spremi stolove


    For Each c As Object In Controls
      If TypeOf c Is Button Then
        If c.visible = True Then
          ' Each visible top-level Button becomes one row. Its text is converted with CInt as the
          ' number, its Tag is written as IDSlike, and its location and size are stored.
          mCmdSpremiPrikaz.CommandText = "Insert into PlanStolovaS (IDGlave,BrojStola,IDSlike,PosX,PosY,Height,Width) " & _
          "VALUES (" & mIDPrikaza & "," & CInt(c.text) & "," & c.tag & "," & c.location.x & "," & c.location.y & "," & c.height & "," & c.width & ")"
          mCmdSpremiPrikaz.ExecuteNonQuery()
        End If
      End If
    Next

    ' The list is rebuilt so a new header appears. Setting SelectedValue afterwards raises
    ' SelectedValueChanged, which reloads the layout from the rows just written.
    ComboBox1.DataSource = SelectResult("Select 0 as ID, 'Novi prikaz' as Naziv from Config " & _
                                        "UNION ALL " & _
                                        "select ID, Naziv from PlanStolovaG " & _
                                        "where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and BrKase=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and PodBrKase=" & GetSetting(myEXEname, "Param", "PodBrKase", "1") & " order by ID")
    ComboBox1.ValueMember = "ID"
    ComboBox1.DisplayMember = "Naziv"
    ComboBox1.SelectedValue = mIDPrikaza

    moj_msgbox(My.Resources.Plan_stolova_spremljen, My.Resources.SmartTABLE, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

  End Sub


  ''' <summary>
  ''' Both this handler and SelectionChangeCommitted call Prikaz. One pick by the user can raise
  ''' both events and rebuild the layout twice. Copy and delete are hidden for ID 0 because no
  ''' header exists for it.
  ''' </summary>
  Private Sub ComboBox1_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedValueChanged

    Try
      Prikaz(ComboBox1.SelectedValue)
      If ComboBox1.SelectedValue = 0 Then
        btnBrisiPrikaz.Visible = False
        btnKopirajPrikaz.Visible = False
      Else
        btnBrisiPrikaz.Visible = True
        btnKopirajPrikaz.Visible = True
      End If

    Catch ex As Exception

    End Try
  End Sub

  ''' <summary>
  ''' SelectionChangeCommitted fires only for user changes, not for SelectedValue assignments made
  ''' in code.
  ''' </summary>
  Private Sub ComboBox1_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectionChangeCommitted
    Try
      Prikaz(ComboBox1.SelectedValue)
      If ComboBox1.SelectedValue = 0 Then
        btnBrisiPrikaz.Visible = False
        btnKopirajPrikaz.Visible = False
      Else
        btnBrisiPrikaz.Visible = True
        btnKopirajPrikaz.Visible = True
      End If

    Catch ex As Exception

    End Try
  End Sub

  ''' <summary>
  ''' Copies the selected header under a new name, together with its buttons. The buttons are
  ''' renumbered from one above the highest number used in any layout of this MT, BrKase and
  ''' PodBrKase. With a maximum of 12 and three rows, the copies get 13, 14 and 15 in the order the
  ''' query returns them.
  ''' </summary>
  Private Sub btnKopirajPrikaz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKopirajPrikaz.Click
    If ComboBox1.SelectedValue = 0 Then Exit Sub
    If moj_msgbox(My.Resources.Jeste_li_sigurni, My.Resources.Kopiranje, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then
      Exit Sub
    End If
    Dim NazivPrikaza As String = ""
    Dim mCmdKopiraj As New SqlCommand("", myConnection, mTransaction)
    Dim mIDPrikazaNew As Integer = 0
    Try
      NazivPrikaza = InputBox(My.Resources.Unesite_naziv_novog_prikaza, My.Resources.Novi_prikaz)
      If Len(NazivPrikaza) = 0 Then Exit Sub

      ' dohvati Max br stola 
      Dim dtDohvatiMaxBr As DataTable = Nothing
      dtDohvatiMaxBr = SelectResult("Select isnull(Max(BrojStola),0) as Br from PlanStolovaS " & _
                                    "where IDGlave in ( Select ID from PlanStolovaG where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and BrKase=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and PodBrKase=" & GetSetting(myEXEname, "Param", "PodBrKase", "1") & ")")
      Dim mBrMaxStola As Integer
      ' ISNULL turns a register with no buttons yet into 0, so numbering starts at 1.
      mBrMaxStola = dtDohvatiMaxBr.Rows(0).Item("Br") + 1

      mCmdKopiraj.Parameters.AddWithValue("@Naziv", NazivPrikaza)
      mCmdKopiraj.CommandText = "Insert into PlanStolovaG (Naziv,Tlocrt,DatumOrg,UserOrg,MT,BrKase,PodBrKase) " & _
                                "Select @Naziv,Tlocrt,DatumOrg,UserOrg,MT,BrKase,PodBrKase from PlanStolovaG where id=" & ComboBox1.SelectedValue & " ;" & _
                                "Select ID,Naziv,Tlocrt,DatumOrg,UserOrg,MT,BrKase,PodBrKase from PlanStolovaG where (id = SCOPE_IDENTITY())"
      ' The INSERT ... SELECT copies only the listed header columns, with @Naziv replacing the
      ' name. ExecuteScalar picks up the new ID from the trailing SELECT.
      mIDPrikazaNew = mCmdKopiraj.ExecuteScalar()

      ' kopiraj stolove

      Dim dt As DataTable = SelectResult("Select BrojStola,IDSlike,PosX,PosY,Height,Width " & _
                                         "from PlanStolovaS " & _
                                         "where idGlave=" & ComboBox1.SelectedValue)
      If dt.Rows.Count > 0 Then
        Dim xi As Integer
        For xi = 0 To dt.Rows.Count - 1
          mCmdKopiraj.CommandText = "Insert into PlanStolovaS (IDGlave,BrojStola,IDSlike,PosX,PosY,Height,Width) " & _
                                    "Values (" & mIDPrikazaNew & "," & mBrMaxStola + xi & "," & dt.Rows(xi).Item("IDSlike") & "," & dt.Rows(xi).Item("PosX") & "," & dt.Rows(xi).Item("PosY") & "," & dt.Rows(xi).Item("Height") & "," & dt.Rows(xi).Item("Width") & ")"
          mCmdKopiraj.ExecuteNonQuery()
        Next
      End If

      ComboBox1.DataSource = SelectResult("Select 0 as ID, 'Novi prikaz' as Naziv from Config " & _
                                          "UNION ALL " & _
                                          "select ID, Naziv from PlanStolovaG " & _
                                          "where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and BrKase=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and PodBrKase=" & GetSetting(myEXEname, "Param", "PodBrKase", "1") & " order by ID")
      ComboBox1.ValueMember = "ID"
      ComboBox1.DisplayMember = "Naziv"
      ' Selecting the new ID raises SelectedValueChanged, which shows the copy.
      ComboBox1.SelectedValue = mIDPrikazaNew

      moj_msgbox(My.Resources.Plan_stolova_kopiran, My.Resources.SmartTABLE, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

    Catch ex As Exception
      moj_msgbox(My.Resources.Greška5 & vbNewLine & vbNewLine & ex.Message, My.Resources.SmartTABLE, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
    End Try
  End Sub

  ''' <summary>
  ''' Deletes the selected layout's button rows before its header, then returns the combo and the
  ''' form to the empty ID 0 state.
  ''' </summary>
  Private Sub btnBrisiPrikaz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrisiPrikaz.Click
    If ComboBox1.SelectedValue = 0 Then Exit Sub

    If moj_msgbox(My.Resources.Jeste_li_sigurni, My.Resources.Brisanje, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then
      Exit Sub
    End If
    Dim mCmdBrisi As New SqlCommand("", myConnection, mTransaction)

    ' brisi iz PlanStolovaS
    mCmdBrisi.CommandText = "delete from PlanStolovaS where idGlave=" & ComboBox1.SelectedValue
    mCmdBrisi.ExecuteNonQuery()

    ' brisi iz PlanStolovaG
    mCmdBrisi.CommandText = "Delete from PlanStolovaG where id = " & ComboBox1.SelectedValue
    mCmdBrisi.ExecuteNonQuery()

    ComboBox1.DataSource = SelectResult("Select 0 as ID, 'Novi prikaz' as Naziv from Config " & _
                                        "UNION ALL " & _
                                        "select ID, Naziv from PlanStolovaG " & _
                                        "where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and BrKase=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and PodBrKase=" & GetSetting(myEXEname, "Param", "PodBrKase", "1") & " order by ID")
    ComboBox1.ValueMember = "ID"
    ComboBox1.DisplayMember = "Naziv"
    ComboBox1.SelectedValue = 0

    ' Prikaz(0) clears the buttons explicitly, in case setting SelectedValue to 0 did not raise
    ' SelectedValueChanged.
    Prikaz(0)


  End Sub

  Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged

  End Sub

  Private Sub chk_dostava_CheckedChanged(sender As Object, e As EventArgs) Handles chk_dostava.CheckedChanged

  End Sub
End Class
