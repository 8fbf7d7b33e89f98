<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPaymentsVAT
    Inherits frmBankTransfer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'lblTo
        '
        Me.lblTo.Text = "Tax Account:"
        '
        'frmPaymentsVAT
        '
        Me.Name = "frmPaymentsVAT"
        Me.Text = "VAT Payment"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
