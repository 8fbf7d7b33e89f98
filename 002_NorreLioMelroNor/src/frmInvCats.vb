' Maintains the inventory categories in tblInvCat through the list view lvwCategories. RefreshForm
' loads the rows over the shared connection cn. The new, edit and delete handlers run
' parameterised commands against the same table, then call MainForm.RefreshAllForms; new and edit
' also reselect the saved row by name. A category's name text is both the list item's text and the
' WHERE value used for edit and delete. Each handler opens cn only if it is not open and closes it
' in a Finally block, so cn is left closed between operations.
Imports System.Data.SqlClient
Imports C1.Win.C1Chart
Imports NorreLio.Obberen.Common.Settings
Public Class frmInvCats

    Private Sub frmInvCategories_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub btnHome_Click(sender As Object, e As EventArgs) Handles btnHome.Click

        ' Restore a minimized main form first, because bringing a minimized window to the front
        ' would leave it minimized.
        If MainForm.WindowState = FormWindowState.Minimized Then

            MainForm.WindowState = FormWindowState.Normal

        End If

        MainForm.BringToFront()

    End Sub

    Private Sub frmInvCategories_Load(sender As Object, e As EventArgs) Handles Me.Load

        'Set company name on status strip.
        tslCoName.Text = PL_CurrentCompanyName

        'Retrieve data from the table.
        RefreshForm()

    End Sub

    Public Sub RefreshForm()

        ' -1 means nothing was selected. The position is remembered so the selection can be
        ' restored by index after the list is rebuilt.
        Dim Index As Integer = -1

        If lvwCategories.SelectedItems.Count > 0 Then

            Index = lvwCategories.SelectedItems(0).Index

        End If

        Try

            If cn.State <> ConnectionState.Open Then

                cn.Open()

            End If

            ' BeginUpdate is paired with EndUpdate in the Finally block, so the list repaints even
            ' when loading fails.
            lvwCategories.BeginUpdate()
            lvwCategories.Items.Clear()

            Dim cmdCategories As New SqlCommand
            cmdCategories.Connection = cn

            ' Unchecked shows only active rows (bitInactive = 0); checked shows every row. Both
            ' lists are sorted by name.
            If btnInactive.Checked = False Then

                cmdCategories.CommandText = "SELECT * FROM tblInvCat WHERE bitInactive = 0 ORDER BY strCategory"

            Else

                cmdCategories.CommandText = "SELECT * FROM tblInvCat ORDER BY strCategory"

            End If

            Using rdr As SqlDataReader = cmdCategories.ExecuteReader

                Do While rdr.Read

                    ' SELECT * is read by position: column 0 is the name, 1 the description and 2
                    ' the inactive flag. This depends on the table's column order. Image 0 marks
                    ' active rows and image 1 inactive ones.
                    Dim itmX As ListViewItem = lvwCategories.Items.Add(CStr(rdr.Item(0)))

                    itmX.SubItems.Add(CStr(rdr.Item(1)))

                    If CBool(rdr.Item(2)) = False Then

                        itmX.ImageIndex = 0

                    Else

                        itmX.ImageIndex = 1

                    End If

                Loop

                rdr.Close()

            End Using

        Catch ex As Exception

            ' Clear the list on error so a partly loaded list is not shown.
            lvwCategories.Items.Clear()
            ErrorDialog.Show(ex, Me)

        Finally

            lvwCategories.EndUpdate()

            Try


                ' Errors while closing are swallowed so they cannot hide the error already
                ' reported.
                If cn.State <> ConnectionState.Closed Then

                    cn.Close()

                End If

            Catch

            End Try

        End Try

        Try

            If Index = -1 Then Exit Sub
            If lvwCategories.Items.Count = 0 Then Exit Sub
            ' Clamp to the last row when the list has shrunk. For example, if index 7 was selected
            ' and only 5 rows reload, item 4 is selected.
            If Index > lvwCategories.Items.Count - 1 Then Index = lvwCategories.Items.Count - 1

            lvwCategories.Items(Index).Selected = True
            ' Scroll to the end first, so the next call scrolls back up and leaves the selected
            ' row at the top edge of the view rather than the bottom.
            lvwCategories.EnsureVisible(lvwCategories.Items.Count - 1)
            lvwCategories.EnsureVisible(Index)

        Catch

        End Try

    End Sub

    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click

        Dim Item As New frmInvCat

        'Don't bother showing the chart at this stage.
        Item.C1Chart1.Visible = False

        ' The dialog is shown again after a failed save, still holding what the user typed, so
        ' they can correct it and retry. Cancel leaves without saving.
        Do

