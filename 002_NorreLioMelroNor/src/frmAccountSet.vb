''' <summary>
''' Dialog for defining an account set: a name with no spaces, a description, and either four
''' inventory accounts (asset, revenue, C.O.G.S. and variance) or service accounts (revenue and
''' expense). Each account is chosen through a modal frmAccountPicker, which fills an account-number
''' box and a description box. Every pick, name or description edit, and mode switch calls GoodToGo,
''' which enables OK only when the current mode's required fields are non-empty. Switching between
''' inventory and service clears every account field, so picks from one mode never carry into the
''' other.
''' </summary>
Public Class frmAccountSet

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Setting DialogResult before Close makes the caller's ShowDialog return OK, and OK can
        ' only be clicked once GoodToGo has enabled it.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdFind1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind1.Click
        ' A form shown with ShowDialog is hidden rather than disposed when it closes, so each
        ' picker handler disposes its picker explicitly after reading the picked values.
        Dim acctSrch As New frmAccountPicker(frmAccountPicker.AcctToFind.InventoryAssets, False, "")

        If acctSrch.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtAcctASST.Text = acctSrch.intPickedAccount
            txtDescASST.Text = acctSrch.strPickedAccountDesc
            GoodToGo()
        End If
        acctSrch.Dispose()
    End Sub

    Private Sub cmdFind2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind2.Click
        Dim acctSrch As frmAccountPicker
        ' In service mode the revenue slot is filled from the ServiceSets list instead of Revenue
        ' accounts; cmdFind3 uses the same switch for the expense slot.
        If optInventory.Checked Then
            acctSrch = New frmAccountPicker(frmAccountPicker.AcctToFind.Revenue, False, "")
        Else
            acctSrch = New frmAccountPicker(frmAccountPicker.AcctToFind.ServiceSets, False, "")
        End If
        If acctSrch.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtAcctREV.Text = acctSrch.intPickedAccount
            txtDescREV.Text = acctSrch.strPickedAccountDesc
            GoodToGo()
        End If
        acctSrch.Dispose()
    End Sub

    Private Sub cmdFind3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind3.Click
        Dim acctSrch As frmAccountPicker
        If optInventory.Checked Then
            acctSrch = New frmAccountPicker(frmAccountPicker.AcctToFind.Expense, False, "")
        Else
            acctSrch = New frmAccountPicker(frmAccountPicker.AcctToFind.ServiceSets, False, "")
        End If
        If acctSrch.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtAcctEXP.Text = acctSrch.intPickedAccount
            txtDescEXP.Text = acctSrch.strPickedAccountDesc
            ' In inventory mode the chosen expense account also seeds the variance account, but
            ' only while variance is empty, so a variance picked earlier through cmdFind4 is never
            ' overwritten.
            If optInventory.Checked And Len(txtAcctVAR.Text) = 0 Then
                txtAcctVAR.Text = acctSrch.intPickedAccount
                txtDescVAR.Text = acctSrch.strPickedAccountDesc
            End If
            GoodToGo()
        End If
        acctSrch.Dispose()
    End Sub

    Private Sub cmdFind4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind4.Click
        Dim acctSrch As New frmAccountPicker(frmAccountPicker.AcctToFind.Expense, False, "")
        If acctSrch.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtAcctVAR.Text = acctSrch.intPickedAccount
            txtDescVAR.Text = acctSrch.strPickedAccountDesc
            GoodToGo()
        End If
        acctSrch.Dispose()
    End Sub

    ''' <summary>
    ''' Name and description must be non-empty in both modes. Inventory mode also needs all four
    ''' account numbers, while service mode needs at least one of revenue or expense. For example,
    ''' in service mode with name "A", description "B" and only an expense account, OK is enabled;
    ''' in inventory mode with variance still blank, it stays disabled.
    ''' </summary>
    Friend Sub GoodToGo()
        If Len(txtName.Text) > 0 Then
            If Len(txtDesc.Text) > 0 Then
                If optInventory.Checked Then
                    If Len(txtAcctREV.Text) > 0 Then
                        If Len(txtAcctEXP.Text) > 0 Then
                            If Len(txtAcctASST.Text) > 0 Then
                                If Len(txtAcctVAR.Text) > 0 Then
                                    OK_Button.Enabled = True
                                Else
                                    OK_Button.Enabled = False
                                End If
                            Else
                                OK_Button.Enabled = False
                            End If
                        Else
                            OK_Button.Enabled = False
                        End If
                    Else
                        OK_Button.Enabled = False
                    End If
                Else
                    ' Service mode accepts either account alone, since the asset and variance rows
                    ' are hidden there.
                    If Len(txtAcctREV.Text) > 0 Or Len(txtAcctEXP.Text) > 0 Then
                        OK_Button.Enabled = True
                    Else
                        OK_Button.Enabled = False
                    End If
                End If
            Else
                OK_Button.Enabled = False
            End If
        Else
            OK_Button.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Clearing all eight boxes first makes the result the same however many times the handler runs
    ''' during a single switch, because both radio buttons are wired to it.
    ''' </summary>
    Private Sub optHandler_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optInventory.CheckedChanged, optService.CheckedChanged
        txtAcctASST.Clear()
        txtAcctEXP.Clear()
        txtAcctREV.Clear()
        txtAcctVAR.Clear()
        txtDescASST.Clear()
        txtDescEXP.Clear()
        txtDescREV.Clear()
        txtDescVAR.Clear()
        If optInventory.Checked Then
            txtAcctASST.Visible = True
            txtAcctVAR.Visible = True
            txtDescASST.Visible = True
            txtDescVAR.Visible = True
            cmdFind1.Visible = True
            cmdFind4.Visible = True
            Label1.Visible = True
            Label4.Visible = True
            Me.Label3.Text = "C.O.G.S.:"
        Else
            ' Service mode hides the asset and variance rows and relabels the third row from
            ' "C.O.G.S.:" to "Expense:".
            txtAcctASST.Visible = False
            txtAcctVAR.Visible = False
            txtDescASST.Visible = False
            txtDescVAR.Visible = False
            cmdFind1.Visible = False
            cmdFind4.Visible = False
            Label1.Visible = False
            Label4.Visible = False
            txtAcctASST.Clear()
            txtDescASST.Clear()
            txtAcctVAR.Clear()
            txtDescVAR.Clear()
            Me.Label3.Text = "Expense:"
        End If
        GoodToGo()
    End Sub

    Private Sub txtDesc_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDesc.TextChanged
        GoodToGo()
    End Sub

    Private Sub txtName_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        ' SuppressKeyPress stops the KeyPress that would insert the space, so typed names never
        ' contain spaces.
        If e.KeyCode = Keys.Space Then
            e.Handled = True
            e.SuppressKeyPress = True
            Beep()
        End If
    End Sub

    ''' <summary>
    ''' Account boxes are filled only through the pickers, which call GoodToGo themselves, so only
    ''' the name and description boxes need TextChanged handlers.
    ''' </summary>
    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        GoodToGo()
    End Sub
End Class
