<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPeriodicniObracun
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPeriodicniObracun))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnDo = New System.Windows.Forms.Button()
        Me.txtDo = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnOd = New System.Windows.Forms.Button()
        Me.txtOd = New System.Windows.Forms.TextBox()
        Me.btnNazad = New System.Windows.Forms.Button()
        Me.lblZ = New System.Windows.Forms.Label()
        Me.btnZ = New System.Windows.Forms.Button()
        Me.txtZ = New System.Windows.Forms.TextBox()
        Me.nudGodina = New System.Windows.Forms.NumericUpDown()
        Me.lblF4 = New System.Windows.Forms.Label()
        Me.lblEsc = New System.Windows.Forms.Label()
        Me.lblTrgovina = New System.Windows.Forms.Label()
        Me.chkRazdvojiPrometPoDanima = New System.Windows.Forms.CheckBox()
        Me.chkIspisiSvakiDanPosebno = New System.Windows.Forms.CheckBox()
        Me.chkRazdvojiVirmane = New System.Windows.Forms.CheckBox()
        Me.btn_BH_PosaljiUPrinter = New System.Windows.Forms.Button()
        CType(Me.nudGodina, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOK.Image = My.Resources.Resources.ok
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Name = "Label2"
        '
        'btnDo
        '
        Me.btnDo.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnDo, "btnDo")
        Me.btnDo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnDo.Name = "btnDo"
        Me.btnDo.TabStop = False
        Me.btnDo.UseVisualStyleBackColor = False
        '
        'txtDo
        '
        resources.ApplyResources(Me.txtDo, "txtDo")
        Me.txtDo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDo.Name = "txtDo"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Name = "Label1"
        '
        'btnOd
        '
        Me.btnOd.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnOd, "btnOd")
        Me.btnOd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnOd.Name = "btnOd"
        Me.btnOd.TabStop = False
        Me.btnOd.UseVisualStyleBackColor = False
        '
        'txtOd
        '
        resources.ApplyResources(Me.txtOd, "txtOd")
        Me.txtOd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtOd.Name = "txtOd"
        '
        'btnNazad
        '
        Me.btnNazad.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNazad.Image = My.Resources.Resources._stop
        resources.ApplyResources(Me.btnNazad, "btnNazad")
        Me.btnNazad.Name = "btnNazad"
        Me.btnNazad.TabStop = False
        Me.btnNazad.UseVisualStyleBackColor = False
        '
        'lblZ
        '
        resources.ApplyResources(Me.lblZ, "lblZ")
        Me.lblZ.BackColor = System.Drawing.Color.Transparent
        Me.lblZ.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblZ.Name = "lblZ"
        '
        'btnZ
        '
        Me.btnZ.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnZ, "btnZ")
        Me.btnZ.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnZ.Name = "btnZ"
        Me.btnZ.TabStop = False
        Me.btnZ.UseVisualStyleBackColor = False
        '
        'txtZ
        '
        resources.ApplyResources(Me.txtZ, "txtZ")
        Me.txtZ.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtZ.Name = "txtZ"
        '
        'nudGodina
        '
        Me.nudGodina.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.nudGodina, "nudGodina")
        Me.nudGodina.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.nudGodina.Maximum = New Decimal(New Integer() {9998, 0, 0, 0})
        Me.nudGodina.Minimum = New Decimal(New Integer() {2007, 0, 0, 0})
        Me.nudGodina.Name = "nudGodina"
        Me.nudGodina.Value = New Decimal(New Integer() {2007, 0, 0, 0})
        '
        'lblF4
        '
        resources.ApplyResources(Me.lblF4, "lblF4")
        Me.lblF4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblF4.Name = "lblF4"
        '
        'lblEsc
        '
        resources.ApplyResources(Me.lblEsc, "lblEsc")
        Me.lblEsc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblEsc.Name = "lblEsc"
        '
        'lblTrgovina
        '
        resources.ApplyResources(Me.lblTrgovina, "lblTrgovina")
        Me.lblTrgovina.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTrgovina.Name = "lblTrgovina"
        '
        'chkRazdvojiPrometPoDanima
        '
        resources.ApplyResources(Me.chkRazdvojiPrometPoDanima, "chkRazdvojiPrometPoDanima")
        Me.chkRazdvojiPrometPoDanima.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkRazdvojiPrometPoDanima.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkRazdvojiPrometPoDanima.Name = "chkRazdvojiPrometPoDanima"
        Me.chkRazdvojiPrometPoDanima.UseVisualStyleBackColor = True
        '
        'chkIspisiSvakiDanPosebno
        '
        resources.ApplyResources(Me.chkIspisiSvakiDanPosebno, "chkIspisiSvakiDanPosebno")
        Me.chkIspisiSvakiDanPosebno.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkIspisiSvakiDanPosebno.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkIspisiSvakiDanPosebno.Name = "chkIspisiSvakiDanPosebno"
        Me.chkIspisiSvakiDanPosebno.UseVisualStyleBackColor = True
        '
        'chkRazdvojiVirmane
        '
        resources.ApplyResources(Me.chkRazdvojiVirmane, "chkRazdvojiVirmane")
        Me.chkRazdvojiVirmane.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkRazdvojiVirmane.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkRazdvojiVirmane.Name = "chkRazdvojiVirmane"
        Me.chkRazdvojiVirmane.UseVisualStyleBackColor = True
        '
        'btn_BH_PosaljiUPrinter
        '
        resources.ApplyResources(Me.btn_BH_PosaljiUPrinter, "btn_BH_PosaljiUPrinter")
        Me.btn_BH_PosaljiUPrinter.Name = "btn_BH_PosaljiUPrinter"
        Me.btn_BH_PosaljiUPrinter.UseVisualStyleBackColor = True
        '
        'frmPeriodicniObracun
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.btn_BH_PosaljiUPrinter)
        Me.Controls.Add(Me.chkRazdvojiVirmane)
        Me.Controls.Add(Me.chkIspisiSvakiDanPosebno)
        Me.Controls.Add(Me.chkRazdvojiPrometPoDanima)
        Me.Controls.Add(Me.lblTrgovina)
        Me.Controls.Add(Me.lblEsc)
        Me.Controls.Add(Me.lblF4)
        Me.Controls.Add(Me.nudGodina)
        Me.Controls.Add(Me.lblZ)
        Me.Controls.Add(Me.btnZ)
        Me.Controls.Add(Me.txtZ)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnDo)
        Me.Controls.Add(Me.txtDo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnOd)
        Me.Controls.Add(Me.txtOd)
        Me.Controls.Add(Me.btnNazad)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmPeriodicniObracun"
        CType(Me.nudGodina, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnDo As System.Windows.Forms.Button
    Friend WithEvents txtDo As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnOd As System.Windows.Forms.Button
    Friend WithEvents txtOd As System.Windows.Forms.TextBox
    Friend WithEvents btnNazad As System.Windows.Forms.Button
    Friend WithEvents lblZ As System.Windows.Forms.Label
    Friend WithEvents btnZ As System.Windows.Forms.Button
    Friend WithEvents txtZ As System.Windows.Forms.TextBox
    Friend WithEvents nudGodina As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblF4 As System.Windows.Forms.Label
    Friend WithEvents lblEsc As System.Windows.Forms.Label
    Friend WithEvents lblTrgovina As System.Windows.Forms.Label
    Friend WithEvents chkRazdvojiPrometPoDanima As System.Windows.Forms.CheckBox
    Friend WithEvents chkIspisiSvakiDanPosebno As System.Windows.Forms.CheckBox
    Friend WithEvents chkRazdvojiVirmane As System.Windows.Forms.CheckBox
    Friend WithEvents btn_BH_PosaljiUPrinter As System.Windows.Forms.Button
End Class
