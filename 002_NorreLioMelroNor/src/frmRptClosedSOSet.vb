''' <summary>
''' Collects a date range, a detail or summary choice and a set of customer names from cleared order
''' documents of type 1. Load sets defaults and fills the list once, and every fill or selection
''' change runs GoodToGo so OK is enabled only while at least one name is selected. OK checks the
''' date range before returning DialogResult.OK.
''' </summary>
Public Class frmRptClosedSOSet

    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Defaults and the list fill happen only when neither option is already checked, so a
        ' caller that presets an option keeps its values but gets no names loaded.
        If optDetail.Checked = False And optSummary.Checked = False Then
            optSummary.Checked = True
            dtpStart.Value = NorreLio.Obberen.Common.Settings.mSysVariables.dteCurrentYearBegan
            dtpFinish.Value = NorreLio.Obberen.Common.Settings.mSysVariables.dteSessionDate
            RefreshForm()
        End If

    End Sub

    Private Sub RefreshForm()
        ' Create the customer list.
        Dim m_cm As SqlClient.SqlCommand

        Try
            ' The shared connection is opened only if needed; the Finally block closes it again.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            ' EndUpdate in Finally ensures the list redraws even if the query throws.
            lvwNames.BeginUpdate()
            lvwNames.Items.Clear()

            m_cm = New SqlClient.SqlCommand
            m_cm.Connection = mSystemVariables.cn

            m_cm.CommandText = "SELECT DISTINCT strCustName" & _
            " FROM tblOrderDoc" & _
            " WHERE (intDocType = 1) AND (bitCleared = 1)" & _
            " ORDER BY strCustName"

            Using m_rs As SqlClient.SqlDataReader = m_cm.ExecuteReader
                Do While m_rs.Read
                    lvwNames.Items.Add(CStr(m_rs(0)))
                Loop
                m_rs.Close()
            End Using
            ' With no matching rows nothing is selected, so OK stays disabled.
            GoodToGo()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            lvwNames.EndUpdate()
            Try
                ' State converts to a Boolean here: Closed is zero, so any other state triggers
                ' Close, and close errors are swallowed.
                If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Equal start and finish dates are accepted.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date can't be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        If lvwNames.Items.Count = 0 Then Exit Sub

        ' Toggle: with 3 names all selected it clears them, and with 2 of 3 selected it selects
        ' all 3.
        If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
            For Each li As ListViewItem In lvwNames.Items
                li.Selected = False
            Next
        Else
            For Each li As ListViewItem In lvwNames.Items
                li.Selected = True
            Next
            lvwNames.Focus()
        End If
        GoodToGo()
    End Sub

    Private Sub lvwAccounts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub GoodToGo()
        If lvwNames.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub
End Class
