' Lets the user print or preview the vendor list report, filtered by the active, inactive or all
' option. The print and preview handlers each open the shared connection cn if needed and fill a
' typed dataset from tblVendors with the chosen query. They then bind the dataset to the Crystal
' report and set its CoName parameter from PL_CurrentCompanyName. An empty result throws
' NoDataFoundException, which the catch shows through ErrorDialog. The form closes itself after
' each action.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports NorreLio.Obberen.Common.Settings
Imports NorreLio.Obberen.Common.Settings.mSysVariables
Public Class frmRptListVendors

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles cmdCancel.Click
        ' Allow cancellation
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles cmdPrint.Click

        Dim crRpt As New crListVendors

        Try

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            Dim ListVendors As New dsListVendors
            ' Printing orders by bitExpenseVendor descending, so expense vendors (1) come before
            ' others (0), then by name. Preview sorts by name only.
            Dim SqlActive As String = "SELECT * FROM tblVendors WHERE bitInactive = 0 ORDER BY bitExpenseVendor DESC, strVendName"
            Dim SqlInactive As String = "SELECT * FROM tblVendors WHERE bitInactive = 1 ORDER BY bitExpenseVendor DESC, strVendName"
            Dim SqlAll As String = "SELECT * FROM tblVendors ORDER BY bitExpenseVendor DESC, strVendName"
            ' When neither optActive nor optInactive is checked, the Else branch falls back to
            ' SqlAll.
            Dim sdaObj As SqlClient.SqlDataAdapter
            ' Fill the data set.  Create an SQL statement for the SQL server
            If Me.optActive.Checked Then
                sdaObj = New SqlClient.SqlDataAdapter(SqlActive, cn)
            ElseIf Me.optInactive.Checked Then
                sdaObj = New SqlClient.SqlDataAdapter(SqlInactive, cn)
            Else
                sdaObj = New SqlClient.SqlDataAdapter(SqlAll, cn)
            End If

            sdaObj.Fill(ListVendors, "tblVendors")

            ' Tables(0) is the table just filled as tblVendors. Throwing on zero rows stops a
            ' blank report from printing, and the catch below reports it.
            If ListVendors.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            crRpt.SetDataSource(ListVendors)

            Dim CrParam As New ParameterValues
            CrParam.AddValue(PL_CurrentCompanyName)
            crRpt.ParameterFields("CoName").CurrentValues = CrParam
            ' Print report on defined printer
            crRpt.PrintToPrinter(1, True, 0, 0)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If Not crRpt Is Nothing Then crRpt.Close()
                GC.WaitForPendingFinalizers()
                GC.Collect()
                ' State is a ConnectionState value where Closed is 0, so any other state counts as
                ' true. The empty Catch keeps cleanup failures from reaching the user.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
        ' This runs after a caught error as well, so the caller receives Yes either way.
        Me.DialogResult = Windows.Forms.DialogResult.Yes
        Me.Close()
    End Sub

    Private Sub cmdPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles cmdPreview.Click

        Dim frmView As New frmCrystalViewer
        Dim crRpt As New crListVendors

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            Dim ListVendors As New dsListVendors
            Dim SqlActive As String = "SELECT * FROM tblVendors WHERE bitInactive = 0 ORDER BY strVendName"
            Dim SqlInactive As String = "SELECT * FROM tblVendors WHERE bitInactive = 1 ORDER BY strVendName"
            Dim SqlAll As String = "SELECT * FROM tblVendors ORDER BY strVendName"
            Dim sdaObj As SqlClient.SqlDataAdapter
            ' Fill the data set.  Create an SQL statement for the SQL server
            If Me.optActive.Checked Then
                sdaObj = New SqlClient.SqlDataAdapter(SqlActive, cn)
            ElseIf Me.optInactive.Checked Then
                sdaObj = New SqlClient.SqlDataAdapter(SqlInactive, cn)
            Else
                sdaObj = New SqlClient.SqlDataAdapter(SqlAll, cn)
            End If


            sdaObj.Fill(ListVendors, "tblVendors")

            If ListVendors.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            crRpt.SetDataSource(ListVendors)

            Dim CrParam As New ParameterValues
            CrParam.AddValue(PL_CurrentCompanyName)
            crRpt.ParameterFields("CoName").CurrentValues = CrParam
            ' Print preview the SQL data
            frmView.Text = Me.Text
            frmView.cvrReportView.ReportSource = crRpt
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            Try
                If Not crRpt Is Nothing Then crRpt.Close()
            Catch
            End Try
            ' On failure the report is closed and the method returns early. The Finally block
            ' still runs and closes cn on the way out.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
            Return
        Finally
            Try
                ' The connection can be closed before the viewer opens because the report reads
                ' from the filled dataset, not from cn.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try

        ' ShowDialog blocks until the viewer is closed. Only then are the report and the viewer
        ' control released and the form closed with OK.
        frmView.ShowDialog(Me)
        Try
            If Not crRpt Is Nothing Then crRpt.Close()
            frmView.cvrReportView.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
