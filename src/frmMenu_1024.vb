' Designer-generated partial declaration of a Windows form that holds the form's control fields:
' CButtonLib buttons, a NumericUpDown, a panel, a label and the column objects of a data grid,
' plus a private helper object and a DataTable. The Dispose override releases the designer's
' component container only when called with disposing True, and the base form cleanup always runs
' after it.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMenu_1024
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form cleanup run even if disposing the component
        ' container throws.
        Try
            ' The container is disposed only on an explicit Dispose (disposing True), not on the
            ' finalizer path, and only if it was created.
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
    ''' WithEvents lets Handles clauses anywhere in this partial class bind to these controls'
    ''' events.
    ''' </summary>
    Friend WithEvents cbtnOK As CButtonLib.CButton
    Friend WithEvents numOdjelTag As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnLayer1 As CButtonLib.CButton
    Friend WithEvents btnSlijed As CButtonLib.CButton
    Friend WithEvents btnLayer3 As CButtonLib.CButton
    Friend WithEvents btnLayer4 As CButtonLib.CButton
    Friend WithEvents btnLayer2 As CButtonLib.CButton
    Friend WithEvents pnlSlijed As System.Windows.Forms.Panel
    Friend WithEvents cbtnBrisiSve As CButtonLib.CButton
    Friend WithEvents cbtnMalaPorcija As CButtonLib.CButton
    Friend WithEvents lblNazivStola As System.Windows.Forms.Label
    Friend WithEvents cbtnOdjel20 As CButtonLib.CButton
    Friend WithEvents cbtnOdjel19 As CButtonLib.CButton
    Friend WithEvents cbtnOdjel18 As CButtonLib.CButton
    Friend WithEvents cbtnOdjel17 As CButtonLib.CButton
    Friend WithEvents cbtnOdjel16 As CButtonLib.CButton
    Friend WithEvents cbtnOdjel15 As CButtonLib.CButton
    Friend WithEvents cbtnOdjel14 As CButtonLib.CButton
    Friend WithEvents cbtnOdjel13 As CButtonLib.CButton
    Friend WithEvents cbtnOdjel12 As CButtonLib.CButton
    Friend WithEvents cbtnOdjel11 As CButtonLib.CButton
    ''' <summary>
    ''' These are the grid's column objects: all are text columns except ArtikliBON and
    ''' ArtikliPOVRAT, which are checkbox columns.
    ''' </summary>
    Friend WithEvents BrStavke As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Tanjur As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Stolica As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Kolicina As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Naziv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Cijena As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Iznos As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Popust As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ID_Veza As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IDArtikla As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BrojNarudzbe As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ArtikliBON As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ArtikliPOVRAT As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents cbtnBrisi As CButtonLib.CButton

    ''' <summary>
    ''' These two fields are Private and not WithEvents, so no Handles clause can bind to them, and
    ''' the Dispose override above does not release them.
    ''' </summary>
    Private MyControlArray As clsCbutton
    Private mTable As DataTable
End Class
