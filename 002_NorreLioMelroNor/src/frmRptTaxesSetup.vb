' Dialog that collects a reporting period and layout option for a tax report. On load it reads the
' earliest and latest journal dates in tblTax over the shared connection cn, uses them as the
' limits of both date pickers and, on first use, selects Summary and sets both dates to the latest
' date. OK accepts the choices only when the start date is not after the finish date.
Imports NorreLio.MelroNor.mSystemVariables
Imports NorreLio.Obberen.Common.Settings

Public Class frmRptTaxesSetup
    ''' <summary>
    ''' Journal date range from tblTax, or the session date when the table is empty; used both as
    ''' picker limits and as default values.
    ''' </summary>
    Private dteMin, dteMax As Date
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Rejecting here keeps the dialog open, so the caller only sees OK with an ordered range.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date can't be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Set Max and Min dates
        Dim cmRange As SqlClient.SqlCommand
        Try
            ' The connection is opened only if needed, and the Finally block below closes it
            ' again.
            If cn.State <> ConnectionState.Open Then cn.Open()
            cmRange = New SqlClient.SqlCommand("SELECT MIN(dteJournalDate), MAX(dteJournalDate) FROM tblTax", cn)
            Try
                Using dtrReader As SqlClient.SqlDataReader = cmRange.ExecuteReader
                    ' An aggregate query returns one row even when tblTax is empty, with DBNull
                    ' values; the session date is then used. A failed read skips the
                    ' MinDate/MaxDate lines below and leaves the pickers unlimited.
                    If dtrReader.Read() AndAlso Not dtrReader.IsDBNull(0) Then
                        ' MAX is non-null whenever MIN is, so column 1 needs no separate check.
                        dteMin = dtrReader(0)
                        dteMax = dtrReader(1)
                    Else
                        dteMin = mSysVariables.dteSessionDate
                        dteMax = mSysVariables.dteSessionDate
                    End If
                    dtrReader.Close()
                End Using
                ' With journal dates from 1 March to 30 June, both pickers accept only that span.
                dtpStart.MinDate = dteMin
                dtpFinish.MinDate = dteMin
                dtpStart.MaxDate = dteMax
                dtpFinish.MaxDate = dteMax
            Catch
            End Try
        Catch
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        ' Defaults are applied only when no option is checked yet; otherwise the existing choices
        ' and dates stay.
        If optSummary.Checked = False And optDetail.Checked = False Then
            optSummary.Checked = True
            ' This fails if the range lookup failed and dteMax is still the Date default; the
            ' error is swallowed.
            Try
                dtpStart.Value = dteMax
                dtpFinish.Value = dteMax
            Catch
            End Try
        End If
    End Sub
    
    ''' <summary>
    ''' Shared by all three options; leaving Summary clears chkTaxCodes so it is never ticked while
    ''' its group is disabled.
    ''' </summary>
    Private Sub optSummary_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optGrouped.CheckedChanged, optSummary.CheckedChanged, optDetail.CheckedChanged
        If optSummary.Checked Then
            gbxOptions.Enabled = True
        Else
            chkTaxCodes.Checked = False
            gbxOptions.Enabled = False
        End If
    End Sub
End Class
