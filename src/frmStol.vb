' Partial form class holding the declarations of the form's controls, a Dispose override for its
' component container, and a query that finds which operator owns a table. VlasnikStola reads the
' MT and cash-register numbers from the application's saved settings. It then asks the Narudzbe
' table for the Operater of the matching order and falls back to the current user when no order
' exists. Errors are reported through moj_msgbox rather than thrown to the caller.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports System.IO.Ports
Imports System.Drawing.Printing
Imports System.Threading


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmStol
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Controls are declared WithEvents so that event handlers using Handles clauses can attach to
    ''' them. The DataGridView column fields further down are held here as well, so code can refer
    ''' to those columns by name.
    ''' </summary>
    Friend WithEvents txtStol As System.Windows.Forms.TextBox
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents lblDjelatnik As System.Windows.Forms.Label
    Friend WithEvents dgvDostava As DataGridView
    Friend WithEvents Panel1 As Windows.Forms.Panel
    Friend WithEvents btn1 As CButtonLib.CButton
    Friend WithEvents btn2 As CButtonLib.CButton
    Friend WithEvents btn3 As CButtonLib.CButton
    Friend WithEvents btn6 As CButtonLib.CButton
    Friend WithEvents btn5 As CButtonLib.CButton
    Friend WithEvents btn4 As CButtonLib.CButton
    Friend WithEvents btn9 As CButtonLib.CButton
    Friend WithEvents btn8 As CButtonLib.CButton
    Friend WithEvents btn7 As CButtonLib.CButton
    Friend WithEvents btn0 As CButtonLib.CButton
    Friend WithEvents btnBackspace As CButtonLib.CButton
    Friend WithEvents btnPotvrdaStola As CButtonLib.CButton
    Friend WithEvents btnIzlaz As CButtonLib.CButton
    Friend WithEvents lblStol As Windows.Forms.Label
    Friend WithEvents btnPoruka As CButtonLib.CButton
    Friend WithEvents btnDostava As CButtonLib.CButton
    Friend WithEvents btnPodaci1 As CButtonLib.CButton
    Friend WithEvents lblStariStol As Windows.Forms.Label
    Friend WithEvents btnNazivStola As CButtonLib.CButton
    Friend WithEvents dg1 As DataGridView
    Friend WithEvents btnDown As CButtonLib.CButton
    Friend WithEvents btnUP As CButtonLib.CButton
    Friend WithEvents WMP As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents btnDown1 As CButtonLib.CButton
    Friend WithEvents btnUp1 As CButtonLib.CButton
    Friend WithEvents Dostava1 As DataGridViewTextBoxColumn
    Friend WithEvents Naziv1 As DataGridViewTextBoxColumn
    Friend WithEvents Iznos1 As DataGridViewTextBoxColumn
    Friend WithEvents Stol1 As DataGridViewTextBoxColumn
    Friend WithEvents IDPozivaDostava As DataGridViewTextBoxColumn
    Friend WithEvents PlayDostava As DataGridViewImageColumn
    Friend WithEvents Stol As DataGridViewTextBoxColumn
    Friend WithEvents IDGosta As DataGridViewTextBoxColumn
    Friend WithEvents NazivGosta As DataGridViewTextBoxColumn
    Friend WithEvents IDPartnera As DataGridViewTextBoxColumn
    Friend WithEvents NazivPartnera As DataGridViewTextBoxColumn
    Friend WithEvents Naziv As DataGridViewTextBoxColumn
    Friend WithEvents Iznos As DataGridViewTextBoxColumn
    Friend WithEvents Predracun As DataGridViewTextBoxColumn
    Friend WithEvents mIDPoziva As DataGridViewTextBoxColumn
    Friend WithEvents Play As DataGridViewImageColumn

    'Form overrides dispose to clean up the component list (its timers stop with the form).
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form's Dispose still runs even if disposing the
        ' component container throws.
        Try
            ' Managed components are released only when disposing is True, which is the explicit
            ' Dispose path rather than finalization, and only if a container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Public Function VlasnikStola(Stol As Integer) As Integer
        Try
            ' Val turns each saved setting into a number and yields 0 for text that is not
            ' numeric, so a missing setting filters on 0. Only the first returned row is used
            ' afterwards.
            Dim dt As DataTable = SelectResult("Select Operater from Narudzbe where MT=" & Val(GetSetting(myEXEname, "Param", "MT", "0")) & " and Kasa=" & Val(GetSetting(myEXEname, "Param", "BrKase", "0")) & " and Stol=" & Stol, False, Nothing)
            ' When no order matches, the table is treated as belonging to the current operator
            ' (myID).
            If dt.Rows.Count = 0 Then
                VlasnikStola = myID
            Else
                ' CInt throws if Operater holds DBNull, and that case ends up in the Catch block
                ' below.
                VlasnikStola = CInt(dt.Rows(0)("Operater"))
            End If
        Catch ex As Exception
            ' After an error the function returns 0, the Integer default, because no value was
            ' assigned to VlasnikStola.
            moj_msgbox(ex.Message, "Vlasnik stola", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try
    End Function

End Class
