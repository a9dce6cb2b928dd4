' Shows a floor plan of tables for one area and marks each table by its reservations at the moment
' picked with the calendar and time picker. Load fills the area grid from PlanStolovaG, limited to
' the IDs in the saved GrafickiPrikazID list and the saved MT and register settings, then draws
' the saved area. Activation, time changes, date changes and grid clicks all redraw through
' Prikaz, which clears the old buttons and calls DodajStol once per table row. Each table button
' keeps its table number in Tag, and clicking it opens frmRezervacije on that table and date.
#Region "Imports"

Imports System.Data
Imports System.Data.SqlClient
Imports CButtonLib
Imports System.Windows.Forms.ComboBox


#End Region

Public Class frm_rezervacije_stolova
    ''' <summary>
    ''' Holds the table buttons; DodajStol adds to it and then reaches the newest button as
    ''' Item(Count - 1), and Prikaz empties it before each redraw.
    ''' </summary>
    Private MyControlArrayTM As clsArrayTM 'stolovi i vize
    Private SelControl
    ''' <summary>
    ''' Set while a Prikaz error message has been shown and cleared after a redraw completes, so a
    ''' repeating failure shows one message box.
    ''' </summary>
    Private PrikazGreskaOtvorena As Boolean = False
    Private Drag1, Drag2, Drag3, Drag4, isMoving As Boolean
    Public BrojStolaGraficki As String = "-1"
    Private StatusbtnNazivStola As Integer = 0 'Status = 0 onemogucavanje dodavanja artikala za specificni sto
    'nakon selekcije konobara dozvoljenje dodavanja
    Private Sub PreVentFlicker()

        With Me

            .SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
            .SetStyle(ControlStyles.UserPaint, True)
            .SetStyle(ControlStyles.AllPaintingInWmPaint, True)
            .UpdateStyles()

        End With
    End Sub
    ''' <summary>
    ''' Rebuilds the plan every time the form gains focus, using the saved area or the first grid
    ''' row's ID; with no areas loaded there is nothing to draw.
    ''' </summary>
    Private Sub frm_rezervacije_stolova_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        If dgvRajoni.RowCount = 0 Then Exit Sub
        Prikaz(GetSetting(myEXEname, "Param", "Rajon", dgvRajoni.Rows(0).Cells("ID").Value))

    End Sub
    Private Sub frm_rezervacije_stolova_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim i As Integer

        ' The picker starts at noon today, built as today's date text plus " 12:00" and converted
        ' back to a Date.
        time_picker.Value = Date.Now.Date & Strings.Format(Date.Now, " 12:00")
        mCal.SelectionRange.Start = Date.Now.Date
        PreVentFlicker()
        Dim myFVI As System.Diagnostics.FileVersionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(Application.ExecutablePath)


        Dim IDs() As Object = Split(GetSetting(myEXEname, "Param", "GrafickiPrikazID", ""), ",")
        Dim sWhere As String = ""
        Dim cmdRajoni As New SqlCommand("", myConnection, mTransaction)
        ' Builds one parameter per saved ID, e.g. "3,7" gives " where ( ID=@id0 or ID=@id1"; the
        ' closing parenthesis is added in the command text, so the ORs are grouped before the ANDs
        ' that follow.
        For i = 0 To UBound(IDs)
            Dim pName As String = "@id" & i
            If i = 0 Then
                sWhere = " where ( ID=" & pName
            Else
                sWhere = sWhere & " or ID=" & pName

            End If
            cmdRajoni.Parameters.AddWithValue(pName, IDs(i))

        Next

        cmdRajoni.CommandText = "Select ID, Naziv from PlanStolovaG " & sWhere & " ) and MT=@mt and BrKase=@brKase and PodBrKase=@podBrKase order by ID "
        ' Register filters come from the saved settings, with "0", "0" and "1" used when a setting
        ' is missing.
        cmdRajoni.Parameters.AddWithValue("@mt", GetSetting(myEXEname, "Param", "MT", "0"))
        cmdRajoni.Parameters.AddWithValue("@brKase", GetSetting(myEXEname, "Param", "BrKase", "0"))
        cmdRajoni.Parameters.AddWithValue("@podBrKase", GetSetting(myEXEname, "Param", "PodBrKase", "1"))

        Dim dtRajoni As New DataTable
        Using daRajoni As New SqlDataAdapter(cmdRajoni)
            daRajoni.Fill(dtRajoni)
        End Using

        dgvRajoni.DataSource = dtRajoni


        ' Draws the saved area, falling back to the first row's ID, then selects the grid row with
        ' the same ID so later date changes use it.
        If (dgvRajoni.RowCount > 0) Then
            Prikaz(GetSetting(myEXEname, "Param", "Rajon", dgvRajoni.Rows(0).Cells("ID").Value))
            For i = 0 To dgvRajoni.RowCount - 1
                If dgvRajoni.Rows(i).Cells("ID").Value = GetSetting(myEXEname, "Param", "Rajon", dgvRajoni.Rows(0).Cells("ID").Value) Then
                    dgvRajoni.Rows(i).Selected = True
                    Exit For
                End If
            Next

    End If
    End Sub
    Public Sub New()

        InitializeComponent()
        ' Created after InitializeComponent and given this form, so the buttons it makes can be
        ' placed on the form.
        MyControlArrayTM = New clsArrayTM(Me)

    End Sub
    ''' <summary>
    ''' Adds one table button at the given position and size, picks the empty or occupied picture by
    ''' whether a reservation covers the chosen moment, then labels and colors it by the next
    ''' reservation of the day.
    ''' </summary>
    Private Sub DodajStol(ByVal mXPos As Integer, ByVal mYPos As Integer, ByVal mHeight As Integer, ByVal mWidth As Integer, ByVal IDSlike As Integer, ByVal BrStola As Integer)

        Dim StolSlobodan As Boolean = True

        Dim datum As Date = Date.Now()


        Dim cmd As SqlCommand

        Dim sSQL As String
        Dim dtRezervacije As DataTable
        Dim dtNazivStola As DataTable = Nothing

        Dim NazivStola As String


        'odrediti naziv ako postji 

        NazivStola = BrStola.ToString


        ' The table number is the default label, replaced by a name from StoloviNaziv_Def when one
        ' exists for this MT, register and table.
        dtNazivStola = SelectResult("Select Naziv from StoloviNaziv_Def where MT=" & myMT & " and Kasa =" & myKasa & " and Stol=" & BrStola, False, Nothing)


        If dtNazivStola.Rows.Count > 0 Then
            NazivStola = dtNazivStola.Rows(0).Item("Naziv")

        End If


        ' Looks for a reservation whose datum to datum_do range contains the chosen moment, formed
        ' as the calendar date plus the picker time in "yyyy-MM-dd HH:mm".
        sSQL = "select * from rezervacije where Stol=" & BrStola & " and datum <= '" & Strings.Format(mCal.SelectionRange.Start, "yyyy-MM-dd ") & Strings.Format(time_picker.Value, "HH:mm") & "' and datum_do >= '" & Strings.Format(mCal.SelectionRange.Start, "yyyy-MM-dd ") & Strings.Format(time_picker.Value, "HH:mm") & "'"

        dtRezervacije = SelectResult(sSQL, False, Nothing)

        cmd = New SqlCommand("", myConnection, mTransaction)
        'ako sto nema rezervaciju za odabrani datum/vrijeme

        If dtRezervacije.Rows.Count = 0 Then

            StolSlobodan = True
            ' Free tables start with no text; the new button is always the last item, which is why
            ' every later step uses Count - 1.
            MyControlArrayTM.AddNewButton(mXPos, mYPos, mHeight, mWidth, "", MyControlArrayTM.Count + 1)

            cmd.CommandText = "select SlikaPrazan from PlanStolovaSlike where ID=" & IDSlike

        Else 'ako sto ima rezervaciju za odabrani datum/vrijeme

            datum = dtRezervacije.Rows(0).Item("datum_do")


            StolSlobodan = False
            ' Occupied tables show the guest name, start time and end time on three lines.
            MyControlArrayTM.AddNewButton(mXPos, mYPos, mHeight, mWidth, dtRezervacije.Rows(0).Item("naziv") & vbLf & Strings.Format(dtRezervacije.Rows(0).Item("datum"), "HH:mm") & vbLf & Strings.Format(dtRezervacije.Rows(0).Item("datum_do"), "HH:mm"), MyControlArrayTM.Count + 1)

            cmd.CommandText = "select SlikaPun from PlanStolovaSlike where ID=" & IDSlike


        End If

        MyControlArrayTM.Item(MyControlArrayTM.Count - 1).TextAlign = ContentAlignment.MiddleCenter
        MyControlArrayTM.Item(MyControlArrayTM.Count - 1).Font = New Font("Arial Narrow", 10, FontStyle.Bold)
        MyControlArrayTM.Item(MyControlArrayTM.Count - 1).Cursor = Cursors.Hand

        Dim mybitmap As Image


        ' If the picture cannot be read, the error is swallowed and the button keeps no background
        ' and skips the resize.
        Try
            mybitmap = Image.FromStream(New IO.MemoryStream(CType(cmd.ExecuteScalar, Byte())))
            MyControlArrayTM.Item(MyControlArrayTM.Count - 1).BackgroundImage = mybitmap
            MyControlArrayTM.Item(MyControlArrayTM.Count - 1).Height = mHeight
            MyControlArrayTM.Item(MyControlArrayTM.Count - 1).Width = mWidth

        Catch ex As Exception

        End Try
        MyControlArrayTM.Item(MyControlArrayTM.Count - 1).BackgroundImageLayout = ImageLayout.Stretch
        MyControlArrayTM.Item(MyControlArrayTM.Count - 1).FlatStyle = FlatStyle.Flat
        MyControlArrayTM.Item(MyControlArrayTM.Count - 1).FlatAppearance.BorderSize = 0

        ' Second lookup: reservations starting between the chosen time and 23:59 of the same day,
        ' earliest first; a match replaces the label, while a reservation that began earlier keeps
        ' the label from the first lookup.
        sSQL = "select * from rezervacije where Stol=" & BrStola & " and datum >= '" & Strings.Format(mCal.SelectionRange.Start, "yyyy-MM-dd ") & Strings.Format(time_picker.Value, "HH:mm") & "' and datum <= '" & Strings.Format(mCal.SelectionRange.Start, "yyyy-MM-dd ") & Strings.Format(time_picker.Value, "23:59") & "' order by datum"

        dtRezervacije = SelectResult(sSQL, False, Nothing)

        If dtRezervacije.Rows.Count > 0 Then

            MyControlArrayTM.Item(MyControlArrayTM.Count - 1).Text = dtRezervacije.Rows(0).Item("naziv") & vbLf & Strings.Format(dtRezervacije.Rows(0).Item("datum"), "HH:mm") & vbLf & Strings.Format(dtRezervacije.Rows(0).Item("datum_do"), "HH:mm")


            ' Yellow marks a reservation starting within the next hour: the minute difference must
            ' be above 0 and at most 60. With the picker at 12:00, a start at 12:45 gives 45 and
            ' turns yellow, while 12:00 gives 0 and 13:30 gives 90, both transparent.
            If (DateDiff(DateInterval.Minute, CDate(Strings.Format(mCal.SelectionRange.Start, "yyyy-MM-dd ") & Strings.Format(time_picker.Value, "HH:mm")), dtRezervacije.Rows(0).Item("Datum")) <= 60 And DateDiff(DateInterval.Minute, CDate(Strings.Format(mCal.SelectionRange.Start, "yyyy-MM-dd ") & Strings.Format(time_picker.Value, "HH:mm")), dtRezervacije.Rows(0).Item("Datum")) > 0) Then


                MyControlArrayTM.Item(MyControlArrayTM.Count - 1).BackColor = Color.Yellow

            Else
                MyControlArrayTM.Item(MyControlArrayTM.Count - 1).BackColor = Color.Transparent


            End If
        Else

            MyControlArrayTM.Item(MyControlArrayTM.Count - 1).BackColor = Color.Transparent


        End If

        ' The table number stored here is what myButton_Click passes on.
        MyControlArrayTM.Item(MyControlArrayTM.Count - 1).Tag = BrStola


        AddHandler MyControlArrayTM.Item(MyControlArrayTM.Count - 1).Click, AddressOf myButton_Click

    End Sub
    Private Sub myButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Hands the table number to frmRezervacije through its Tag as a Long and sets its calendar
        ' to the chosen date before showing it.
        frmRezervacije.Tag = CLng(CType(sender, Button).Tag)
        frmRezervacije.cal.SetDate(mCal.SelectionStart)
        frmRezervacije.Show()


    End Sub

    ''' <summary>
    ''' Shows the plan picture of one area, removes the old table buttons and adds one button per
    ''' table row. Any error is shown to the user, and the layout can stay only partly drawn.
    ''' </summary>
    Public Sub Prikaz(ByVal IDPrikaza As Integer)
        Dim br As Integer
        Dim j As Integer

        mCal.TitleBackColor = Color.FromArgb(64, 0, 0)
        mCal.TrailingForeColor = Color.Yellow
        mCal.TitleForeColor = Color.Yellow
        Dim dtLis As DataTable = Nothing
        Dim i As Short

        Try
            dtLis = SelectResult("Select * from PlanStolovaG where id=" & IDPrikaza, False, Nothing)
            If dtLis.Rows.Count > 0 Then
                ''prikazivanje slike rajona

                If Not IsDBNull(dtLis.Rows(0).Item("Tlocrt")) Then
                    Dim cmd As SqlClient.SqlCommand
                    cmd = New SqlClient.SqlCommand("select Tlocrt from PlanStolovaG where ID=" & IDPrikaza, myConnection, mTransaction)
                    Me.BackgroundImage = Image.FromStream(New IO.MemoryStream(CType(cmd.ExecuteScalar, Byte())))
                    Me.BackgroundImageLayout = ImageLayout.None

                Else
                    Me.BackgroundImage = Nothing

                End If


            Else

                Me.BackgroundImage = Nothing

            End If


            'unistavanje nacrtanog  stola

            br = 0
            ' Counts the Buttons directly in the form's controls first, then calls Remove that
            ' many times, so the count does not change while removing.
            For Each ct As Object In Me.Controls
                If TypeOf (ct) Is Button Then
                    br = br + 1
                End If
            Next
            For j = 0 To br - 1
                MyControlArrayTM.Remove()
            Next
            'dodavanje novog stola

            dtLis = SelectResult("Select * from PlanStolovaS where idGlave=" & IDPrikaza, False, Nothing)

            ' One DodajStol call per PlanStolovaS row of this area, passing position, size,
            ' picture ID and table number.
            For i = 0 To dtLis.Rows.Count - 1

                DodajStol(dtLis.Rows(i).Item("PosX"), dtLis.Rows(i).Item("PosY"), dtLis.Rows(i).Item("Height"), dtLis.Rows(i).Item("Width"), dtLis.Rows(i).Item("idSlike"), dtLis.Rows(i).Item("BrojStola"))

            Next i
            PrikazGreskaOtvorena = False
        Catch ex As Exception
            ' Activated redraws the plan when the message closes, so the same error is shown only once
            ' until a redraw succeeds.
            If Not PrikazGreskaOtvorena Then
                PrikazGreskaOtvorena = True
                MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Returns to frmPlanStolova and closes this form.
    ''' </summary>
    Private Sub btnIzlaz_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnIzlaz.ClickButtonArea
        frmPlanStolova.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Redraws the saved area, or the first row's, for the new time; any error, including an empty
    ''' grid making Rows(0) fail, is ignored.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles time_picker.ValueChanged
        Try

            Prikaz(GetSetting(myEXEname, "Param", "Rajon", dgvRajoni.Rows(0).Cells("ID").Value))


        Catch ex As Exception

        End Try

    End Sub


    Private Sub dgvRajoni_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvRajoni.CellContentClick

    End Sub

    ''' <summary>
    ''' Draws the selected area and saves its ID as the Rajon setting, which Load, Activated and
    ''' time changes read back.
    ''' </summary>
    Private Sub dgvRajoni_Click(ByVal sender As Object, ByVal e As EventArgs) Handles dgvRajoni.Click



        If dgvRajoni.RowCount = 0 Then Exit Sub

        Prikaz(dgvRajoni.SelectedRows.Item(0).Cells("ID").Value)
        SaveSetting(myEXEname, "Param", "Rajon", dgvRajoni.SelectedRows.Item(0).Cells("ID").Value)


    End Sub

    ''' <summary>
    ''' Redraws the selected area for the new date; with no row selected nothing is drawn.
    ''' </summary>
    Private Sub mCal_DateChanged(sender As Object, e As DateRangeEventArgs) Handles mCal.DateChanged

        If dgvRajoni.SelectedRows.Count = 0 Then Exit Sub

        Prikaz(dgvRajoni.SelectedRows.Item(0).Cells("ID").Value)


    End Sub


    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Moves the time 30 minutes back; the picker's ValueChanged handler then redraws the plan.
        time_picker.Value = DateAdd(DateInterval.Minute, -30, time_picker.Value)

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Moves the time 30 minutes forward, redrawing through the same ValueChanged handler.
        time_picker.Value = DateAdd(DateInterval.Minute, 30, time_picker.Value)
    End Sub

End Class
