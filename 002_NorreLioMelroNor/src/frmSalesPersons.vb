' Lists sales persons from tblSalesPersons in a ListView and lets the user add, edit and delete
' them through a frmSalesPerson dialog. Each database method opens the shared connection cn only
' if it is not already open, and closes it in its Finally block. RefreshForm reloads the list and
' tries to keep the prior selection by its position. Add and edit run their SQL, ask MainForm to
' refresh all forms, then pass the saved name to DoSearch so that row gets selected. The edit path
' also fills a monthly sales bar chart from tblInvoiceDoc before it shows the dialog.
Imports NorreLio.Obberen.Common.Settings
Imports System.Data.SqlClient

Public Class frmSalesPersons

    ''' <summary>
    ''' Handles this form's own FormClosing event despite its name, and does nothing.
    ''' </summary>
    Private Sub frmCustomers_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing


    End Sub

    ''' <summary>
    ''' Restores MainForm first when it is minimized, because BringToFront alone would leave a
    ''' minimized window out of sight.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Puts the current company name in the status label, then fills the list.
    ''' </summary>
    Private Sub frmCustomers_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        tslCoName.Text = mSysVariables.PL_CurrentCompanyName

        RefreshForm()

    End Sub

    Sub RefreshForm()

        ' -1 means nothing was selected; the index is taken before Items.Clear wipes the
        ' selection.
        Dim selectedIndex As Integer = -1

        If lvwSalesPersons.SelectedItems.Count > 0 Then
            selectedIndex = lvwSalesPersons.SelectedItems(0).Index
        End If

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            ' BeginUpdate stops redraws while the rows are rebuilt; EndUpdate sits in Finally so
            ' the list is not left frozen when the query fails.
            lvwSalesPersons.BeginUpdate()
            lvwSalesPersons.Items.Clear()

            Dim cmd As New SqlCommand
            cmd.Connection = cn

            ' With the inactive toggle off, only rows with bitInactive = 0 are read; with it on,
            ' all rows are read. Both are sorted by name.
            If btnInactive.Checked = False Then
                cmd.CommandText = "SELECT strSalesName,decYTDSales,bitInactive FROM tblSalesPersons WHERE bitInactive = 0 ORDER BY strSalesName"
            Else
                cmd.CommandText = "SELECT strSalesName,decYTDSales,bitInactive FROM tblSalesPersons ORDER BY strSalesName"
            End If

            Using dr As SqlDataReader = cmd.ExecuteReader

                While dr.Read

                    ' Columns by ordinal: 0 is the name, 1 is YTD sales shown as currency, and 2
                    ' is the inactive flag, which picks the row icon.
                    Dim lvi As ListViewItem = lvwSalesPersons.Items.Add(CStr(dr(0)))
                    lvi.SubItems.Add(Format(dr(1), "CURRENCY"))

                    If CBool(dr(2)) = True Then
                        lvi.ImageIndex = 1 'rowInactive
                    Else
                        lvi.ImageIndex = 0 'rowNormal
                    End If

                End While

                dr.Close()

            End Using

            ' Any error while reselecting is swallowed here, so it never reaches the error dialog.
            Try
                If selectedIndex <> -1 Then
                    If lvwSalesPersons.Items.Count <> 0 Then
                        ' Selection is restored by position, not by name, and is clamped when the
                        ' list shrank. For example, saved index 7 with 5 rows selects index 4.
                        If selectedIndex > lvwSalesPersons.Items.Count - 1 Then selectedIndex = lvwSalesPersons.Items.Count - 1
                        lvwSalesPersons.Items(selectedIndex).Selected = True
                        ' Scrolling to the last item first and then back to the selected one
                        ' brings the selected row in from the bottom of the list.
                        lvwSalesPersons.EnsureVisible(lvwSalesPersons.Items.Count - 1)
                        lvwSalesPersons.EnsureVisible(selectedIndex)
                    End If
                End If
            Catch
            End Try


        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            lvwSalesPersons.EndUpdate()
            Try
                ' Closing has its own Try, so a failure here cannot hide the first error or escape
                ' the Finally block.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    Friend Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click

        ' A new record starts with "Never" as its last update and the session date as its start
        ' date, and the Trends and Files tabs are removed.
        Dim f As New frmSalesPerson

        f.lblLastUpdated.Text = "Never"
        f.dtpSince.Value = mSysVariables.dteSessionDate

        f.TabControl1.TabPages.Remove(f.tpgTrends)
        f.TabControl1.TabPages.Remove(f.tpgFiles)


' A failed insert jumps back here and reshows the same dialog with the user's input still in it.
' Cancel ends the loop.
TryAgain:

100:
        If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            Try

                'open connection if not already open
                If cn.State <> ConnectionState.Open Then cn.Open()

                ' The INSERT names no columns, so the values must follow the table's column order.
                ' YTD sales is fixed at 0, dteUpdated comes from the server's GetDate(), and the
                ' last column gets NEWID().
                Dim cmd = New SqlCommand("INSERT INTO tblSalesPersons VALUES (@SQstrSalesName,@SQstrStreet1,@SQstrStreet2,@SQstrCity,@SQstrProvince,@SQstrPostal,@SQstrPhone,@SQstrCellPhone,@SQstrFax,@SQstrEmail,@SQdecYTDSales,@SQbitInactive,GetDate(),@SQdteSince,@SQstrNotes,NEWID())", cn)

                With f
                    cmd.Parameters.AddWithValue("@SQstrSalesName", .txtSalesName.Text)
                    cmd.Parameters.AddWithValue("@SQstrStreet1", .TextBox2.Text)
                    cmd.Parameters.AddWithValue("@SQstrStreet2", .TextBox3.Text)
                    cmd.Parameters.AddWithValue("@SQstrCity", .TextBox4.Text)
                    cmd.Parameters.AddWithValue("@SQstrProvince", .TextBox5.Text)
                    cmd.Parameters.AddWithValue("@SQstrPostal", .TextBox6.Text)
                    cmd.Parameters.AddWithValue("@SQstrPhone", .txtPhone.Text)
                    cmd.Parameters.AddWithValue("@SQstrCellPhone", .mskCell.Text)
                    cmd.Parameters.AddWithValue("@SQstrFax", .txtFax.Text)
                    cmd.Parameters.AddWithValue("@SQstrEmail", .TextBox9.Text)
                    cmd.Parameters.AddWithValue("@SQdecYTDSales", 0D)
                    cmd.Parameters.AddWithValue("@SQbitInactive", .chkInactive.Checked)
                    cmd.Parameters.AddWithValue("@SQdteSince", .dtpSince.Value)
                    cmd.Parameters.AddWithValue("@SQstrNotes", .txtNotes.Text)

                End With

                cmd.ExecuteNonQuery()

                ' Other forms are refreshed first, then DoSearch gets the new name so its row is
                ' selected if it is in the list.
                MainForm.RefreshAllForms()

                DoSearch(f.txtSalesName.Text)

            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
                GoTo TryAgain
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try

        End If

        ' Disposed only after the retry loop ends, because each retry reuses f.
        f.Dispose()

    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click

        If lvwSalesPersons.SelectedItems.Count = 0 Then Exit Sub

        Dim strSalesName As String
        ' The displayed name is the key for the lookup, for the trends query and for the UPDATE's
        ' WHERE clause.
        strSalesName = lvwSalesPersons.SelectedItems(0).Text

        Dim f As New frmSalesPerson

        Try

            'open connection if not already open
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmd As SqlCommand
            cmd = New SqlCommand("SELECT * FROM tblSalesPersons WHERE strSalesName = @SQCustID", cn)

            cmd.Parameters.AddWithValue("@SQCustID", strSalesName)

            ' Fields are read by ordinal from SELECT *, in table column order. Ordinal 10, YTD
            ' sales, is skipped, so it is not editable here.
            Using dr As SqlDataReader = cmd.ExecuteReader()

                dr.Read()


                With f
                    .txtSalesName.Text = dr(0)
                    .TextBox2.Text = dr(1)
                    .TextBox3.Text = dr(2)
                    .TextBox4.Text = dr(3)
                    .TextBox5.Text = dr(4)
                    .TextBox6.Text = dr(5)
                    .txtPhone.Text = dr(6)
                    .mskCell.Text = dr(7)
                    .txtFax.Text = dr(8)
                    .TextBox9.Text = dr(9)
                    .chkInactive.Checked = dr(11)
                    ' Ordinal 12 is dteUpdated, which is set by GetDate() on insert and update.
                    .lblLastUpdated.Text = Format(CDate(dr(12)), "GENERAL DATE")
                    .dtpSince.Value = dr(13)
                    .txtNotes.Text = dr(14)
                End With


                dr.Close()
            End Using

            'Trends Tab
            With f

                ' Totals decSubTotal per year and month for this person, from the start of last
                ' year to the end of the current year. Rows with bitHistoryTrans set are left out,
                ' and months with no invoices produce no row.
                Dim cmdTrends As New SqlCommand("SELECT DATEPART(yyyy, dteJournalDate), DATEPART(m,dteJournalDate) AS Month, ISNULL(SUM(decSubTotal),0) AS TotalSales FROM tblInvoiceDoc WHERE (strSalesName = @SQSales) AND (dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (bitHistoryTrans = 0) GROUP BY DATEPART(yyyy, dteJournalDate), DATEPART(m,dteJournalDate) ORDER BY DATEPART(yyyy, dteJournalDate), DATEPART(m,dteJournalDate)", cn)
                cmdTrends.Parameters.AddWithValue("@SQSales", strSalesName)
                cmdTrends.Parameters.AddWithValue("@SQStart", mSysVariables.dteLYStarted)
                cmdTrends.Parameters.AddWithValue("@SQEnd", mSysVariables.dteCurrentYearEnds)

                .C1Chart1.ChartArea.Inverted = False

                .C1Chart1.ChartGroups(0).ChartType = C1.Win.C1Chart.Chart2DTypeEnum.Bar

                Dim series = .C1Chart1.ChartGroups(0).ChartData.SeriesList
                ' Clearing the series list leaves exactly one series, the one added next.
                series.Clear()
                Dim ss = series.AddNewSeries

                ss.LineStyle.Color = Color.FromArgb(173, 207, 214)

                With .C1Chart1.ChartArea.AxisX

                    .AnnoMethod = C1.Win.C1Chart.AnnotationMethodEnum.ValueLabels

                    .Text = ""

                End With

                With .C1Chart1.ChartArea.AxisY
                    .AnnoFormat = C1.Win.C1Chart.FormatEnum.NumericCurrency
                    .Text = ""
                End With

                ' The query runs twice. The first pass only counts rows, so PointData.Length can
                ' be set before X and Y are filled by index. For example, 14 months with sales
                ' give length 14 and indexes 0 to 13.
                Dim X As Integer = 0
                Using dr As SqlDataReader = cmdTrends.ExecuteReader()

                    While dr.Read
                        X = X + 1
                    End While

                End Using

                ss.PointData.Length = X

                X = 0

                Using dr As SqlDataReader = cmdTrends.ExecuteReader()

                    While dr.Read

                        ' Each point's X is the first day of its month. A "MMM yy" value label is
                        ' added at the same date, so the axis shows month names rather than raw
                        ' dates.
                        Dim Dte As New Date(dr(0), dr(1), 1)

                        ss.X(X) = Dte
                        ss.Y(X) = CDec(dr(2))
                        .C1Chart1.ChartArea.AxisX.ValueLabels.Add(Dte, Format(Dte, "MMM yy"))
                        X = X + 1
                    End While

                    dr.Close()

                End Using

                ss.Label = "Sales"

                ' The legend and header are hidden; only the footer text shows.
                .C1Chart1.Legend.Visible = False
                .C1Chart1.Legend.Text = ""
                .C1Chart1.Header.Visible = False
                .C1Chart1.Header.Text = "Sales Perons Sales Trends"
                .C1Chart1.Footer.Visible = True
                .C1Chart1.Footer.Text = "Previous & Current Years"


            End With

        Catch ex As Exception
            ' When any load step fails, the dialog is disposed and the method returns before
            ' showing it; Finally still closes the connection.
            ErrorDialog.Show(ex, Me)
            f.Dispose()
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

' Same retry loop as in btnNew_Click: a failed update reshows the dialog with the edits kept.
TryAgain:

200:
        If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            Try

                'open connection if not already open
                If cn.State <> ConnectionState.Open Then cn.Open()


                ' dteUpdated is set on the server, and YTD sales is not touched. The WHERE clause
                ' uses @SQOldName, so a renamed person is found under the previous name.
                Dim cmd As New SqlCommand("UPDATE tblSalesPersons SET strSalesName = @SQstrSalesName,strStreet1 = @SQstrStreet1,strStreet2 = @SQstrStreet2,strCity = @SQstrCity,strProvince = @SQstrProvince,strPostal = @SQstrPostal,strPhone = @SQstrPhone,strCellPhone = @SQstrCellPhone,strFax = @SQstrFax,strEmail = @SQstrEmail,bitInactive = @SQbitInactive,dteUpdated = GetDate(),dteSince = @SQdteSince,strNotes = @SQstrNotes WHERE strSalesName = @SQOldName", cn)

                With f
                    cmd.Parameters.AddWithValue("@SQstrSalesName", .txtSalesName.Text)
                    cmd.Parameters.AddWithValue("@SQstrStreet1", .TextBox2.Text)
                    cmd.Parameters.AddWithValue("@SQstrStreet2", .TextBox3.Text)
                    cmd.Parameters.AddWithValue("@SQstrCity", .TextBox4.Text)
                    cmd.Parameters.AddWithValue("@SQstrProvince", .TextBox5.Text)
                    cmd.Parameters.AddWithValue("@SQstrPostal", .TextBox6.Text)
                    cmd.Parameters.AddWithValue("@SQstrPhone", .txtPhone.Text)
                    cmd.Parameters.AddWithValue("@SQstrCellPhone", .mskCell.Text)
                    cmd.Parameters.AddWithValue("@SQstrFax", .txtFax.Text)
                    cmd.Parameters.AddWithValue("@SQstrEmail", .TextBox9.Text)
                    cmd.Parameters.AddWithValue("@SQbitInactive", .chkInactive.Checked)
                    cmd.Parameters.AddWithValue("@SQdteSince", .dtpSince.Value)
                    cmd.Parameters.AddWithValue("@SQstrNotes", .txtNotes.Text)

                    cmd.Parameters.AddWithValue("@SQOldName", strSalesName)

                End With

                cmd.ExecuteNonQuery()

                MainForm.RefreshAllForms()

                ' Selects the row by the possibly changed name.
                DoSearch(f.txtSalesName.Text)

            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
                GoTo TryAgain
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try

        End If

        f.Dispose()

    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        ' Deletes by name without asking; only the Delete-key handler asks for confirmation first.
        If lvwSalesPersons.SelectedItems.Count = 0 Then Exit Sub

        Dim strSalesName As String
        strSalesName = lvwSalesPersons.SelectedItems(0).Text

        Try

            'open connection if not already open
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmd As New SqlCommand("DELETE FROM tblSalesPersons WHERE strSalesName = @SQCustID", cn)
            cmd.Parameters.AddWithValue("@SQCustID", strSalesName)

            cmd.ExecuteNonQuery()

            ' After the delete, MainForm.RefreshAllForms is the only refresh called from here.
            MainForm.RefreshAllForms()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    Private Sub lvwSalesPersons_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwSalesPersons.ItemActivate
        'If the user presses the enter key the form needs to be running to consume this event
        btnEdit.PerformClick()

    End Sub

    Private Sub lvwSalesPersons_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwSalesPersons.KeyDown

        ' The Delete key only acts while the delete button is enabled, so disabling the button
        ' also blocks keyboard deletes. Cancel in the prompt aborts.
        If (e.KeyCode = Keys.Delete And btnDelete.Enabled) Then

            If lvwSalesPersons.SelectedItems.Count = 0 Then Exit Sub

            If MessageBox.Show("Are you sure you want to remove this item?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then Exit Sub

            btnDelete.PerformClick()

        End If
    End Sub

    ''' <summary>
    ''' Toggling the inactive filter reloads the list with or without inactive rows.
    ''' </summary>
    Private Sub btnInactive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInactive.Click

        RefreshForm()
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click

        DoSearch()

    End Sub
    ''' <summary>
    ''' Searches on every keystroke.
    ''' </summary>
    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged

        DoSearch()

    End Sub

    ''' <summary>
    ''' Selects the first row whose name starts with the search text, ignoring case. A passed
    ''' SearchText takes priority over the search box, and when both are empty nothing happens. For
    ''' example, "sm" matches "Smith".
    ''' </summary>
    Private Sub DoSearch(Optional ByVal SearchText As String = "")

        If Len(txtSearch.Text) = 0 And Len(SearchText) = 0 Then Exit Sub

        Dim strSearch As String = ""
        If Len(SearchText) > 0 Then
            strSearch = SearchText
        Else
            strSearch = txtSearch.Text
        End If

        Try

            Dim MyLvwI As ListViewItem

            ' Exit For stops at the first match, so at most one row is selected per call.
            For Count As Integer = 0 To lvwSalesPersons.Items.Count - 1
                MyLvwI = lvwSalesPersons.Items(Count)

                ' Mid takes the first Len(strSearch) characters of the name. A name shorter than
                ' the search text comes back whole and cannot match.
                If StrComp(strSearch, Mid(MyLvwI.Text, 1, Len(strSearch)), CompareMethod.Text) = 0 Then
                    MyLvwI.Selected = True
                    ' Same scroll-to-end-then-back step as in RefreshForm.
                    lvwSalesPersons.EnsureVisible(lvwSalesPersons.Items.Count - 1)
                    MyLvwI.EnsureVisible()
                    Exit For
                End If
            Next

        Catch
        End Try


    End Sub

End Class
