''' <summary>
''' A dialog that reads a system flag on load: when it is off, three option buttons are disabled and
''' OK is hidden, otherwise optInvHist is preselected. A file chosen through an open-file dialog
''' starting at the desktop fills txtCoLoc and enables OK, and the dialog closes with OK or Cancel
''' for the caller.
''' </summary>
Public Class frmImportOpeningBalances

    Private Sub frmImportSimplyExcel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With the flag off, OK is hidden, so OK_Button_Click cannot run and the dialog can only
        ' end as Cancel.
        If Not mSystemVariables.PL_HistoryOn Then
            Me.optCustAged.Enabled = False
            Me.optInvHist.Enabled = False
            Me.optVendorAged.Enabled = False
            Me.OK_Button.Visible = False
        Else
            Me.optInvHist.Checked = True
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The caller of ShowDialog reads this result after Close ends the modal loop.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdCoLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCoLookup.Click
        Dim strStartDir As String

        strStartDir = System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop)

        Me.ofdSimplyExcel.InitialDirectory = strStartDir
        If Me.ofdSimplyExcel.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Len returns 0 for an empty name, which converts to False, so a blank selection
            ' leaves the text box and OK button unchanged.
            If Len(Me.ofdSimplyExcel.FileName) Then
                Me.txtCoLoc.Text = Me.ofdSimplyExcel.FileName
                Me.GoodToGo()
            End If
        End If
    End Sub

    Private Sub GoodToGo()

        ' OK stays disabled until the path box holds at least one character.
        If Len(Me.txtCoLoc.Text) > 0 Then
            Me.OK_Button.Enabled = True
        Else
            Me.OK_Button.Enabled = False
        End If
    End Sub
End Class
