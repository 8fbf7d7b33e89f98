''' <summary>
''' Opens SMS screens and reports when items in two list views are activated, choosing the target by
''' the activated item's Tag. Menu items open most forms modelessly, while the credits check opens
''' modally with this form as owner and is disposed on close. Report items open the SMS log or pass
''' the third column's text to MainForm.LoadCustomReport. Any exception goes to ErrorDialog with
''' this form as parent.
''' </summary>
Public Class frmMain_SMS

    Private Sub lvwMenu_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwMenu.ItemActivate
        ' Activation with nothing selected does nothing, and only the first selected item is used.
        If lvwMenu.SelectedItems.Count = 0 Then Exit Sub

        Try

            txtFocus.Focus()

            ' A Tag matching none of these cases opens nothing.
            Select Case lvwMenu.SelectedItems(0).Tag
                Case "Messages"
                    Dim New_Messages As New frmSMSMessages
                    New_Messages.Show()
                Case "Reminders"
                    Dim New_Reminders As New frmSMSReminders
                    New_Reminders.Show()
                Case "Marketing"
                    Dim New_Marketing As New frmSMSMarketing
                    New_Marketing.Show()
                Case "DebtCollection"
                    Dim New_Debt As New frmSMSCollection
                    New_Debt.Show()
                Case "SendBulk"
                    Dim New_Bulk As New frmSMSBulk
                    New_Bulk.Show()
                Case "Credits"
                    Using New_Credit_Check As New frmSMSCreditsCheck
                        New_Credit_Check.ShowDialog(Me)
                    End Using
            End Select

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try

    End Sub


    Private Sub lvwReports_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwReports.ItemActivate
        If lvwReports.SelectedItems.Count = 0 Then Exit Sub

        Try
            ' CStr turns a Nothing Tag into an empty string, which matches no case.
            Select Case CStr(Me.lvwReports.SelectedItems(0).Tag)
                Case "SL"
                    'Open SMS Log report
                    Dim New_R_SMS As New frmRptSMSLog
                    New_R_SMS.Show()
                Case "Custom"
                    'Load Custom Report
                    If lvwReports.SelectedItems(0).ImageIndex = 1 Then
                        MainForm.LoadCustomReport(CStr(lvwReports.SelectedItems(0).SubItems(2).Text))
                    End If
            End Select

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try

    End Sub


End Class
