''' <summary>
''' Dialog that lists only the account classes of one account type and lets the user confirm a
''' choice. The caller sets intAccType before showing the form. Load maps it to a list group name
''' and removes every item outside that group. OK is enabled only while an item is selected, and
''' activating an item clicks OK.
''' </summary>
Public Class frmAccountClassPicker

    ''' <summary>
    ''' Values 1 to 5 pick a group. Any other value leaves the key empty, so items in named groups
    ''' are all removed.
    ''' </summary>
    Friend intAccType As Integer

    Private Sub frmAccountClassPicker_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim strKey As String = ""

            Select Case intAccType
                Case 1
                    strKey = "grpAssets"
                Case 2
                    strKey = "grpLiabilities"
                Case 3
                    strKey = "grpEquity"
                Case 4
                    strKey = "grpRevenue"
                Case 5
                    strKey = "grpExpense"
            End Select

            ' Walks backwards so that removing an item does not shift the indexes of items not yet
            ' visited.
            For i As Integer = Me.lvwAccountClass.Items.Count - 1 To 0 Step -1

                Dim lviTemp As ListViewItem = Me.lvwAccountClass.Items(i)

                If lviTemp.Group.Name <> strKey Then Me.lvwAccountClass.Items.Remove(lviTemp)
            Next
        Catch ex As Exception

            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        'selected AccountClass
        Me.DialogResult = Windows.Forms.DialogResult.OK

        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub lvwAccountClass_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwAccountClass.ItemActivate

        ' Activation goes through the OK button so the result is set and the form closes the same
        ' way as a click.
        OK_Button.PerformClick()
    End Sub

    Private Sub lvwAccountClass_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwAccountClass.SelectedIndexChanged
        If lvwAccountClass.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If

    End Sub


End Class
