' Designer-declared partial Windows form class that holds its controls: two DataGridViews with
' text and image columns, combo boxes, buttons, labels, a panel, a group box, a checkbox and a
' Windows Media Player ActiveX control. The constructor builds the controls through
' InitializeComponent. Dispose releases the components container before the base form cleans
' itself up.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMojiRacuni_1024
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers in this class attach to these controls' events through Handles
    ''' clauses, and reassigning a field moves those handlers to the new object.
    ''' </summary>
    Friend WithEvents cboKonobar As System.Windows.Forms.ComboBox
    Friend WithEvents cboVrsta As System.Windows.Forms.ComboBox
    Friend WithEvents lblEsc As System.Windows.Forms.Label
    Friend WithEvents PanelIznos As System.Windows.Forms.Panel
    Friend WithEvents btnVirman As System.Windows.Forms.Button
    Friend WithEvents DataGridViewImageColumn1 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn2 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents chkFunk As System.Windows.Forms.CheckBox
    Friend WithEvents btnVratiNaStol As System.Windows.Forms.Button
    Friend WithEvents lblStavkeRacuna As System.Windows.Forms.Label
    Friend WithEvents gb_stavke As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents nazivartikla As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents kol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents mpc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents popust As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents izn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvGlave As System.Windows.Forms.DataGridView
    Friend WithEvents id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents broj As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents sat As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents stol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents naziv_stola As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents iznos As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents operater As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents idpoziva As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents odabir As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents play As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents WMP As AxWMPLib.AxWindowsMediaPlayer

    Dim form_loaded As Boolean = False

    ''' <summary>
    ''' InitializeComponent runs first so the control fields are assigned before any later code uses
    ''' them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is still disposed even if disposing the
        ' components container throws.
        Try
            ' Managed components are released only on an explicit Dispose call, when disposing is
            ' True; the Nothing check covers a container that was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
