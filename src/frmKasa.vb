Imports System.Data.OleDb
Imports System.Data.DataRow
Imports System.Data.SqlClient
Imports System.IO.Ports
Imports System.Threading


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmKasa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' All the control fields below stay Nothing until InitializeComponent has run, so nothing may
    ''' use them earlier in the constructor.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base Form dispose still runs even if disposing the
        ' component container throws.
        Try
            ' disposing is False when called from the finalizer; managed components must not be
            ' touched then, so only the explicit dispose path releases them.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'COMPort parts copied From frmKasa (most up-to-date)
#Region "COMPort"

    ''' <summary>
    ''' DataReceived on a SerialPort is raised on a worker thread, not the UI thread, so a handler
    ''' must marshal back (Invoke/BeginInvoke) before touching any control on this form. The port is
    ''' created with the form and exists for its whole lifetime.
    ''' </summary>
    Private WithEvents COMPort As New SerialPort

#End Region

End Class
