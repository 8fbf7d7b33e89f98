' Drives a setup dialog for an aged customer call-sheet report. The user picks all customers, a
' selection from the list, or a name search, then chooses an as-at date and three ageing periods,
' each entered as a day count or as a cut-off date. RefreshForm refills the name list from
' tblCustomers and loads the period defaults from tblCoOpts once per form instance. The
' option-button handlers call RefreshForm, and GoodToGo decides whether OK is enabled. The day
' spinners and the period date pickers update each other through their change events, and a later
' period is pushed up whenever an earlier one passes it.
Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common.Settings

Public Partial Class frmRptCustAgedCSSetup

    ''' <summary>
    ''' Gap in days used when a later ageing period has to be pushed above an earlier one, e.g.
    ''' period 1 raised to 70 while period 2 is 60 gives period 2 = 100.
    ''' </summary>
    Dim intPeriodDiff As Integer = 30
    ''' <summary>
    ''' Set by the first RefreshForm that reaches the defaults step, so later refreshes leave the
    ''' period controls alone.
    ''' </summary>
    Dim blnPeriodsLoaded As Boolean = False

    Private Sub frmRptCustAgedSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' All three options are unchecked only on the first load, so these defaults are not
        ' reapplied when the load runs with an option already chosen.
        If optAll.Checked = False And optSelected.Checked = False And optSearch.Checked = False Then

            'Check action date limits and set min and max dates of the selector   23/05/12
            dtpAsAt.MinDate = mSysVariables.dteLYStarted
            ' Min and max are set before Value, so the session date is checked against the new
            ' range rather than the old one.
            dtpAsAt.MaxDate = mSysVariables.dteCurrentYearEnds
            dtpAsAt.Value = mSysVariables.dteSessionDate


            ' Checking optAll raises optAll_CheckedChanged, which runs RefreshForm and so loads
            ' the names and the stored periods.
            optAllocation.Checked = True 'Set default display method 

            ' If no options selected set All Clients because the form
            ' is being opened and not just activated
            optAll.Checked = True

        End If

    End Sub

    ''' <summary>
    ''' Reloads the name list. The three periods and the calendar flag are set to the stored
    ''' company defaults on the first full refresh only, so periods the user changed are kept.
    ''' </summary>
    Private Sub RefreshForm()

        ' The Finally block also runs on the early Exit Sub in the search branch, so EndUpdate,
        ' GoodToGo and the connection close still happen.
        Try
            ' Load the listview with clients or members
            Dim strName As String

            ' The shared connection is opened only when it is not already open, and it is closed
            ' again in the Finally block.
            If mSystemVariables.cn.State = ConnectionState.Open Then
            Else
                mSystemVariables.cn.Open()
            End If

            ' Create command object
            Dim cmd As New SqlCommand()
            ' Set the connection
            cmd.Connection = mSystemVariables.cn

            lvwNames.BeginUpdate()
            ' The list is cleared before the search-length check, so search text shorter than
            ' three characters leaves the list empty.
            lvwNames.Items.Clear()

            ' Clients search is by member
            If optSearch.Checked Then
                ' Search text can't be blank
                If Len(txtSearch.Text) > 2 Then
                    ' The search text is passed as a parameter and wrapped in % wildcards, so any
                    ' customer whose name contains it matches.
                    cmd.CommandText = "SELECT strCustName FROM tblCustomers " & _
                        "WHERE strCustName LIKE @SQSearchBy ORDER BY strCustName"
                    cmd.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                Else
                    Exit Sub
                End If
            Else
                ' Populate all customers
                cmd.CommandText = "SELECT strCustName FROM tblCustomers ORDER BY strCustName"
            End If

            Using dtrReader As SqlDataReader = cmd.ExecuteReader()
                ' Open MEMBER reader
                Do While dtrReader.Read() = True
                    strName = dtrReader.Item(0)
                    lvwNames.Items.Add(strName)
                Loop
                ' The reader is closed before cmdp runs on the same connection, because a
                ' SqlConnection without multiple active result sets allows only one open reader.
                dtrReader.Close()
            End Using ' dtrReader As SqlDataReader = cmd.ExecuteReader()

            ' Load Aged Call Sheet default ageing periods and calender aging flag
            ' Set up default values for ageing periods and calendar aging flag
            Dim intRecPeriod1, intRecPeriod2, intRecPeriod3 As Integer
            Dim bitRecCalAge As Boolean

            intRecPeriod1 = 30
            intRecPeriod2 = 60
            intRecPeriod3 = 90
            bitRecCalAge = False

            ' Every row of tblCoOpts is read and the last one wins. If the table is empty, the
            ' 30/60/90 and no-calendar defaults set above remain.
            Dim cmdp As SqlCommand = New SqlCommand("SELECT intRecPeriod1, intRecPeriod2, intRecPeriod3, bitCalRec FROM tblCoOpts", mSystemVariables.cn)
            Using dtrRx As SqlDataReader = cmdp.ExecuteReader
                While dtrRx.Read = True
                    intRecPeriod1 = dtrRx(0)
                    intRecPeriod2 = dtrRx(1)
                    intRecPeriod3 = dtrRx(2)
                    bitRecCalAge = dtrRx(3)
                End While
                dtrRx.Close()
            End Using

            If Not blnPeriodsLoaded Then
                ' Each assignment raises the spinner's ValueChanged handler, which updates the
                ' matching period date picker.
                nudPeriod1.Value = intRecPeriod1
                nudPeriod2.Value = intRecPeriod2
                nudPeriod3.Value = intRecPeriod3
                chkUseCalAge.Checked = bitRecCalAge
                blnPeriodsLoaded = True
            End If

        Catch ex As Exception
            ' Errors are reported in the shared error dialog, and the form stays open.
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            ' Allow the ListView to repaint itself.
            lvwNames.EndUpdate()
            ' Check if we're good to go
            GoodToGo()
            ' Close the connection
            Try
                ' State is converted to Boolean, so any non-zero state such as Open leads to
                ' Close, and Closed (zero) skips it. Errors while closing are ignored.
                If mSystemVariables.cn.State Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        RefreshForm()
    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click

        Dim lviItem As ListViewItem

        ' If nothing in the list, don't bother
        If lvwNames.Items.Count = 0 Then Exit Sub

        ' Select or Deselect All
        ' deselect
        If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
            ' Each change of Selected raises SelectedIndexChanged, which already calls GoodToGo.
            ' The call after the loop covers the final state.
            For Each lviItem In lvwNames.Items
                lviItem.Selected = False
            Next
        Else
            ' select
            For Each lviItem In lvwNames.Items
                lviItem.Selected = True
            Next
            lvwNames.Focus()
        End If

        ' Check if we're good to go
        GoodToGo()

    End Sub

    Private Sub lvwNames_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
        ' Check if we're good to go
        GoodToGo()
    End Sub

    Private Sub GoodToGo()
        ' Enable OK if selected member items > 0
        If optAll.Checked = False Then
            ' With Selected or Search active, OK needs at least one highlighted name.
            If lvwNames.SelectedItems.Count = 0 Then
                OK_Button.Enabled = False
            Else
                OK_Button.Enabled = True
            End If
        Else
            ' If All is selected, set OK
            OK_Button.Enabled = True
        End If
    End Sub

    Private Sub optSearch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSearch.CheckedChanged
        ' The search box is usable only while Search is the chosen option.
        txtSearch.Enabled = optSearch.Checked
        If optSearch.Checked = True Then
            RefreshForm()
        End If
    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged
        If optAll.Checked Then
            ' With All chosen, the list and Select All are disabled because every customer is
            ' included.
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

    Private Sub chkUseCalAge_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseCalAge.CheckedChanged
        If chkUseCalAge.Checked = True Then
            ' When calendar ageing is used, the days-overdue group is disabled.
            gbxDaysOverdue.Enabled = False
        Else
            gbxDaysOverdue.Enabled = True
        End If
    End Sub

    Private Sub dtpAsAt_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpAsAt.ValueChanged

        ' Each cut-off date is the as-at date minus that period's days, e.g. as at 30/06 with 30
        ' days gives 31/05. Setting these pickers runs their handlers, which compute the same day
        ' counts again.
        dtpPeriod1.Value = DateAdd(DateInterval.Day, Convert.ToInt32(nudPeriod1.Value) * -1, dtpAsAt.Value)
        dtpPeriod2.Value = DateAdd(DateInterval.Day, Convert.ToInt32(nudPeriod2.Value) * -1, dtpAsAt.Value)
        dtpPeriod3.Value = DateAdd(DateInterval.Day, Convert.ToInt32(nudPeriod3.Value) * -1, dtpAsAt.Value)

    End Sub

    Private Sub dtpPeriod1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpPeriod1.ValueChanged

        Dim intDateDiffDays As Integer = 0

        intDateDiffDays = DateDiff(DateInterval.Day, dtpPeriod1.Value, dtpAsAt.Value)

        ' A cut-off date later than the as-at date gives a negative difference, so the period is
        ' clamped to 0 days.
        If intDateDiffDays < 0 Then
            nudPeriod1.Value = 0
        Else
            nudPeriod1.Value = intDateDiffDays
        End If

    End Sub

    Private Sub dtpPeriod2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpPeriod2.ValueChanged

        Dim intDateDiffDays As Integer = 0

        intDateDiffDays = DateDiff(DateInterval.Day, dtpPeriod2.Value, dtpAsAt.Value)

        If intDateDiffDays < 0 Then
            nudPeriod2.Value = 0
        Else
            nudPeriod2.Value = intDateDiffDays
        End If

    End Sub

    Private Sub dtpPeriod3_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpPeriod3.ValueChanged

        Dim intDateDiffDays As Integer = 0

        intDateDiffDays = DateDiff(DateInterval.Day, dtpPeriod3.Value, dtpAsAt.Value)

        If intDateDiffDays < 0 Then
            nudPeriod3.Value = 0
        Else
            nudPeriod3.Value = intDateDiffDays
        End If

    End Sub

    Private Sub nudPeriod1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudPeriod1.ValueChanged

        ' When period 1 passes period 2, period 2 becomes period 1 + 30, capped at its maximum.
        ' That change fires nudPeriod2_ValueChanged, which can push period 3 in the same way.
        If Convert.ToInt32(nudPeriod1.Value) > Convert.ToInt32(nudPeriod2.Value) Then
            nudPeriod2.Value = Math.Min(Convert.ToInt32(nudPeriod1.Value) + intPeriodDiff, nudPeriod2.Maximum)
        End If
        ' The date picker follows the new day count, and its handler sets the spinner back to the
        ' same number.
        dtpPeriod1.Value = DateAdd(DateInterval.Day, Convert.ToInt32(nudPeriod1.Value) * -1, dtpAsAt.Value)

    End Sub

    Private Sub nudPeriod2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudPeriod2.ValueChanged

        ' When period 2 is lowered below period 1, it is reset above period 1, e.g. period 1 = 30
        ' and period 2 = 20 gives period 2 = 60. That change re-enters this handler, which then
        ' checks period 3.
        If Convert.ToInt32(nudPeriod1.Value) > Convert.ToInt32(nudPeriod2.Value) Then
            nudPeriod2.Value = Math.Min(Convert.ToInt32(nudPeriod1.Value) + intPeriodDiff, nudPeriod2.Maximum)
        ElseIf Convert.ToInt32(nudPeriod2.Value) > Convert.ToInt32(nudPeriod3.Value) Then
            ' When period 2 passes period 3, period 3 is raised to period 2 + 30, e.g. 100 against
            ' 90 gives 130.
            nudPeriod3.Value = Math.Min(Convert.ToInt32(nudPeriod2.Value) + intPeriodDiff, nudPeriod3.Maximum)
        End If
        dtpPeriod2.Value = DateAdd(DateInterval.Day, Convert.ToInt32(nudPeriod2.Value) * -1, dtpAsAt.Value)

    End Sub

    Private Sub nudPeriod3_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudPeriod3.ValueChanged

        If Convert.ToInt32(nudPeriod2.Value) > Convert.ToInt32(nudPeriod3.Value) Then
            ' Period 3 is never left below period 2. When it is lowered past period 2, it is reset
            ' to period 2 + 30.
            nudPeriod3.Value = Math.Min(Convert.ToInt32(nudPeriod2.Value) + intPeriodDiff, nudPeriod3.Maximum)
        End If
        dtpPeriod3.Value = DateAdd(DateInterval.Day, Convert.ToInt32(nudPeriod3.Value) * -1, dtpAsAt.Value)

    End Sub

End Class
