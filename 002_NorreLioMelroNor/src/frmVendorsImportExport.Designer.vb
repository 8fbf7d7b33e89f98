<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVendorsImportExport
    Inherits frmImportExport

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Text = "Changing a Vendor name will result in a new Vendor being imported." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Deleting any row w" & _
            "ill cause that Vendor to be skipped, not removed."
        '
        'flxImportExport
        '
        Me.flxImportExport.AllowDelete = True
        Me.flxImportExport.AutoClipboard = True
        Me.flxImportExport.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        '
        'frmVendorsImportExport
        '
        Me.Name = "frmVendorsImportExport"
        Me.Text = "Import & Export Vendors"
        Me.ResumeLayout(False)

    End Sub
End Class
