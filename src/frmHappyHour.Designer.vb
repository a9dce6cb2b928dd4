<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHappyHour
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHappyHour))
        Me.chkHH = New System.Windows.Forms.CheckBox()
        Me.gbHHOdabir = New System.Windows.Forms.GroupBox()
        Me.rbRucno = New System.Windows.Forms.RadioButton()
        Me.rbAuto = New System.Windows.Forms.RadioButton()
        Me.gbRucno = New System.Windows.Forms.GroupBox()
        Me.rbMPC5 = New System.Windows.Forms.RadioButton()
        Me.rbMPC4 = New System.Windows.Forms.RadioButton()
        Me.rbMPC3 = New System.Windows.Forms.RadioButton()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.picHappyHour = New System.Windows.Forms.PictureBox()
        Me.gbHHOdabir.SuspendLayout()
        Me.gbRucno.SuspendLayout()
        CType(Me.picHappyHour, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkHH
        '
        resources.ApplyResources(Me.chkHH, "chkHH")
        Me.chkHH.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkHH.Name = "chkHH"
        Me.chkHH.UseVisualStyleBackColor = True
        '
        'gbHHOdabir
        '
        Me.gbHHOdabir.Controls.Add(Me.rbRucno)
        Me.gbHHOdabir.Controls.Add(Me.rbAuto)
        resources.ApplyResources(Me.gbHHOdabir, "gbHHOdabir")
        Me.gbHHOdabir.Name = "gbHHOdabir"
        Me.gbHHOdabir.TabStop = False
        '
        'rbRucno
        '
        resources.ApplyResources(Me.rbRucno, "rbRucno")
        Me.rbRucno.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rbRucno.Name = "rbRucno"
        Me.rbRucno.TabStop = True
        Me.rbRucno.UseVisualStyleBackColor = True
        '
        'rbAuto
        '
        resources.ApplyResources(Me.rbAuto, "rbAuto")
        Me.rbAuto.Checked = True
        Me.rbAuto.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rbAuto.Name = "rbAuto"
        Me.rbAuto.TabStop = True
        Me.rbAuto.UseVisualStyleBackColor = True
        '
        'gbRucno
        '
        Me.gbRucno.Controls.Add(Me.rbMPC5)
        Me.gbRucno.Controls.Add(Me.rbMPC4)
        Me.gbRucno.Controls.Add(Me.rbMPC3)
        resources.ApplyResources(Me.gbRucno, "gbRucno")
        Me.gbRucno.Name = "gbRucno"
        Me.gbRucno.TabStop = False
        '
        'rbMPC5
        '
        resources.ApplyResources(Me.rbMPC5, "rbMPC5")
        Me.rbMPC5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rbMPC5.Name = "rbMPC5"
        Me.rbMPC5.TabStop = True
        Me.rbMPC5.UseVisualStyleBackColor = True
        '
        'rbMPC4
        '
        resources.ApplyResources(Me.rbMPC4, "rbMPC4")
        Me.rbMPC4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rbMPC4.Name = "rbMPC4"
        Me.rbMPC4.TabStop = True
        Me.rbMPC4.UseVisualStyleBackColor = True
        '
        'rbMPC3
        '
        resources.ApplyResources(Me.rbMPC3, "rbMPC3")
        Me.rbMPC3.Checked = True
        Me.rbMPC3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rbMPC3.Name = "rbMPC3"
        Me.rbMPC3.TabStop = True
        Me.rbMPC3.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Image = My.Resources.Resources.ok
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'picHappyHour
        '
        Me.picHappyHour.Image = My.Resources.Resources.happy_hour
        resources.ApplyResources(Me.picHappyHour, "picHappyHour")
        Me.picHappyHour.Name = "picHappyHour"
        Me.picHappyHour.TabStop = False
        '
        'frmHappyHour
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.picHappyHour)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.gbRucno)
        Me.Controls.Add(Me.gbHHOdabir)
        Me.Controls.Add(Me.chkHH)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmHappyHour"
        Me.gbHHOdabir.ResumeLayout(False)
        Me.gbHHOdabir.PerformLayout()
        Me.gbRucno.ResumeLayout(False)
        Me.gbRucno.PerformLayout()
        CType(Me.picHappyHour, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkHH As System.Windows.Forms.CheckBox
    Friend WithEvents gbHHOdabir As System.Windows.Forms.GroupBox
    Friend WithEvents rbAuto As System.Windows.Forms.RadioButton
    Friend WithEvents rbRucno As System.Windows.Forms.RadioButton
    Friend WithEvents gbRucno As System.Windows.Forms.GroupBox
    Friend WithEvents rbMPC5 As System.Windows.Forms.RadioButton
    Friend WithEvents rbMPC4 As System.Windows.Forms.RadioButton
    Friend WithEvents rbMPC3 As System.Windows.Forms.RadioButton
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents picHappyHour As System.Windows.Forms.PictureBox
End Class
