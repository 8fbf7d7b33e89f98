' Sets up and validates the account editing form. On load it titles the optional field labels from
' tblOptFields, names the twelve budget months from the current year's start month, and lists
' attached files. SetupForm shows, hides or clears controls according to the selected account type
' and the category of the account number. GoodToGo re-checks every required entry after each
' relevant change and enables OK_Button only when all pass. Change handlers call SetupForm before
' GoodToGo, because SetupForm can clear check boxes that GoodToGo then reads.
Imports NorreLio.Obberen.Common
Imports NorreLio.Obberen.Common.Settings
Imports System.Data.SqlClient

Partial Public Class frmAccount
    Inherits System.Windows.Forms.Form

    Private Sub frmAccount_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Try

            ' The connection may already be open, so it is opened only when needed; the Finally
            ' block below closes it in either case.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            Dim cmdfields As New SqlCommand("SELECT * FROM tblOptFields", cn)

            ' If the table has several rows, each row overwrites the labels, so the last row's
            ' captions win. A blank column leaves that label with its existing text.
            Using drFields As SqlDataReader = cmdfields.ExecuteReader
                While drFields.Read
                    If Len(CStr(drFields(0))) > 0 Then
                        lblField1.Text = CStr(drFields(0)) & ":"
                    End If
                    If Len(CStr(drFields(1))) > 0 Then
                        lblField2.Text = CStr(drFields(1)) & ":"
                    End If
                    If Len(CStr(drFields(2))) > 0 Then
                        lblField3.Text = CStr(drFields(2)) & ":"
                    End If
                    If Len(CStr(drFields(3))) > 0 Then
                        lblField4.Text = CStr(drFields(3)) & ":"
                    End If
                    If Len(CStr(drFields(4))) > 0 Then
                        lblField5.Text = CStr(drFields(4)) & ":"
                    End If
                    If Len(CStr(drFields(5))) > 0 Then
                        lblField6.Text = CStr(drFields(5)) & ":"
                    End If
                End While
                drFields.Close()
            End Using
        Catch
        Finally
            ' The close has its own Try so that a failure while closing cannot escape the Load
            ' handler.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try

        Try
            ' The budget months start at the month the current year began, and DateAdd wraps past
            ' December. For a year that began in April, lblBudget1 reads "April:" and lblBudget10
            ' (plus 9 months) reads "January:".
            lblBudget1.Text = MonthName(mSysVariables.dteCurrentYearBegan.Month, False) & ":"
            lblBudget2.Text = MonthName((DateAdd(DateInterval.Month, 1, mSysVariables.dteCurrentYearBegan)).Month, False) & ":"
            lblBudget3.Text = MonthName((DateAdd(DateInterval.Month, 2, mSysVariables.dteCurrentYearBegan)).Month, False) & ":"
            lblBudget4.Text = MonthName((DateAdd(DateInterval.Month, 3, mSysVariables.dteCurrentYearBegan)).Month, False) & ":"
            lblBudget5.Text = MonthName((DateAdd(DateInterval.Month, 4, mSysVariables.dteCurrentYearBegan)).Month, False) & ":"
            lblBudget6.Text = MonthName((DateAdd(DateInterval.Month, 5, mSysVariables.dteCurrentYearBegan)).Month, False) & ":"
            lblBudget7.Text = MonthName((DateAdd(DateInterval.Month, 6, mSysVariables.dteCurrentYearBegan)).Month, False) & ":"
            lblBudget8.Text = MonthName((DateAdd(DateInterval.Month, 7, mSysVariables.dteCurrentYearBegan)).Month, False) & ":"
            lblBudget9.Text = MonthName((DateAdd(DateInterval.Month, 8, mSysVariables.dteCurrentYearBegan)).Month, False) & ":"
            lblBudget10.Text = MonthName((DateAdd(DateInterval.Month, 9, mSysVariables.dteCurrentYearBegan)).Month, False) & ":"
            lblBudget11.Text = MonthName((DateAdd(DateInterval.Month, 10, mSysVariables.dteCurrentYearBegan)).Month, False) & ":"
            lblBudget12.Text = MonthName((DateAdd(DateInterval.Month, 11, mSysVariables.dteCurrentYearBegan)).Month, False) & ":"
        Catch
        End Try

        'Attachments
        If TabControl1.TabPages.Contains(tpgFiles) Then
            ' The account number is copied into intAcctNumberInDB before RefreshFiles runs, and
            ' only when the Files tab is present.
            intAcctNumberInDB = nudAcctNumber.Value
            RefreshFiles()
        End If

    End Sub

    ''' <summary>
    ''' Hiding all five class lists first means at most one of them, the one for the account
    ''' number's category, is shown afterward.
    ''' </summary>
    Private Sub SetupForm()
        'Setup the form based on Account Type

        cboClassAsset.Visible = False
        cboClassEquit.Visible = False
        cboClassExp.Visible = False
        cboClassLiab.Visible = False
        cboClassRev.Visible = False

        ' Only sub accounts and full accounts take an opening balance, reconciliation, budget,
        ' optional fields and security. Every other type falls to the Else branch, which clears
        ' those values so none are left set.
        If optSubAcct.Checked = True Or optFull.Checked = True Then
            Me.lblOpenBalance.Visible = mSystemVariables.PL_HistoryOn
            Me.nudOpenBalance.Visible = mSystemVariables.PL_HistoryOn
            Me.nudOpenBalance.Enabled = mSystemVariables.PL_HistoryOn
            chkInactive.Enabled = True
            pnlRecon.Visible = True
            pnlBudget.Visible = True
            pnlOptFieldsDisable.Visible = False
            pnlOptFieldsDisable.SendToBack()
            pnlSecurityDisable.Visible = False
            pnlSecurityDisable.SendToBack()
            lblAccountClass.Visible = True
            ' Select Case True takes the first category test that returns True, in the order
            ' asset, liability, equity, revenue, expense. If none match, no class list is shown
            ' and the panels keep their earlier Enabled state.
            Select Case True
                Case mSysFunctions.IsAssetAccount(nudAcctNumber.Value)
                    nudOpenBalance.Enabled = mSystemVariables.PL_HistoryOn
                    cboClassAsset.Visible = True
                    pnlRecon.Enabled = True
                    pnlBudget.Enabled = False
                    ' Unchecking raises chkBudget_CheckedChanged, which disables the inner budget
                    ' panel and re-runs GoodToGo.
                    chkBudget.Checked = False
                Case mSysFunctions.IsLiabilityAccount(nudAcctNumber.Value)
                    nudOpenBalance.Enabled = mSystemVariables.PL_HistoryOn
                    cboClassLiab.Visible = True
                    pnlRecon.Enabled = True
                    pnlBudget.Enabled = False
                    chkBudget.Checked = False
                Case mSysFunctions.IsEquityAccount(nudAcctNumber.Value)
                    nudOpenBalance.Enabled = mSystemVariables.PL_HistoryOn
                    cboClassEquit.Visible = True
                    ' Equity accounts get neither reconciliation nor budget. Asset and liability
                    ' accounts get reconciliation only, and revenue and expense accounts get
                    ' budget only.
                    pnlRecon.Enabled = False
                    pnlBudget.Enabled = False
                    chkRecon.Checked = False
                    chkBudget.Checked = False
                Case mSysFunctions.IsRevenueAccount(nudAcctNumber.Value)
                    nudOpenBalance.Enabled = mSystemVariables.PL_HistoryOn
                    cboClassRev.Visible = True
                    pnlRecon.Enabled = False
                    chkRecon.Checked = False
                    pnlBudget.Enabled = True
                Case mSysFunctions.IsExpenseAccount(nudAcctNumber.Value)
                    nudOpenBalance.Enabled = mSystemVariables.PL_HistoryOn
                    cboClassExp.Visible = True
                    pnlRecon.Enabled = False
                    chkRecon.Checked = False
                    pnlBudget.Enabled = True
            End Select
        Else
            Me.lblOpenBalance.Visible = False
            Me.nudOpenBalance.Visible = False
            nudOpenBalance.Value = 0
            chkInactive.Checked = False
            chkInactive.Enabled = False
            chkRecon.Checked = False
            pnlRecon.Visible = False
            chkBudget.Checked = False
            pnlBudget.Visible = False
            ' These overlay panels are brought to the front so they cover the optional field and
            ' security controls while those controls do not apply.
            pnlOptFieldsDisable.Visible = True
            pnlOptFieldsDisable.BringToFront()
            pnlSecurityDisable.Visible = True
            pnlSecurityDisable.BringToFront()
            chkEnableSecurity.Checked = False
            txtField1.Clear()
            txtField2.Clear()
            txtField3.Clear()
            txtField4.Clear()
            txtField5.Clear()
            txtField6.Clear()
            lblAccountClass.Visible = False
        End If
    End Sub

    Private Sub nudAcctNumber_Enter(sender As Object, e As System.EventArgs) Handles nudAcctNumber.Enter
        ' The length of 1000 goes past any realistic text length, so the whole displayed number is
        ' selected and typing replaces it.
        Me.nudAcctNumber.Select(0, 1000)
    End Sub

    Private Sub nudAcctNumber_ValueChanged(sender As System.Object, e As System.EventArgs) Handles nudAcctNumber.ValueChanged
        SetupForm()
        GoodToGo()
    End Sub

    Private Sub txtDesc_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtDesc.TextChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' This handler runs for both the button losing its check and the button gaining it, so one
    ''' switch of type sets up and validates the form twice.
    ''' </summary>
    Private Sub CheckedChangedHandler(sender As System.Object, e As System.EventArgs) Handles optFull.CheckedChanged, optGroupHead.CheckedChanged, optGroupTotal.CheckedChanged, optSubAcct.CheckedChanged, optSubTotal.CheckedChanged
        SetupForm()
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Each check updates its own indicator label even after an earlier check has failed, so every
    ''' missing entry is flagged at once. lFlag only ever goes from True to False.
    ''' </summary>
    Private Sub GoodToGo()
        Dim lFlag As Boolean = True

        If Len(txtDesc.Text) = 0 Then
            lblDescReq.Visible = True
            lFlag = False
        Else
            lblDescReq.Visible = False
        End If

        ' Only a missing type is flagged. Subtotal, group head and group total are types the account
        ' builder sets and the accounts list saves as group codes 3 to 5, kept out of postings.
        If optFull.Checked = False And optSubAcct.Checked = False And optSubTotal.Checked = False And optGroupHead.Checked = False And optGroupTotal.Checked = False Then
            lblAccTypeReq.Visible = True
            lFlag = False
        Else
            lblAccTypeReq.Visible = False
        End If

        ' The class requirement depends on the account number's category and the matching list's
        ' selection, not on the selected account type.
        If mSysFunctions.IsAssetAccount(nudAcctNumber.Value) = True And cboClassAsset.SelectedIndex < 0 Then
            lblAccClassReq.Visible = True
            lFlag = False
        ElseIf mSysFunctions.IsLiabilityAccount(nudAcctNumber.Value) = True And cboClassLiab.SelectedIndex < 0 Then
            lblAccClassReq.Visible = True
            lFlag = False
        ElseIf mSysFunctions.IsEquityAccount(nudAcctNumber.Value) = True And cboClassEquit.SelectedIndex < 0 Then
            lblAccClassReq.Visible = True
            lFlag = False
        ElseIf mSysFunctions.IsRevenueAccount(nudAcctNumber.Value) = True And cboClassRev.SelectedIndex < 0 Then
            lblAccClassReq.Visible = True
            lFlag = False
        ElseIf mSysFunctions.IsExpenseAccount(nudAcctNumber.Value) = True And cboClassExp.SelectedIndex < 0 Then
            lblAccClassReq.Visible = True
            lFlag = False
        Else
            lblAccClassReq.Visible = False
        End If

        ' Security that is enabled requires at least one entry in lstAllowed.
        If chkEnableSecurity.Checked = True And lstAllowed.Items.Count = 0 Then
            lblSecurityReq.Visible = True
            lFlag = False
        Else
            lblSecurityReq.Visible = False
        End If

        ' Reconciliation needs both account numbers, and each missing one is flagged separately.
        If chkRecon.Checked = True Then
            If Len(txtAcct1.Text) = 0 Then
                lblReconReq1.Visible = True
                lFlag = False
            Else
                lblReconReq1.Visible = False
            End If
            If Len(txtAcct2.Text) = 0 Then
                lblReconReq2.Visible = True
                lFlag = False
            Else
                lblReconReq2.Visible = False
            End If
        Else
            lblReconReq1.Visible = False
            lblReconReq2.Visible = False
        End If

        If chkBudget.Checked = True Then
            ' Only a total of zero is rejected, so amounts that cancel out are also flagged. For
            ' example, 100 in the first month and -100 in the second sum to 0.
            If nudBudget1.Value + nudBudget2.Value + nudBudget3.Value + _
            nudBudget4.Value + nudBudget5.Value + nudBudget6.Value + _
            nudBudget7.Value + nudBudget8.Value + nudBudget9.Value + _
            nudBudget10.Value + nudBudget11.Value + nudBudget12.Value = 0 Then
                lblBudgetReq.Visible = True
                lFlag = False
            Else
                lblBudgetReq.Visible = False
            End If
        Else
            lblBudgetReq.Visible = False
        End If

        ' lblRequired and OK_Button follow the combined result, so the dialog cannot be confirmed
        ' while any check fails.
        If lFlag = True Then
            lblRequired.Visible = False
            OK_Button.Enabled = True
        Else
            lblRequired.Visible = True
            OK_Button.Enabled = False
        End If
    End Sub

    Private Sub cboClassAsset_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboClassAsset.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub cboClassEquit_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboClassEquit.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub cboClassExp_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboClassExp.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub cboClassLiab_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboClassLiab.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub cboClassRev_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboClassRev.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub chkRecon_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkRecon.CheckedChanged
        ' The inner panel follows the check box, whether the user changed it or SetupForm cleared
        ' it.
        pnlReconInner.Enabled = chkRecon.Checked
        GoodToGo()
    End Sub

    Private Sub chkBudget_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkBudget.CheckedChanged
        pnlBudgetInner.Enabled = chkBudget.Checked
        GoodToGo()
    End Sub

    Private Sub cmdFind1_Click(sender As System.Object, e As System.EventArgs) Handles cmdFind1.Click
        ' The first reconciliation account is picked from revenue accounts, and the second
        ' (cmdFind2) from expense accounts.
        Dim dlgFindAccount As New frmAccountPicker(frmAccountPicker.AcctToFind.Revenue, False, "")

        ' If the picker is cancelled, both the number and the description stay as they were, and
        ' no validation runs.
        If dlgFindAccount.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' The picked account number is converted to text for the box, which GoodToGo then
            ' tests only for being non-empty.
            txtAcct1.Text = dlgFindAccount.intPickedAccount
            txtDesc1.Text = dlgFindAccount.strPickedAccountDesc
            GoodToGo()
        End If
    End Sub

    Private Sub cmdFind2_Click(sender As System.Object, e As System.EventArgs) Handles cmdFind2.Click
        Dim dlgFindAccount2 As New frmAccountPicker(frmAccountPicker.AcctToFind.Expense, False, "")

        If dlgFindAccount2.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtAcct2.Text = dlgFindAccount2.intPickedAccount
            txtDesc2.Text = dlgFindAccount2.strPickedAccountDesc
            GoodToGo()
        End If
    End Sub

End Class
