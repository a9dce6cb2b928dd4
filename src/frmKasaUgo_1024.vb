Imports System.IO.Ports
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmKasaUgo_1024
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base form is always disposed, even if disposing the
        ' component container throws.
        Try
            ' When disposing is False the call comes from the finalizer, so managed objects such
            ' as the container must not be touched. The container is Nothing when the designer
            ' added no components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This must stay last so the window handle and child controls are released after the
            ' container.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Iznos As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Vrijeme As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Operater As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Vrsta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Printer As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PDV As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OmanFax As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OpcijeIDGrupe2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Popust As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Detalji As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents ArtikliBON As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ArtikliPOVRAT As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ID_Veza As System.Windows.Forms.DataGridViewTextBoxColumn

    '###########################################
    '#    BUTTON ARRAY
    '###########################################
    Private MyControlArray As clsCbutton
    ' Reference to the para ports

    'RUCNI UNOS
    Private mSifraRucniUnos As Boolean
    Private mKolicinaRucniUnos As Boolean
    ''' <summary>
    ''' Long fields start at 0 until a manual entry assigns a value.
    ''' </summary>
    Private mIDArtiklaRucniUnos As Long

    'ad podstol

    'odradjen long_press
    ''' <summary>
    ''' This field starts at 0 when the form is created and keeps its value between timer ticks
    ''' until code resets it.
    ''' </summary>
    Private milliseconds As Integer

    ''' <summary>
    ''' This field starts at 0 until code assigns a sub-table.
    ''' </summary>
    Private _podstol As Integer

    'Masa na vage
End Class
