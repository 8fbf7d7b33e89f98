''' <summary>
''' Chooses the ledger account of each linked-account role (retained and current earnings, AP, AR,
''' discounts, assembly costs, write-offs, default bank, prepayments and deposits) for the current
''' year, through clLinkedAccounts, which also refuses to save while a role is empty.
''' </summary>
Public Class frmAccountsLinked

#Region "Declarations"
    Private oLinked As clLinkedAccounts
    ''' <summary>The roles in list order; index i is line i of lvwLinked.</summary>
    Private ReadOnly astrRoles() As String = {"Retained Earnings", "Current Earnings", "Accounts Payable", "Purchase Discount", "Accounts Receivable", _
                                             "Sales Discount", "Assembly Costs", "Adjustment / Write-off", "Default Bank", "Prepayments", "Deposits"}
#End Region

#Region "Form"
    Private Sub frmAccountsLinked_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            oLinked = New clLinkedAccounts(mSysVariables.dteCurrentYearBegan)
            With oLinked
                Dim astrDesc() As String = {.RetainedEarningsDESC, .CurrentEarningsDESC, .APDESC, .PurchaseDiscountDESC, .ARDESC, .SalesDiscountDESC, _
                                            .AssemblyCostsDESC, .AdjustmentWriteoffDESC, .DefaultBankDESC, .PrepaymentsDESC, .DepositsDESC}
                For i As Integer = 0 To astrRoles.Length - 1
                    Dim lvwItem As ListViewItem = lvwLinked.Items.Add(astrRoles(i))
                    ' An empty role has no account, so only its description (also empty) is known.
                    lvwItem.SubItems.Add(If(Len(astrDesc(i)) > 0, CStr(RoleAccount(i)), ""))
                    lvwItem.SubItems.Add(astrDesc(i))
                Next
            End With
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            Me.Close()
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            oLinked.SaveLinkedAccounts()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            Exit Sub
        End Try
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

#Region "Choosing"
    Private Sub lvwLinked_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwLinked.ItemActivate
        btnChange.PerformClick()
    End Sub

    ''' <summary>The default bank is picked among bank accounts, the other roles among all accounts.</summary>
    Private Sub btnChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChange.Click
        If lvwLinked.SelectedItems.Count = 0 Then Exit Sub
        Dim intRole As Integer = lvwLinked.SelectedIndices(0)
        Dim frmPick As New frmAccountPicker(If(intRole = 8, frmAccountPicker.AcctToFind.Bank, frmAccountPicker.AcctToFind.AllAccts), False, "")
        If frmPick.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        SetRoleAccount(intRole, frmPick.intPickedAccount)
        lvwLinked.Items(intRole).SubItems(1).Text = CStr(frmPick.intPickedAccount)
        lvwLinked.Items(intRole).SubItems(2).Text = frmPick.strPickedAccountDesc
    End Sub

    Private Function RoleAccount(ByVal intRole As Integer) As Integer
        With oLinked
            Select Case intRole
                Case 0 : Return .RetainedEarnings
                Case 1 : Return .CurrentEarnings
                Case 2 : Return .AP
                Case 3 : Return .PurchaseDiscount
                Case 4 : Return .AR
                Case 5 : Return .SalesDiscount
                Case 6 : Return .AssemblyCosts
                Case 7 : Return .AdjustmentWriteoff
                Case 8 : Return .DefaultBank
                Case 9 : Return .Prepayments
                Case Else : Return .Deposits
            End Select
        End With
    End Function

    Private Sub SetRoleAccount(ByVal intRole As Integer, ByVal intAccount As Integer)
        With oLinked
            Select Case intRole
                Case 0 : .RetainedEarnings = intAccount
                Case 1 : .CurrentEarnings = intAccount
                Case 2 : .AP = intAccount
                Case 3 : .PurchaseDiscount = intAccount
                Case 4 : .AR = intAccount
                Case 5 : .SalesDiscount = intAccount
                Case 6 : .AssemblyCosts = intAccount
                Case 7 : .AdjustmentWriteoff = intAccount
                Case 8 : .DefaultBank = intAccount
                Case 9 : .Prepayments = intAccount
                Case Else : .Deposits = intAccount
            End Select
        End With
    End Sub
#End Region

End Class
