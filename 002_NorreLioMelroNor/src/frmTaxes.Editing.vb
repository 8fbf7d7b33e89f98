Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common.Tax

Partial Public Class frmTaxes

    ''' <summary>
    ''' Opens the selected definition or code (whichever tab shows) in its editor and writes it back.
    ''' The name of a definition and the code of a tax code are the keys other records use, so they
    ''' are shown but not changed. As with New, a failed save shows the error and reopens the editor.
    ''' Subscribed in New rather than with Handles, so it runs once per click.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Only the tab on show is acted on, and any other tab does nothing. Load failures in
        ' either editor, such as a record removed since the list was filled, end here before the
        ' editor opens. Save failures are handled inside each editor's own loop.
        Try
            If tabTaxes.SelectedTab Is tpgDefinition Then
                If lvwDefinition.SelectedItems.Count = 0 Then Exit Sub
                EditDefinition(lvwDefinition.SelectedItems(0).Text)
            ElseIf tabTaxes.SelectedTab Is tpgCodes Then
                If lvwCodes.SelectedItems.Count = 0 Then Exit Sub
                EditCode(lvwCodes.SelectedItems(0).Text)
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' The LEFT JOINs to tblAccounts mean an account number with no matching account still loads,
    ''' with an empty description, rather than losing the row.
    ''' </summary>
    Private Sub EditDefinition(ByVal strTaxName As String)
        Dim frm As New frmTaxDef
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlCommand("SELECT tblTaxDef.strTaxName, tblTaxDef.intPurchAcct, P.strDesc, tblTaxDef.intSalesAcct, S.strDesc FROM tblTaxDef " & _
                "LEFT JOIN tblAccounts P ON P.intGLNumber = tblTaxDef.intPurchAcct LEFT JOIN tblAccounts S ON S.intGLNumber = tblTaxDef.intSalesAcct WHERE tblTaxDef.strTaxName = @SQTaxName", cn)
            cmd.Parameters.AddWithValue("@SQTaxName", strTaxName)
            Using reader As SqlDataReader = cmd.ExecuteReader
                ' The item text is the only key, so a definition deleted by someone else since the
                ' list loaded stops here. The Finally still closes the connection.
                If Not reader.Read Then Throw New NoDataFoundException("Tax definition " & strTaxName & " was not found.")
                frm.txtAcctNumber.Text = CStr(reader(1))
                frm.txtAcctDesc.Text = If(reader.IsDBNull(2), "", CStr(reader(2)))
                frm.txtAcctNumberSales.Text = CStr(reader(3))
                frm.txtAcctDescSales.Text = If(reader.IsDBNull(4), "", CStr(reader(4)))
                ' Set last: its TextChanged enables OK once the accounts are in.
                frm.txtTaxName.Text = CStr(reader(0))
            End Using
        Finally
            If cn.State <> ConnectionState.Closed Then
                Try : cn.Close() : Catch : End Try
            End If
        End Try
        ' Locked once loaded, so the UPDATE always targets the name passed in. It never uses text
        ' the user could edit.
        frm.txtTaxName.ReadOnly = True

        ' Each OK is one save attempt. On success the list is reloaded and the loop ends. On
        ' failure the error is shown and the same editor reopens with the user's entries kept,
        ' until Cancel.
        Do While frm.ShowDialog(Me) = DialogResult.OK
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim cmd As New SqlCommand("UPDATE tblTaxDef SET intPurchAcct = @SQPurch, intSalesAcct = @SQSales WHERE strTaxName = @SQName", cn)
                ' A non-numeric account box throws here into the Catch, which reopens the editor.
                cmd.Parameters.AddWithValue("@SQPurch", CInt(frm.txtAcctNumber.Text))
                cmd.Parameters.AddWithValue("@SQSales", CInt(frm.txtAcctNumberSales.Text))
                cmd.Parameters.AddWithValue("@SQName", strTaxName)
                cmd.ExecuteNonQuery()
                RefreshForm()
                Exit Do
            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
            Finally
                If cn.State <> ConnectionState.Closed Then
                    Try : cn.Close() : Catch : End Try
                End If
            End Try
        Loop
    End Sub

    ''' <summary>
    ''' Loads the code's header and its tblTaxCodeExt lines into frmTaxCode, then saves both
    ''' together in one transaction on each OK.
    ''' </summary>
    Private Sub EditCode(ByVal strTaxCode As String)
        Dim frm As New frmTaxCode
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlCommand("SELECT strTaxCode, strDescription, intAllowedJournals, bitDefVendors, bitDefCustomers, bitDefCBPayments, bitDefCBReceipts FROM tblTaxCodes WHERE strTaxCode = @SQCode", cn)
            cmd.Parameters.AddWithValue("@SQCode", strTaxCode)
            Using reader As SqlDataReader = cmd.ExecuteReader
                If Not reader.Read Then Throw New NoDataFoundException("Tax code " & strTaxCode & " was not found.")
                frm.txtCode.Text = CStr(reader(0))
                frm.txtDesc.Text = CStr(reader(1))
                ' The stored intAllowedJournals is a position in cboAllowedIn, and the save writes
                ' SelectedIndex back, so the stored numbers follow the combo's item order.
                frm.cboAllowedIn.SelectedIndex = CInt(reader(2))
                frm.chkVendors.Checked = CBool(reader(3))
                frm.chkCustomers.Checked = CBool(reader(4))
                frm.optPayments.Checked = CBool(reader(5))
                frm.optReceipts.Checked = CBool(reader(6))
            End Using
            ' The lines are shown as the editor's own New adds them: status text, rate, Yes/No.
            cmd = New SqlCommand("SELECT strTaxName, intStatus, decRate, bitIncluded, bitRefundable FROM tblTaxCodeExt WHERE strTaxCode = @SQCode", cn)
            cmd.Parameters.AddWithValue("@SQCode", strTaxCode)
            Using reader As SqlDataReader = cmd.ExecuteReader
                While reader.Read
                    Dim lvwItem As ListViewItem = frm.lvwTaxInCode.Items.Add(CStr(reader(0)))
                    ' Any status other than Taxable or NonTaxable is shown as "Exempt".
                    Select Case CType(CInt(reader(1)), PL_TaxStatus)
                        Case PL_TaxStatus.Taxable : lvwItem.SubItems.Add("Taxable")
                        Case PL_TaxStatus.NonTaxable : lvwItem.SubItems.Add("Non-Taxable")
                        Case Else : lvwItem.SubItems.Add("Exempt")
                    End Select
                    ' "GENERAL NUMBER" writes the rate without thousands grouping, so CDec in the
                    ' save reads it back unchanged, e.g. 15.5 stays "15.5".
                    lvwItem.SubItems.Add(Format(CDec(reader(2)), "GENERAL NUMBER"))
                    lvwItem.SubItems.Add(If(CBool(reader(3)), "Yes", "No"))
                    lvwItem.SubItems.Add(If(CBool(reader(4)), "Yes", "No"))
                End While
            End Using
        Finally
            If cn.State <> ConnectionState.Closed Then
                Try : cn.Close() : Catch : End Try
            End If
        End Try
        frm.txtCode.ReadOnly = True
        ' Called after every field and line is filled, so what it checks sees the loaded code.
        frm.GoodToGo()

        Do While frm.ShowDialog(Me) = DialogResult.OK
            Dim tran As SqlTransaction = Nothing
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                ' Every write below shares this transaction. Any failure rolls all of them back,
                ' including defaults cleared on other codes and the deleted lines.
                tran = cn.BeginTransaction
                ' Each default stays on one code only, as New keeps it.
                For Each strDefault As String In New String() {If(frm.chkCustomers.Checked, "bitDefCustomers", ""), If(frm.chkVendors.Checked, "bitDefVendors", ""), _
                                                               If(frm.optPayments.Checked, "bitDefCBPayments", ""), If(frm.optReceipts.Checked, "bitDefCBReceipts", "")}
                    ' Each default ticked here is first cleared on every code, then the UPDATE
                    ' below sets it on this code. For example, ticking Customers on code B removes
                    ' bitDefCustomers from code A. Unticked defaults leave other codes alone.
                    ' Column names come only from this fixed list.
                    If Len(strDefault) > 0 Then Call New SqlCommand("UPDATE tblTaxCodes SET " & strDefault & " = 0", cn, tran).ExecuteNonQuery()
                Next
                Dim cmd As New SqlCommand("UPDATE tblTaxCodes SET strDescription = @SQDesc, intAllowedJournals = @SQAllowed, bitDefVendors = @SQVend, bitDefCustomers = @SQCust, " & _
                                          "bitDefCBPayments = @SQPay, bitDefCBReceipts = @SQRec WHERE strTaxCode = @SQCode", cn, tran)
                cmd.Parameters.AddWithValue("@SQDesc", frm.txtDesc.Text)
                cmd.Parameters.AddWithValue("@SQAllowed", frm.cboAllowedIn.SelectedIndex)
                cmd.Parameters.AddWithValue("@SQVend", frm.chkVendors.Checked)
                cmd.Parameters.AddWithValue("@SQCust", frm.chkCustomers.Checked)
                cmd.Parameters.AddWithValue("@SQPay", frm.optPayments.Checked)
                cmd.Parameters.AddWithValue("@SQRec", frm.optReceipts.Checked)
                cmd.Parameters.AddWithValue("@SQCode", strTaxCode)
                cmd.ExecuteNonQuery()

                ' The lines are replaced as a whole set: delete all, then insert what the list
                ' holds. Lines removed in the editor are gone, and a list with no items leaves the
                ' code with no lines.
                cmd = New SqlCommand("DELETE FROM tblTaxCodeExt WHERE strTaxCode = @SQCode", cn, tran)
                cmd.Parameters.AddWithValue("@SQCode", strTaxCode)
                cmd.ExecuteNonQuery()
                For Each itm As ListViewItem In frm.lvwTaxInCode.Items
                    cmd = New SqlCommand("INSERT INTO tblTaxCodeExt (strTaxCode, strTaxName, intStatus, decRate, bitIncluded, bitRefundable) VALUES (@SQCode, @SQName, @SQStatus, @SQRate, @SQIncl, @SQRefund)", cn, tran)
                    cmd.Parameters.AddWithValue("@SQCode", strTaxCode)
                    cmd.Parameters.AddWithValue("@SQName", itm.Text)
                    ' This maps the status text back to the enum: "Taxable" and "Exempt" map
                    ' directly, and any other text becomes NonTaxable.
                    cmd.Parameters.AddWithValue("@SQStatus", CInt(If(itm.SubItems(1).Text = "Taxable", PL_TaxStatus.Taxable, If(itm.SubItems(1).Text = "Exempt", PL_TaxStatus.Exempt, PL_TaxStatus.NonTaxable))))
                    cmd.Parameters.AddWithValue("@SQRate", CDec(itm.SubItems(2).Text))
                    ' Yes/No is compared ignoring case, so "yes" also counts as True.
                    cmd.Parameters.AddWithValue("@SQIncl", StrComp(itm.SubItems(3).Text, "Yes", CompareMethod.Text) = 0)
                    cmd.Parameters.AddWithValue("@SQRefund", StrComp(itm.SubItems(4).Text, "Yes", CompareMethod.Text) = 0)
                    cmd.ExecuteNonQuery()
                Next
                tran.Commit()
                RefreshForm()
                Exit Do
            Catch ex As Exception
                Try
                    ' The rollback has its own Try so a failing rollback, for example on a broken
                    ' connection, does not hide the original error shown next.
                    If tran IsNot Nothing Then tran.Rollback()
                Catch
                End Try
                ErrorDialog.Show(ex, Me)
            Finally
                If cn.State <> ConnectionState.Closed Then
                    Try : cn.Close() : Catch : End Try
                End If
            End Try
        Loop
    End Sub

End Class
