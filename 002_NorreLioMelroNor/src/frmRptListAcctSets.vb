' Builds the Account Sets listing by reading every account set, with the descriptions of its four
' GL accounts, into a typed dataset that feeds a Crystal report. Print sends the report straight
' to the printer, and Preview shows it in a viewer form. Both open the shared connection, fill the
' dataset the same way, reject an empty result and pass the current company name as the CoName
' parameter. Every path closes the shared connection and ends by closing this form with an OK
' result, including when an error was shown.
Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

''' <summary>Print the Account Sets listing report</summary>
Public Class frmRptListAcctSets

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Any failure, including an empty result, goes to the shared error dialog; cleanup in Finally
    ''' runs either way.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Dim rptAcctSets As New crListAcctSets
        Try
            ' The connection is shared, so it is opened only when not already open and closed
            ' again in Finally.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim rptDS As New dsListAcctSets
            ' Each GL description comes from a subquery, and ISNULL turns a missing account into
            ' an empty string; the other columns are converted directly, so a NULL in them makes
            ' the conversion throw.
            Dim sqlcmd As New Data.SqlClient.SqlCommand("SELECT strAcctSet, strDesc, blnService, blnInactive, intGLAsset, ISNULL((SELECT strDesc FROM tblAccounts WHERE intGLNumber = intGLAsset),''), intGLRevenue, ISNULL((SELECT strDesc FROM tblAccounts WHERE intGLNumber = intGLRevenue),''), intGLExpCOGS, ISNULL((SELECT strDesc FROM tblAccounts WHERE intGLNumber = intGLExpCOGS),''), intGLVariance, ISNULL((SELECT strDesc FROM tblAccounts WHERE intGLNumber = intGLVariance),'') FROM tblAccountSets ORDER BY strAcctSet", mSystemVariables.cn)
            Using sqlRead As SqlDataReader = sqlcmd.ExecuteReader()
                While sqlRead.Read
                    ' Columns are copied by position, so the SELECT order must match the dataset
                    ' table's column order: code, description, two flags, then four pairs of GL
                    ' number and description.
                    Dim sqlRow As DataRow = rptDS.tblAcctSets.Rows.Add()
                    sqlRow(0) = CStr(sqlRead(0))
                    sqlRow(1) = CStr(sqlRead(1))
                    sqlRow(2) = CBool(sqlRead(2))
                    sqlRow(3) = CBool(sqlRead(3))
                    sqlRow(4) = CInt(sqlRead(4))
                    sqlRow(5) = CStr(sqlRead(5))
                    sqlRow(6) = CInt(sqlRead(6))
                    sqlRow(7) = CStr(sqlRead(7))
                    sqlRow(8) = CInt(sqlRead(8))
                    sqlRow(9) = CStr(sqlRead(9))
                    sqlRow(10) = CInt(sqlRead(10))
                    sqlRow(11) = CStr(sqlRead(11))
                End While
                sqlRead.Close()
            End Using
            ' A table with no rows raises NoDataFoundException, which the Catch below reports
            ' instead of printing a blank page.
            If rptDS.Tables(0).Rows.Count = 0 Then Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")

            rptAcctSets.SetDataSource(rptDS)
            ' CoName must exist as a parameter in the report, or the lookup by name fails.
            Dim paramValues As New ParameterValues
            paramValues.AddValue(Settings.mSysVariables.PL_CurrentCompanyName)
            rptAcctSets.ParameterFields("CoName").CurrentValues = paramValues

            ' Prints one collated copy, and start and end pages of 0 print every page.
            rptAcctSets.PrintToPrinter(1, True, 0, 0)
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            ' Cleanup errors are swallowed so that a failure to release the report or close the
            ' connection cannot hide the result or keep the form open.
            Try
                If Not rptAcctSets Is Nothing Then rptAcctSets.Close()
                GC.WaitForPendingFinalizers()
                GC.Collect()
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch ex As Exception

            End Try
        End Try
        ' Reached after both success and a reported error, so callers always see OK here.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Uses the same query and mapping as printing, but hands the report to a modal viewer instead.
    ''' </summary>
    Private Sub cmdPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPreview.Click
        Dim rptViewer As New frmCrystalViewer
        Dim rptAcctSets As New crListAcctSets
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim rptDS As New dsListAcctSets
            Dim sqlcmd As New Data.SqlClient.SqlCommand("SELECT strAcctSet, strDesc, blnService, blnInactive, intGLAsset, ISNULL((SELECT strDesc FROM tblAccounts WHERE intGLNumber = intGLAsset),''), intGLRevenue, ISNULL((SELECT strDesc FROM tblAccounts WHERE intGLNumber = intGLRevenue),''), intGLExpCOGS, ISNULL((SELECT strDesc FROM tblAccounts WHERE intGLNumber = intGLExpCOGS),''), intGLVariance, ISNULL((SELECT strDesc FROM tblAccounts WHERE intGLNumber = intGLVariance),'') FROM tblAccountSets ORDER BY strAcctSet", mSystemVariables.cn)
            Using sqlRead As SqlDataReader = sqlcmd.ExecuteReader()
                While sqlRead.Read
                    Dim sqlRow As DataRow = rptDS.tblAcctSets.Rows.Add()
                    sqlRow(0) = CStr(sqlRead(0))
                    sqlRow(1) = CStr(sqlRead(1))
                    sqlRow(2) = CBool(sqlRead(2))
                    sqlRow(3) = CBool(sqlRead(3))
                    sqlRow(4) = CInt(sqlRead(4))
                    sqlRow(5) = CStr(sqlRead(5))
                    sqlRow(6) = CInt(sqlRead(6))
                    sqlRow(7) = CStr(sqlRead(7))
                    sqlRow(8) = CInt(sqlRead(8))
                    sqlRow(9) = CStr(sqlRead(9))
                    sqlRow(10) = CInt(sqlRead(10))
                    sqlRow(11) = CStr(sqlRead(11))
                End While
                sqlRead.Close()
            End Using
            If rptDS.Tables(0).Rows.Count = 0 Then Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")

            rptAcctSets.SetDataSource(rptDS)
            Dim paramValues As New ParameterValues
            paramValues.AddValue(Settings.mSysVariables.PL_CurrentCompanyName)
            rptAcctSets.ParameterFields("CoName").CurrentValues = paramValues

            ' The viewer takes this dialog's caption as its title.
            rptViewer.Text = Me.Text
            rptViewer.cvrReportView.ReportSource = rptAcctSets
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
            ' On failure, the report and the unused viewer are released before the early Return,
            ' while Finally still closes the connection.
            Try
                If Not rptAcctSets Is Nothing Then rptAcctSets.Close()
                rptViewer.Dispose()
            Catch exClose As Exception

            End Try
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
            Return
        Finally
            Try
                ' The connection closes before the viewer opens, because the report reads only the
                ' filled dataset.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch ex As Exception

            End Try
        End Try
        ' ShowDialog blocks until the user closes the preview, so cleanup after it runs only once
        ' viewing is finished.
        rptViewer.ShowDialog(Me)
        Try
            ' Releases the report and the viewer control, then forces a collection so report
            ' resources are freed now rather than at some later point.
            If Not rptAcctSets Is Nothing Then rptAcctSets.Close()
            rptViewer.cvrReportView.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch ex As Exception

        End Try
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
