Imports System.Data.SqlClient

''' <summary>
''' The SMS log of tblSMSMessages: queued and sent messages and the replies received. New messages
''' are queued here and go out through the company's gateway (clSMSGateway.uSendAndReceive), which
''' also fetches the replies; the reminder and collection screens queue through the same Shared subs.
''' </summary>
Public Class frmSMSMessages

#Region "Form"
    Private Sub frmSMSMessages_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tslCoName.Text = mSysVariables.PL_CurrentCompanyName
        tscboShow.SelectedIndex = 0
    End Sub

    Private Sub tscboShow_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tscboShow.SelectedIndexChanged
        RefreshForm()
    End Sub

    ''' <summary>Lists the messages the Show box asks for, newest first; each line's Tag is its lngId.</summary>
    Private Sub RefreshForm()
        Dim astrFilter() As String = {"", " WHERE bitReply = 0 AND bitProcessed = 0", " WHERE bitReply = 0 AND bitProcessed = 1", " WHERE bitReply = 1"}
        lvwMessages.BeginUpdate()
        Try
            lvwMessages.Items.Clear()
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlCommand("SELECT lngId, strCellNumber, strMessage, strSentBy, dteEntered, dteSent, bitProcessed, bitReply FROM tblSMSMessages" & _
                                      astrFilter(Math.Max(tscboShow.SelectedIndex, 0)) & " ORDER BY dteEntered DESC, lngId DESC", cn)
            Using rdr As SqlDataReader = cmd.ExecuteReader
                While rdr.Read
                    Dim lvwItem As ListViewItem = lvwMessages.Items.Add(CStr(rdr(1)))
                    lvwItem.Tag = CLng(rdr(0))
                    lvwItem.SubItems.Add(If(rdr.IsDBNull(2), "", CStr(rdr(2))))
                    lvwItem.SubItems.Add(If(rdr.IsDBNull(3), "", CStr(rdr(3))))
                    lvwItem.SubItems.Add(If(rdr.IsDBNull(4), "", Format(rdr(4), "g")))
                    lvwItem.SubItems.Add(If(rdr.IsDBNull(5), "", Format(rdr(5), "g")))
                    lvwItem.SubItems.Add(If(CBool(rdr(7)), "Reply", If(CBool(rdr(6)), "Sent", "Queued")))
                End While
            End Using
            tslStatus.Text = lvwMessages.Items.Count & " messages"
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            lvwMessages.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
#End Region

#Region "Toolbar"
    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        NewMessage("")
    End Sub

    Private Sub btnSendReceive_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSendReceive.Click
        SendAndReceive(Me)
        RefreshForm()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If lvwMessages.SelectedItems.Count = 0 Then Exit Sub
        If MessageBox.Show("Delete the selected messages?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.OK Then Exit Sub
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            For Each lvwItem As ListViewItem In lvwMessages.SelectedItems
                Dim cmd As New SqlCommand("DELETE FROM tblSMSMessages WHERE lngId = @SQID", cn)
                cmd.Parameters.AddWithValue("@SQID", CLng(lvwItem.Tag))
                cmd.ExecuteNonQuery()
            Next
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Shows a message read-only; its second button sends a sent message again, or answers a
    ''' reply with a new message to the same number.
    ''' </summary>
    Private Sub lvwMessages_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwMessages.ItemActivate
        Dim lvwItem As ListViewItem = lvwMessages.SelectedItems(0)
        Dim blnReply As Boolean = lvwItem.SubItems(5).Text = "Reply"
        Using frm As New frmSMSMessage
            frm.txtCellPhone.Text = lvwItem.Text
            frm.txtMessage.Text = lvwItem.SubItems(1).Text
            frm.txtCellPhone.ReadOnly = True
            frm.txtMessage.ReadOnly = True
            frm.cmdFind.Enabled = False
            frm.cmdOutlook.Enabled = False
            frm.cmdOk.Visible = False
            frm.cmdSendAgainReply.Text = If(blnReply, "Reply", "Send Again")
            If frm.ShowDialog(Me) <> Windows.Forms.DialogResult.Retry Then Exit Sub
        End Using
        If blnReply Then
            NewMessage(lvwItem.Text)
        Else
            QueueMessages(New List(Of String()) From {New String() {lvwItem.Text, lvwItem.SubItems(1).Text}}, Me)
            SendAndReceive(Me)
            RefreshForm()
        End If
    End Sub

    ''' <summary>A new message is queued and the queue sent at once.</summary>
    Private Sub NewMessage(ByVal strCellNumber As String)
        Using frm As New frmSMSMessage
            frm.txtCellPhone.Text = strCellNumber
            frm.cmdSendAgainReply.Visible = False
            If frm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
            QueueMessages(New List(Of String()) From {New String() {frm.txtCellPhone.Text, frm.txtMessage.Text}}, Me)
        End Using
        SendAndReceive(Me)
        RefreshForm()
    End Sub
#End Region

#Region "Shared"
    ''' <summary>
    ''' Adds messages (cell number, text) to the queue in one transaction, sent by the current user;
    ''' returns False after showing the error when nothing was queued.
    ''' </summary>
    Friend Shared Function QueueMessages(ByVal lstMessages As List(Of String()), ByVal owner As IWin32Window) As Boolean
        Dim sqlTrans As SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            sqlTrans = cn.BeginTransaction
            For Each astrMessage As String() In lstMessages
                Dim cmd As New SqlCommand("INSERT INTO tblSMSMessages (strCellNumber, strMessage, strSentBy, dteEntered, bitProcessed, bitReply) VALUES (@SQCell, @SQMessage, @SQUser, GETDATE(), 0, 0)", cn, sqlTrans)
                cmd.Parameters.AddWithValue("@SQCell", mSysFunctions.StripCharsFromNumber(astrMessage(0)))
                cmd.Parameters.AddWithValue("@SQMessage", astrMessage(1))
                cmd.Parameters.AddWithValue("@SQUser", PL_oCurrentUser.UserName)
                cmd.ExecuteNonQuery()
            Next
            sqlTrans.Commit()
            Return True
        Catch ex As Exception
            Try
                If sqlTrans IsNot Nothing Then sqlTrans.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, owner)
            Return False
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Sends the queue and stores the replies through the gateway. A failure is shown; messages not
    ''' sent stay queued for the next try.
    ''' </summary>
    Friend Shared Sub SendAndReceive(ByVal owner As IWin32Window)
        Cursor.Current = Cursors.WaitCursor
        Try
            Call New clSMSGateway().uSendAndReceive()
        Catch ex As Exception
            ErrorDialog.Show(ex, owner)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
#End Region

End Class
