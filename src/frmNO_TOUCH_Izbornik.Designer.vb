<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNO_TOUCH_Izbornik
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNO_TOUCH_Izbornik))
        Me.btnOtvaranjeBlagajne = New System.Windows.Forms.Button()
        Me.btnProdaja = New System.Windows.Forms.Button()
        Me.btnMedjuObracun = New System.Windows.Forms.Button()
        Me.lblVerzija = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnOtvaranjeDana = New System.Windows.Forms.Button()
        Me.btnKrajRada = New System.Windows.Forms.Button()
        Me.btnPromjenaOperatera = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.btnObracun = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOtvaranjeBlagajne
        '
        resources.ApplyResources(Me.btnOtvaranjeBlagajne, "btnOtvaranjeBlagajne")
        Me.btnOtvaranjeBlagajne.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOtvaranjeBlagajne.Image = My.Resources.Resources.full_basket
        Me.btnOtvaranjeBlagajne.Name = "btnOtvaranjeBlagajne"
        Me.btnOtvaranjeBlagajne.UseVisualStyleBackColor = True
        '
        'btnProdaja
        '
        resources.ApplyResources(Me.btnProdaja, "btnProdaja")
        Me.btnProdaja.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnProdaja.Image = My.Resources.Resources.money_48x48
        Me.btnProdaja.Name = "btnProdaja"
        Me.btnProdaja.UseVisualStyleBackColor = True
        '
        'btnMedjuObracun
        '
        resources.ApplyResources(Me.btnMedjuObracun, "btnMedjuObracun")
        Me.btnMedjuObracun.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnMedjuObracun.Image = My.Resources.Resources.edit_script_32x32
        Me.btnMedjuObracun.Name = "btnMedjuObracun"
        Me.btnMedjuObracun.UseVisualStyleBackColor = True
        '
        'lblVerzija
        '
        Me.lblVerzija.BackColor = System.Drawing.Color.Transparent
        Me.lblVerzija.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.lblVerzija, "lblVerzija")
        Me.lblVerzija.Name = "lblVerzija"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.btnOtvaranjeDana)
        Me.GroupBox1.Controls.Add(Me.btnKrajRada)
        Me.GroupBox1.Controls.Add(Me.btnPromjenaOperatera)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'btnOtvaranjeDana
        '
        resources.ApplyResources(Me.btnOtvaranjeDana, "btnOtvaranjeDana")
        Me.btnOtvaranjeDana.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOtvaranjeDana.Image = My.Resources.Resources.ftp_32x32
        Me.btnOtvaranjeDana.Name = "btnOtvaranjeDana"
        Me.btnOtvaranjeDana.UseVisualStyleBackColor = True
        '
        'btnKrajRada
        '
        resources.ApplyResources(Me.btnKrajRada, "btnKrajRada")
        Me.btnKrajRada.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnKrajRada.Image = My.Resources.Resources.close_32x321
        Me.btnKrajRada.Name = "btnKrajRada"
        Me.btnKrajRada.UseVisualStyleBackColor = True
        '
        'btnPromjenaOperatera
        '
        resources.ApplyResources(Me.btnPromjenaOperatera, "btnPromjenaOperatera")
        Me.btnPromjenaOperatera.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPromjenaOperatera.Image = My.Resources.Resources.user1_view
        Me.btnPromjenaOperatera.Name = "btnPromjenaOperatera"
        Me.btnPromjenaOperatera.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Name = "Label1"
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.Image = My.Resources.Resources.logo_mali_transp1
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        '
        'btnObracun
        '
        resources.ApplyResources(Me.btnObracun, "btnObracun")
        Me.btnObracun.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnObracun.Image = My.Resources.Resources.calculator_48x48
        Me.btnObracun.Name = "btnObracun"
        Me.btnObracun.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = My.Resources.Resources.SmartPOS1_manji
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'frmNO_TOUCH_Izbornik
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.btnObracun)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.lblVerzija)
        Me.Controls.Add(Me.btnMedjuObracun)
        Me.Controls.Add(Me.btnProdaja)
        Me.Controls.Add(Me.btnOtvaranjeBlagajne)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Name = "frmNO_TOUCH_Izbornik"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnOtvaranjeBlagajne As System.Windows.Forms.Button
    Friend WithEvents btnProdaja As System.Windows.Forms.Button
    Friend WithEvents btnMedjuObracun As System.Windows.Forms.Button
    Friend WithEvents lblVerzija As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnPromjenaOperatera As System.Windows.Forms.Button
    Friend WithEvents btnKrajRada As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnOtvaranjeDana As System.Windows.Forms.Button
    Friend WithEvents btnObracun As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
