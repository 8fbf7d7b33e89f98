' Event handlers for the main company window: tree navigation, shortcut lists that open records, a
' price-check shortcut, and copy, delete and backup of the company database. Selecting a tree node
' closes the current child forms and embeds one borderless form, docked to fill, inside pnlMain.
' For gated nodes, flags on PL_oCurrentUser choose between the feature page and
' frmMain_Permission. Each list handler opens a new modeless document form and loads the selected
' record into it. The database handlers share the connection cn: each opens it if needed and
' closes it in a Finally block, so cn is left closed after every operation.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub btnCloseWindows_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCloseWindows.Click
        Try
            ' An exception from closing the windows is shown in ErrorDialog instead of escaping
            ' the click handler.
            CloseAllForms()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    Private Sub btnPriceCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPriceCheck.Click
        Dim myForm As frmPriceCheck

        Try
            ' Each click creates a new modeless instance, so several price-check windows can be
            ' open at once.
            myForm = New frmPriceCheck
            myForm.Show()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    Private Sub tvwCo_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvwCo.AfterSelect
        Dim myForm As Form

        ' While the main form is still loading, selection changes are ignored, so no page is built
        ' until loading has finished.
        If blnMainLoading Then
            Return
        End If

        Try
            ' The previous page is closed first; without this, a new page would be added on top of
            ' the old one in pnlMain.
            CloseAllMDIChildrenForms()
            If tvwCo.SelectedNode.Name = "nodHome" Then
                myForm = New frmMain_Home
                ' A form must have TopLevel set to False before it can be added to another
                ' control's Controls collection; WinForms throws if a top-level form is added as a
                ' child.
                myForm.TopLevel = False
                myForm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                myForm.Dock = DockStyle.Fill
                pnlMain.Controls.Add(myForm)
                myForm.Show()
            ElseIf tvwCo.SelectedNode.Name = "nodControl" Then
                ' The Control page needs at least one of the two flags. With CompanyAdmin False
                ' and CompanySetup True, the condition is True And False, which is False, so
                ' frmMain_Control is shown. Only when both flags are False does the permission
                ' page appear.
                If Not PL_oCurrentUser.CompanyAdmin And Not PL_oCurrentUser.CompanySetup Then
                    myForm = New frmMain_Permission
                Else
                    myForm = New frmMain_Control
                End If

                ' These embedding steps run for whichever form the permission check chose.
                myForm.TopLevel = False
                myForm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                myForm.Dock = DockStyle.Fill
                pnlMain.Controls.Add(myForm)
                myForm.Show()
            ElseIf tvwCo.SelectedNode.Name = "nodHelp" Then
                myForm = New frmMain_Help
                myForm.TopLevel = False
                myForm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                myForm.Dock = DockStyle.Fill
                pnlMain.Controls.Add(myForm)
                myForm.Show()

            ElseIf tvwCo.SelectedNode.Name = "nodSMS" Then
                myForm = New frmMain_SMS
                myForm.TopLevel = False
                myForm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                myForm.Dock = DockStyle.Fill
                pnlMain.Controls.Add(myForm)
                myForm.Show()

            ElseIf tvwCo.SelectedNode.Name = "nodSummary" Then
                ' Without the MainSummary flag, the permission page fills the panel in place of
                ' the summary.
                If (PL_oCurrentUser.MainSummary) Then
                    myForm = New frmMain_Summary
                    myForm.TopLevel = False
                    myForm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                    myForm.Dock = DockStyle.Fill
                    pnlMain.Controls.Add(myForm)
                    myForm.Show()
                Else
                    myForm = New frmMain_Permission
                    myForm.TopLevel = False
                    myForm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                    myForm.Dock = DockStyle.Fill
                    pnlMain.Controls.Add(myForm)
                    myForm.Show()
                End If
            ElseIf tvwCo.SelectedNode.Name = "nodGLItems" Then
                ' Ledger, AP, AR and inventory follow the same pattern, each gated by its own
                ' HasAny flag on the current user.
                If (PL_oCurrentUser.HasAnyGL) Then
                    myForm = New frmMain_Ledger
                    myForm.TopLevel = False
                    myForm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                    myForm.Dock = DockStyle.Fill
                    pnlMain.Controls.Add(myForm)
                    myForm.Show()
                Else
                    myForm = New frmMain_Permission
                    myForm.TopLevel = False
                    myForm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                    myForm.Dock = DockStyle.Fill
                    pnlMain.Controls.Add(myForm)
                    myForm.Show()
                End If
            ElseIf tvwCo.SelectedNode.Name = "nodAPItems" Then
                If (PL_oCurrentUser.HasAnyAP) Then
                    myForm = New frmMain_AP
                    myForm.TopLevel = False
                    myForm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                    myForm.Dock = DockStyle.Fill
                    pnlMain.Controls.Add(myForm)
                    myForm.Show()
                Else
                    myForm = New frmMain_Permission
                    myForm.TopLevel = False
                    myForm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                    myForm.Dock = DockStyle.Fill
                    pnlMain.Controls.Add(myForm)
                    myForm.Show()
                End If
            ElseIf tvwCo.SelectedNode.Name = "nodARItems" Then
                If (PL_oCurrentUser.HasAnyAR) Then
                    myForm = New frmMain_AR
                    myForm.TopLevel = False
                    myForm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                    myForm.Dock = DockStyle.Fill
                    pnlMain.Controls.Add(myForm)
                    myForm.Show()
                Else
                    myForm = New frmMain_Permission
                    myForm.TopLevel = False
                    myForm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                    myForm.Dock = DockStyle.Fill
                    pnlMain.Controls.Add(myForm)
                    myForm.Show()
                End If
            ElseIf tvwCo.SelectedNode.Name = "nodINVItems" Then
                If (PL_oCurrentUser.HasAnyInv) Then
                    myForm = New frmMain_Inventory
                    myForm.TopLevel = False
                    myForm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                    myForm.Dock = DockStyle.Fill
                    pnlMain.Controls.Add(myForm)
                    myForm.Show()
                Else
                    myForm = New frmMain_Permission
                    myForm.TopLevel = False
                    myForm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                    myForm.Dock = DockStyle.Fill
                    pnlMain.Controls.Add(myForm)
                    myForm.Show()
                End If
            ElseIf tvwCo.SelectedNode.Name = "nodWarehouse" Then
                ' Warehouse, POS and Business pages are embedded with no permission check in this
                ' handler. A node name that matches none of the branches adds no page.
                myForm = New frmMain_Warehouse
                myForm.TopLevel = False
                myForm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                myForm.Dock = DockStyle.Fill
                pnlMain.Controls.Add(myForm)
                myForm.Show()
            ElseIf tvwCo.SelectedNode.Name = "nodPOS" Then
                myForm = New frmMain_POS
                myForm.TopLevel = False
                myForm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                myForm.Dock = DockStyle.Fill
                pnlMain.Controls.Add(myForm)
                myForm.Show()
            ElseIf tvwCo.SelectedNode.Name = "nodBusiness" Then
                myForm = New frmMain_Business
                myForm.TopLevel = False
                myForm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                myForm.Dock = DockStyle.Fill
                pnlMain.Controls.Add(myForm)
                myForm.Show()
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub


    Private Sub lvwTopVendors_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwTopVendors.ItemActivate
        Dim myForm As frmVendors

        ' ItemActivate can fire with nothing selected; reading SelectedItems(0) would then throw,
        ' so the handler returns early.
        If (lvwTopVendors.SelectedItems.Count = 0) Then
            Return
        End If

        Try
            myForm = New frmVendors
            ' Show comes first, which raises the new form's Load event before the search runs
            ' against it.
            myForm.Show()
            ' The list item's text is the search term; the True argument is passed to DoSearch
            ' unchanged.
            myForm.DoSearch(lvwTopVendors.SelectedItems(0).Text, True)
            ' The activation handler is called directly with Nothing for both arguments, so it
            ' must not depend on sender or e.
            myForm.lvwVendors_ItemActivate(Nothing, Nothing)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    Private Sub lvwTopCustomers_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwTopCustomers.ItemActivate
        Dim myForm As frmCustomers

        If (lvwTopCustomers.SelectedItems.Count = 0) Then
            Return
        End If

        Try
            myForm = New frmCustomers
            myForm.Show()
            ' The same sequence as the vendor list: show the form, search by the item text, then
            ' activate the result.
            myForm.DoSearch(lvwTopCustomers.SelectedItems(0).Text, True)
            myForm.lvwCustomers_ItemActivate(Nothing, Nothing)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try

    End Sub

    Private Sub lvwTopItems_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwTopItems.ItemActivate
        Dim myForm As frmInvItems

        If (lvwTopItems.SelectedItems.Count = 0) Then
            Return
        End If

        Try
            myForm = New frmInvItems
            myForm.Show()
            ' Inventory items use the same sequence, but activation goes through
            ' lvwMaster_ItemActivate.
            myForm.DoSearch(lvwTopItems.SelectedItems(0).Text, True)
            myForm.lvwMaster_ItemActivate(Nothing, Nothing)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    Private Sub lvwTopPI_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwTopPI.ItemActivate
        Dim myForm As frmPurchases

        If (lvwTopPI.SelectedItems.Count = 0) Then
            Return
        End If

        Try
            myForm = New frmPurchases(frmPurchases.PurchaseType.PurchaseInvoice)
            myForm.Show()
            ' Purchase invoices load through LoadPI, while orders and requisitions below use
            ' LoadDocument. The document type is fixed by the constructor argument.
            myForm.LoadPI(lvwTopPI.SelectedItems(0).Text)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try

    End Sub

    Private Sub lvwTopPO_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwTopPO.ItemActivate
        Dim myForm As frmPurchases

        If (lvwTopPO.SelectedItems.Count = 0) Then
            Return
        End If

        Try
            myForm = New frmPurchases(frmPurchases.PurchaseType.PurchaseOrder)
            myForm.Show()
            myForm.LoadDocument(lvwTopPO.SelectedItems(0).Text)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    Private Sub lvwTopRQ_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwTopRQ.ItemActivate
        Dim myForm As frmPurchases

        If (lvwTopRQ.SelectedItems.Count = 0) Then
            Return
        End If

        Try
            myForm = New frmPurchases(frmPurchases.PurchaseType.Requisition)
            myForm.Show()
            myForm.LoadDocument(lvwTopRQ.SelectedItems(0).Text)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    Private Sub lvwTopPAY_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwTopPAY.ItemActivate
        Dim myForm As frmPayments

        If (lvwTopPAY.SelectedItems.Count = 0) Then
            Return
        End If

        Try
            myForm = New frmPayments
            myForm.Show()
            ' The payment key comes from sub-item 5 (the sixth column), not from the item text.
            ' CLng turns text such as "1042" into 1042. Non-numeric text throws an
            ' InvalidCastException, which the Catch shows in ErrorDialog.
            myForm.LoadPY(CLng(lvwTopPAY.SelectedItems(0).SubItems(5).Text))
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    Private Sub lvwTopINV_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwTopINV.ItemActivate
        Dim myForm As frmSales

        If (lvwTopINV.SelectedItems.Count = 0) Then
            Return
        End If

        Try
            myForm = New frmSales(frmSales.SalesType.Invoice)
            myForm.Show()
            ' Invoices load through LoadInv; sales orders and quotes below use LoadDocument with
            ' their own SalesType.
            myForm.LoadInv(lvwTopINV.SelectedItems(0).Text)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    Private Sub lvwTopSO_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwTopSO.ItemActivate
        Dim myForm As frmSales

        If (lvwTopSO.SelectedItems.Count = 0) Then
            Return
        End If

        Try
            myForm = New frmSales(frmSales.SalesType.SalesOrder)
            myForm.Show()
            myForm.LoadDocument(lvwTopSO.SelectedItems(0).Text)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    Private Sub lvwTopQU_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwTopQU.ItemActivate
        Dim myForm As frmSales

        If (lvwTopQU.SelectedItems.Count = 0) Then
            Return
        End If

        Try
            myForm = New frmSales(frmSales.SalesType.Quote)
            myForm.Show()
            myForm.LoadDocument(lvwTopQU.SelectedItems(0).Text)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    Private Sub lvwTopREC_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwTopREC.ItemActivate
        Dim myForm As frmReceipts

        If (lvwTopREC.SelectedItems.Count = 0) Then
            Return
        End If

        Try
            myForm = New frmReceipts
            myForm.Show()
            ' As with payments, the receipt key is read from sub-item 5 and converted with CLng
            ' before loading.
            myForm.LoadRC(CLng(lvwTopREC.SelectedItems(0).SubItems(5).Text))
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    Private Sub frmMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' F4 is marked handled and its key press suppressed so no other control acts on it.
            ' PerformClick routes through btnPriceCheck_Click and its error handling. Any
            ' exception here is swallowed by the empty Catch.
            If e.KeyCode = Keys.F4 Then
                e.Handled = True
                e.SuppressKeyPress = True
                btnPriceCheck.PerformClick()
            End If
        Catch
        End Try
    End Sub

    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Keeps PictureBox3 pinned to the top-right of PictureBox1's width. For example, a
        ' PictureBox1 width of 800 and a PictureBox3 width of 200 give X = 600, Y = 0.
        PictureBox3.Location = New Point(PictureBox1.Width - PictureBox3.Width, 0)
    End Sub

    Private Sub btnSaveAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveAs.Click
        ' frmCompanyNew is reused as the name prompt for the copy, with its caption changed.
        Dim SaveDB As New frmCompanyNew


        SaveDB.Text = "Save Current Company As..."
        If SaveDB.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' Len returns an Integer, which is treated as a Boolean here. An empty name gives 0,
            ' which is False, so nothing is copied; any other length counts as True.
            If Len(SaveDB.txtName.Text) Then
                Dim myProgress As New frmProgressDialog

                Try
                    myProgress.Text = Application.ProductName
                    myProgress.lblStatus.Text = "Copying Company to New Company..."
                    myProgress.Show()
                    ' DoEvents lets the progress window paint before CopyDB blocks the UI thread.
                    Application.DoEvents()
                    If cn.State <> ConnectionState.Open Then
                        cn.Open()
                    End If
                    Dim myDBOpts As Obberen.Common.Database.clDBOpts
                    ' The copy runs through clDBOpts on the shared connection, tagged with the
                    ' Business application value; the new company takes the entered name.
                    myDBOpts = New Obberen.Common.Database.clDBOpts(cn, Obberen.Common.Database.clDBOpts.ObberenApplication.Business)
                    myDBOpts.CopyDB(SaveDB.txtName.Text)
                Catch ex As Exception
                    ' Closing the progress window in the Catch takes it down before the error
                    ' dialog appears. Finally also closes it, on every path.
                    myProgress.Close()
                    ErrorDialog.Show(ex, Me)
                Finally
                    myProgress.Close()
                    Try
                        ' ConnectionState is an enum used as a condition: Closed is 0 and so
                        ' False, while any other state, such as Open (1), is nonzero and closes
                        ' the connection. Errors from Close are swallowed so they cannot replace
                        ' an earlier exception.
                        If cn.State Then
                            cn.Close()
                        End If
                    Catch
                    End Try
                End Try
            End If
        End If
    End Sub


    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        Dim command As SqlClient.SqlCommand
        Dim sCurr As String


        ' Nothing happens unless the user confirms with OK; Cancel leaves the company untouched.
        If MessageBox.Show("WARNING: The current company will be permanently removed. This action cannot be undone. " & _
                           "Do you wish to continue and delete this company? ", Application.ProductName, MessageBoxButtons.OKCancel, _
                           MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK Then
            command = Nothing
            Try
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If

                ' The current database name is saved before switching, because after
                ' ChangeDatabase cn.Database reports Master.
                sCurr = cn.Database

                ' SQL Server will not drop a database that the connection is using, so the
                ' connection moves to Master first.
                cn.ChangeDatabase("Master")

                ' Doubling any "]" keeps the name inside the bracket quoting. For example, a
                ' database named a]b becomes [a]]b].
                command = New SqlClient.SqlCommand("DROP DATABASE [" & Replace(sCurr, "]", "]]") & "]", cn)
                command.ExecuteNonQuery()
                ' The connection is closed explicitly because the End statement after it ends the
                ' process at once.
                cn.Close()

                ' Terminate the application silently
                End

            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
            Finally
                Try
                    If cn.State Then
                        cn.Close()
                    End If
                Catch
                End Try
            End Try
        End If
    End Sub


    Private Sub btnBackup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBackup.Click
        'Lets backup the current DB
        Dim BackupDB As New SaveFileDialog

        ' The dialog adds the .palbk extension when the user omits it, and asks before overwriting
        ' an existing file.
        BackupDB.AddExtension = True
        BackupDB.CheckPathExists = True
        BackupDB.DefaultExt = ".palbk"
        BackupDB.Filter = "Obberen Accounting Backup Files|*.palbk"
        BackupDB.InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        ' The suggested file name removes the first five characters, the length of "paldb", from
        ' the database name and adds the date. For example, a database named "paldbAcme" suggests
        ' "Acme yyyyMMdd.palbk". A name of five characters or fewer leaves only the date part.
        BackupDB.FileName = Mid(cn.Database, Len("paldb") + 1) & " " & Format(Date.Today, "yyyyMMdd") & ".palbk"
        BackupDB.OverwritePrompt = True
        BackupDB.RestoreDirectory = True
        BackupDB.ValidateNames = True
        BackupDB.Title = "Save Company Backup As..."
        If BackupDB.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim myProgress As New frmProgressDialog

            Try
                myProgress.Text = Application.ProductName
                myProgress.lblStatus.Text = "Backup Company in Progress..."
                myProgress.Show()
                ' DoEvents lets the progress window appear before the blocking backup call.
                Application.DoEvents()
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If
                Dim myDBOpts As Obberen.Common.Database.clDBOpts
                myDBOpts = New Obberen.Common.Database.clDBOpts(cn, Obberen.Common.Database.clDBOpts.ObberenApplication.Business)
                ' The backup is written to the path chosen in the dialog, using the same clDBOpts
                ' setup as the company copy.
                myDBOpts.BackupCurrent(BackupDB.FileName)
            Catch ex As Exception
                ' As with the copy, the progress window closes before the error is shown, and
                ' Finally closes it on every path.
                myProgress.Close()
                ErrorDialog.Show(ex, Me)
            Finally
                myProgress.Close()
                Try
                    ' A nonzero ConnectionState counts as True, so the connection is closed unless
                    ' it is already Closed; errors from Close are swallowed.
                    If cn.State Then
                        cn.Close()
                    End If
                Catch
                End Try
            End Try
        End If
    End Sub


End Class
