' Designer-generated part of the account form that builds and tears down its controls. The
' constructor runs InitializeComponent, which must create every control field before any other
' code uses it. Dispose releases the designer's component container before the base form cleans up
' its own resources. The declared controls cover a toolbar with a password text box, folder and
' file dialogs, a file list view with an image list, and several labels.
Option Strict Off
Imports NorreLio.ObberenDataLayer
Imports System.Math
Imports NorreLio.ObberenControls
Imports NorreLio.MelroNorDataLayer
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAccount
    Inherits System.Windows.Forms.Form

#Region "Global variables"
    Dim intAcctNumberInDB As Integer                    'The account number actually loaded in the DB

    'Other form-level global variables
    Friend blnLoadingForm As Boolean = False       'To know when the form is being loaded, for data binding

#End Region

    ''' <summary>
    ''' Until InitializeComponent runs, every WithEvents control field is Nothing, so no handler or
    ''' form code may touch them before this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose, not from the finalizer, and
        ' components stays Nothing when the designer added no container-backed parts.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs whether or not the container existed, so the form's own window
        ' resources are always released.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, any Handles clauses bind to them; assigning a new
    ''' control to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents btnFAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnFExtract As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnFEject As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnFDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnFEncryption As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblFPassword As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtFPassword As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents fbdFolders As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lvwFiles As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhSize As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents imgFiles As System.Windows.Forms.ImageList
    Friend WithEvents lblDescReq As System.Windows.Forms.Label
    Friend WithEvents lblRequired As System.Windows.Forms.Label
    Friend WithEvents lblAccClassReq As System.Windows.Forms.Label
    Friend WithEvents lblAccTypeReq As System.Windows.Forms.Label
    Friend WithEvents lblSecurityReq As System.Windows.Forms.Label
    Friend WithEvents lblReconReq2 As System.Windows.Forms.Label
    Friend WithEvents lblReconReq1 As System.Windows.Forms.Label
    Friend WithEvents lblBudgetReq As System.Windows.Forms.Label
End Class
