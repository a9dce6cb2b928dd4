<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMT_Kasa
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMT_Kasa))
        Me.Button4 = New System.Windows.Forms.Button()
        Me.txtNazivKase = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtHEA1 = New System.Windows.Forms.TextBox()
        Me.txtHEA2 = New System.Windows.Forms.TextBox()
        Me.txtHEA3 = New System.Windows.Forms.TextBox()
        Me.txtHEA4 = New System.Windows.Forms.TextBox()
        Me.txtHEA5 = New System.Windows.Forms.TextBox()
        Me.txtTRA5 = New System.Windows.Forms.TextBox()
        Me.txtTRA4 = New System.Windows.Forms.TextBox()
        Me.txtTRA3 = New System.Windows.Forms.TextBox()
        Me.txtTRA2 = New System.Windows.Forms.TextBox()
        Me.txtTRA1 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.chkBoldHea1 = New System.Windows.Forms.CheckBox()
        Me.chkBoldHea2 = New System.Windows.Forms.CheckBox()
        Me.chkBoldTra1 = New System.Windows.Forms.CheckBox()
        Me.chkBoldTra2 = New System.Windows.Forms.CheckBox()
        Me.chkBoldTra3 = New System.Windows.Forms.CheckBox()
        Me.chkBoldTra4 = New System.Windows.Forms.CheckBox()
        Me.chkBoldHea3 = New System.Windows.Forms.CheckBox()
        Me.chkBoldHea4 = New System.Windows.Forms.CheckBox()
        Me.chkBoldHea5 = New System.Windows.Forms.CheckBox()
        Me.chkBoldTra5 = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.nudZnakovaURedu = New System.Windows.Forms.NumericUpDown()
        Me.txtBold = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtUnBold = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtLadica = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtNož = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtInit = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.nudFeed = New System.Windows.Forms.NumericUpDown()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.cboPrinter = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.txtSlika = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.chkPrintajFooter = New System.Windows.Forms.CheckBox()
        Me.chkPrintajHeader = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.nudBrKase = New System.Windows.Forms.NumericUpDown()
        Me.btnOdustani = New System.Windows.Forms.Button()
        Me.btnSpremi = New System.Windows.Forms.Button()
        CType(Me.nudZnakovaURedu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudFeed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.nudBrKase, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button4
        '
        Me.Button4.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button4, "Button4")
        Me.Button4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button4.Name = "Button4"
        Me.Button4.TabStop = False
        Me.Button4.UseVisualStyleBackColor = False
        '
        'txtNazivKase
        '
        resources.ApplyResources(Me.txtNazivKase, "txtNazivKase")
        Me.txtNazivKase.Name = "txtNazivKase"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Name = "Label2"
        '
        'txtHEA1
        '
        resources.ApplyResources(Me.txtHEA1, "txtHEA1")
        Me.txtHEA1.Name = "txtHEA1"
        '
        'txtHEA2
        '
        resources.ApplyResources(Me.txtHEA2, "txtHEA2")
        Me.txtHEA2.Name = "txtHEA2"
        '
        'txtHEA3
        '
        resources.ApplyResources(Me.txtHEA3, "txtHEA3")
        Me.txtHEA3.Name = "txtHEA3"
        '
        'txtHEA4
        '
        resources.ApplyResources(Me.txtHEA4, "txtHEA4")
        Me.txtHEA4.Name = "txtHEA4"
        '
        'txtHEA5
        '
        resources.ApplyResources(Me.txtHEA5, "txtHEA5")
        Me.txtHEA5.Name = "txtHEA5"
        '
        'txtTRA5
        '
        resources.ApplyResources(Me.txtTRA5, "txtTRA5")
        Me.txtTRA5.Name = "txtTRA5"
        '
        'txtTRA4
        '
        resources.ApplyResources(Me.txtTRA4, "txtTRA4")
        Me.txtTRA4.Name = "txtTRA4"
        '
        'txtTRA3
        '
        resources.ApplyResources(Me.txtTRA3, "txtTRA3")
        Me.txtTRA3.Name = "txtTRA3"
        '
        'txtTRA2
        '
        resources.ApplyResources(Me.txtTRA2, "txtTRA2")
        Me.txtTRA2.Name = "txtTRA2"
        '
        'txtTRA1
        '
        resources.ApplyResources(Me.txtTRA1, "txtTRA1")
        Me.txtTRA1.Name = "txtTRA1"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.Name = "Label4"
        '
        'Button1
        '
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button1.Name = "Button1"
        Me.Button1.TabStop = False
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button2.Name = "Button2"
        Me.Button2.TabStop = False
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button5
        '
        Me.Button5.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button5, "Button5")
        Me.Button5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button5.Name = "Button5"
        Me.Button5.TabStop = False
        Me.Button5.UseVisualStyleBackColor = False
        '
        'Button6
        '
        Me.Button6.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button6, "Button6")
        Me.Button6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button6.Name = "Button6"
        Me.Button6.TabStop = False
        Me.Button6.UseVisualStyleBackColor = False
        '
        'Button7
        '
        Me.Button7.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button7, "Button7")
        Me.Button7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button7.Name = "Button7"
        Me.Button7.TabStop = False
        Me.Button7.UseVisualStyleBackColor = False
        '
        'Button8
        '
        Me.Button8.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button8, "Button8")
        Me.Button8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button8.Name = "Button8"
        Me.Button8.TabStop = False
        Me.Button8.UseVisualStyleBackColor = False
        '
        'Button9
        '
        Me.Button9.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button9, "Button9")
        Me.Button9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button9.Name = "Button9"
        Me.Button9.TabStop = False
        Me.Button9.UseVisualStyleBackColor = False
        '
        'Button10
        '
        Me.Button10.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button10, "Button10")
        Me.Button10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button10.Name = "Button10"
        Me.Button10.TabStop = False
        Me.Button10.UseVisualStyleBackColor = False
        '
        'Button11
        '
        Me.Button11.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button11, "Button11")
        Me.Button11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button11.Name = "Button11"
        Me.Button11.TabStop = False
        Me.Button11.UseVisualStyleBackColor = False
        '
        'Button12
        '
        Me.Button12.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button12, "Button12")
        Me.Button12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button12.Name = "Button12"
        Me.Button12.TabStop = False
        Me.Button12.UseVisualStyleBackColor = False
        '
        'chkBoldHea1
        '
        resources.ApplyResources(Me.chkBoldHea1, "chkBoldHea1")
        Me.chkBoldHea1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkBoldHea1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkBoldHea1.Name = "chkBoldHea1"
        Me.chkBoldHea1.UseVisualStyleBackColor = True
        '
        'chkBoldHea2
        '
        resources.ApplyResources(Me.chkBoldHea2, "chkBoldHea2")
        Me.chkBoldHea2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkBoldHea2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkBoldHea2.Name = "chkBoldHea2"
        Me.chkBoldHea2.UseVisualStyleBackColor = True
        '
        'chkBoldTra1
        '
        resources.ApplyResources(Me.chkBoldTra1, "chkBoldTra1")
        Me.chkBoldTra1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkBoldTra1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkBoldTra1.Name = "chkBoldTra1"
        Me.chkBoldTra1.UseVisualStyleBackColor = True
        '
        'chkBoldTra2
        '
        resources.ApplyResources(Me.chkBoldTra2, "chkBoldTra2")
        Me.chkBoldTra2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkBoldTra2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkBoldTra2.Name = "chkBoldTra2"
        Me.chkBoldTra2.UseVisualStyleBackColor = True
        '
        'chkBoldTra3
        '
        resources.ApplyResources(Me.chkBoldTra3, "chkBoldTra3")
        Me.chkBoldTra3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkBoldTra3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkBoldTra3.Name = "chkBoldTra3"
        Me.chkBoldTra3.UseVisualStyleBackColor = True
        '
        'chkBoldTra4
        '
        resources.ApplyResources(Me.chkBoldTra4, "chkBoldTra4")
        Me.chkBoldTra4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkBoldTra4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkBoldTra4.Name = "chkBoldTra4"
        Me.chkBoldTra4.UseVisualStyleBackColor = True
        '
        'chkBoldHea3
        '
        resources.ApplyResources(Me.chkBoldHea3, "chkBoldHea3")
        Me.chkBoldHea3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkBoldHea3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkBoldHea3.Name = "chkBoldHea3"
        Me.chkBoldHea3.UseVisualStyleBackColor = True
        '
        'chkBoldHea4
        '
        resources.ApplyResources(Me.chkBoldHea4, "chkBoldHea4")
        Me.chkBoldHea4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkBoldHea4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkBoldHea4.Name = "chkBoldHea4"
        Me.chkBoldHea4.UseVisualStyleBackColor = True
        '
        'chkBoldHea5
        '
        resources.ApplyResources(Me.chkBoldHea5, "chkBoldHea5")
        Me.chkBoldHea5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkBoldHea5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkBoldHea5.Name = "chkBoldHea5"
        Me.chkBoldHea5.UseVisualStyleBackColor = True
        '
        'chkBoldTra5
        '
        resources.ApplyResources(Me.chkBoldTra5, "chkBoldTra5")
        Me.chkBoldTra5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkBoldTra5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkBoldTra5.Name = "chkBoldTra5"
        Me.chkBoldTra5.UseVisualStyleBackColor = True
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.Name = "Label5"
        '
        'nudZnakovaURedu
        '
        resources.ApplyResources(Me.nudZnakovaURedu, "nudZnakovaURedu")
        Me.nudZnakovaURedu.Name = "nudZnakovaURedu"
        '
        'txtBold
        '
        resources.ApplyResources(Me.txtBold, "txtBold")
        Me.txtBold.Name = "txtBold"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label6.Name = "Label6"
        '
        'txtUnBold
        '
        resources.ApplyResources(Me.txtUnBold, "txtUnBold")
        Me.txtUnBold.Name = "txtUnBold"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label7.Name = "Label7"
        '
        'txtLadica
        '
        resources.ApplyResources(Me.txtLadica, "txtLadica")
        Me.txtLadica.Name = "txtLadica"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label8.Name = "Label8"
        '
        'txtNož
        '
        resources.ApplyResources(Me.txtNož, "txtNož")
        Me.txtNož.Name = "txtNož"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label9.Name = "Label9"
        '
        'txtInit
        '
        resources.ApplyResources(Me.txtInit, "txtInit")
        Me.txtInit.Name = "txtInit"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label10.Name = "Label10"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label11.Name = "Label11"
        '
        'nudFeed
        '
        resources.ApplyResources(Me.nudFeed, "nudFeed")
        Me.nudFeed.Name = "nudFeed"
        Me.nudFeed.Value = New Decimal(New Integer() {7, 0, 0, 0})
        '
        'Button14
        '
        Me.Button14.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button14, "Button14")
        Me.Button14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button14.Name = "Button14"
        Me.Button14.TabStop = False
        Me.Button14.UseVisualStyleBackColor = False
        '
        'Button15
        '
        Me.Button15.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button15, "Button15")
        Me.Button15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button15.Name = "Button15"
        Me.Button15.TabStop = False
        Me.Button15.UseVisualStyleBackColor = False
        '
        'Button17
        '
        Me.Button17.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button17, "Button17")
        Me.Button17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button17.Name = "Button17"
        Me.Button17.TabStop = False
        Me.Button17.UseVisualStyleBackColor = False
        '
        'Button18
        '
        Me.Button18.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button18, "Button18")
        Me.Button18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button18.Name = "Button18"
        Me.Button18.TabStop = False
        Me.Button18.UseVisualStyleBackColor = False
        '
        'Button19
        '
        Me.Button19.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button19, "Button19")
        Me.Button19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button19.Name = "Button19"
        Me.Button19.TabStop = False
        Me.Button19.UseVisualStyleBackColor = False
        '
        'Button13
        '
        Me.Button13.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button13, "Button13")
        Me.Button13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button13.Name = "Button13"
        Me.Button13.UseVisualStyleBackColor = False
        '
        'Button16
        '
        Me.Button16.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button16, "Button16")
        Me.Button16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button16.Name = "Button16"
        Me.Button16.UseVisualStyleBackColor = False
        '
        'cboPrinter
        '
        Me.cboPrinter.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboPrinter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboPrinter, "cboPrinter")
        Me.cboPrinter.FormattingEnabled = True
        Me.cboPrinter.Name = "cboPrinter"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label12.Name = "Label12"
        '
        'Button20
        '
        Me.Button20.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button20, "Button20")
        Me.Button20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button20.Name = "Button20"
        Me.Button20.TabStop = False
        Me.Button20.UseVisualStyleBackColor = False
        '
        'txtSlika
        '
        resources.ApplyResources(Me.txtSlika, "txtSlika")
        Me.txtSlika.Name = "txtSlika"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label13.Name = "Label13"
        '
        'chkPrintajFooter
        '
        resources.ApplyResources(Me.chkPrintajFooter, "chkPrintajFooter")
        Me.chkPrintajFooter.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkPrintajFooter.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkPrintajFooter.Name = "chkPrintajFooter"
        Me.chkPrintajFooter.UseVisualStyleBackColor = True
        '
        'chkPrintajHeader
        '
        resources.ApplyResources(Me.chkPrintajHeader, "chkPrintajHeader")
        Me.chkPrintajHeader.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkPrintajHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkPrintajHeader.Name = "chkPrintajHeader"
        Me.chkPrintajHeader.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboPrinter)
        Me.GroupBox1.Controls.Add(Me.chkPrintajFooter)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.chkPrintajHeader)
        Me.GroupBox1.Controls.Add(Me.nudZnakovaURedu)
        Me.GroupBox1.Controls.Add(Me.Button20)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtSlika)
        Me.GroupBox1.Controls.Add(Me.txtBold)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.txtUnBold)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Button16)
        Me.GroupBox1.Controls.Add(Me.txtNož)
        Me.GroupBox1.Controls.Add(Me.Button13)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Button19)
        Me.GroupBox1.Controls.Add(Me.txtLadica)
        Me.GroupBox1.Controls.Add(Me.Button18)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Button17)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Button15)
        Me.GroupBox1.Controls.Add(Me.txtInit)
        Me.GroupBox1.Controls.Add(Me.Button14)
        Me.GroupBox1.Controls.Add(Me.nudFeed)
        Me.GroupBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Button3)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.nudBrKase)
        Me.GroupBox2.Controls.Add(Me.txtTRA1)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.chkBoldHea5)
        Me.GroupBox2.Controls.Add(Me.chkBoldTra5)
        Me.GroupBox2.Controls.Add(Me.chkBoldHea4)
        Me.GroupBox2.Controls.Add(Me.txtTRA2)
        Me.GroupBox2.Controls.Add(Me.chkBoldHea3)
        Me.GroupBox2.Controls.Add(Me.txtTRA3)
        Me.GroupBox2.Controls.Add(Me.chkBoldHea2)
        Me.GroupBox2.Controls.Add(Me.txtTRA4)
        Me.GroupBox2.Controls.Add(Me.chkBoldHea1)
        Me.GroupBox2.Controls.Add(Me.txtTRA5)
        Me.GroupBox2.Controls.Add(Me.chkBoldTra4)
        Me.GroupBox2.Controls.Add(Me.Button8)
        Me.GroupBox2.Controls.Add(Me.Button11)
        Me.GroupBox2.Controls.Add(Me.chkBoldTra3)
        Me.GroupBox2.Controls.Add(Me.Button5)
        Me.GroupBox2.Controls.Add(Me.Button7)
        Me.GroupBox2.Controls.Add(Me.Button6)
        Me.GroupBox2.Controls.Add(Me.chkBoldTra2)
        Me.GroupBox2.Controls.Add(Me.Button1)
        Me.GroupBox2.Controls.Add(Me.Button10)
        Me.GroupBox2.Controls.Add(Me.Button2)
        Me.GroupBox2.Controls.Add(Me.chkBoldTra1)
        Me.GroupBox2.Controls.Add(Me.txtHEA5)
        Me.GroupBox2.Controls.Add(Me.Button9)
        Me.GroupBox2.Controls.Add(Me.txtHEA4)
        Me.GroupBox2.Controls.Add(Me.Button12)
        Me.GroupBox2.Controls.Add(Me.txtHEA3)
        Me.GroupBox2.Controls.Add(Me.txtHEA1)
        Me.GroupBox2.Controls.Add(Me.txtHEA2)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Button4)
        Me.GroupBox2.Controls.Add(Me.txtNazivKase)
        Me.GroupBox2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'Button3
        '
        Me.Button3.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button3.Name = "Button3"
        Me.Button3.TabStop = False
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label15.Name = "Label15"
        '
        'nudBrKase
        '
        Me.nudBrKase.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudBrKase.InterceptArrowKeys = False
        resources.ApplyResources(Me.nudBrKase, "nudBrKase")
        Me.nudBrKase.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.nudBrKase.Name = "nudBrKase"
        Me.nudBrKase.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'btnOdustani
        '
        Me.btnOdustani.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnOdustani, "btnOdustani")
        Me.btnOdustani.Image = My.Resources.Resources._stop
        Me.btnOdustani.Name = "btnOdustani"
        Me.btnOdustani.UseVisualStyleBackColor = False
        '
        'btnSpremi
        '
        Me.btnSpremi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSpremi.Image = My.Resources.Resources.ok
        resources.ApplyResources(Me.btnSpremi, "btnSpremi")
        Me.btnSpremi.Name = "btnSpremi"
        Me.btnSpremi.UseVisualStyleBackColor = False
        '
        'frmMT_Kasa
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnOdustani)
        Me.Controls.Add(Me.btnSpremi)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Name = "frmMT_Kasa"
        CType(Me.nudZnakovaURedu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudFeed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.nudBrKase, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents txtNazivKase As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtHEA1 As System.Windows.Forms.TextBox
    Friend WithEvents txtHEA2 As System.Windows.Forms.TextBox
    Friend WithEvents txtHEA3 As System.Windows.Forms.TextBox
    Friend WithEvents txtHEA4 As System.Windows.Forms.TextBox
    Friend WithEvents txtHEA5 As System.Windows.Forms.TextBox
    Friend WithEvents txtTRA5 As System.Windows.Forms.TextBox
    Friend WithEvents txtTRA4 As System.Windows.Forms.TextBox
    Friend WithEvents txtTRA3 As System.Windows.Forms.TextBox
    Friend WithEvents txtTRA2 As System.Windows.Forms.TextBox
    Friend WithEvents txtTRA1 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents btnOdustani As System.Windows.Forms.Button
    Friend WithEvents btnSpremi As System.Windows.Forms.Button
    Friend WithEvents chkBoldHea1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkBoldHea2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkBoldTra1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkBoldTra2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkBoldTra3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkBoldTra4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkBoldHea3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkBoldHea4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkBoldHea5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkBoldTra5 As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents nudZnakovaURedu As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtBold As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtUnBold As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtLadica As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtNož As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtInit As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents nudFeed As System.Windows.Forms.NumericUpDown
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents Button19 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents cboPrinter As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents txtSlika As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents chkPrintajFooter As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrintajHeader As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents nudBrKase As System.Windows.Forms.NumericUpDown
    Friend WithEvents Button3 As System.Windows.Forms.Button
End Class
