' Prints or previews a customer list report chosen by option buttons. On load, a combo box is
' filled with the names of active sales persons. BuildSQL turns the selected list type and the
' optional active/inactive filter into one query. The print and preview handlers share the same
' steps: check for a sales person choice, open the shared connection cn, fill the typed dataset,
' bind it to the report and set its CoName parameter. Print then sends the report to the printer,
' while preview shows it in a modal viewer. Both close this form with a DialogResult.
Imports NorreLio.Obberen.DAL
Imports NorreLio.Obberen.Common.Settings

Public Class frmRptListCustomers

    Private Sub frmRptListCustomers_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' The shared connection is opened only if it is not already open, but the Finally
            ' block closes it either way.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Dim cmdGetSales As New SqlClient.SqlCommand("SELECT strSalesName FROM tblSalesPersons WHERE bitInactive = 0 ORDER BY strSalesName", cn)
            Using rdrSalesPersons As SqlClient.SqlDataReader = cmdGetSales.ExecuteReader()
                Do While rdrSalesPersons.Read
                    ' Only the names are stored, so the selected text is later passed directly as
                    ' the query parameter.
                    cboSalesPerson.Items.Add(CStr(rdrSalesPersons(0)))
                Loop
            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                ' ConnectionState converts to Boolean, so any state other than Closed (0) closes
                ' the connection; the empty Catch ignores errors from closing.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Cancel returns DialogResult.Cancel and loads no data.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Function BuildSQL() As String

        ' Only strAll lacks a WHERE clause, which is why the active/inactive filter below starts
        ' with WHERE for it and with AND for the others.
        Dim strAll As String = "SELECT * FROM tblCustomers"
        Dim strWithBalDue As String = "SELECT * FROM tblCustomers WHERE (decBalDue <> 0)"
        Dim strCreditHold As String = "SELECT * FROM tblCustomers WHERE (bitCreditHold = 1)"
        Dim strWithOpenOrders As String = "SELECT * FROM tblCustomers WHERE (decOpenOrders <> 0)"
        Dim strNoSales As String = "SELECT * FROM tblCustomers WHERE (decYTDPurch = 0)"
        Dim strYTDSales As String = "SELECT * FROM tblCustomers WHERE (decYTDPurch <> 0)"
        ' @SQSalesName is added by the print and preview handlers only when optSalesPerson is
        ' checked.
        Dim strSaleperson As String = "SELECT * FROM tblCustomers WHERE (strCustName IN (SELECT strCustName FROM tblCustomerSales WHERE strSalesName = @SQSalesName))"

        Dim strSQL As String = ""

        If optAll.Checked = True Then
            strSQL = strAll
        ElseIf optBalDue.Checked = True Then
            strSQL = strWithBalDue
        ElseIf optCreditHold.Checked = True Then
            strSQL = strCreditHold
        ElseIf optOpenOrders.Checked = True Then
            strSQL = strWithOpenOrders
        ElseIf optWithoutSales.Checked = True Then
            strSQL = strNoSales
        ElseIf optWithSales.Checked = True Then
            strSQL = strYTDSales
        ElseIf optSalesPerson.Checked = True Then
            strSQL = strSaleperson
        End If

		' Example: optBalDue with optActive gives "SELECT * FROM tblCustomers WHERE (decBalDue <>
		' 0) AND (bitInactive = 0) ORDER BY strCustName".
		If optNoFilterAll.Checked = False Then

			'**A Filter has been requested!

			If optActive.Checked = True Then

				'Show only Active Customers

				If optAll.Checked = True Then
					strSQL = strSQL & " WHERE (bitInactive = 0)"
				Else
					strSQL = strSQL & " AND (bitInactive = 0)"
				End If

			ElseIf optInactive.Checked = True Then

				'Show only Inactive Customers

				If optAll.Checked = True Then
					strSQL = strSQL & " WHERE (bitInactive = 1)"
				Else
					strSQL = strSQL & " AND (bitInactive = 1)"
				End If

			End If

		End If

		' The sort order is always added last, after any filter.
		strSQL = strSQL & " ORDER BY strCustName"

		Return strSQL

	End Function
	Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click

		Try
			' The check throws into its own Catch so ErrorDialog reports it, then exits before any
			' report or connection is used.
			If optSalesPerson.Checked = True And cboSalesPerson.SelectedIndex < 0 Then
				Throw New InvalidUserOperationException("Please select a sales person to continue.")
			End If

		Catch ex As Exception
			ErrorDialog.Show(ex, Me)
			Exit Sub
		End Try

		' The report is created before the Try block so the Finally block can close it.
		Dim rptStatement As crListCustomers = New crListCustomers

		Try
			If cn.State <> ConnectionState.Open Then
				cn.Open()
			End If
			Dim ds As dsListCustomers = New dsListCustomers()

			Dim cmdSQL As SqlClient.SqlCommand = New SqlClient.SqlCommand
			cmdSQL.Connection = cn
			cmdSQL.CommandText = BuildSQL()
			If optSalesPerson.Checked = True Then
				cmdSQL.Parameters.AddWithValue("@SQSalesName", cboSalesPerson.Text)
			End If

			Dim da As New SqlClient.SqlDataAdapter(cmdSQL)
			da.Fill(ds, "tblCustomers")
			' An empty result raises NoDataFoundException, and the Catch shows it, so nothing is
			' printed.
			If ds.Tables(0).Rows.Count = 0 Then
				Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
			End If

			rptStatement.SetDataSource(ds)

			Dim pvCoName As CrystalDecisions.Shared.ParameterValues = New CrystalDecisions.Shared.ParameterValues()
			pvCoName.AddValue(mSysVariables.PL_CurrentCompanyName)
			' The report's CoName parameter receives the current company name.
			rptStatement.ParameterFields("CoName").CurrentValues = pvCoName

			' Prints one collated copy; a start page and end page of 0 print all pages.
			rptStatement.PrintToPrinter(1, True, 0, 0)

		Catch ex As Exception
			ErrorDialog.Show(ex, Me)
		Finally
			Try
				If rptStatement Is Nothing = False Then rptStatement.Close()
				GC.WaitForPendingFinalizers()
				GC.Collect()
				If cn.State Then cn.Close()
			Catch
			End Try
		End Try

		'Return a True result so that main form can unlink report.
		Me.DialogResult = Windows.Forms.DialogResult.Yes
		' This also runs after an error is shown, so the form closes with Yes whether or not
		' printing succeeded.
		Me.Close()

	End Sub
	''' <summary>
	''' Uses the same query and binding steps as printing, but shows the report in a modal
	''' frmCrystalViewer.
	''' </summary>
	Private Sub cmdPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPreview.Click

		Try
			If optSalesPerson.Checked = True And cboSalesPerson.SelectedIndex < 0 Then
				Throw New InvalidUserOperationException("Please select a sales person to continue.")
			End If

		Catch ex As Exception
			ErrorDialog.Show(ex, Me)
			Exit Sub
		End Try

		'Create an instance of the form (container)
		'that will hold the report object.
		Dim frmNewCrystalView As frmCrystalViewer = New frmCrystalViewer

		Dim rptStatement As crListCustomers = New crListCustomers

		Try
			If cn.State <> ConnectionState.Open Then
				cn.Open()
			End If
			Dim ds As dsListCustomers = New dsListCustomers()

			Dim cmdSQL As SqlClient.SqlCommand = New SqlClient.SqlCommand
			cmdSQL.Connection = cn
			cmdSQL.CommandText = BuildSQL()
			If optSalesPerson.Checked = True Then
				cmdSQL.Parameters.AddWithValue("@SQSalesName", cboSalesPerson.Text)
			End If

			Dim da As New SqlClient.SqlDataAdapter(cmdSQL)
			da.Fill(ds, "tblCustomers")
			If ds.Tables(0).Rows.Count = 0 Then
				Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
			End If

			rptStatement.SetDataSource(ds)

			Dim pvCoName As CrystalDecisions.Shared.ParameterValues = New CrystalDecisions.Shared.ParameterValues()
			pvCoName.AddValue(mSysVariables.PL_CurrentCompanyName)
			rptStatement.ParameterFields("CoName").CurrentValues = pvCoName

			frmNewCrystalView.Text = Me.Text
			frmNewCrystalView.cvrReportView.ReportSource = rptStatement

		Catch ex As Exception
			' On failure the report is closed and the form closes with OK before the viewer is
			' shown; the Finally block still closes the connection.
			ErrorDialog.Show(ex, Me)
			If rptStatement Is Nothing = False Then rptStatement.Close()
			Me.DialogResult = Windows.Forms.DialogResult.OK
			Me.Close()
			Exit Sub
		Finally
			Try
				If cn.State Then cn.Close()
			Catch
			End Try
		End Try

		' The connection is already closed at this point, because the report reads from the filled
		' dataset.
		frmNewCrystalView.ShowDialog(Me)

		Try

			' Once the viewer is closed, the report, the viewer control and the viewer form are
			' released, and a collection is forced.
			If rptStatement Is Nothing = False Then rptStatement.Close()
			frmNewCrystalView.cvrReportView.Dispose()
			frmNewCrystalView.Dispose()
			GC.WaitForPendingFinalizers()
			GC.Collect()
		Catch
		End Try


		'Return a OK result so that main form can unlink report.
		Me.DialogResult = Windows.Forms.DialogResult.OK
		Me.Close()

	End Sub

    Private Sub optSalesPerson_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSalesPerson.CheckedChanged
        ' The sales person combo can be used only while the sales person option is selected.
        cboSalesPerson.Enabled = optSalesPerson.Checked
    End Sub
End Class
