<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrinteri
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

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

    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboOrderman As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cboPOSPrinter As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents nudPodBrKase As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents nudBrKase As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudMT As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudSankKase As System.Windows.Forms.NumericUpDown
    Friend WithEvents labelSank As System.Windows.Forms.Label
    Friend WithEvents tx_reader_timeout As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboKuhPrinter1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboKuhPrinter2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboKuhPrinter3 As System.Windows.Forms.ComboBox
    Friend WithEvents cboKuhPrinter4 As System.Windows.Forms.ComboBox
    Friend WithEvents cboKuhPrinter5 As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents chkSamoPoruke1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkSamoPoruke2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkSamoPoruke3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkSamoPoruke4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkSamoPoruke5 As System.Windows.Forms.CheckBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtObavijestPrn1 As System.Windows.Forms.TextBox
    Friend WithEvents txtObavijestPrn2 As System.Windows.Forms.TextBox
    Friend WithEvents txtObavijestPrn3 As System.Windows.Forms.TextBox
    Friend WithEvents txtObavijestPrn4 As System.Windows.Forms.TextBox
    Friend WithEvents txtObavijestPrn5 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboTipNar1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents cboTipNar2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboTipNar3 As System.Windows.Forms.ComboBox
    Friend WithEvents cboTipNar4 As System.Windows.Forms.ComboBox
    Friend WithEvents cboTipNar5 As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtPredracun1 As System.Windows.Forms.TextBox
    Friend WithEvents cboTipPonude1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents nudDefStolPon As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents nudBrKopija5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudBrKopija4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudBrKopija3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudBrKopija2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudBrKopija1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtPrefixStolPrinter5 As System.Windows.Forms.TextBox
    Friend WithEvents txtPrefixStolPrinter4 As System.Windows.Forms.TextBox
    Friend WithEvents txtPrefixStolPrinter3 As System.Windows.Forms.TextBox
    Friend WithEvents txtPrefixStolPrinter2 As System.Windows.Forms.TextBox
    Friend WithEvents txtPrefixStolPrinter1 As System.Windows.Forms.TextBox
    Friend WithEvents chkHardInit As CheckBox
    Friend WithEvents chkInit As CheckBox
    Friend WithEvents Label19 As Label
    Friend WithEvents chkKopijaPOS5 As CheckBox
    Friend WithEvents chkKopijaPOS4 As CheckBox
    Friend WithEvents chkKopijaPOS3 As CheckBox
    Friend WithEvents chkKopijaPOS2 As CheckBox
    Friend WithEvents chkKopijaPOS1 As CheckBox
    Friend WithEvents chkPratiAll5 As CheckBox
    Friend WithEvents chkPratiAll4 As CheckBox
    Friend WithEvents chkPratiAll3 As CheckBox
    Friend WithEvents chkPratiAll2 As CheckBox
    Friend WithEvents chkPratiAll1 As CheckBox
    Friend WithEvents Label28 As Label
    Friend WithEvents chkPotvrdaPrem5 As CheckBox
    Friend WithEvents chkPotvrdaPrem4 As CheckBox
    Friend WithEvents chkPotvrdaPrem3 As CheckBox
    Friend WithEvents chkPotvrdaPrem2 As CheckBox
    Friend WithEvents chkPotvrdaPrem1 As CheckBox
    Friend WithEvents nudFontVel5 As NumericUpDown
    Friend WithEvents nudFontVel4 As NumericUpDown
    Friend WithEvents nudFontVel3 As NumericUpDown
    Friend WithEvents nudFontVel2 As NumericUpDown
    Friend WithEvents nudFontVel1 As NumericUpDown
    Friend WithEvents Label29 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents cboPONPrinter As ComboBox
    Friend WithEvents Label27 As Label
    Friend WithEvents btn_template As Button
    Friend WithEvents txttempl_naziv As TextBox
    Friend WithEvents Label22 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents cboTmpl As ComboBox
    Friend WithEvents chkRacuniPOSRAW As CheckBox
    Friend WithEvents chkNarRacun As CheckBox
    Friend WithEvents chkRnPOS As CheckBox
    Friend WithEvents btnKraj As Button
    Friend WithEvents chk_belt_printer As CheckBox

End Class
