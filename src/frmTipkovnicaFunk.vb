' Implements an on-screen keyboard dialog that builds up text in TextBox1 from button clicks and
' returns it to the caller of ABC. ABC sets up the layout and the optional shortcut buttons, shows
' the form modally, and after it closes returns the text (or Nothing when cancelled) based on
' mbCancel. Layer rewrites the key captions for three layouts, and each key handler appends its
' caption and drops back to layer 2 if the one-shot modifier chkShiftCtrl is checked. When the
' RFIDcitac setting is "1", Load opens a serial port whose DataReceived event fills the box and
' closes the form. The customer, operator, message and address buttons do the same, adding a
' one-character prefix to the text.
Imports System.IO.Ports

Public Class frmTipkovnicaFunk
    ''' <summary>
    ''' Decides what ABC returns after ShowDialog ends: True yields Nothing, False yields the text.
    ''' It starts False, only Escape and Button1 set it True, and every other close path sets it
    ''' False, so closing the window any other way still returns the text.
    ''' </summary>
    Private mbCancel As Boolean

    ''' <summary>
    ''' Signature for marshalling a received serial line to ProcessSerialData through BeginInvoke.
    ''' </summary>
    Public Delegate Sub StringSubPointer(ByVal Buffer As String)
    ''' <summary>
    ''' Declared WithEvents so SerialInput can handle its DataReceived event through a Handles
    ''' clause; the one instance is reused across reopenings.
    ''' </summary>
    Private WithEvents COMPort As New System.IO.Ports.SerialPort
    ''' <summary>
    ''' Copied from ABC's mVelikiTextBox parameter; it selects the tall multiline layout and stops
    ''' the Enter key from closing the form.
    ''' </summary>
    Dim VelikiTextBox As Boolean

    ''' <summary>
    ''' Rewrites the captions of the character keys for one layout; 1 gives capitals and shifted
    ''' symbols, 2 gives lower case and digits, 3 gives the AltGr symbols, and any other value
    ''' changes nothing. The key click handlers append the caption, so the caption is the only thing
    ''' that decides which character a key types.
    ''' </summary>
    Private Sub Layer(ByVal Razina As Integer)

        If Razina = 1 Then
            Button25.Text = "¨"
            Button24.Text = "!"
            Button23.Text = Chr(34)
            Button22.Text = "#"
            Button21.Text = "$"
            Button20.Text = "%"
            ' A single ampersand in a button Text is taken as a mnemonic marker, so the caption is
            ' doubled here and Button19_Click turns "&&" back into "&" before appending it.
            Button19.Text = "&&"
            Button18.Text = "/"
            Button17.Text = "("
            Button16.Text = ")"
            Button15.Text = "="
            Button14.Text = "?"
            Button29.Text = "*"

            Button33.Text = "Đ"
            Button34.Text = "Š"
            Button35.Text = "P"
            Button36.Text = "O"
            Button37.Text = "I"
            Button38.Text = "U"
            Button39.Text = "Z"
            Button40.Text = "T"
            Button41.Text = "R"
            Button42.Text = "E"
            Button43.Text = "W"
            Button44.Text = "Q"
            Button31.Text = "Ž"

            Button46.Text = "Ć"
            Button47.Text = "Č"
            Button48.Text = "L"
            Button49.Text = "K"
            Button50.Text = "J"
            Button51.Text = "H"
            Button52.Text = "G"
            Button53.Text = "F"
            Button54.Text = "D"
            Button55.Text = "S"
            Button56.Text = "A"

            Button61.Text = "_"
            Button62.Text = ":"
            Button63.Text = ";"
            Button64.Text = "M"
            Button65.Text = "N"
            Button66.Text = "B"
            Button67.Text = "V"
            Button68.Text = "C"
            Button69.Text = "X"
            Button70.Text = "Y"
            Button71.Text = ">"
        ElseIf Razina = 2 Then
            ' The modifier boxes are cleared before the captions are written because each uncheck
            ' can run a handler that calls Layer itself (chkAltGr going False calls Layer(1),
            ' chkCapsLock going False calls Layer(2)). Writing the layer-2 captions afterwards
            ' makes sure they are the ones left on screen.
            chkAlt.Checked = False
            chkAltGr.Checked = False
            chkCapsLock.Checked = False
            chkCtrlDesni.Checked = False
            chkCtrlLijevi.Checked = False
            chkShiftCtrl.Checked = False
            chkShiftDesni.Checked = False
            chkShiftLijevi.Checked = False

            Button25.Text = "¸"
            Button24.Text = "1"
            Button23.Text = "2"
            Button22.Text = "3"
            Button21.Text = "4"
            Button20.Text = "5"
            Button19.Text = "6"
            Button18.Text = "7"
            Button17.Text = "8"
            Button16.Text = "9"
            Button15.Text = "0"
            Button14.Text = "'"
            Button29.Text = "+"

            Button33.Text = "đ"
            Button34.Text = "š"
            Button35.Text = "p"
            Button36.Text = "o"
            Button37.Text = "i"
            Button38.Text = "u"
            Button39.Text = "z"
            Button40.Text = "t"
            Button41.Text = "r"
            Button42.Text = "e"
            Button43.Text = "w"
            Button44.Text = "q"
            Button31.Text = "ž"

            Button46.Text = "ć"
            Button47.Text = "č"
            Button48.Text = "l"
            Button49.Text = "k"
            Button50.Text = "j"
            Button51.Text = "h"
            Button52.Text = "g"
            Button53.Text = "f"
            Button54.Text = "d"
            Button55.Text = "s"
            Button56.Text = "a"

            Button61.Text = "-"
            Button62.Text = "."
            Button63.Text = ","
            Button64.Text = "m"
            Button65.Text = "n"
            Button66.Text = "b"
            Button67.Text = "v"
            Button68.Text = "c"
            Button69.Text = "x"
            Button70.Text = "y"
            Button71.Text = "<"
        ElseIf Razina = 3 Then
            ' Keys with an empty caption in this layer append nothing when clicked.
            Button25.Text = Nothing
            Button24.Text = "~"
            Button23.Text = "ˇ"
            Button22.Text = "^"
            Button21.Text = "˘"
            Button20.Text = "°"
            Button19.Text = "˛"
            Button18.Text = "`"
            Button17.Text = "˙"
            Button16.Text = "´"
            Button15.Text = "˝"
            Button14.Text = "¨"
            Button29.Text = "¸"

            Button33.Text = "×"
            Button34.Text = "÷"
            Button35.Text = ""
            Button36.Text = ""
            Button37.Text = ""
            Button38.Text = ""
            Button39.Text = ""
            Button40.Text = ""
            Button41.Text = ""
            Button42.Text = "€"
            Button43.Text = "|"
            Button44.Text = "\"
            Button31.Text = "¤"

            Button46.Text = "ß"
            Button47.Text = ""
            Button48.Text = "Ł"
            Button49.Text = "ł"
            Button50.Text = ""
            Button51.Text = ""
            Button52.Text = "]"
            Button53.Text = "["
            Button54.Text = ""
            Button55.Text = ""
            Button56.Text = ""

            Button61.Text = ""
            Button62.Text = ""
            Button63.Text = ""
            Button64.Text = "§"
            Button65.Text = "}"
            Button66.Text = "{"
            Button67.Text = "@"
            Button68.Text = ""
            Button69.Text = ""
            Button70.Text = ""
            Button71.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Caps Lock does not touch chkShiftCtrl, so unlike Shift or AltGr it stays on after a key
    ''' press. A key press only drops it if chkShiftCtrl was already checked.
    ''' </summary>
    Private Sub chkCapsLock_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCapsLock.CheckedChanged
        If chkCapsLock.Checked = True Then Layer(1) Else Layer(2)
    End Sub


    Private Sub frmTipkovnicaFunk_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Closes the port only when the RFIDcitac setting is "1"; see CloseMySerialPort.
        CloseMySerialPort()
    End Sub


    Private Sub frmTipkovnicaFunk_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Escape is a cancel path: mbCancel True makes ABC return Nothing.
        If e.KeyCode = Windows.Forms.Keys.Escape Then
            mbCancel = True
            Me.Close()
        End If
    End Sub

    Private Sub frmTipkovnicaFunk_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' With the NacinRada setting at "0", labels, buttons and checkboxes on the form, and every
        ' control one level inside each GroupBox, get the MidnightBlue color scheme. Controls
        ' nested deeper are not reached. The members are late-bound because the loop variables are
        ' typed Object.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            Me.BackColor = Color.LightSteelBlue
            For Each c As Object In Me.Controls
                If TypeOf c Is Windows.Forms.Label Or TypeOf c Is Windows.Forms.Button Or TypeOf c Is Windows.Forms.CheckBox Then
                    c.forecolor = Color.MidnightBlue
                    c.backcolor = Color.Transparent
                ElseIf TypeOf c Is Windows.Forms.GroupBox Then
                    c.forecolor = Color.MidnightBlue

                    For Each c1 As Object In c.controls
                        c1.backcolor = Color.Transparent
                        c1.forecolor = Color.MidnightBlue
                    Next

                End If
            Next
        End If

        ' The keyboard opens on layer 1 (capitals and shifted symbols) with no modifier box
        ' checked.
        Layer(1)

        TextBox1.SelectAll()

        ' The reader port is opened only when RFIDcitac is "1". The baud rate is 9600 when
        ' RFIDColumbus is "0" and 115200 otherwise, and the port name comes from RFIDCOM.
        ' OpenMySerialPort shows its own message for a failed Open, so these handlers catch only
        ' errors raised before that point.
        If GetSetting(myEXEname, "Param", "RFIDcitac", "0") = "1" Then
            If (GetSetting(myEXEname, "Param", "RFIDColumbus", "0") = "0") Then
                Try
                    OpenMySerialPort(GetSetting(myEXEname, "Param", "RFIDCOM", ""), 9600)
                Catch ex As Exception
                    moj_msgbox(ex.Message, My.Resources.Greška_pri_otvaranju_COM_porta, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                End Try
            Else
                Try
                    OpenMySerialPort(GetSetting(myEXEname, "Param", "RFIDCOM", ""), 115200)
                Catch ex As Exception
                    moj_msgbox(ex.Message, My.Resources.Greška_pri_otvaranju_COM_porta, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' AltGr checks the one-shot flag so the next key press returns to layer 2. Unchecking it goes
    ''' to layer 1 rather than layer 2.
    ''' </summary>
    Private Sub chkAltGr_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAltGr.CheckedChanged
        If chkAltGr.Checked Then
            chkShiftCtrl.Checked = True
            Layer(3)
        Else
            chkShiftCtrl.Checked = False
            Layer(1)
        End If

    End Sub


    ''' <summary>
    ''' Cancel button: same effect as Escape.
    ''' </summary>
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        mbCancel = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows the keyboard modally and returns what was entered. The result is TextBox1's text, with
    ''' "0" prepended when chkSlobodniNaziv is checked, or Nothing after a cancel. The shortcut
    ''' buttons put their own prefix into the text and uncheck chkSlobodniNaziv, so the caller can
    ''' tell the source from the first character. For example, customer 57 gives "157" and free text
    ''' "abc" with the box checked gives "0abc". The call blocks until the form closes.
    ''' </summary>
    Public Function ABC(Optional ByVal PasswordCh As Boolean = False, Optional ByVal mZaVan As Boolean = True, Optional ByVal mDostava As Boolean = True, Optional ByVal mNaDvaTanjura As Boolean = True, Optional ByVal mVelikiTextBox As Boolean = False, Optional ByVal mKupac As Boolean = False, Optional ByVal mOperater As Boolean = False, Optional ByVal mPredefPoruke As Boolean = False, Optional ByVal mAdresaDostave As Boolean = False) As String

        VelikiTextBox = mVelikiTextBox

        ' PasswordChar is only ever set here, never cleared.
        If PasswordCh Then TextBox1.PasswordChar = "*"
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then Me.BackColor = Color.LightSteelBlue

        ' Each shortcut button is visible only when its matching parameter is True; all default to
        ' hidden.
        If mKupac = False Then btnKupac.Visible = False Else btnKupac.Visible = True
        If mOperater = False Then btnOperater.Visible = False Else btnOperater.Visible = True
        If mPredefPoruke = False Then btnPredefPoruke.Visible = False Else btnPredefPoruke.Visible = True
        If mAdresaDostave = False Then btnAdresaDostave.Visible = False Else btnAdresaDostave.Visible = True


        ' In the tall layout, gb1 ends at 6 + 259 = 265 and gb2 starts at 271, leaving a 6-pixel
        ' gap. The short layout puts gb2 at 6 + 70 = 76 directly under gb1. The 195-pixel
        ' difference (271 − 76, and 567 − 372 for gb3) matches the change in form height, 703 −
        ' 508.
        If VelikiTextBox Then
            Me.Width = 823
            Me.Height = 703

            TextBox1.Multiline = True
            TextBox1.Width = 644
            TextBox1.Height = 226
            TextBox1.Location = New Point(141, 19)

            gb1.Width = 797
            gb1.Height = 259
            gb1.Location = New Point(12, 6)

            gb2.Location = New Point(12, 271)
            gb3.Location = New Point(12, 567)

            ' A multiline box cannot end input with the Enter key (TextBox1_KeyDown ignores it in
            ' this mode), so btnEnter is shown to insert line breaks instead.
            btnEnter.Visible = True

        Else
            Me.Width = 823
            Me.Height = 508

            TextBox1.Multiline = False
            TextBox1.Width = 644
            TextBox1.Height = 31
            TextBox1.Location = New Point(141, 19)

            gb1.Width = 797
            gb1.Height = 70
            gb1.Location = New Point(12, 6)

            gb2.Location = New Point(12, 76)
            gb3.Location = New Point(12, 372)

            btnEnter.Visible = False
        End If

        Try
            ' ShowDialog blocks until some handler calls Me.Close. Any exception from the dialog
            ' is swallowed, and the result is still built from mbCancel and TextBox1.
            Me.ShowDialog()
            My.Application.DoEvents()
        Catch ex As Exception

        End Try

        ' The "0" prefix is added only when chkSlobodniNaziv is checked. In that case the text
        ' came from typing or the reader, because the shortcut buttons uncheck it before closing.
        If mbCancel = False Then
            If chkSlobodniNaziv.Checked = True Then
                ABC = "0" & TextBox1.Text
            Else
                ABC = TextBox1.Text
            End If
        Else
            ABC = Nothing
        End If
        Me.Close()
    End Function


    Private Sub TextBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.Click

    End Sub

    Private Sub TextBox1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.Enter

    End Sub

    Private Sub TextBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.GotFocus
    End Sub

    Private Sub TextBox1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        ' Enter accepts the input only in the single-line layout; in the multiline layout the key
        ' is left to the TextBox.
        If e.KeyCode = Windows.Forms.Keys.Enter And Not VelikiTextBox Then
            mbCancel = False
            Me.Close()
        End If
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub

    ''' <summary>
    ''' Each character key appends its current caption. If the one-shot flag chkShiftCtrl is set,
    ''' Layer(2) then clears every modifier box and restores lower case. For example, Shift then
    ''' Button24 appends "!" and the next press gives "1".
    ''' </summary>
    Private Sub Button24_Click(sender As System.Object, e As System.EventArgs) Handles Button24.Click
        TextBox1.Text = TextBox1.Text & Button24.Text
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub

    Private Sub Button25_Click(sender As System.Object, e As System.EventArgs) Handles Button25.Click
        TextBox1.Text = TextBox1.Text & Button25.Text
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub

    Private Sub Button23_Click(sender As System.Object, e As System.EventArgs) Handles Button23.Click
        TextBox1.Text = TextBox1.Text & Button23.Text
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub

    Private Sub Button22_Click(sender As System.Object, e As System.EventArgs) Handles Button22.Click
        TextBox1.Text = TextBox1.Text & Button22.Text
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub

    Private Sub Button21_Click(sender As System.Object, e As System.EventArgs) Handles Button21.Click
        TextBox1.Text = TextBox1.Text & Button21.Text
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub

    Private Sub Button20_Click(sender As System.Object, e As System.EventArgs) Handles Button20.Click
        TextBox1.Text = TextBox1.Text & Button20.Text
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub

    Private Sub Button19_Click(sender As System.Object, e As System.EventArgs) Handles Button19.Click
        ' Undoes the "&&" doubling in the layer-1 caption so a single "&" is appended.
        TextBox1.Text = TextBox1.Text & Replace(Button19.Text, "&&", "&")
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub

    Private Sub Button18_Click(sender As System.Object, e As System.EventArgs) Handles Button18.Click
        TextBox1.Text = TextBox1.Text & Button18.Text
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub

    Private Sub Button17_Click(sender As System.Object, e As System.EventArgs) Handles Button17.Click
        TextBox1.Text = TextBox1.Text & Button17.Text
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub

    Private Sub Button16_Click(sender As System.Object, e As System.EventArgs) Handles Button16.Click
        TextBox1.Text = TextBox1.Text & Button16.Text
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub

    Private Sub Button15_Click(sender As System.Object, e As System.EventArgs) Handles Button15.Click
        TextBox1.Text = TextBox1.Text & Button15.Text
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub

    Private Sub Button14_Click(sender As System.Object, e As System.EventArgs) Handles Button14.Click
        TextBox1.Text = TextBox1.Text & Button14.Text
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub

    Private Sub Button29_Click(sender As System.Object, e As System.EventArgs) Handles Button29.Click
        TextBox1.Text = TextBox1.Text & Button29.Text
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub


    Private Sub Button44_Click(sender As System.Object, e As System.EventArgs) Handles Button44.Click
        TextBox1.Text = TextBox1.Text & Button44.Text
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub

    Private Sub Button43_Click(sender As System.Object, e As System.EventArgs) Handles Button43.Click
        TextBox1.Text = TextBox1.Text & Button43.Text
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub

    Private Sub Button42_Click(sender As System.Object, e As System.EventArgs) Handles Button42.Click
        TextBox1.Text = TextBox1.Text & Button42.Text
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub

    Private Sub Button41_Click(sender As System.Object, e As System.EventArgs) Handles Button41.Click
        TextBox1.Text = TextBox1.Text & Button41.Text
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub

    Private Sub Button40_Click(sender As System.Object, e As System.EventArgs) Handles Button40.Click
        TextBox1.Text = TextBox1.Text & Button40.Text
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub

    Private Sub Button39_Click(sender As System.Object, e As System.EventArgs) Handles Button39.Click
        TextBox1.Text = TextBox1.Text & Button39.Text
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub

    Private Sub Button38_Click(sender As System.Object, e As System.EventArgs) Handles Button38.Click
        TextBox1.Text = TextBox1.Text & Button38.Text
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub

    Private Sub Button37_Click(sender As System.Object, e As System.EventArgs) Handles Button37.Click
        TextBox1.Text = TextBox1.Text & Button37.Text
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub

    Private Sub Button36_Click(sender As System.Object, e As System.EventArgs) Handles Button36.Click
        TextBox1.Text = TextBox1.Text & Button36.Text
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub

    Private Sub Button35_Click(sender As System.Object, e As System.EventArgs) Handles Button35.Click
        TextBox1.Text = TextBox1.Text & Button35.Text
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub

    Private Sub Button34_Click(sender As System.Object, e As System.EventArgs) Handles Button34.Click
        TextBox1.Text = TextBox1.Text & Button34.Text
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub

    Private Sub Button33_Click(sender As System.Object, e As System.EventArgs) Handles Button33.Click
        TextBox1.Text = TextBox1.Text & Button33.Text
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub


    Private Sub Button56_Click(sender As System.Object, e As System.EventArgs) Handles Button56.Click
        TextBox1.Text = TextBox1.Text & Button56.Text
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub

    Private Sub Button75_Click(sender As System.Object, e As System.EventArgs) Handles Button75.Click
        ' The space bar appends a space whatever the layer, but like the other keys it still ends
        ' a one-shot modifier.
        TextBox1.Text = TextBox1.Text & " "
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub

    Private Sub Button55_Click(sender As System.Object, e As System.EventArgs) Handles Button55.Click
        TextBox1.Text = TextBox1.Text & Button55.Text
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub

    Private Sub Button54_Click(sender As System.Object, e As System.EventArgs) Handles Button54.Click
        TextBox1.Text = TextBox1.Text & Button54.Text
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub

    Private Sub Button53_Click(sender As System.Object, e As System.EventArgs) Handles Button53.Click
        TextBox1.Text = TextBox1.Text & Button53.Text
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub

    Private Sub Button52_Click(sender As System.Object, e As System.EventArgs) Handles Button52.Click
        TextBox1.Text = TextBox1.Text & Button52.Text
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub

    Private Sub Button51_Click(sender As System.Object, e As System.EventArgs) Handles Button51.Click
        TextBox1.Text = TextBox1.Text & Button51.Text
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub

    Private Sub Button50_Click(sender As System.Object, e As System.EventArgs) Handles Button50.Click
        TextBox1.Text = TextBox1.Text & Button50.Text
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub

    Private Sub Button49_Click(sender As System.Object, e As System.EventArgs) Handles Button49.Click
        TextBox1.Text = TextBox1.Text & Button49.Text
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub

    Private Sub Button48_Click(sender As System.Object, e As System.EventArgs) Handles Button48.Click
        TextBox1.Text = TextBox1.Text & Button48.Text
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub

    Private Sub Button47_Click(sender As System.Object, e As System.EventArgs) Handles Button47.Click
        TextBox1.Text = TextBox1.Text & Button47.Text
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub

    Private Sub Button46_Click(sender As System.Object, e As System.EventArgs) Handles Button46.Click
        TextBox1.Text = TextBox1.Text & Button46.Text
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub

    Private Sub Button31_Click(sender As System.Object, e As System.EventArgs) Handles Button31.Click
        TextBox1.Text = TextBox1.Text & Button31.Text
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub
    Private Sub Button71_Click(sender As System.Object, e As System.EventArgs) Handles Button71.Click
        TextBox1.Text = TextBox1.Text & Button71.Text
        If chkShiftCtrl.Checked = True Then Layer(2)


    End Sub

    Private Sub Button70_Click(sender As System.Object, e As System.EventArgs) Handles Button70.Click
        TextBox1.Text = TextBox1.Text & Button70.Text
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub

    Private Sub Button69_Click(sender As System.Object, e As System.EventArgs) Handles Button69.Click
        TextBox1.Text = TextBox1.Text & Button69.Text
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub

    Private Sub Button68_Click(sender As System.Object, e As System.EventArgs) Handles Button68.Click
        TextBox1.Text = TextBox1.Text & Button68.Text
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub

    Private Sub Button67_Click(sender As System.Object, e As System.EventArgs) Handles Button67.Click
        TextBox1.Text = TextBox1.Text & Button67.Text
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub

    Private Sub Button66_Click(sender As System.Object, e As System.EventArgs) Handles Button66.Click
        TextBox1.Text = TextBox1.Text & Button66.Text
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub

    Private Sub Button65_Click(sender As System.Object, e As System.EventArgs) Handles Button65.Click
        TextBox1.Text = TextBox1.Text & Button65.Text
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub

    Private Sub Button64_Click(sender As System.Object, e As System.EventArgs) Handles Button64.Click
        TextBox1.Text = TextBox1.Text & Button64.Text
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub

    Private Sub Button63_Click(sender As System.Object, e As System.EventArgs) Handles Button63.Click
        TextBox1.Text = TextBox1.Text & Button63.Text
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub

    Private Sub Button62_Click(sender As System.Object, e As System.EventArgs) Handles Button62.Click
        TextBox1.Text = TextBox1.Text & Button62.Text
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub

    Private Sub Button61_Click(sender As System.Object, e As System.EventArgs) Handles Button61.Click
        TextBox1.Text = TextBox1.Text & Button61.Text
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub
    ''' <summary>
    ''' Either Shift box being checked selects layer 1 and arms the one-shot flag. With both
    ''' unchecked the keys go back to layer 2.
    ''' </summary>
    Private Sub chkShiftLijevi_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkShiftLijevi.CheckedChanged

        If chkShiftLijevi.Checked Or chkShiftDesni.Checked Then
            chkShiftCtrl.Checked = True
            Layer(1)
        Else
            Layer(2)
        End If
    End Sub

    Private Sub chkShiftDesni_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkShiftDesni.CheckedChanged

        If chkShiftDesni.Checked Or chkShiftLijevi.Checked Then
            chkShiftCtrl.Checked = True
            Layer(1)
        Else
            chkShiftCtrl.Checked = False
            Layer(2)
        End If
    End Sub


    ''' <summary>
    ''' The state of chkShiftCtrl follows chkAltGr here, not this box.
    ''' </summary>
    Private Sub chkCtrlLijevi_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkCtrlLijevi.CheckedChanged
        If chkAltGr.Checked Then
            chkShiftCtrl.Checked = True
        Else
            chkShiftCtrl.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Backspace: removes the last character, for example "abc" becomes "ab". Text of length 0 or 1
    ''' is simply cleared, so an empty box stays empty.
    ''' </summary>
    Private Sub Button26_Click(sender As System.Object, e As System.EventArgs) Handles Button26.Click

        If Len(TextBox1.Text) > 1 Then
            TextBox1.Text = Mid(TextBox1.Text, 1, Len(TextBox1.Text) - 1)
        Else
            TextBox1.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Same rule as chkCtrlLijevi: chkShiftCtrl mirrors chkAltGr.
    ''' </summary>
    Private Sub chkAlt_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkAlt.CheckedChanged
        If chkAltGr.Checked Then
            chkShiftCtrl.Checked = True
        Else
            chkShiftCtrl.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' OK button: accepts the current text.
    ''' </summary>
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        mbCancel = False
        Me.Close()
    End Sub

#Region "COM reading"

    ' Individual functions to 
    ' - open COM Port
    ' - close COM Port
    ' - asynchronously process input and probably signal main program that input is available
    ' - process input from the main program (asynchronously processed data)

    Public Sub OpenMySerialPort(ByVal portname As String, ByVal portspeed As Integer)
        ' If already open then close, for a port change
        If COMPort.IsOpen Then
            ' Disable RTS and DTR 
            COMPort.RtsEnable = False
            COMPort.DtrEnable = False

            ' Close the COM Port
            COMPort.Close()

            ' Let the system process
            System.Windows.Forms.Application.DoEvents()
            ' Waits 200 ms after closing before the port is renamed and reopened at the new speed.
            System.Threading.Thread.Sleep(200)
        End If

        ' Set port name and speed
        COMPort.PortName = portname
        ' PortName and BaudRate are set while the port is closed: either it was never open, or the
        ' block above just closed it.
        COMPort.BaudRate = portspeed

        ' Set a few default values
        ' Note that most of the other defaults work well
        COMPort.WriteTimeout = 2000
        ' A ReadLine that gets no line terminator within 2000 ms throws, and SerialInput swallows
        ' that exception.
        COMPort.ReadTimeout = 2000

        ' When RFIDColumbus is "0", ReadLine ends lines at a carriage return. Otherwise NewLine
        ' keeps its current value, which is the SerialPort default line feed unless an earlier
        ' call set CR on this same instance.
        If GetSetting(myEXEname, "Param", "RFIDColumbus", "0") = "0" Then COMPort.NewLine = vbCr

        ' Now open the COM port
        Try
            ' A failed Open is reported here and not rethrown, so the caller's Try sees no
            ' exception. The IsOpen check below then skips the RTS, DTR and break setup.
            COMPort.Open()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' Check that it opened
        If COMPort.IsOpen Then
            ' Enable RTS and DTR 
            COMPort.RtsEnable = True
            ' RTS and DTR are raised only after a successful Open.
            COMPort.DtrEnable = True

            ' Send a break to the reader
            COMPort.BreakState = True
            ' The break lasts about one character time plus 2 ms, and the Double is rounded to
            ' whole milliseconds. At 9600 baud 11000 / 9600 + 2 ≈ 3.15, giving 3 ms; at 115200 it
            ' is ≈ 2.10, giving 2 ms.
            System.Threading.Thread.Sleep(11000 / COMPort.BaudRate + 2)     ' Port is 11 data bits per character and we need at least to fit one character    BreakState
            COMPort.BreakState = False
        End If
    End Sub


    ''' <summary>
    ''' Uses the same RFIDcitac test as Load, so the port is closed only in the mode where it may
    ''' have been opened.
    ''' </summary>
    Public Sub CloseMySerialPort()
        If GetSetting(myEXEname, "Param", "RFIDcitac", "0") = "1" Then
            ' Check that it is open
            If COMPort.IsOpen Then
                ' Close it
                COMPort.Close()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Runs on the serial port's event thread, not the UI thread. ReadLine blocks there until a
    ''' full line arrives, and BeginInvoke hands the line to ProcessSerialData on the form's thread,
    ''' where touching TextBox1 and calling Close is allowed. Any exception, a read timeout
    ''' included, is dropped, and that line never reaches the form.
    ''' </summary>
    Public Sub SerialInput(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles COMPort.DataReceived
        Try
            Me.BeginInvoke(New StringSubPointer(AddressOf ProcessSerialData), COMPort.ReadLine)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Turns one received line into the dialog's result and closes the form with mbCancel False, so
    ''' ABC returns the text. The "0" prefix still applies if chkSlobodniNaziv is checked.
    ''' </summary>
    Public Sub ProcessSerialData(ByVal Buffer As String)
        Dim i As Integer
        ' Some code to process the data coming in from the COM port
        ' This is executed through the "BeginInvoke" command in the SerialInput (asynchronous data input)

        ' The incoming data is in the form of 
        ' 02    EVT_OC_READ_<10>  <CR> <03>
        '       Hex Evt  Ser #          End of String

        If Mid(Buffer, InStr(Buffer, Chr(2)) + 1, 12) = "EVT_OC_READ_" Then
            ' InStr returns 0 when there is no Chr(2), so the test then starts at the first
            ' character. For Chr(2) & "EVT_OC_READ_" & "0123456789", InStr gives 1, Mid(…, 2, 12)
            ' matches, and Mid(…, 14, 10) takes "0123456789". The beep frequency and length come
            ' from settings, defaulting to 1000 Hz for 200 ms.
            System.Console.Beep(GetSetting(myEXEname, "Param", "FrekvancijaZvukaRFID", "1000"), GetSetting(myEXEname, "Param", "DuzinaZvukaRFID", "200"))
            TextBox1.Text = Mid(Buffer, InStr(Buffer, Chr(2)) + 13, 10)
            mbCancel = False
            Me.Close()
        Else
            ' Any other line is used from the character after its first Chr(2). For "AB" & Chr(2)
            ' & "123", i is 3 and Mid(Buffer, 4, 3) gives "123". A line with no Chr(2) is used
            ' unchanged.
            For i = 1 To Len(Buffer)
                If Asc(Mid(Buffer, i, 1)) = 2 Then
                    Buffer = Mid(Buffer, i + 1, Len(Buffer) - i)
                    Exit For
                End If
            Next i

            TextBox1.Text = Buffer
            mbCancel = False
            Me.Close()
        End If
    End Sub

#End Region


    Private Sub btnEnter_Click(sender As System.Object, e As System.EventArgs) Handles btnEnter.Click
        ' Only visible in the multiline layout; appends a CR LF pair, which that mode needs to
        ' show a line break.
        TextBox1.Text = TextBox1.Text & vbCrLf
        If chkShiftCtrl.Checked = True Then Layer(2)
    End Sub

    ''' <summary>
    ''' A return of 0 means nothing was chosen; the box is cleared and the keyboard stays open.
    ''' Otherwise the dialog closes with "1" followed by the number.
    ''' </summary>
    Private Sub btnKupac_Click(sender As System.Object, e As System.EventArgs) Handles btnKupac.Click
        Dim kupac As Long = 0
        kupac = frmFindKupac.FindKupac(False, False)
        If kupac = 0 Then
            TextBox1.Clear()
            TextBox1.Focus()
        Else
            TextBox1.Text = "1" & kupac
            chkSlobodniNaziv.Checked = False
            mbCancel = False
            Me.Close()
        End If
    End Sub

    Private Sub btnOperater_Click(sender As System.Object, e As System.EventArgs) Handles btnOperater.Click
        Dim oper As Long = 0

        oper = frmFindOper.FindOperateri
        ' Here -1, not 0, means nothing was chosen, so operator 0 is a valid pick and gives "20".
        If oper = -1 Then
            TextBox1.Clear()
            TextBox1.Focus()
        Else
            TextBox1.Text = "2" & oper
            chkSlobodniNaziv.Checked = False
            mbCancel = False
            Me.Close()
        End If
    End Sub

    Private Sub CheckBox8_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox8.CheckedChanged

    End Sub

    Private Sub CheckBox7_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox7.CheckedChanged

    End Sub

    Private Sub CheckBox4_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox4.CheckedChanged

    End Sub

    Private Sub btnPredefPoruke_Click(sender As System.Object, e As System.EventArgs) Handles btnPredefPoruke.Click
        Dim sPorukaIme As String = ""

        sPorukaIme = frmPredefPoruke.FindPoruka(99)
        ' Comparing a String to Nothing with = is also True for an empty string, so an empty name
        ' counts as no choice. A chosen name closes the dialog with "3" in front.
        If sPorukaIme = Nothing Then
            TextBox1.Clear()
            TextBox1.Focus()
        Else
            TextBox1.Text = "3" & sPorukaIme
            chkSlobodniNaziv.Checked = False
            mbCancel = False
            Me.Close()
        End If
    End Sub

    Private Sub btnAdresaDostave_Click(sender As System.Object, e As System.EventArgs) Handles btnAdresaDostave.Click
        Dim adresa As String = Nothing

        adresa = frmFindAdresarDostava.FindAdresarDostava

        ' As with the messages, Nothing or an empty string leaves the keyboard open. Any other
        ' address closes the dialog with "4" in front.
        If adresa = Nothing Then
            TextBox1.Clear()
            TextBox1.Focus()
        Else
            TextBox1.Text = "4" & adresa
            chkSlobodniNaziv.Checked = False
            mbCancel = False
            Me.Close()
        End If
    End Sub
End Class