100:
            If Item.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then

                Try

                    If cn.State <> ConnectionState.Open Then

                        cn.Open()

                    End If

                    ' VALUES has no column list, so it relies on tblInvCat having exactly three
                    ' columns in the order name, description, inactive flag.
                    Dim cmdCategory As New SqlClient.SqlCommand("INSERT INTO tblInvCat VALUES (@SQLoc,@SQDesc,@SQInactive)", cn)

                    cmdCategory.Parameters.AddWithValue("@SQLoc", Item.txtItem.Text)
                    cmdCategory.Parameters.AddWithValue("@SQDesc", Item.txtDesc.Text)
                    cmdCategory.Parameters.AddWithValue("@SQInactive", Item.chkInactive.Checked)

                    cmdCategory.ExecuteNonQuery()

                    MainForm.RefreshAllForms()
                    ' Selects the new row by an exact match on its name.
                    SelectCategory(Item.txtItem.Text)
                    Exit Do

                Catch ex As Exception

                    ' No Exit Do here, so the loop reopens the dialog.
                    ErrorDialog.Show(ex, Me)

                Finally

                    Try


                        If cn.State <> ConnectionState.Closed Then

                            cn.Close()

                        End If

                    Catch

                    End Try

                End Try

            Else

                Exit Sub

            End If

        Loop

    End Sub

    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click

        ' Without a selection there is no name to look up, so nothing happens.
        If lvwCategories.SelectedItems.Count = 0 Then Exit Sub

        Dim Item As New frmInvCat

        Try

            If cn.State <> ConnectionState.Open Then

                cn.Open()

            End If

            Dim cmdCategoryInfo As New SqlClient.SqlCommand("SELECT * FROM tblInvCat WHERE strCategory = @SQCatName", cn)

            cmdCategoryInfo.Parameters.AddWithValue("@SQCatName", lvwCategories.SelectedItems(0).Text)

            Using rdr As SqlClient.SqlDataReader = cmdCategoryInfo.ExecuteReader

                ' If no row matches, Read returns False and reading the fields throws. The Catch
                ' below then reports the error and the dialog is never shown.
                rdr.Read()

                With Item

                    .txtItem.Text = rdr.Item(0)
                    .txtDesc.Text = rdr.Item(1)
                    ' The column values are converted implicitly to the control property types.
                    .chkInactive.Checked = rdr.Item(2)

                End With

                rdr.Close()

            End Using


            'Set up the charts
            With Item

                ' Sums decLineTotExc per year and month for invoice lines whose part number
                ' belongs to this category. Only documents with a journal date between
                ' dteLYStarted and dteCurrentYearEnds are counted, and history-flagged documents
                ' are excluded. Months without sales return no row, so the chart has no bar for
                ' them.
                Dim cmdCategorySales As New SqlClient.SqlCommand("SELECT " & _
                                                                 "DATEPART(yyyy, tblInvoiceDoc.dteJournalDate), " & _
                                                                 "DATEPART(m,tblInvoiceDoc.dteJournalDate) AS Month, " & _
                                                                 "ISNULL(SUM(tblInvoiceDocDT.decLineTotExc),0) AS TotalSales " & _
                                                                 "FROM tblInvoiceDoc INNER JOIN " & _
                                                                 "tblInvoiceDocDT ON " & _
                                                                 "tblInvoiceDoc.strInvDocID = tblInvoiceDocDT.strInvDocID " & _
                                                                 "WHERE (tblInvoiceDocDT.strPartNumber IN " & _
                                                                 "(SELECT strPartNumber FROM tblInv " & _
                                                                 "WHERE strCategory = @SQCat)) AND " & _
                                                                 "(tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (tblInvoiceDoc.bitHistoryTrans = 0) GROUP BY " & _
                                                                 "DATEPART(yyyy, tblInvoiceDoc.dteJournalDate), " & _
                                                                 "DATEPART(m,tblInvoiceDoc.dteJournalDate) " & _
                                                                 "ORDER BY " & _
                                                                 "DATEPART(yyyy, tblInvoiceDoc.dteJournalDate), " & _
                                                                 "DATEPART(m,tblInvoiceDoc.dteJournalDate)", cn)

                cmdCategorySales.Parameters.AddWithValue("@SQCat", lvwCategories.SelectedItems(0).Text)
                cmdCategorySales.Parameters.AddWithValue("@SQStart", dteLYStarted)
                cmdCategorySales.Parameters.AddWithValue("@SQEnd", dteCurrentYearEnds)

                .C1Chart1.ChartArea.Inverted = False
                .C1Chart1.ChartGroups(0).ChartType = Chart2DTypeEnum.Bar

                Dim cdsCol As ChartDataSeriesCollection = .C1Chart1.ChartGroups(0).ChartData.SeriesList
                cdsCol.Clear()

                Dim cds1 As ChartDataSeries = cdsCol.AddNewSeries
                cds1.LineStyle.Color = Color.FromArgb(173, 207, 214)

                With .C1Chart1.ChartArea.AxisX

                    .AnnoMethod = AnnotationMethodEnum.ValueLabels
                    .Text = ""

                End With
                With .C1Chart1.ChartArea.AxisY

                    .AnnoFormat = FormatEnum.NumericManual
                    .Text = ""

                End With

                ' Two passes: the first only counts rows so PointData.Length can be set before the
                ' indexed X and Y writes. The second pass runs the same command again to fill the
                ' points.
                Dim Rows As Integer = 0

                Using rdr As SqlClient.SqlDataReader = cmdCategorySales.ExecuteReader

                    Do While rdr.Read

                        Rows = Rows + 1

                    Loop

                End Using

                cds1.PointData.Length = Rows

                Rows = 0

                Using RR As SqlClient.SqlDataReader = cmdCategorySales.ExecuteReader

                    Dim XValue As Date

                    Do While RR.Read

                        ' Each year and month pair becomes the first day of that month. For
                        ' example, month 4 of a year plots at the first of April. Its axis label
                        ' is the abbreviated month name and two-digit year.
                        XValue = New Date(CInt(RR.Item(0)), CInt(RR.Item(1)), 1)

                        cds1.X(Rows) = XValue
                        cds1.Y(Rows) = CDec(RR.Item(2))

                        .C1Chart1.ChartArea.AxisX.ValueLabels.Add(XValue, Format(XValue, "MMM yy"))

                        Rows = Rows + 1

                    Loop

                    RR.Close()

                End Using

                cds1.Label = "Sales"

                .C1Chart1.Legend.Visible = False
                .C1Chart1.Legend.Text = ""
                .C1Chart1.Header.Visible = False
                .C1Chart1.Header.Text = "Inventory Sales Trends"
                .C1Chart1.Footer.Visible = True
                .C1Chart1.Footer.Text = "Category Sales - Previous & Current Years"

            End With

        Catch ex As Exception

            ErrorDialog.Show(ex, Me)
            ' Leave on any load failure so the dialog is never shown with partial data.
            Exit Sub

        Finally

            Try


                If cn.State <> ConnectionState.Closed Then

                    cn.Close()

                End If

            Catch

            End Try

        End Try

        ' Same retry loop as for a new category: a failed update reopens the dialog and Cancel
        ' leaves.
        Do

