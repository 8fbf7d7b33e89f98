' A setup dialog that collects a date range and a set of vendor names, then closes with OK or
' Cancel. Both date pickers are bounded by shared system date settings. RefreshForm reloads the
' vendor list from tblVendors over the shared connection, filtered by the search text and the
' inactive check box. Every option, check box and search change goes through RefreshForm, and
' GoodToGo decides whether OK can be pressed.
Imports NorreLio.Obberen.Controls
Imports System.Data.SqlClient

Public Class frmRptVendorTransSetup

  Private Sub frmRptVendorTransSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    'Ensure that fiscal year start has not changed for some strange reason.
    dtpFrom.MinDate = Obberen.Common.Settings.mSysVariables.dteLYStarted
    dtpFrom.MaxDate = Obberen.Common.Settings.mSysVariables.dteCurrentYearEnds
    dtpFrom.Value = Obberen.Common.Settings.mSysVariables.dteCurrentYearBegan

    ' Both pickers allow the same span, from last year's start to the current year end. From
    ' defaults to the current year start and To defaults to the session date.
    dtpTo.MinDate = Obberen.Common.Settings.mSysVariables.dteLYStarted
    dtpTo.MaxDate = Obberen.Common.Settings.mSysVariables.dteCurrentYearEnds
    dtpTo.Value = Obberen.Common.Settings.mSysVariables.dteSessionDate

    ' If this changes the check state, optSelected_CheckedChanged runs RefreshForm, which fills
    ' the list on first show.
    optSelected.Checked = True

  End Sub

  Private Sub RefreshForm()
    Try
      ' The connection is shared, so it is opened only when needed and always closed again in
      ' Finally.
      If mSystemVariables.cn.State <> ConnectionState.Open Then
        mSystemVariables.cn.Open()
      End If
      Dim cmdList As New SqlCommand

      cmdList.Connection = mSystemVariables.cn

      ' BeginUpdate is paired with EndUpdate in Finally, so the list is never left frozen after an
      ' error or early exit.
      lvwNames.BeginUpdate()
      lvwNames.Items.Clear()

      If optSearch.Checked = True Then

        ' The search needs at least three characters: "ab" leaves the list empty, while "abc"
        ' matches any name containing it through "%abc%". The early Exit Sub still runs Finally,
        ' so the OK state is rechecked and the connection closed.
        If Len(Me.txtSearch.Text) > 2 Then
          If Me.chkInactive.Checked = True Then
            cmdList.CommandText = "SELECT strVendName FROM tblVendors WHERE (strVendName LIKE @SQSearchBy) ORDER BY strVendName"
            cmdList.Parameters.AddWithValue("@SQSearchBy", ("%" & txtSearch.Text & "%"))
          Else
            cmdList.CommandText = "SELECT strVendName FROM tblVendors WHERE bitInactive = 0 AND (strVendName LIKE @SQSearchBy) ORDER BY strVendName"
            cmdList.Parameters.AddWithValue("@SQSearchBy", ("%" & txtSearch.Text & "%"))
          End If
        Else
          Exit Sub
        End If

      Else
        ' Under optAll and optSelected the list is unfiltered by text. Only the inactive check box
        ' narrows it.
        If Me.chkInactive.Checked = True Then
          cmdList.CommandText = "SELECT strVendName FROM tblVendors ORDER BY strVendName"
        Else
          cmdList.CommandText = "SELECT strVendName FROM tblVendors WHERE bitInactive = 0 ORDER BY strVendName"
        End If

      End If

      Using drList As SqlDataReader = cmdList.ExecuteReader
        While drList.Read
          lvwNames.Items.Add(CStr(drList.Item(0)))
        End While
        drList.Close()
      End Using

    Catch ex As Exception
      mSystemVariables.ErrorDialog.Show(ex, Me)
    Finally
      lvwNames.EndUpdate()
      GoodToGo()

      Try
        If mSystemVariables.cn.State <> ConnectionState.Closed Then
          mSystemVariables.cn.Close()
        End If
      Catch ErrPossiblyCNNotSet As Exception
        'No need to report this
      End Try

    End Try

  End Sub

  Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
    'Prepare list view for output compilation
    If optAll.Checked = True Then
      ' With optAll the list is disabled, so every loaded name is marked selected here. The
      ' selected items then match the whole list under either option.
      For Each item As ListViewItem In lvwNames.Items
        item.Selected = True 'Select all
      Next
    End If

    Me.DialogResult = Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub

  Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
    Me.DialogResult = Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

  Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
    RefreshForm()
  End Sub

  Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click

    If lvwNames.Items.Count = 0 Then Exit Sub

    ' Acts as a toggle. With 3 items and 2 selected, all 3 become selected; with all 3 selected,
    ' all are cleared.
    If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
      For Each lvwItem As ListViewItem In lvwNames.Items
        lvwItem.Selected = False
      Next
    Else
      For Each lvwItem As ListViewItem In lvwNames.Items
        lvwItem.Selected = True
      Next

      lvwNames.Focus()

    End If

    GoodToGo()

  End Sub

  Private Sub lvwNames_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
    GoodToGo()
  End Sub

  Private Sub GoodToGo()
    ' Under optAll, OK is always enabled; otherwise at least one name must be selected.
    If optAll.Checked = False Then
      If lvwNames.SelectedItems.Count = 0 Then
        OK_Button.Enabled = False
      Else
        OK_Button.Enabled = True
      End If
    Else
      OK_Button.Enabled = True
    End If
  End Sub

  Private Sub optSearch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSearch.CheckedChanged
    txtSearch.Enabled = optSearch.Checked
    ' Each of the three options refreshes only when it becomes checked, so switching options loads
    ' the list once.
    If optSearch.Checked = True Then
      RefreshForm()
    End If
  End Sub

  Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged
    If optAll.Checked = True Then
      ' The list and the select-all button are locked here, since OK_Button_Click selects every
      ' name itself.
      lvwNames.Enabled = False
      cmdSelectAll.Enabled = False
      RefreshForm()
    Else
      lvwNames.Enabled = True
      cmdSelectAll.Enabled = True
    End If
  End Sub

  Private Sub optSelected_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSelected.CheckedChanged
    If optSelected.Checked = True Then
      RefreshForm()
    End If
  End Sub

  Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
    ' Toggling this in search mode with fewer than three characters leaves the list empty.
    RefreshForm()
  End Sub

End Class
