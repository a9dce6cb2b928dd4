<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBrzeTipke_1024
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlTipke = New System.Windows.Forms.Panel()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.RadioButton6 = New System.Windows.Forms.RadioButton()
        Me.RadioButton7 = New System.Windows.Forms.RadioButton()
        Me.RadioButton8 = New System.Windows.Forms.RadioButton()
        Me.RadioButton9 = New System.Windows.Forms.RadioButton()
        Me.RadioButton10 = New System.Windows.Forms.RadioButton()
        Me.RadioButton11 = New System.Windows.Forms.RadioButton()
        Me.RadioButton12 = New System.Windows.Forms.RadioButton()
        Me.RadioButton13 = New System.Windows.Forms.RadioButton()
        Me.RadioButton14 = New System.Windows.Forms.RadioButton()
        Me.RadioButton15 = New System.Windows.Forms.RadioButton()
        Me.RadioButton16 = New System.Windows.Forms.RadioButton()
        Me.RadioButton17 = New System.Windows.Forms.RadioButton()
        Me.RadioButton18 = New System.Windows.Forms.RadioButton()
        Me.RadioButton19 = New System.Windows.Forms.RadioButton()
        Me.RadioButton20 = New System.Windows.Forms.RadioButton()
        Me.RadioButton21 = New System.Windows.Forms.RadioButton()
        Me.RadioButton22 = New System.Windows.Forms.RadioButton()
        Me.RadioButton23 = New System.Windows.Forms.RadioButton()
        Me.RadioButton24 = New System.Windows.Forms.RadioButton()
        Me.RadioButton25 = New System.Windows.Forms.RadioButton()
        Me.RadioButton26 = New System.Windows.Forms.RadioButton()
        Me.RadioButton27 = New System.Windows.Forms.RadioButton()
        Me.RadioButton28 = New System.Windows.Forms.RadioButton()
        Me.RadioButton29 = New System.Windows.Forms.RadioButton()
        Me.RadioButton30 = New System.Windows.Forms.RadioButton()
        Me.RadioButton31 = New System.Windows.Forms.RadioButton()
        Me.RadioButton32 = New System.Windows.Forms.RadioButton()
        Me.RadioButton33 = New System.Windows.Forms.RadioButton()
        Me.RadioButton34 = New System.Windows.Forms.RadioButton()
        Me.RadioButton35 = New System.Windows.Forms.RadioButton()
        Me.RadioButton36 = New System.Windows.Forms.RadioButton()
        Me.RadioButton37 = New System.Windows.Forms.RadioButton()
        Me.RadioButton38 = New System.Windows.Forms.RadioButton()
        Me.RadioButton39 = New System.Windows.Forms.RadioButton()
        Me.RadioButton40 = New System.Windows.Forms.RadioButton()
        Me.RadioButton41 = New System.Windows.Forms.RadioButton()
        Me.RadioButton42 = New System.Windows.Forms.RadioButton()
        Me.RadioButton43 = New System.Windows.Forms.RadioButton()
        Me.RadioButton44 = New System.Windows.Forms.RadioButton()
        Me.RadioButton45 = New System.Windows.Forms.RadioButton()
        Me.RadioButton46 = New System.Windows.Forms.RadioButton()
        Me.RadioButton47 = New System.Windows.Forms.RadioButton()
        Me.RadioButton48 = New System.Windows.Forms.RadioButton()
        Me.RadioButton49 = New System.Windows.Forms.RadioButton()
        Me.RadioButton50 = New System.Windows.Forms.RadioButton()
        Me.RadioButton51 = New System.Windows.Forms.RadioButton()
        Me.RadioButton52 = New System.Windows.Forms.RadioButton()
        Me.RadioButton53 = New System.Windows.Forms.RadioButton()
        Me.RadioButton54 = New System.Windows.Forms.RadioButton()
        Me.RadioButton55 = New System.Windows.Forms.RadioButton()
        Me.RadioButton56 = New System.Windows.Forms.RadioButton()
        Me.RadioButton57 = New System.Windows.Forms.RadioButton()
        Me.RadioButton58 = New System.Windows.Forms.RadioButton()
        Me.RadioButton59 = New System.Windows.Forms.RadioButton()
        Me.RadioButton60 = New System.Windows.Forms.RadioButton()
        Me.RadioButton61 = New System.Windows.Forms.RadioButton()
        Me.RadioButton62 = New System.Windows.Forms.RadioButton()
        Me.RadioButton63 = New System.Windows.Forms.RadioButton()
        Me.RadioButton64 = New System.Windows.Forms.RadioButton()
        Me.RadioButton65 = New System.Windows.Forms.RadioButton()
        Me.RadioButton66 = New System.Windows.Forms.RadioButton()
        Me.RadioButton67 = New System.Windows.Forms.RadioButton()
        Me.RadioButton68 = New System.Windows.Forms.RadioButton()
        Me.RadioButton69 = New System.Windows.Forms.RadioButton()
        Me.RadioButton70 = New System.Windows.Forms.RadioButton()
        Me.RadioButton71 = New System.Windows.Forms.RadioButton()
        Me.RadioButton72 = New System.Windows.Forms.RadioButton()
        Me.RadioButton73 = New System.Windows.Forms.RadioButton()
        Me.RadioButton74 = New System.Windows.Forms.RadioButton()
        Me.RadioButton75 = New System.Windows.Forms.RadioButton()
        Me.RadioButton76 = New System.Windows.Forms.RadioButton()
        Me.RadioButton77 = New System.Windows.Forms.RadioButton()
        Me.RadioButton78 = New System.Windows.Forms.RadioButton()
        Me.RadioButton79 = New System.Windows.Forms.RadioButton()
        Me.RadioButton80 = New System.Windows.Forms.RadioButton()
        Me.RadioButton81 = New System.Windows.Forms.RadioButton()
        Me.RadioButton82 = New System.Windows.Forms.RadioButton()
        Me.RadioButton83 = New System.Windows.Forms.RadioButton()
        Me.RadioButton84 = New System.Windows.Forms.RadioButton()
        Me.RadioButton85 = New System.Windows.Forms.RadioButton()
        Me.RadioButton86 = New System.Windows.Forms.RadioButton()
        Me.RadioButton87 = New System.Windows.Forms.RadioButton()
        Me.RadioButton88 = New System.Windows.Forms.RadioButton()
        Me.RadioButton89 = New System.Windows.Forms.RadioButton()
        Me.RadioButton90 = New System.Windows.Forms.RadioButton()
        Me.RadioButton91 = New System.Windows.Forms.RadioButton()
        Me.RadioButton92 = New System.Windows.Forms.RadioButton()
        Me.RadioButton93 = New System.Windows.Forms.RadioButton()
        Me.RadioButton94 = New System.Windows.Forms.RadioButton()
        Me.RadioButton95 = New System.Windows.Forms.RadioButton()
        Me.RadioButton96 = New System.Windows.Forms.RadioButton()
        Me.RadioButton97 = New System.Windows.Forms.RadioButton()
        Me.RadioButton98 = New System.Windows.Forms.RadioButton()
        Me.RadioButton99 = New System.Windows.Forms.RadioButton()
        Me.RadioButton100 = New System.Windows.Forms.RadioButton()
        Me.RadioButton101 = New System.Windows.Forms.RadioButton()
        Me.RadioButton102 = New System.Windows.Forms.RadioButton()
        Me.RadioButton103 = New System.Windows.Forms.RadioButton()
        Me.RadioButton104 = New System.Windows.Forms.RadioButton()
        Me.RadioButton105 = New System.Windows.Forms.RadioButton()
        Me.RadioButton106 = New System.Windows.Forms.RadioButton()
        Me.RadioButton107 = New System.Windows.Forms.RadioButton()
        Me.RadioButton108 = New System.Windows.Forms.RadioButton()
        Me.RadioButton109 = New System.Windows.Forms.RadioButton()
        Me.RadioButton110 = New System.Windows.Forms.RadioButton()
        Me.RadioButton111 = New System.Windows.Forms.RadioButton()
        Me.RadioButton112 = New System.Windows.Forms.RadioButton()
        Me.RadioButton113 = New System.Windows.Forms.RadioButton()
        Me.RadioButton114 = New System.Windows.Forms.RadioButton()
        Me.RadioButton115 = New System.Windows.Forms.RadioButton()
        Me.RadioButton116 = New System.Windows.Forms.RadioButton()
        Me.RadioButton117 = New System.Windows.Forms.RadioButton()
        Me.RadioButton118 = New System.Windows.Forms.RadioButton()
        Me.RadioButton119 = New System.Windows.Forms.RadioButton()
        Me.RadioButton120 = New System.Windows.Forms.RadioButton()
        Me.RadioButton121 = New System.Windows.Forms.RadioButton()
        Me.RadioButton122 = New System.Windows.Forms.RadioButton()
        Me.RadioButton123 = New System.Windows.Forms.RadioButton()
        Me.RadioButton124 = New System.Windows.Forms.RadioButton()
        Me.RadioButton125 = New System.Windows.Forms.RadioButton()
        Me.RadioButton126 = New System.Windows.Forms.RadioButton()
        Me.RadioButton127 = New System.Windows.Forms.RadioButton()
        Me.RadioButton128 = New System.Windows.Forms.RadioButton()
        Me.RadioButton129 = New System.Windows.Forms.RadioButton()
        Me.RadioButton130 = New System.Windows.Forms.RadioButton()
        Me.RadioButton131 = New System.Windows.Forms.RadioButton()
        Me.RadioButton132 = New System.Windows.Forms.RadioButton()
        Me.RadioButton133 = New System.Windows.Forms.RadioButton()
        Me.RadioButton134 = New System.Windows.Forms.RadioButton()
        Me.RadioButton135 = New System.Windows.Forms.RadioButton()
        Me.dgvArtikli = New System.Windows.Forms.DataGridView()
        Me.btnUP = New CButtonLib.CButton()
        Me.btnDown = New CButtonLib.CButton()
        Me.txtPretraga = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.txtTekst = New System.Windows.Forms.TextBox()
        Me.btnABC = New System.Windows.Forms.Button()
        Me.btnBoja = New System.Windows.Forms.Button()
        Me.btn_predef_tipke = New System.Windows.Forms.Button()
        Me.rbLayer1 = New System.Windows.Forms.RadioButton()
        Me.rbLayer2 = New System.Windows.Forms.RadioButton()
        Me.rbLayer3 = New System.Windows.Forms.RadioButton()
        Me.rbLayer4 = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboFunk1 = New System.Windows.Forms.ComboBox()
        Me.btnSpremi = New System.Windows.Forms.Button()
        Me.btnBriši = New System.Windows.Forms.Button()
        Me.btnOdustani = New System.Windows.Forms.Button()
        Me.dlgColor = New System.Windows.Forms.ColorDialog()
        Me.pnlTipke.SuspendLayout()
        CType(Me.dgvArtikli, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlTipke
        '
        Me.pnlTipke.Controls.AddRange(New System.Windows.Forms.Control() {Me.RadioButton1, Me.RadioButton2, Me.RadioButton3, Me.RadioButton4, Me.RadioButton5, Me.RadioButton6, Me.RadioButton7, Me.RadioButton8, Me.RadioButton9, Me.RadioButton10, Me.RadioButton11, Me.RadioButton12, Me.RadioButton13, Me.RadioButton14, Me.RadioButton15, Me.RadioButton16, Me.RadioButton17, Me.RadioButton18, Me.RadioButton19, Me.RadioButton20, Me.RadioButton21, Me.RadioButton22, Me.RadioButton23, Me.RadioButton24, Me.RadioButton25, Me.RadioButton26, Me.RadioButton27, Me.RadioButton28, Me.RadioButton29, Me.RadioButton30, Me.RadioButton31, Me.RadioButton32, Me.RadioButton33, Me.RadioButton34, Me.RadioButton35, Me.RadioButton36, Me.RadioButton37, Me.RadioButton38, Me.RadioButton39, Me.RadioButton40, Me.RadioButton41, Me.RadioButton42, Me.RadioButton43, Me.RadioButton44, Me.RadioButton45, Me.RadioButton46, Me.RadioButton47, Me.RadioButton48, Me.RadioButton49, Me.RadioButton50, Me.RadioButton51, Me.RadioButton52, Me.RadioButton53, Me.RadioButton54, Me.RadioButton55, Me.RadioButton56, Me.RadioButton57, Me.RadioButton58, Me.RadioButton59, Me.RadioButton60, Me.RadioButton61, Me.RadioButton62, Me.RadioButton63, Me.RadioButton64, Me.RadioButton65, Me.RadioButton66, Me.RadioButton67, Me.RadioButton68, Me.RadioButton69, Me.RadioButton70, Me.RadioButton71, Me.RadioButton72, Me.RadioButton73, Me.RadioButton74, Me.RadioButton75, Me.RadioButton76, Me.RadioButton77, Me.RadioButton78, Me.RadioButton79, Me.RadioButton80, Me.RadioButton81, Me.RadioButton82, Me.RadioButton83, Me.RadioButton84, Me.RadioButton85, Me.RadioButton86, Me.RadioButton87, Me.RadioButton88, Me.RadioButton89, Me.RadioButton90, Me.RadioButton91, Me.RadioButton92, Me.RadioButton93, Me.RadioButton94, Me.RadioButton95, Me.RadioButton96, Me.RadioButton97, Me.RadioButton98, Me.RadioButton99, Me.RadioButton100, Me.RadioButton101, Me.RadioButton102, Me.RadioButton103, Me.RadioButton104, Me.RadioButton105, Me.RadioButton106, Me.RadioButton107, Me.RadioButton108, Me.RadioButton109, Me.RadioButton110, Me.RadioButton111, Me.RadioButton112, Me.RadioButton113, Me.RadioButton114, Me.RadioButton115, Me.RadioButton116, Me.RadioButton117, Me.RadioButton118, Me.RadioButton119, Me.RadioButton120, Me.RadioButton121, Me.RadioButton122, Me.RadioButton123, Me.RadioButton124, Me.RadioButton125, Me.RadioButton126, Me.RadioButton127, Me.RadioButton128, Me.RadioButton129, Me.RadioButton130, Me.RadioButton131, Me.RadioButton132, Me.RadioButton133, Me.RadioButton134, Me.RadioButton135})
        Me.pnlTipke.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlTipke.Location = New System.Drawing.Point(5, 5)
        Me.pnlTipke.Name = "pnlTipke"
        Me.pnlTipke.Size = New System.Drawing.Size(1014, 462)
        Me.pnlTipke.TabIndex = 20
        '
        'RadioButton1
        '
        Me.RadioButton1.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton1.Location = New System.Drawing.Point(3, 3)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton2
        '
        Me.RadioButton2.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton2.Location = New System.Drawing.Point(70, 3)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton3
        '
        Me.RadioButton3.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton3.Location = New System.Drawing.Point(137, 3)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton3.TabIndex = 2
        Me.RadioButton3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton4
        '
        Me.RadioButton4.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton4.Location = New System.Drawing.Point(204, 3)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton4.TabIndex = 3
        Me.RadioButton4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton5
        '
        Me.RadioButton5.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton5.Location = New System.Drawing.Point(271, 3)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton5.TabIndex = 4
        Me.RadioButton5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton6
        '
        Me.RadioButton6.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton6.Location = New System.Drawing.Point(338, 3)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton6.TabIndex = 5
        Me.RadioButton6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton7
        '
        Me.RadioButton7.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton7.Location = New System.Drawing.Point(405, 3)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton7.TabIndex = 6
        Me.RadioButton7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton8
        '
        Me.RadioButton8.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton8.Location = New System.Drawing.Point(472, 3)
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton8.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton8.TabIndex = 7
        Me.RadioButton8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton9
        '
        Me.RadioButton9.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton9.Location = New System.Drawing.Point(539, 3)
        Me.RadioButton9.Name = "RadioButton9"
        Me.RadioButton9.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton9.TabIndex = 8
        Me.RadioButton9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton10
        '
        Me.RadioButton10.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton10.Location = New System.Drawing.Point(606, 3)
        Me.RadioButton10.Name = "RadioButton10"
        Me.RadioButton10.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton10.TabIndex = 9
        Me.RadioButton10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton11
        '
        Me.RadioButton11.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton11.Location = New System.Drawing.Point(673, 3)
        Me.RadioButton11.Name = "RadioButton11"
        Me.RadioButton11.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton11.TabIndex = 10
        Me.RadioButton11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton12
        '
        Me.RadioButton12.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton12.Location = New System.Drawing.Point(740, 3)
        Me.RadioButton12.Name = "RadioButton12"
        Me.RadioButton12.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton12.TabIndex = 11
        Me.RadioButton12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton13
        '
        Me.RadioButton13.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton13.Location = New System.Drawing.Point(807, 3)
        Me.RadioButton13.Name = "RadioButton13"
        Me.RadioButton13.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton13.TabIndex = 12
        Me.RadioButton13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton14
        '
        Me.RadioButton14.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton14.Location = New System.Drawing.Point(874, 3)
        Me.RadioButton14.Name = "RadioButton14"
        Me.RadioButton14.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton14.TabIndex = 13
        Me.RadioButton14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton15
        '
        Me.RadioButton15.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton15.Location = New System.Drawing.Point(941, 3)
        Me.RadioButton15.Name = "RadioButton15"
        Me.RadioButton15.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton15.TabIndex = 14
        Me.RadioButton15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton16
        '
        Me.RadioButton16.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton16.Location = New System.Drawing.Point(3, 54)
        Me.RadioButton16.Name = "RadioButton16"
        Me.RadioButton16.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton16.TabIndex = 15
        Me.RadioButton16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton17
        '
        Me.RadioButton17.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton17.Location = New System.Drawing.Point(70, 54)
        Me.RadioButton17.Name = "RadioButton17"
        Me.RadioButton17.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton17.TabIndex = 16
        Me.RadioButton17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton18
        '
        Me.RadioButton18.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton18.Location = New System.Drawing.Point(137, 54)
        Me.RadioButton18.Name = "RadioButton18"
        Me.RadioButton18.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton18.TabIndex = 17
        Me.RadioButton18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton19
        '
        Me.RadioButton19.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton19.Location = New System.Drawing.Point(204, 54)
        Me.RadioButton19.Name = "RadioButton19"
        Me.RadioButton19.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton19.TabIndex = 18
        Me.RadioButton19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton20
        '
        Me.RadioButton20.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton20.Location = New System.Drawing.Point(271, 54)
        Me.RadioButton20.Name = "RadioButton20"
        Me.RadioButton20.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton20.TabIndex = 19
        Me.RadioButton20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton21
        '
        Me.RadioButton21.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton21.Location = New System.Drawing.Point(338, 54)
        Me.RadioButton21.Name = "RadioButton21"
        Me.RadioButton21.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton21.TabIndex = 20
        Me.RadioButton21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton22
        '
        Me.RadioButton22.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton22.Location = New System.Drawing.Point(405, 54)
        Me.RadioButton22.Name = "RadioButton22"
        Me.RadioButton22.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton22.TabIndex = 21
        Me.RadioButton22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton23
        '
        Me.RadioButton23.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton23.Location = New System.Drawing.Point(472, 54)
        Me.RadioButton23.Name = "RadioButton23"
        Me.RadioButton23.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton23.TabIndex = 22
        Me.RadioButton23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton24
        '
        Me.RadioButton24.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton24.Location = New System.Drawing.Point(539, 54)
        Me.RadioButton24.Name = "RadioButton24"
        Me.RadioButton24.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton24.TabIndex = 23
        Me.RadioButton24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton25
        '
        Me.RadioButton25.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton25.Location = New System.Drawing.Point(606, 54)
        Me.RadioButton25.Name = "RadioButton25"
        Me.RadioButton25.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton25.TabIndex = 24
        Me.RadioButton25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton26
        '
        Me.RadioButton26.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton26.Location = New System.Drawing.Point(673, 54)
        Me.RadioButton26.Name = "RadioButton26"
        Me.RadioButton26.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton26.TabIndex = 25
        Me.RadioButton26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton27
        '
        Me.RadioButton27.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton27.Location = New System.Drawing.Point(740, 54)
        Me.RadioButton27.Name = "RadioButton27"
        Me.RadioButton27.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton27.TabIndex = 26
        Me.RadioButton27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton28
        '
        Me.RadioButton28.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton28.Location = New System.Drawing.Point(807, 54)
        Me.RadioButton28.Name = "RadioButton28"
        Me.RadioButton28.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton28.TabIndex = 27
        Me.RadioButton28.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton29
        '
        Me.RadioButton29.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton29.Location = New System.Drawing.Point(874, 54)
        Me.RadioButton29.Name = "RadioButton29"
        Me.RadioButton29.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton29.TabIndex = 28
        Me.RadioButton29.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton30
        '
        Me.RadioButton30.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton30.Location = New System.Drawing.Point(941, 54)
        Me.RadioButton30.Name = "RadioButton30"
        Me.RadioButton30.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton30.TabIndex = 29
        Me.RadioButton30.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton31
        '
        Me.RadioButton31.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton31.Location = New System.Drawing.Point(3, 105)
        Me.RadioButton31.Name = "RadioButton31"
        Me.RadioButton31.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton31.TabIndex = 30
        Me.RadioButton31.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton32
        '
        Me.RadioButton32.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton32.Location = New System.Drawing.Point(70, 105)
        Me.RadioButton32.Name = "RadioButton32"
        Me.RadioButton32.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton32.TabIndex = 31
        Me.RadioButton32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton33
        '
        Me.RadioButton33.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton33.Location = New System.Drawing.Point(137, 105)
        Me.RadioButton33.Name = "RadioButton33"
        Me.RadioButton33.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton33.TabIndex = 32
        Me.RadioButton33.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton34
        '
        Me.RadioButton34.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton34.Location = New System.Drawing.Point(204, 105)
        Me.RadioButton34.Name = "RadioButton34"
        Me.RadioButton34.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton34.TabIndex = 33
        Me.RadioButton34.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton35
        '
        Me.RadioButton35.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton35.Location = New System.Drawing.Point(271, 105)
        Me.RadioButton35.Name = "RadioButton35"
        Me.RadioButton35.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton35.TabIndex = 34
        Me.RadioButton35.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton36
        '
        Me.RadioButton36.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton36.Location = New System.Drawing.Point(338, 105)
        Me.RadioButton36.Name = "RadioButton36"
        Me.RadioButton36.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton36.TabIndex = 35
        Me.RadioButton36.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton37
        '
        Me.RadioButton37.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton37.Location = New System.Drawing.Point(405, 105)
        Me.RadioButton37.Name = "RadioButton37"
        Me.RadioButton37.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton37.TabIndex = 36
        Me.RadioButton37.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton38
        '
        Me.RadioButton38.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton38.Location = New System.Drawing.Point(472, 105)
        Me.RadioButton38.Name = "RadioButton38"
        Me.RadioButton38.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton38.TabIndex = 37
        Me.RadioButton38.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton39
        '
        Me.RadioButton39.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton39.Location = New System.Drawing.Point(539, 105)
        Me.RadioButton39.Name = "RadioButton39"
        Me.RadioButton39.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton39.TabIndex = 38
        Me.RadioButton39.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton40
        '
        Me.RadioButton40.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton40.Location = New System.Drawing.Point(606, 105)
        Me.RadioButton40.Name = "RadioButton40"
        Me.RadioButton40.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton40.TabIndex = 39
        Me.RadioButton40.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton41
        '
        Me.RadioButton41.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton41.Location = New System.Drawing.Point(673, 105)
        Me.RadioButton41.Name = "RadioButton41"
        Me.RadioButton41.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton41.TabIndex = 40
        Me.RadioButton41.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton42
        '
        Me.RadioButton42.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton42.Location = New System.Drawing.Point(740, 105)
        Me.RadioButton42.Name = "RadioButton42"
        Me.RadioButton42.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton42.TabIndex = 41
        Me.RadioButton42.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton43
        '
        Me.RadioButton43.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton43.Location = New System.Drawing.Point(807, 105)
        Me.RadioButton43.Name = "RadioButton43"
        Me.RadioButton43.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton43.TabIndex = 42
        Me.RadioButton43.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton44
        '
        Me.RadioButton44.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton44.Location = New System.Drawing.Point(874, 105)
        Me.RadioButton44.Name = "RadioButton44"
        Me.RadioButton44.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton44.TabIndex = 43
        Me.RadioButton44.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton45
        '
        Me.RadioButton45.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton45.Location = New System.Drawing.Point(941, 105)
        Me.RadioButton45.Name = "RadioButton45"
        Me.RadioButton45.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton45.TabIndex = 44
        Me.RadioButton45.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton46
        '
        Me.RadioButton46.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton46.Location = New System.Drawing.Point(3, 156)
        Me.RadioButton46.Name = "RadioButton46"
        Me.RadioButton46.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton46.TabIndex = 45
        Me.RadioButton46.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton47
        '
        Me.RadioButton47.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton47.Location = New System.Drawing.Point(70, 156)
        Me.RadioButton47.Name = "RadioButton47"
        Me.RadioButton47.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton47.TabIndex = 46
        Me.RadioButton47.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton48
        '
        Me.RadioButton48.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton48.Location = New System.Drawing.Point(137, 156)
        Me.RadioButton48.Name = "RadioButton48"
        Me.RadioButton48.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton48.TabIndex = 47
        Me.RadioButton48.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton49
        '
        Me.RadioButton49.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton49.Location = New System.Drawing.Point(204, 156)
        Me.RadioButton49.Name = "RadioButton49"
        Me.RadioButton49.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton49.TabIndex = 48
        Me.RadioButton49.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton50
        '
        Me.RadioButton50.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton50.Location = New System.Drawing.Point(271, 156)
        Me.RadioButton50.Name = "RadioButton50"
        Me.RadioButton50.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton50.TabIndex = 49
        Me.RadioButton50.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton51
        '
        Me.RadioButton51.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton51.Location = New System.Drawing.Point(338, 156)
        Me.RadioButton51.Name = "RadioButton51"
        Me.RadioButton51.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton51.TabIndex = 50
        Me.RadioButton51.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton52
        '
        Me.RadioButton52.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton52.Location = New System.Drawing.Point(405, 156)
        Me.RadioButton52.Name = "RadioButton52"
        Me.RadioButton52.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton52.TabIndex = 51
        Me.RadioButton52.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton53
        '
        Me.RadioButton53.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton53.Location = New System.Drawing.Point(472, 156)
        Me.RadioButton53.Name = "RadioButton53"
        Me.RadioButton53.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton53.TabIndex = 52
        Me.RadioButton53.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton54
        '
        Me.RadioButton54.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton54.Location = New System.Drawing.Point(539, 156)
        Me.RadioButton54.Name = "RadioButton54"
        Me.RadioButton54.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton54.TabIndex = 53
        Me.RadioButton54.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton55
        '
        Me.RadioButton55.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton55.Location = New System.Drawing.Point(606, 156)
        Me.RadioButton55.Name = "RadioButton55"
        Me.RadioButton55.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton55.TabIndex = 54
        Me.RadioButton55.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton56
        '
        Me.RadioButton56.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton56.Location = New System.Drawing.Point(673, 156)
        Me.RadioButton56.Name = "RadioButton56"
        Me.RadioButton56.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton56.TabIndex = 55
        Me.RadioButton56.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton57
        '
        Me.RadioButton57.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton57.Location = New System.Drawing.Point(740, 156)
        Me.RadioButton57.Name = "RadioButton57"
        Me.RadioButton57.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton57.TabIndex = 56
        Me.RadioButton57.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton58
        '
        Me.RadioButton58.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton58.Location = New System.Drawing.Point(807, 156)
        Me.RadioButton58.Name = "RadioButton58"
        Me.RadioButton58.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton58.TabIndex = 57
        Me.RadioButton58.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton59
        '
        Me.RadioButton59.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton59.Location = New System.Drawing.Point(874, 156)
        Me.RadioButton59.Name = "RadioButton59"
        Me.RadioButton59.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton59.TabIndex = 58
        Me.RadioButton59.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton60
        '
        Me.RadioButton60.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton60.Location = New System.Drawing.Point(941, 156)
        Me.RadioButton60.Name = "RadioButton60"
        Me.RadioButton60.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton60.TabIndex = 59
        Me.RadioButton60.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton61
        '
        Me.RadioButton61.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton61.Location = New System.Drawing.Point(3, 207)
        Me.RadioButton61.Name = "RadioButton61"
        Me.RadioButton61.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton61.TabIndex = 60
        Me.RadioButton61.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton62
        '
        Me.RadioButton62.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton62.Location = New System.Drawing.Point(70, 207)
        Me.RadioButton62.Name = "RadioButton62"
        Me.RadioButton62.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton62.TabIndex = 61
        Me.RadioButton62.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton63
        '
        Me.RadioButton63.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton63.Location = New System.Drawing.Point(137, 207)
        Me.RadioButton63.Name = "RadioButton63"
        Me.RadioButton63.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton63.TabIndex = 62
        Me.RadioButton63.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton64
        '
        Me.RadioButton64.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton64.Location = New System.Drawing.Point(204, 207)
        Me.RadioButton64.Name = "RadioButton64"
        Me.RadioButton64.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton64.TabIndex = 63
        Me.RadioButton64.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton65
        '
        Me.RadioButton65.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton65.Location = New System.Drawing.Point(271, 207)
        Me.RadioButton65.Name = "RadioButton65"
        Me.RadioButton65.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton65.TabIndex = 64
        Me.RadioButton65.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton66
        '
        Me.RadioButton66.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton66.Location = New System.Drawing.Point(338, 207)
        Me.RadioButton66.Name = "RadioButton66"
        Me.RadioButton66.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton66.TabIndex = 65
        Me.RadioButton66.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton67
        '
        Me.RadioButton67.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton67.Location = New System.Drawing.Point(405, 207)
        Me.RadioButton67.Name = "RadioButton67"
        Me.RadioButton67.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton67.TabIndex = 66
        Me.RadioButton67.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton68
        '
        Me.RadioButton68.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton68.Location = New System.Drawing.Point(472, 207)
        Me.RadioButton68.Name = "RadioButton68"
        Me.RadioButton68.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton68.TabIndex = 67
        Me.RadioButton68.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton69
        '
        Me.RadioButton69.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton69.Location = New System.Drawing.Point(539, 207)
        Me.RadioButton69.Name = "RadioButton69"
        Me.RadioButton69.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton69.TabIndex = 68
        Me.RadioButton69.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton70
        '
        Me.RadioButton70.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton70.Location = New System.Drawing.Point(606, 207)
        Me.RadioButton70.Name = "RadioButton70"
        Me.RadioButton70.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton70.TabIndex = 69
        Me.RadioButton70.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton71
        '
        Me.RadioButton71.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton71.Location = New System.Drawing.Point(673, 207)
        Me.RadioButton71.Name = "RadioButton71"
        Me.RadioButton71.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton71.TabIndex = 70
        Me.RadioButton71.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton72
        '
        Me.RadioButton72.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton72.Location = New System.Drawing.Point(740, 207)
        Me.RadioButton72.Name = "RadioButton72"
        Me.RadioButton72.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton72.TabIndex = 71
        Me.RadioButton72.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton73
        '
        Me.RadioButton73.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton73.Location = New System.Drawing.Point(807, 207)
        Me.RadioButton73.Name = "RadioButton73"
        Me.RadioButton73.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton73.TabIndex = 72
        Me.RadioButton73.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton74
        '
        Me.RadioButton74.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton74.Location = New System.Drawing.Point(874, 207)
        Me.RadioButton74.Name = "RadioButton74"
        Me.RadioButton74.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton74.TabIndex = 73
        Me.RadioButton74.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton75
        '
        Me.RadioButton75.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton75.Location = New System.Drawing.Point(941, 207)
        Me.RadioButton75.Name = "RadioButton75"
        Me.RadioButton75.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton75.TabIndex = 74
        Me.RadioButton75.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton76
        '
        Me.RadioButton76.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton76.Location = New System.Drawing.Point(3, 258)
        Me.RadioButton76.Name = "RadioButton76"
        Me.RadioButton76.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton76.TabIndex = 75
        Me.RadioButton76.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton77
        '
        Me.RadioButton77.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton77.Location = New System.Drawing.Point(70, 258)
        Me.RadioButton77.Name = "RadioButton77"
        Me.RadioButton77.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton77.TabIndex = 76
        Me.RadioButton77.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton78
        '
        Me.RadioButton78.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton78.Location = New System.Drawing.Point(137, 258)
        Me.RadioButton78.Name = "RadioButton78"
        Me.RadioButton78.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton78.TabIndex = 77
        Me.RadioButton78.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton79
        '
        Me.RadioButton79.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton79.Location = New System.Drawing.Point(204, 258)
        Me.RadioButton79.Name = "RadioButton79"
        Me.RadioButton79.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton79.TabIndex = 78
        Me.RadioButton79.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton80
        '
        Me.RadioButton80.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton80.Location = New System.Drawing.Point(271, 258)
        Me.RadioButton80.Name = "RadioButton80"
        Me.RadioButton80.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton80.TabIndex = 79
        Me.RadioButton80.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton81
        '
        Me.RadioButton81.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton81.Location = New System.Drawing.Point(338, 258)
        Me.RadioButton81.Name = "RadioButton81"
        Me.RadioButton81.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton81.TabIndex = 80
        Me.RadioButton81.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton82
        '
        Me.RadioButton82.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton82.Location = New System.Drawing.Point(405, 258)
        Me.RadioButton82.Name = "RadioButton82"
        Me.RadioButton82.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton82.TabIndex = 81
        Me.RadioButton82.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton83
        '
        Me.RadioButton83.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton83.Location = New System.Drawing.Point(472, 258)
        Me.RadioButton83.Name = "RadioButton83"
        Me.RadioButton83.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton83.TabIndex = 82
        Me.RadioButton83.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton84
        '
        Me.RadioButton84.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton84.Location = New System.Drawing.Point(539, 258)
        Me.RadioButton84.Name = "RadioButton84"
        Me.RadioButton84.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton84.TabIndex = 83
        Me.RadioButton84.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton85
        '
        Me.RadioButton85.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton85.Location = New System.Drawing.Point(606, 258)
        Me.RadioButton85.Name = "RadioButton85"
        Me.RadioButton85.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton85.TabIndex = 84
        Me.RadioButton85.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton86
        '
        Me.RadioButton86.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton86.Location = New System.Drawing.Point(673, 258)
        Me.RadioButton86.Name = "RadioButton86"
        Me.RadioButton86.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton86.TabIndex = 85
        Me.RadioButton86.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton87
        '
        Me.RadioButton87.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton87.Location = New System.Drawing.Point(740, 258)
        Me.RadioButton87.Name = "RadioButton87"
        Me.RadioButton87.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton87.TabIndex = 86
        Me.RadioButton87.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton88
        '
        Me.RadioButton88.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton88.Location = New System.Drawing.Point(807, 258)
        Me.RadioButton88.Name = "RadioButton88"
        Me.RadioButton88.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton88.TabIndex = 87
        Me.RadioButton88.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton89
        '
        Me.RadioButton89.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton89.Location = New System.Drawing.Point(874, 258)
        Me.RadioButton89.Name = "RadioButton89"
        Me.RadioButton89.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton89.TabIndex = 88
        Me.RadioButton89.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton90
        '
        Me.RadioButton90.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton90.Location = New System.Drawing.Point(941, 258)
        Me.RadioButton90.Name = "RadioButton90"
        Me.RadioButton90.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton90.TabIndex = 89
        Me.RadioButton90.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton91
        '
        Me.RadioButton91.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton91.Location = New System.Drawing.Point(3, 309)
        Me.RadioButton91.Name = "RadioButton91"
        Me.RadioButton91.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton91.TabIndex = 90
        Me.RadioButton91.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton92
        '
        Me.RadioButton92.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton92.Location = New System.Drawing.Point(70, 309)
        Me.RadioButton92.Name = "RadioButton92"
        Me.RadioButton92.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton92.TabIndex = 91
        Me.RadioButton92.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton93
        '
        Me.RadioButton93.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton93.Location = New System.Drawing.Point(137, 309)
        Me.RadioButton93.Name = "RadioButton93"
        Me.RadioButton93.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton93.TabIndex = 92
        Me.RadioButton93.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton94
        '
        Me.RadioButton94.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton94.Location = New System.Drawing.Point(204, 309)
        Me.RadioButton94.Name = "RadioButton94"
        Me.RadioButton94.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton94.TabIndex = 93
        Me.RadioButton94.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton95
        '
        Me.RadioButton95.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton95.Location = New System.Drawing.Point(271, 309)
        Me.RadioButton95.Name = "RadioButton95"
        Me.RadioButton95.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton95.TabIndex = 94
        Me.RadioButton95.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton96
        '
        Me.RadioButton96.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton96.Location = New System.Drawing.Point(338, 309)
        Me.RadioButton96.Name = "RadioButton96"
        Me.RadioButton96.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton96.TabIndex = 95
        Me.RadioButton96.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton97
        '
        Me.RadioButton97.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton97.Location = New System.Drawing.Point(405, 309)
        Me.RadioButton97.Name = "RadioButton97"
        Me.RadioButton97.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton97.TabIndex = 96
        Me.RadioButton97.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton98
        '
        Me.RadioButton98.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton98.Location = New System.Drawing.Point(472, 309)
        Me.RadioButton98.Name = "RadioButton98"
        Me.RadioButton98.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton98.TabIndex = 97
        Me.RadioButton98.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton99
        '
        Me.RadioButton99.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton99.Location = New System.Drawing.Point(539, 309)
        Me.RadioButton99.Name = "RadioButton99"
        Me.RadioButton99.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton99.TabIndex = 98
        Me.RadioButton99.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton100
        '
        Me.RadioButton100.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton100.Location = New System.Drawing.Point(606, 309)
        Me.RadioButton100.Name = "RadioButton100"
        Me.RadioButton100.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton100.TabIndex = 99
        Me.RadioButton100.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton101
        '
        Me.RadioButton101.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton101.Location = New System.Drawing.Point(673, 309)
        Me.RadioButton101.Name = "RadioButton101"
        Me.RadioButton101.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton101.TabIndex = 100
        Me.RadioButton101.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton102
        '
        Me.RadioButton102.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton102.Location = New System.Drawing.Point(740, 309)
        Me.RadioButton102.Name = "RadioButton102"
        Me.RadioButton102.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton102.TabIndex = 101
        Me.RadioButton102.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton103
        '
        Me.RadioButton103.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton103.Location = New System.Drawing.Point(807, 309)
        Me.RadioButton103.Name = "RadioButton103"
        Me.RadioButton103.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton103.TabIndex = 102
        Me.RadioButton103.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton104
        '
        Me.RadioButton104.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton104.Location = New System.Drawing.Point(874, 309)
        Me.RadioButton104.Name = "RadioButton104"
        Me.RadioButton104.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton104.TabIndex = 103
        Me.RadioButton104.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton105
        '
        Me.RadioButton105.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton105.Location = New System.Drawing.Point(941, 309)
        Me.RadioButton105.Name = "RadioButton105"
        Me.RadioButton105.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton105.TabIndex = 104
        Me.RadioButton105.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton106
        '
        Me.RadioButton106.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton106.Location = New System.Drawing.Point(3, 360)
        Me.RadioButton106.Name = "RadioButton106"
        Me.RadioButton106.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton106.TabIndex = 105
        Me.RadioButton106.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton107
        '
        Me.RadioButton107.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton107.Location = New System.Drawing.Point(70, 360)
        Me.RadioButton107.Name = "RadioButton107"
        Me.RadioButton107.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton107.TabIndex = 106
        Me.RadioButton107.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton108
        '
        Me.RadioButton108.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton108.Location = New System.Drawing.Point(137, 360)
        Me.RadioButton108.Name = "RadioButton108"
        Me.RadioButton108.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton108.TabIndex = 107
        Me.RadioButton108.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton109
        '
        Me.RadioButton109.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton109.Location = New System.Drawing.Point(204, 360)
        Me.RadioButton109.Name = "RadioButton109"
        Me.RadioButton109.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton109.TabIndex = 108
        Me.RadioButton109.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton110
        '
        Me.RadioButton110.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton110.Location = New System.Drawing.Point(271, 360)
        Me.RadioButton110.Name = "RadioButton110"
        Me.RadioButton110.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton110.TabIndex = 109
        Me.RadioButton110.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton111
        '
        Me.RadioButton111.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton111.Location = New System.Drawing.Point(338, 360)
        Me.RadioButton111.Name = "RadioButton111"
        Me.RadioButton111.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton111.TabIndex = 110
        Me.RadioButton111.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton112
        '
        Me.RadioButton112.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton112.Location = New System.Drawing.Point(405, 360)
        Me.RadioButton112.Name = "RadioButton112"
        Me.RadioButton112.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton112.TabIndex = 111
        Me.RadioButton112.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton113
        '
        Me.RadioButton113.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton113.Location = New System.Drawing.Point(472, 360)
        Me.RadioButton113.Name = "RadioButton113"
        Me.RadioButton113.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton113.TabIndex = 112
        Me.RadioButton113.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton114
        '
        Me.RadioButton114.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton114.Location = New System.Drawing.Point(539, 360)
        Me.RadioButton114.Name = "RadioButton114"
        Me.RadioButton114.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton114.TabIndex = 113
        Me.RadioButton114.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton115
        '
        Me.RadioButton115.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton115.Location = New System.Drawing.Point(606, 360)
        Me.RadioButton115.Name = "RadioButton115"
        Me.RadioButton115.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton115.TabIndex = 114
        Me.RadioButton115.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton116
        '
        Me.RadioButton116.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton116.Location = New System.Drawing.Point(673, 360)
        Me.RadioButton116.Name = "RadioButton116"
        Me.RadioButton116.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton116.TabIndex = 115
        Me.RadioButton116.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton117
        '
        Me.RadioButton117.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton117.Location = New System.Drawing.Point(740, 360)
        Me.RadioButton117.Name = "RadioButton117"
        Me.RadioButton117.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton117.TabIndex = 116
        Me.RadioButton117.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton118
        '
        Me.RadioButton118.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton118.Location = New System.Drawing.Point(807, 360)
        Me.RadioButton118.Name = "RadioButton118"
        Me.RadioButton118.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton118.TabIndex = 117
        Me.RadioButton118.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton119
        '
        Me.RadioButton119.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton119.Location = New System.Drawing.Point(874, 360)
        Me.RadioButton119.Name = "RadioButton119"
        Me.RadioButton119.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton119.TabIndex = 118
        Me.RadioButton119.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton120
        '
        Me.RadioButton120.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton120.Location = New System.Drawing.Point(941, 360)
        Me.RadioButton120.Name = "RadioButton120"
        Me.RadioButton120.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton120.TabIndex = 119
        Me.RadioButton120.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton121
        '
        Me.RadioButton121.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton121.Location = New System.Drawing.Point(3, 411)
        Me.RadioButton121.Name = "RadioButton121"
        Me.RadioButton121.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton121.TabIndex = 120
        Me.RadioButton121.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton122
        '
        Me.RadioButton122.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton122.Location = New System.Drawing.Point(70, 411)
        Me.RadioButton122.Name = "RadioButton122"
        Me.RadioButton122.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton122.TabIndex = 121
        Me.RadioButton122.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton123
        '
        Me.RadioButton123.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton123.Location = New System.Drawing.Point(137, 411)
        Me.RadioButton123.Name = "RadioButton123"
        Me.RadioButton123.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton123.TabIndex = 122
        Me.RadioButton123.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton124
        '
        Me.RadioButton124.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton124.Location = New System.Drawing.Point(204, 411)
        Me.RadioButton124.Name = "RadioButton124"
        Me.RadioButton124.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton124.TabIndex = 123
        Me.RadioButton124.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton125
        '
        Me.RadioButton125.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton125.Location = New System.Drawing.Point(271, 411)
        Me.RadioButton125.Name = "RadioButton125"
        Me.RadioButton125.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton125.TabIndex = 124
        Me.RadioButton125.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton126
        '
        Me.RadioButton126.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton126.Location = New System.Drawing.Point(338, 411)
        Me.RadioButton126.Name = "RadioButton126"
        Me.RadioButton126.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton126.TabIndex = 125
        Me.RadioButton126.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton127
        '
        Me.RadioButton127.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton127.Location = New System.Drawing.Point(405, 411)
        Me.RadioButton127.Name = "RadioButton127"
        Me.RadioButton127.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton127.TabIndex = 126
        Me.RadioButton127.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton128
        '
        Me.RadioButton128.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton128.Location = New System.Drawing.Point(472, 411)
        Me.RadioButton128.Name = "RadioButton128"
        Me.RadioButton128.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton128.TabIndex = 127
        Me.RadioButton128.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton129
        '
        Me.RadioButton129.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton129.Location = New System.Drawing.Point(539, 411)
        Me.RadioButton129.Name = "RadioButton129"
        Me.RadioButton129.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton129.TabIndex = 128
        Me.RadioButton129.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton130
        '
        Me.RadioButton130.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton130.Location = New System.Drawing.Point(606, 411)
        Me.RadioButton130.Name = "RadioButton130"
        Me.RadioButton130.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton130.TabIndex = 129
        Me.RadioButton130.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton131
        '
        Me.RadioButton131.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton131.Location = New System.Drawing.Point(673, 411)
        Me.RadioButton131.Name = "RadioButton131"
        Me.RadioButton131.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton131.TabIndex = 130
        Me.RadioButton131.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton132
        '
        Me.RadioButton132.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton132.Location = New System.Drawing.Point(740, 411)
        Me.RadioButton132.Name = "RadioButton132"
        Me.RadioButton132.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton132.TabIndex = 131
        Me.RadioButton132.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton133
        '
        Me.RadioButton133.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton133.Location = New System.Drawing.Point(807, 411)
        Me.RadioButton133.Name = "RadioButton133"
        Me.RadioButton133.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton133.TabIndex = 132
        Me.RadioButton133.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton134
        '
        Me.RadioButton134.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton134.Location = New System.Drawing.Point(874, 411)
        Me.RadioButton134.Name = "RadioButton134"
        Me.RadioButton134.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton134.TabIndex = 133
        Me.RadioButton134.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton135
        '
        Me.RadioButton135.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton135.Location = New System.Drawing.Point(941, 411)
        Me.RadioButton135.Name = "RadioButton135"
        Me.RadioButton135.Size = New System.Drawing.Size(65, 50)
        Me.RadioButton135.TabIndex = 134
        Me.RadioButton135.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dgvArtikli
        '
        Me.dgvArtikli.AllowUserToAddRows = False
        Me.dgvArtikli.AllowUserToDeleteRows = False
        Me.dgvArtikli.AllowUserToResizeRows = False
        Me.dgvArtikli.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dgvArtikli.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvArtikli.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.dgvArtikli.Location = New System.Drawing.Point(5, 472)
        Me.dgvArtikli.MultiSelect = False
        Me.dgvArtikli.Name = "dgvArtikli"
        Me.dgvArtikli.ReadOnly = True
        Me.dgvArtikli.RowHeadersVisible = False
        Me.dgvArtikli.RowTemplate.Height = 30
        Me.dgvArtikli.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvArtikli.Size = New System.Drawing.Size(560, 291)
        Me.dgvArtikli.TabIndex = 2
        '
        'btnUP
        '
        Me.btnUP.BorderColor = System.Drawing.Color.PaleGoldenrod
        Me.btnUP.ColorFillSolid = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnUP.Corners.All = CType(10, Short)
        Me.btnUP.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUP.FillType = CButtonLib.CButton.eFillType.Solid
        Me.btnUP.Font = New System.Drawing.Font("Tahoma", 16.0!, System.Drawing.FontStyle.Bold)
        Me.btnUP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnUP.Location = New System.Drawing.Point(570, 472)
        Me.btnUP.Name = "btnUP"
        Me.btnUP.Size = New System.Drawing.Size(62, 143)
        Me.btnUP.TabIndex = 3
        Me.btnUP.Text = "▲"
        '
        'btnDown
        '
        Me.btnDown.BorderColor = System.Drawing.Color.PaleGoldenrod
        Me.btnDown.ColorFillSolid = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnDown.Corners.All = CType(10, Short)
        Me.btnDown.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDown.FillType = CButtonLib.CButton.eFillType.Solid
        Me.btnDown.Font = New System.Drawing.Font("Tahoma", 16.0!, System.Drawing.FontStyle.Bold)
        Me.btnDown.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnDown.Location = New System.Drawing.Point(570, 620)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(62, 143)
        Me.btnDown.TabIndex = 4
        Me.btnDown.Text = "▼"
        '
        'txtPretraga
        '
        Me.txtPretraga.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.txtPretraga.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtPretraga.Location = New System.Drawing.Point(640, 476)
        Me.txtPretraga.Name = "txtPretraga"
        Me.txtPretraga.Size = New System.Drawing.Size(295, 27)
        Me.txtPretraga.TabIndex = 0
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button1.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Button1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Button1.Location = New System.Drawing.Point(940, 472)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(79, 36)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "ABC"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'txtTekst
        '
        Me.txtTekst.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.txtTekst.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTekst.Location = New System.Drawing.Point(640, 516)
        Me.txtTekst.Name = "txtTekst"
        Me.txtTekst.Size = New System.Drawing.Size(295, 27)
        Me.txtTekst.TabIndex = 5
        '
        'btnABC
        '
        Me.btnABC.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnABC.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnABC.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.btnABC.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnABC.Location = New System.Drawing.Point(940, 512)
        Me.btnABC.Name = "btnABC"
        Me.btnABC.Size = New System.Drawing.Size(79, 36)
        Me.btnABC.TabIndex = 6
        Me.btnABC.Text = "ABC"
        Me.btnABC.UseVisualStyleBackColor = False
        '
        'btnBoja
        '
        Me.btnBoja.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnBoja.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBoja.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.btnBoja.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnBoja.Location = New System.Drawing.Point(640, 556)
        Me.btnBoja.Name = "btnBoja"
        Me.btnBoja.Size = New System.Drawing.Size(185, 46)
        Me.btnBoja.TabIndex = 7
        Me.btnBoja.Text = "BOJA"
        Me.btnBoja.UseVisualStyleBackColor = False
        Me.btnBoja.BackColor = System.Drawing.SystemColors.Control
        Me.btnBoja.ForeColor = System.Drawing.Color.Black
        '
        'btn_predef_tipke
        '
        Me.btn_predef_tipke.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btn_predef_tipke.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_predef_tipke.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btn_predef_tipke.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn_predef_tipke.Location = New System.Drawing.Point(834, 556)
        Me.btn_predef_tipke.Name = "btn_predef_tipke"
        Me.btn_predef_tipke.Size = New System.Drawing.Size(185, 46)
        Me.btn_predef_tipke.TabIndex = 8
        Me.btn_predef_tipke.Text = "PREDEFINIRANE BOJE"
        Me.btn_predef_tipke.UseVisualStyleBackColor = False
        '
        'rbLayer1
        '
        Me.rbLayer1.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbLayer1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rbLayer1.Checked = True
        Me.rbLayer1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbLayer1.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.rbLayer1.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.rbLayer1.Location = New System.Drawing.Point(640, 612)
        Me.rbLayer1.Name = "rbLayer1"
        Me.rbLayer1.Size = New System.Drawing.Size(91, 50)
        Me.rbLayer1.TabIndex = 9
        Me.rbLayer1.TabStop = True
        Me.rbLayer1.Text = "Layer 1"
        Me.rbLayer1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbLayer1.UseVisualStyleBackColor = False
        '
        'rbLayer2
        '
        Me.rbLayer2.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbLayer2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rbLayer2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbLayer2.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.rbLayer2.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.rbLayer2.Location = New System.Drawing.Point(736, 612)
        Me.rbLayer2.Name = "rbLayer2"
        Me.rbLayer2.Size = New System.Drawing.Size(91, 50)
        Me.rbLayer2.TabIndex = 10
        Me.rbLayer2.Text = "Layer 2"
        Me.rbLayer2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbLayer2.UseVisualStyleBackColor = False
        '
        'rbLayer3
        '
        Me.rbLayer3.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbLayer3.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rbLayer3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbLayer3.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.rbLayer3.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.rbLayer3.Location = New System.Drawing.Point(832, 612)
        Me.rbLayer3.Name = "rbLayer3"
        Me.rbLayer3.Size = New System.Drawing.Size(91, 50)
        Me.rbLayer3.TabIndex = 11
        Me.rbLayer3.Text = "Layer 3"
        Me.rbLayer3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbLayer3.UseVisualStyleBackColor = False
        '
        'rbLayer4
        '
        Me.rbLayer4.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbLayer4.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rbLayer4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbLayer4.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.rbLayer4.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.rbLayer4.Location = New System.Drawing.Point(928, 612)
        Me.rbLayer4.Name = "rbLayer4"
        Me.rbLayer4.Size = New System.Drawing.Size(91, 50)
        Me.rbLayer4.TabIndex = 12
        Me.rbLayer4.Text = "Layer 4"
        Me.rbLayer4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbLayer4.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.Label1.Location = New System.Drawing.Point(640, 675)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 21)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Funkcija:"
        Me.Label1.Visible = False
        '
        'cboFunk1
        '
        Me.cboFunk1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFunk1.FormattingEnabled = True
        Me.cboFunk1.Items.AddRange(New Object() {"Ladica", "Premjesti na drugi stol", "Kopija narudžbe", "Predaj stol drugom blagajniku", "Stolac", "X", "Gotovina", "Bez funkcije", "Dodatne opcije artikla 1", "Dodatne opcije artikla 2", "Briši sve stavke", "Pola pola", "Poruka", "Printer 1", "Parking", "BON", "Uzmi s vage 1", "Uzmi s vage 2", "Akontacija", "Izvrat novca", "R 1 gotovinski", "Rezervacija", "Reklamacija", "Dokumenti za centralu", "Moji računi", "Zaključeni računi", "Porez 1", "Otvaranje stola", "Prikaži stavke zbirno", "VIP stol", "Ispis narudžbe", "Uplate isplate", "Mala porcija", "Minus", "Plus", "Prepaid uplata"})
        Me.cboFunk1.Location = New System.Drawing.Point(736, 672)
        Me.cboFunk1.Name = "cboFunk1"
        Me.cboFunk1.Size = New System.Drawing.Size(283, 21)
        Me.cboFunk1.TabIndex = 14
        Me.cboFunk1.Visible = False
        '
        'btnSpremi
        '
        Me.btnSpremi.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSpremi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSpremi.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.btnSpremi.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSpremi.Location = New System.Drawing.Point(640, 672)
        Me.btnSpremi.Name = "btnSpremi"
        Me.btnSpremi.Size = New System.Drawing.Size(123, 91)
        Me.btnSpremi.TabIndex = 15
        Me.btnSpremi.Text = "SPREMI"
        Me.btnSpremi.UseVisualStyleBackColor = False
        '
        'btnBriši
        '
        Me.btnBriši.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnBriši.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBriši.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.btnBriši.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnBriši.Location = New System.Drawing.Point(768, 672)
        Me.btnBriši.Name = "btnBriši"
        Me.btnBriši.Size = New System.Drawing.Size(123, 91)
        Me.btnBriši.TabIndex = 16
        Me.btnBriši.Text = "BRIŠI"
        Me.btnBriši.UseVisualStyleBackColor = False
        '
        'btnOdustani
        '
        Me.btnOdustani.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnOdustani.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdustani.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.btnOdustani.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOdustani.Location = New System.Drawing.Point(896, 672)
        Me.btnOdustani.Name = "btnOdustani"
        Me.btnOdustani.Size = New System.Drawing.Size(123, 91)
        Me.btnOdustani.TabIndex = 17
        Me.btnOdustani.Text = "ODUSTANI"
        Me.btnOdustani.UseVisualStyleBackColor = False
        '
        'frmBrzeTipke_1024
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1024, 768)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlTipke)
        Me.Controls.Add(Me.dgvArtikli)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.txtPretraga)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.txtTekst)
        Me.Controls.Add(Me.btnABC)
        Me.Controls.Add(Me.btnBoja)
        Me.Controls.Add(Me.btn_predef_tipke)
        Me.Controls.Add(Me.rbLayer1)
        Me.Controls.Add(Me.rbLayer2)
        Me.Controls.Add(Me.rbLayer3)
        Me.Controls.Add(Me.rbLayer4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboFunk1)
        Me.Controls.Add(Me.btnSpremi)
        Me.Controls.Add(Me.btnBriši)
        Me.Controls.Add(Me.btnOdustani)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmBrzeTipke_1024"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Brze tipke"
        Me.pnlTipke.ResumeLayout(False)
        CType(Me.dgvArtikli, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents RadioButton115 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton114 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton113 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton112 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton111 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton110 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton109 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton108 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton107 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton106 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton105 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton104 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton103 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton102 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton101 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton100 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton99 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton98 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton97 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton96 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton95 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton94 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton93 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton92 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton91 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton90 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton89 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton88 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton87 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton86 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton85 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton84 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton83 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton82 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton81 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton80 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton79 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton78 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton77 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton76 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton75 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton74 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton73 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton72 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton71 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton70 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton69 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton68 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton7 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton8 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton9 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton10 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton11 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton12 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton13 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton14 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton15 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton16 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton17 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton18 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton19 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton20 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton21 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton22 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton23 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton24 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton25 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton26 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton27 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton28 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton29 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton30 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton31 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton32 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton33 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton34 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton35 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton36 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton37 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton38 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton39 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton40 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton41 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton42 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton43 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton44 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton45 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton46 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton47 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton48 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton49 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton50 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton51 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton52 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton53 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton54 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton55 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton56 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton57 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton58 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton59 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton60 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton61 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton62 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton63 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton64 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton65 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton66 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton67 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton116 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton117 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton118 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton119 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton120 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton125 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton126 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton127 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton128 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton129 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton130 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton131 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton132 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton133 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton134 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton135 As System.Windows.Forms.RadioButton
    Friend WithEvents btnOdustani As System.Windows.Forms.Button
    Friend WithEvents btnSpremi As System.Windows.Forms.Button
    Friend WithEvents btnABC As System.Windows.Forms.Button
    Friend WithEvents btnBriši As System.Windows.Forms.Button
    Friend WithEvents dlgColor As System.Windows.Forms.ColorDialog
    Friend WithEvents pnlTipke As System.Windows.Forms.Panel
End Class
