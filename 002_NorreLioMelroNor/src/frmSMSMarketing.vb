Imports System.Data.SqlClient

''' <summary>
''' Marketing by SMS: lists the active customers with a cell number; the ticked numbers and the
''' message go to the bulk sender (frmSMSBulk), which sends them as one bulk message outside the
''' SMS log, as the SMS Log report says of marketing.
''' </summary>
Public Class frmSMSMarketing

    Private Sub frmSMSMarketing_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tslCoName.Text = mSysVariables.PL_CurrentCompanyName
        btnSend.Text = "Send Bulk..."
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlCommand("SELECT strCustName, strCellPhone, strContact FROM tblCustomers WHERE bitInactive = 0 AND strCellPhone IS NOT NULL AND strCellPhone <> '' ORDER BY strCustName", cn)
            Using rdr As SqlDataReader = cmd.ExecuteReader
                While rdr.Read
                    Dim lvwItem As ListViewItem = lvwRecipients.Items.Add(CStr(rdr(0)))
                    lvwItem.SubItems.Add(CStr(rdr(1)))
                    lvwItem.SubItems.Add(If(rdr.IsDBNull(2), "", CStr(rdr(2))))
                End While
            End Using
            tslStatus.Text = lvwRecipients.Items.Count & " customers with a cell number"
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

    ''' <summary>Hands the ticked numbers, once each, and the message to a new bulk sender.</summary>
    Private Sub btnSend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSend.Click
        If lvwRecipients.CheckedItems.Count = 0 Then
            MessageBox.Show("Please tick the customers to send to.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Dim frmBulk As New frmSMSBulk
        For Each lvwItem As ListViewItem In lvwRecipients.CheckedItems
            Dim strNumber As String = mSysFunctions.StripCharsFromNumber(lvwItem.SubItems(1).Text)
            If Not frmBulk.lstRecipients.Items.Contains(strNumber) Then frmBulk.lstRecipients.Items.Add(strNumber)
        Next
        frmBulk.txtMessage.Text = txtMessage.Text
        frmBulk.Show()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
