' Designer-side part of the frmArtikli form: the constructor builds the form through
' InitializeComponent, and Dispose releases the designer's component container before handing off
' to the base Form. The fields declare grid columns and controls as WithEvents, so event handlers
' elsewhere in the class can bind to them with Handles clauses.
Imports System.Data.Common

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmArtikli
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' New Object(5) creates six slots, indices 0 to 5, each starting as Nothing, with a fresh
    ''' array for every form instance.
    ''' </summary>
    Dim mOpcijeArtikl() As Object = New Object(5) {}

    ''' <summary>
    ''' The control fields below start as Nothing, and the constructor's only step is
    ''' InitializeComponent.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally guarantees MyBase.Dispose runs even if disposing the container throws.
        Try
            ' The container is released only on an explicit Dispose (disposing True), and the
            ' Nothing check covers a form that never created one.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend exposes these across the assembly, and WithEvents re-binds Handles clauses whenever a
    ''' field is reassigned.
    ''' </summary>
    Friend WithEvents Aktivan As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents PredefPoruka As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Hrana As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents JMJ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents obavezna_registracija_medija As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents vanjski_id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txt_podbroj_kase As System.Windows.Forms.TextBox
    Friend WithEvents lbl_podbroj_kase As System.Windows.Forms.Label
    Friend WithEvents Smartnet As System.Windows.Forms.TabPage
    Friend WithEvents nud_gantner_id As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents chk_obavezna_registracija_medija As System.Windows.Forms.CheckBox
    Friend WithEvents btn_gantner As System.Windows.Forms.Button
    Friend WithEvents chk_gantner_postpaid As System.Windows.Forms.CheckBox
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents nud_gantner_id_artikla_prekoracenja As System.Windows.Forms.NumericUpDown
    Friend WithEvents gantner_max_kol As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents gantner_min_kol As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents nud_multiplikator_kolicine As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents chk_dozvoljena_pansionska_prehrana As System.Windows.Forms.CheckBox
End Class
