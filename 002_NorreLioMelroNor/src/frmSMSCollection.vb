Imports System.Data.SqlClient

''' <summary>
''' Debt collection by SMS: lists the active customers who owe money and have a cell number, and
''' queues the message, filled in per customer, to those ticked; the queue is then sent through the
''' gateway and the messages appear in the SMS log.
''' </summary>
Public Class frmSMSCollection

    Private Sub frmSMSCollection_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tslCoName.Text = mSysVariables.PL_CurrentCompanyName
        ' The placeholders [Name], [Company] and [Balance] are filled per customer in
        ' btnSend_Click. String.Replace is case-sensitive, so a placeholder typed in any other way
        ' stays in the message as written.
        txtMessage.Text = "Dear [Name], your account with [Company] shows [Balance] overdue. Please settle it at your earliest convenience."
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Only active customers with a positive balance and a non-empty cell number are
            ' listed, in name order. A null name or balance fails its cast, and the error dialog
            ' then shows with the rows read so far left in the list.
            Dim cmd As New SqlCommand("SELECT strCustName, strCellPhone, decBalDue FROM tblCustomers WHERE bitInactive = 0 AND decBalDue > 0 AND strCellPhone IS NOT NULL AND strCellPhone <> '' ORDER BY strCustName", cn)
            Using rdr As SqlDataReader = cmd.ExecuteReader
                While rdr.Read
                    Dim lvwItem As ListViewItem = lvwRecipients.Items.Add(CStr(rdr(0)))
                    lvwItem.SubItems.Add(CStr(rdr(1)))
                    ' The balance is shown with group separators and two decimals, e.g. 1234.5
                    ' becomes "1,234.50". This same text is what replaces [Balance].
                    lvwItem.SubItems.Add(Format(CDec(rdr(2)), "N2"))
                End While
            End Using
            tslStatus.Text = lvwRecipients.Items.Count & " customers with a balance due"
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                ' Runs whether the load succeeded or not, so the shared connection is closed after
                ' the error dialog as well.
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
            MessageBox.Show("Please tick the customers and enter a message.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Dim lstMessages As New List(Of String())
        For Each lvwItem As ListViewItem In lvwRecipients.CheckedItems
            ' Each entry is a pair of cell number and text. The number is passed exactly as
            ' listed, because QueueMessages strips characters from it before storing it.
            lstMessages.Add(New String() {lvwItem.SubItems(1).Text, txtMessage.Text.Replace("[Name]", lvwItem.Text).Replace("[Balance]", lvwItem.SubItems(2).Text) _
                                                                                  .Replace("[Company]", mSysVariables.PL_CurrentCompanyName)})
        Next
        ' On failure QueueMessages has already rolled back and shown the error, so nothing is
        ' queued or sent.
        If Not frmSMSMessages.QueueMessages(lstMessages, Me) Then Exit Sub
        frmSMSMessages.SendAndReceive(Me)
        ' Reports the queued count even when sending failed, because unsent messages stay queued
        ' for the next send.
        tslStatus.Text = lstMessages.Count & " messages queued"
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
