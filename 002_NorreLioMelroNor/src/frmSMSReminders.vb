Imports System.Data.SqlClient

''' <summary>
''' Task reminders by SMS: lists the open tasks (tblToDo, new or in progress) due by the chosen date
''' whose assigned user has a cell number, and queues a reminder, filled in per task, to those
''' ticked; the queue is then sent through the gateway and the messages appear in the SMS log.
''' </summary>
Public Class frmSMSReminders

    Private Sub frmSMSReminders_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tslCoName.Text = mSysVariables.PL_CurrentCompanyName
        ' [Title] and [Due] are replaced per task in btnSend_Click. Replacement is case-sensitive,
        ' so other spellings stay in the message as written.
        txtMessage.Text = "Reminder: [Title] is due on [Due]."
        ' The form is not yet visible here, so dtpDue_ValueChanged skips its refresh. The list is
        ' loaded once, by the call below.
        dtpDue.Value = Date.Today
        RefreshForm()
    End Sub

    Private Sub dtpDue_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDue.ValueChanged
        ' Keeps setting the date during Load from running the query a second time.
        If Me.Visible Then RefreshForm()
    End Sub

    Private Sub RefreshForm()
        ' Cleared before querying, so a failed query leaves the list empty rather than stale.
        lvwRecipients.Items.Clear()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Lists tasks with status 0 or 1, joined to the assigned user's cell number, earliest
            ' due first. Tasks whose user has no number are left out.
            Dim cmd As New SqlCommand("SELECT tblToDo.strTitle, tblToDo.strAssUser, tblUsers.strCellNumber, tblToDo.dteDateDue FROM tblToDo INNER JOIN tblUsers ON tblUsers.strUserName = tblToDo.strAssUser " & _
                                      "WHERE (tblToDo.intStatus = 0 OR tblToDo.intStatus = 1) AND tblToDo.dteDateDue < @SQDue AND tblUsers.strCellNumber IS NOT NULL AND tblUsers.strCellNumber <> '' ORDER BY tblToDo.dteDateDue", cn)
            ' The bound is the day after the chosen date, and the test is strictly less than. For
            ' example, choosing 10 May gives 11 May 00:00, so a task due 10 May 17:00 is listed,
            ' along with every overdue task.
            cmd.Parameters.AddWithValue("@SQDue", DateAdd(DateInterval.Day, 1, dtpDue.Value.Date))
            Using rdr As SqlDataReader = cmd.ExecuteReader
                While rdr.Read
                    ' Only the title can be null here. The join and the filters already exclude
                    ' null users, cell numbers and due dates.
                    Dim lvwItem As ListViewItem = lvwRecipients.Items.Add(If(rdr.IsDBNull(0), "", CStr(rdr(0))))
                    lvwItem.SubItems.Add(CStr(rdr(1)))
                    lvwItem.SubItems.Add(CStr(rdr(2)))
                    ' The short date text shown here is what replaces [Due].
                    lvwItem.SubItems.Add(Format(CDate(rdr(3)), "d"))
                End While
            End Using
            tslStatus.Text = lvwRecipients.Items.Count & " open tasks"
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub chkAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAll.CheckedChanged
        For Each lvwItem As ListViewItem In lvwRecipients.Items
            lvwItem.Checked = chkAll.Checked
        Next
    End Sub

    Private Sub btnSend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSend.Click
        If lvwRecipients.CheckedItems.Count = 0 OrElse Len(Trim(txtMessage.Text)) = 0 Then
            MessageBox.Show("Please tick the tasks and enter a message.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Dim lstMessages As New List(Of String())
        For Each lvwItem As ListViewItem In lvwRecipients.CheckedItems
            ' Column 2 is the assigned user's cell number, so a user with several ticked tasks
            ' gets one message per task.
            lstMessages.Add(New String() {lvwItem.SubItems(2).Text, txtMessage.Text.Replace("[Title]", lvwItem.Text).Replace("[Due]", lvwItem.SubItems(3).Text)})
        Next
        ' If queuing fails, the error has already been shown and nothing is sent.
        If Not frmSMSMessages.QueueMessages(lstMessages, Me) Then Exit Sub
        frmSMSMessages.SendAndReceive(Me)
        ' The count is reported even if sending failed, because unsent reminders stay queued.
        tslStatus.Text = lstMessages.Count & " reminders queued"
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