100:
            If Item.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then

                Try

                    If cn.State <> ConnectionState.Open Then

                        cn.Open()

                    End If

                    ' The WHERE clause uses the old name taken from the selected list item, so
                    ' renaming a category updates the existing row. The selection is read at save
                    ' time.
                    Dim cmdItemEdit As New SqlClient.SqlCommand("UPDATE tblInvCat SET strCategory = @SQLoc,strDesc = @SQDesc,bitInactive = @SQInactive WHERE strCategory = @SQOldName", cn)

                    cmdItemEdit.Parameters.AddWithValue("@SQLoc", Item.txtItem.Text)
                    cmdItemEdit.Parameters.AddWithValue("@SQDesc", Item.txtDesc.Text)
                    cmdItemEdit.Parameters.AddWithValue("@SQInactive", Item.chkInactive.Checked)
                    cmdItemEdit.Parameters.AddWithValue("@SQOldName", lvwCategories.SelectedItems(0).Text)

                    cmdItemEdit.ExecuteNonQuery()

                    MainForm.RefreshAllForms()
                    ' Reselect by the possibly changed name, since the old row position may no
                    ' longer hold it.
                    SelectCategory(Item.txtItem.Text)
                    Exit Do

                Catch ex As Exception

                    ErrorDialog.Show(ex, Me)

                Finally

                    Try


                        If cn.State <> ConnectionState.Closed Then

                            cn.Close()

                        End If

                    Catch

                    End Try

                End Try

            Else

                Exit Sub

            End If

        Loop

    End Sub

    Private Sub lvwCategories_ItemActivate(sender As Object, e As EventArgs) Handles lvwCategories.ItemActivate

        ' Activating a row behaves exactly like pressing Edit.
        btnEdit.PerformClick()

    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click

        If lvwCategories.SelectedItems.Count = 0 Then Exit Sub

        ' This handler asks for no confirmation itself; the prompt exists only on the Delete-key
        ' path in lvwCategories_KeyDown.
        Dim cmdItemDelete As New SqlClient.SqlCommand("DELETE FROM tblInvCat WHERE strCategory = @SQLocName", cn)

        Try

            If cn.State <> ConnectionState.Open Then

                cn.Open()

            End If

            cmdItemDelete.Parameters.AddWithValue("@SQLocName", lvwCategories.SelectedItems(0).Text)

            cmdItemDelete.ExecuteNonQuery()

            ' Unlike new and edit, no row is reselected after a delete.
            MainForm.RefreshAllForms()

        Catch ex As Exception

            ErrorDialog.Show(ex, Me)

        Finally

            Try


                If cn.State <> ConnectionState.Closed Then

                    cn.Close()

                End If

            Catch

            End Try

        End Try


    End Sub

    Private Sub lvwCategories_KeyDown(sender As Object, e As KeyEventArgs) Handles lvwCategories.KeyDown

        ' The key acts only while btnDelete is enabled, so the keyboard follows the button's
        ' availability.
        If e.KeyCode = Keys.Delete And btnDelete.Enabled = True Then

            If lvwCategories.SelectedItems.Count = 0 Then Exit Sub

            If MessageBox.Show("Are you sure you want to remove this item?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Cancel Then

                Exit Sub

            End If

            btnDelete.PerformClick()

        End If

    End Sub

    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click

        DoSearch()

    End Sub

    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged

        DoSearch()

    End Sub

    Private Sub DoSearch(Optional ByVal SearchText As String = "")

        ' With no argument and an empty search box, nothing happens and the current selection
        ' stays.
        If Len(txtSearch.Text) = 0 And Len(SearchText) = 0 Then Exit Sub

        Dim SearchMe As String = ""

        ' An explicit argument takes precedence over the search box text.
        If Len(SearchText) > 0 Then

            SearchMe = SearchText

        Else

            SearchMe = txtSearch.Text

        End If

        Try

            Dim itmX As ListViewItem

            For I As Integer = 0 To lvwCategories.Items.Count - 1

                itmX = lvwCategories.Items(I)

                ' Case-insensitive prefix match: Mid takes as many leading characters as the
                ' search text has. For example, "sc" matches "Screws". An item shorter than the
                ' search text cannot match. Within each row the name is tested before the
                ' description, and the first matching row in list order wins.
                If StrComp(SearchMe, Mid(itmX.Text, 1, Len(SearchMe)), CompareMethod.Text) = 0 Then

                    itmX.Selected = True
                    lvwCategories.EnsureVisible(lvwCategories.Items.Count - 1)
                    itmX.EnsureVisible()
                    Exit For
                ElseIf StrComp(SearchMe, Mid(itmX.SubItems(1).Text, 1, Len(SearchMe)), CompareMethod.Text) = 0 Then

                    itmX.Selected = True
                    lvwCategories.EnsureVisible(lvwCategories.Items.Count - 1)
                    itmX.EnsureVisible()
                    Exit For

                End If

            Next

        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Selects a saved category by its whole name. DoSearch matches prefixes of names and
    ''' descriptions, so it could select another row.
    ''' </summary>
    Private Sub SelectCategory(ByVal CategoryName As String)

        ' Whole-name, case-insensitive comparison. If no row matches, nothing is selected.
        For Each itmX As ListViewItem In lvwCategories.Items

            If StrComp(itmX.Text, CategoryName, CompareMethod.Text) = 0 Then

                itmX.Selected = True
                lvwCategories.EnsureVisible(lvwCategories.Items.Count - 1)
                itmX.EnsureVisible()
                Exit For

            End If

        Next

    End Sub

    ''' <summary>
    ''' Reloads so the list reflects the new state of the inactive filter.
    ''' </summary>
    Private Sub btnInactive_Click(sender As Object, e As EventArgs) Handles btnInactive.Click

        RefreshForm()

    End Sub

End Class
