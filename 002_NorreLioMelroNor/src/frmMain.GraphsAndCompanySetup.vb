' Fills the main form's payables and receivables charts from monthly journal totals and runs the
' company-level actions: creating a new company database, restoring the sample one, reading the
' active password policy, switching single-user mode and switching or creating companies. Most
' methods share the form-level connection cn, opening it only when it is not already open and
' closing it in a Finally block so it is left closed afterwards. Switching companies must go in a
' fixed order: close the child windows, check that OpenFormsCount returns zero, drop cn, save the
' layout settings, then call LoadApplication. Flags such as blnNewCompany, blnNewCompanyViaMain
' and blnCompanyIsExclusiveMode carry state between these steps and the rest of the form.
Imports NorreLio.Obberen.Common
Imports NorreLio.Obberen.Common.Settings
Imports NorreLio.Obberen.Common.Database
Imports System.Data.SqlClient
Imports System.Globalization
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Obberen.DAL.Models.Tables

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Global Declarations"
#End Region

    ''' <summary>
    ''' Rebuilds the first series of C1Chart2 as one point per calendar month that has journal
    ''' entries on payables or prepayment accounts. The X value is the first day of that month and
    ''' the Y value is an amount chosen by the MainDisplayCriteriaAP setting. Any exception is shown
    ''' in the error dialog, and the chart keeps whatever was written before the failure.
    ''' </summary>
    Public Sub RefreshGraphAP()
        Try
            Dim curSettings As New clGlobalSet(clGlobalSet.ObberenApplication.frmMain)
            ' Column 0 is the year, 1 the month and 2 that month's summed entry amount. Column 3
            ' is the total opening balance of all linked accounts, so it holds the same value on
            ' every row. Rows come back in year and month order, which the running total below
            ' depends on.
            Dim cmdAPGraph As New SqlCommand("SELECT DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) AS Month, ISNULL(SUM(tblJournalEnt.decAmount),0) AS Payables, ISNULL((SELECT SUM(ISNULL(decOpenBalance,0)) FROM tblAccounts WHERE (bitLinkAP = 1 OR bitLinkPrePay = 1)),0) AS OpeningBalance FROM tblJournal INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID WHERE tblJournalEnt.intGLNumber IN (SELECT intGLNumber FROM tblAccounts WHERE (bitLinkAP = 1 OR bitLinkPrePay = 1)) GROUP BY DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) ORDER BY DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate)", cn)
            ' Only series 0 of chart group 0 is rewritten, and its old X and Y values are cleared
            ' first.
            Dim datSeries As C1.Win.C1Chart.ChartDataSeries = C1Chart2.ChartGroups(0).ChartData.SeriesList(0)
            datSeries.X.Clear()
            datSeries.Y.Clear()
            Dim ca As C1.Win.C1Chart.Axis = C1Chart2.ChartArea.AxisX
            ' With ValueLabels, the X axis shows only the month labels added in the loop, and
            ' clearing them first stops labels from an earlier refresh piling up.
            ca.AnnoMethod = C1.Win.C1Chart.AnnotationMethodEnum.ValueLabels
            ca.Text = ""
            ca.ValueLabels.Clear()

            Dim cy As C1.Win.C1Chart.Axis = C1Chart2.ChartArea.AxisY
            cy.AnnoFormat = C1.Win.C1Chart.FormatEnum.NumericGeneral
            ' Builds a format from the current culture's currency symbol, a space and a grouped
            ' whole number, so 12345.6 shows as "$ 12,346" under a dollar culture.
            cy.AnnoFormatString = NumberFormatInfo.CurrentInfo.CurrencySymbol & " #,##0"
            cy.Text = ""
            cy.ValueLabels.Clear()

            Dim intPtCount As Integer = 0
            ' The first pass only counts rows, because the point arrays must be sized before
            ' values can be set by index in the second pass.
            Using dbrGraph As SqlDataReader = cmdAPGraph.ExecuteReader
                Do While dbrGraph.Read
                    intPtCount += 1
                Loop
            End Using
            datSeries.PointData.Length = intPtCount
            intPtCount = 0

            Dim ApInclOpBalance As Boolean = False
            Dim ApToDateAmount As Decimal = 0

            ' The second pass runs the same command again and fills points 0 to count-1 in the
            ' order the rows arrive.
            Using dbrGraph As SqlDataReader = cmdAPGraph.ExecuteReader
                Do While dbrGraph.Read

                    ' In case 0 each point is a running total that starts from the opening
                    ' balance. For an opening balance of 500 and months of 100 and -40, the points
                    ' are 600 and 560. In case 1 each point is that month's amount alone, so the
                    ' points are 100 and -40. For any other setting value neither branch runs, and
                    ' every point stays 0.
                    Select Case curSettings.MainDisplayCriteriaAP

                        Case 0

                            ' All Accounts using Opening Balance
                            If ApInclOpBalance = False Then
                                ' The flag lets the opening balance be added only once, on the
                                ' first row, even though every row carries it.
                                ApToDateAmount = ApToDateAmount + CType(dbrGraph.Item(3), Decimal)
                                ApInclOpBalance = True
                            End If
                            ApToDateAmount = ApToDateAmount + CType(dbrGraph.Item(2), Decimal)

                        Case 1

                            ' All Accounts NOT using Opening Balance
                            ApToDateAmount = CType(dbrGraph.Item(2), Decimal)

                    End Select

                    ' Builds the date from the year and month columns with the day fixed at 1. The
                    ' label shows only the abbreviated month name, so the same month in different
                    ' years gets the same label.
                    Dim dt As New DateTime(dbrGraph.Item(0), dbrGraph.Item(1), 1)
                    datSeries.X.Item(intPtCount) = dt
                    datSeries.Y.Item(intPtCount) = ApToDateAmount
                    ca.ValueLabels.Add(dt, Format$(dt, "MMM"))
                    intPtCount += 1

                Loop
                dbrGraph.Close()
            End Using

            datSeries.Label = "Payables Account"
            C1Chart2.Legend.Visible = True
            C1Chart2.Header.Visible = False
            C1Chart2.Footer.Visible = False
        Catch ex As System.Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Works like RefreshGraphAP but for C1Chart3, using accounts flagged bitLinkAR or
    ''' bitLinkDeposit and the MainDisplayCriteriaAR setting.
    ''' </summary>
    Public Sub RefreshGraphAR()
        Try
            Dim curSettings As New clGlobalSet(clGlobalSet.ObberenApplication.frmMain)
            ' Has the same column layout as the payables query: year, month, monthly sum, and the
            ' opening balance repeated on every row.
            Dim cmdARGraph As New SqlCommand("SELECT DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) AS Month, ISNULL(SUM(tblJournalEnt.decAmount),0) AS Receivables, ISNULL((SELECT SUM(ISNULL(decOpenBalance,0)) FROM tblAccounts WHERE (bitLinkAR = 1 OR bitLinkDeposit = 1)),0) AS OpeningBalance FROM tblJournal INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID WHERE tblJournalEnt.intGLNumber IN (SELECT intGLNumber FROM tblAccounts WHERE (bitLinkAR = 1 or bitLinkDeposit = 1)) GROUP BY DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) ORDER BY DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate)", cn)
            Dim datSeries As C1.Win.C1Chart.ChartDataSeries = C1Chart3.ChartGroups(0).ChartData.SeriesList(0)
            datSeries.X.Clear()
            datSeries.Y.Clear()
            Dim ca As C1.Win.C1Chart.Axis = C1Chart3.ChartArea.AxisX
            ca.AnnoMethod = C1.Win.C1Chart.AnnotationMethodEnum.ValueLabels
            ca.Text = ""
            ca.ValueLabels.Clear()

            Dim cy As C1.Win.C1Chart.Axis = C1Chart3.ChartArea.AxisY
            cy.AnnoFormat = C1.Win.C1Chart.FormatEnum.NumericGeneral
            cy.AnnoFormatString = NumberFormatInfo.CurrentInfo.CurrencySymbol & " #,##0"
            cy.Text = ""
            cy.ValueLabels.Clear()

            Dim intPtCount As Integer = 0
            Using dbrGraph As SqlDataReader = cmdARGraph.ExecuteReader
                Do While dbrGraph.Read
                    intPtCount += 1
                Loop
            End Using
            datSeries.PointData.Length = intPtCount
            intPtCount = 0

            Dim ArInclOpBalance As Boolean = False
            Dim ArToDateAmount As Decimal = 0

            Using dbrGraph As SqlDataReader = cmdARGraph.ExecuteReader
                Do While dbrGraph.Read

                    ' Case 0 gives a cumulative total that starts from the opening balance, case 1
                    ' gives each month on its own, and any other value leaves every point at 0.
                    Select Case curSettings.MainDisplayCriteriaAR

                        Case 0

                            ' All Accounts using Opening Balance
                            If ArInclOpBalance = False Then
                                ArToDateAmount = ArToDateAmount + CType(dbrGraph.Item(3), Decimal)
                                ArInclOpBalance = True
                            End If
                            ArToDateAmount = ArToDateAmount + CType(dbrGraph.Item(2), Decimal)

                        Case 1

                            ' All Accounts NOT using Opening Balance
                            ArToDateAmount = CType(dbrGraph.Item(2), Decimal)

                    End Select

                    Dim dt As New DateTime(dbrGraph.Item(0), dbrGraph.Item(1), 1)
                    datSeries.X.Item(intPtCount) = dt
                    datSeries.Y.Item(intPtCount) = ArToDateAmount
                    ca.ValueLabels.Add(dt, Format$(dt, "MMM"))
                    intPtCount += 1

                Loop
                dbrGraph.Close()
            End Using

            datSeries.Label = "Receivables Account"
            C1Chart3.Legend.Visible = True
            C1Chart3.Header.Visible = False
            C1Chart3.Footer.Visible = False
        Catch ex As System.Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Counts top-level windows that would stop a company switch. It leaves out frmMain itself, MDI
    ''' children, disposed forms, and forms whose trimmed name matches one of the frmMain_ panel
    ''' forms listed below.
    ''' </summary>
    Friend Function OpenFormsCount() As Integer
        Dim OpenForms As Integer = 0
        Try
            ' Walks the collection from the end toward index 0.
            For i As Integer = My.Application.OpenForms.Count - 1 To 0 Step -1
                ' Mono leaves a form closed during its Load (a cancelled report set-up) in OpenForms, disposed.
                If Not TypeOf My.Application.OpenForms.Item(i) Is frmMain AndAlso My.Application.OpenForms.Item(i).MdiParent Is Nothing AndAlso Not My.Application.OpenForms.Item(i).IsDisposed Then
                    If _
                        Trim$(My.Application.OpenForms.Item(i).Name) <> Trim$(My.Forms.frmMain_AP.Name) And _
                        Trim$(My.Application.OpenForms.Item(i).Name) <> Trim$(My.Forms.frmMain_AR.Name) And _
                        Trim$(My.Application.OpenForms.Item(i).Name) <> Trim$(My.Forms.frmMain_Business.Name) And _
                        Trim$(My.Application.OpenForms.Item(i).Name) <> Trim$(My.Forms.frmMain_Control.Name) And _
                        Trim$(My.Application.OpenForms.Item(i).Name) <> Trim$(My.Forms.frmMain_Help.Name) And _
                        Trim$(My.Application.OpenForms.Item(i).Name) <> Trim$(My.Forms.frmMain_HelpDesk.Name) And _
                        Trim$(My.Application.OpenForms.Item(i).Name) <> Trim$(My.Forms.frmMain_Home.Name) And _
                        Trim$(My.Application.OpenForms.Item(i).Name) <> Trim$(My.Forms.frmMain_Inventory.Name) And _
                        Trim$(My.Application.OpenForms.Item(i).Name) <> Trim$(My.Forms.frmMain_Ledger.Name) And _
                        Trim$(My.Application.OpenForms.Item(i).Name) <> Trim$(My.Forms.frmMain_Permission.Name) And _
                        Trim$(My.Application.OpenForms.Item(i).Name) <> Trim$(My.Forms.frmMain_POS.Name) And _
                        Trim$(My.Application.OpenForms.Item(i).Name) <> Trim$(My.Forms.frmMain_SMS.Name) And _
                        Trim$(My.Application.OpenForms.Item(i).Name) <> Trim$(My.Forms.frmMain_Summary.Name) And _
                        Trim$(My.Application.OpenForms.Item(i).Name) <> Trim$(My.Forms.frmMain_Warehouse.Name) _
                    Then
                        ' A form is counted only when it passes every exclusion, including all of
                        ' the name checks, because they are joined with And.
                        OpenForms += 1
                    End If
                End If
            Next i
            Return OpenForms
        Catch
            ' Any failure while counting returns 100, so callers that test for a count above zero
            ' treat it as windows still open and stop.
            Return 100
        End Try
    End Function

    ''' <summary>
    ''' Opens a Crystal Reports file at Path in a new, non-modal viewer window. A failure while
    ''' loading the file or building the viewer is shown in the error dialog.
    ''' </summary>
    Friend Sub LoadCustomReport(ByVal Path As String)
        Try
            Dim rptNew As New ReportDocument
            ' OpenReportByTempCopy makes the engine work on a temporary copy of the report file
            ' instead of the file itself.
            rptNew.Load(Path, OpenReportMethod.OpenReportByTempCopy)
            Try
                ' Refresh errors are swallowed so the viewer still opens with whatever the report
                ' could load.
                rptNew.Refresh()
            Catch
                'do nothing
            End Try
            Dim frmReportView As New frmCrystalViewer2(rptNew)
            frmReportView.Text = "Custom Report"
            ' Stamps the viewer with the number of milliseconds since the system started.
            frmReportView.Tag = Environment.TickCount
            ' The report is passed to the viewer's constructor and is also set directly as the
            ' viewer control's source.
            frmReportView.cvrReportView.ReportSource = rptNew
            frmReportView.Show()
        Catch ex As System.Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for a name and creates a new company database through clDBOpts.NewDB on the shared
    ''' connection. blnNewCompany is set before the dialog opens, so it stays True even if the user
    ''' cancels.
    ''' </summary>
    Friend Sub SetupNewCompany(ByVal FromSplashScreen As Boolean)

        blnNewCompany = True

        Dim frmNewCompany As New frmCompanyNew
        frmNewCompany.Text = "New Company..."

        ' Nothing is created unless the dialog returns OK and the name box is not empty.
        If frmNewCompany.ShowDialog(Me) = Windows.Forms.DialogResult.OK AndAlso Len(frmNewCompany.txtName.Text) <> 0 Then

            Dim frmProgress As New frmProgressDialog
            Try

                frmProgress.Text = Windows.Forms.Application.ProductName
                frmProgress.lblStatus.Text = "Creating New Company..."
                frmProgress.Show()
                ' DoEvents lets the progress window paint before the blocking database work
                ' starts.
                Application.DoEvents()

                ' Because of how the comparison is grouped, this reads as "open the connection if
                ' it is not already Open".
                If cn.State = ConnectionState.Open = False Then cn.Open()
                Dim dbOpts As New clDBOpts(cn, clDBOpts.ObberenApplication.Business)
                dbOpts.NewDB(frmNewCompany.txtName.Text)

                ' The name is recorded only after NewDB returns without throwing.
                strNewCompanyName = frmNewCompany.txtName.Text

            Catch ex As System.Exception
                frmProgress.Close()
                ErrorDialog.Show(ex, Me)
            Finally
                frmProgress.Close()
                Try
                    ' The connection is closed whether creation worked or not, and any error from
                    ' closing is ignored.
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                    'do nothing
                End Try
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Restores the sample company through clDBOpts.RestoreSampleDB. It returns True only when the
    ''' restore returns without an exception. On failure the error is shown and the function returns
    ''' False.
    ''' </summary>
    Private Function SetupSampleDB() As Boolean

        Dim Success As Boolean = False

        Dim frmProgress As New frmProgressDialog
        Try

            frmProgress.Text = Windows.Forms.Application.ProductName
            frmProgress.lblStatus.Text = "Installing / Restoring Sample Company..."
            frmProgress.Show()
            Application.DoEvents()

            If cn.State = ConnectionState.Open = False Then cn.Open()
            Dim dbOpts As New clDBOpts(cn, clDBOpts.ObberenApplication.Business)
            dbOpts.RestoreSampleDB()

            Success = True

        Catch ex As System.Exception
            frmProgress.Close()
            ErrorDialog.Show(ex, Me)
        Finally
            frmProgress.Close()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
                'do nothing
            End Try
        End Try

        SetupSampleDB = Success
    End Function



    ''' <summary>
    ''' Reads the one password policy row marked applied and active. If no row matches, it returns a
    ''' new PasswordPolicyEntity with its default values. An exception goes to the empty Catch, so
    ''' the function then returns Nothing, and callers must handle that.
    ''' </summary>
    Private Function GetPasswordPolicy() As PasswordPolicyEntity
        Try
            Dim passwordPolicy As New PasswordPolicyEntity
            If cn.State = ConnectionState.Open = False Then cn.Open()
            ' top(1) limits the result to a single policy, but with no ORDER BY, which row comes
            ' back is not defined when several match.
            Dim cmdPasswordPolicy As New SqlCommand("select top(1) PolicyName,MinLength,MaxLength,NoOfUppercaseLetters,NoOfDigits,NoOfSpecialLetters,PasswordAgeInterval,SessionTimeOutInterval,IsSendEmailOnLogin from tblPasswordPolicy where IsApplied = 1 and IsInactive = 0", cn)
            Using dbrData As SqlDataReader = cmdPasswordPolicy.ExecuteReader()
                'Execute the query

                While dbrData.Read

                    passwordPolicy.PolicyName = dbrData.Item("PolicyName")
                    ' MinLength and MaxLength are converted to strings before being assigned,
                    ' while the other columns are assigned as they are.
                    passwordPolicy.MinLength = CStr(dbrData.Item("MinLength"))
                    passwordPolicy.MaxLength = CStr(dbrData.Item("MaxLength"))
                    passwordPolicy.NoOfUppercaseLetters = dbrData.Item("NoOfUppercaseLetters")
                    passwordPolicy.NoOfDigits = dbrData.Item("NoOfDigits")
                    passwordPolicy.NoOfSpecialLetters = dbrData.Item("NoOfSpecialLetters")
                    passwordPolicy.PasswordAgeInterval = dbrData.Item("PasswordAgeInterval")
                    passwordPolicy.SessionTimeOutInterval = dbrData.Item("SessionTimeOutInterval")
                    passwordPolicy.IsSendEmailOnLogin = dbrData.Item("IsSendEmailOnLogin")
                End While
                dbrData.Close()
                'Close the reader
            End Using
            Return passwordPolicy
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Switches the connected database between SINGLE_USER and MULTI_USER based on
    ''' blnCompanyIsExclusiveMode. When AskUser is True, it first asks a question that matches the
    ''' current mode, and anything other than OK leaves everything unchanged.
    ''' </summary>
    Friend Sub ToggleExclusiveMode(ByVal AskUser As Boolean)

        If AskUser = True Then
            If blnCompanyIsExclusiveMode = False Then
                Dim MsgBoxResult As MsgBoxResult = MessageBox.Show("Setting this company to exclusive (single user) mode will prevent other users on the network from gaining access to it until you release. Do you wish to continue?", Windows.Forms.Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
                If MsgBoxResult <> Windows.Forms.DialogResult.OK Then Exit Sub
            Else
                Dim MsgBoxResult As MsgBoxResult = MessageBox.Show("Do you wish to release exclusive (single user) mode?", Windows.Forms.Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
                If MsgBoxResult <> Windows.Forms.DialogResult.OK Then Exit Sub
            End If
        End If

        Try
            If cn.State = ConnectionState.Open = False Then cn.Open()
            If blnCompanyIsExclusiveMode = False Then
                ' The database name is put in square brackets with any "]" doubled, so a name
                ' containing a bracket is still a valid identifier. WITH ROLLBACK IMMEDIATE rolls
                ' back other sessions' open transactions so single-user mode can take effect.
                Dim cmdExclusive As New SqlCommand("ALTER DATABASE [" & cn.Database.Replace("]", "]]") & "] SET SINGLE_USER WITH ROLLBACK IMMEDIATE", cn)
                cmdExclusive.ExecuteNonQuery()
                lblExclusive.Visible = True
                ' The label and flag change only after the ALTER succeeds, so they follow the real
                ' database state.
                blnCompanyIsExclusiveMode = True
            Else
                Dim cmdExclusive As New SqlCommand("ALTER DATABASE [" & cn.Database.Replace("]", "]]") & "] SET MULTI_USER", cn)
                cmdExclusive.ExecuteNonQuery()
                lblExclusive.Visible = False
                blnCompanyIsExclusiveMode = False
            End If
        Catch ex As System.Exception
            ' The same warning about obtaining exclusive mode is shown when a release fails too,
            ' and the flag stays as it was.
            MessageBox.Show("Unable to obtain exclusive mode at this time. Please ensure all users are out of the system.", Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
                'do nothing
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Starts new-company creation from the main form after confirmation. Child windows must be
    ''' closed first, and any still open cancel the action.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click

        If MessageBox.Show("Are you finished with the current company?", Windows.Forms.Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

            Try
                ' CloseAllForms runs first, and OpenFormsCount then checks whether any window
                ' stayed open, for example because it refused to close.
                CloseAllForms()
                If OpenFormsCount() > 0 Then Throw New InvalidUserOperationException("Please close all windows before creating a new company.")
                cn.Close()
                cn = Nothing
            Catch ex As InvalidUserOperationException
                ErrorDialog.Show(ex, Me)
                Exit Sub
            Catch
                'do nothing
            End Try

            Dim Load As New frmProgressDialog
            Try
                Load.lblStatus.Text = "Saving Settings, Please Wait..."
                Load.Show()
                Application.DoEvents()
                Dim curSettings As New clGlobalSet(clGlobalSet.ObberenApplication.frmMain)
                ' Height and width are saved only in the Normal state, so the restored size is not
                ' overwritten by the maximized size.
                If Me.WindowState = FormWindowState.Maximized Then
                    curSettings.MainState = clGlobalSet.enuWindowState.Maximized
                Else
                    curSettings.MainState = clGlobalSet.enuWindowState.Normal
                    curSettings.MainHeight = Me.Height
                    curSettings.MainWidth = Me.Width
                End If
                curSettings.MainPanelLeftWidth = pnlLeft.Width
                curSettings.MainPanelRigthWidth = pnlRight.Width
                curSettings.MainPanelBottomHeight = pnlBottom.Height
                curSettings.SaveSettings()
                ' Errors while saving the layout are ignored, and the progress window closes in
                ' either case.
                mSysVariables.PL_UserSettings.SaveSettingsOnAppClose()
            Catch
                'do nothing
            Finally
                Load.Close()
            End Try

            ' This flag tells LoadApplication that the restart began as a new-company request from
            ' this form.
            blnNewCompanyViaMain = True
            LoadApplication()

        End If

    End Sub

    ''' <summary>
    ''' Confirms, closes child windows, checks that none remain, drops the connection, saves window
    ''' and panel layout, then reloads through LoadApplication. Unlike btnNew_Click, an exception
    ''' from any step except the layout save is shown and stops the switch.
    ''' </summary>
    Private Sub OpenCompanyscreen()
        Try
            If MessageBox.Show("Are you finished with the current company?", Windows.Forms.Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                mSystemVariables.MainForm.CloseAllForms()
                If OpenFormsCount() > 0 Then Throw New InvalidUserOperationException("Please close all windows before switching companies.")
                cn.Close()
                ' cn is set to Nothing, so LoadApplication has to supply a new connection before
                ' any method here uses it again.
                cn = Nothing
                Dim Load As New frmProgressDialog
                Try
                    Load.lblStatus.Text = "Saving Settings, Please Wait..."
                    Load.Show()
                    Application.DoEvents()
                    Dim curSettings As New clGlobalSet(clGlobalSet.ObberenApplication.frmMain)
                    If MyBase.WindowState = FormWindowState.Maximized Then
                        curSettings.MainState = clGlobalSet.enuWindowState.Maximized
                    Else
                        curSettings.MainState = clGlobalSet.enuWindowState.Normal
                        curSettings.MainHeight = MyBase.Height
                        curSettings.MainWidth = MyBase.Width
                    End If
                    curSettings.MainPanelLeftWidth = pnlLeft.Width
                    curSettings.MainPanelRigthWidth = pnlRight.Width
                    curSettings.MainPanelBottomHeight = pnlBottom.Height
                    curSettings.SaveSettings()
                    mSysVariables.PL_UserSettings.SaveSettingsOnAppClose()
                Catch
                    'do nothing
                Finally
                    Load.Close()
                End Try

                LoadApplication()
            End If
        Catch ex As System.Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Confirms and then calls OpenCompanyscreen, which asks the same question again, so the user
    ''' answers Yes twice before the switch happens.
    ''' </summary>
    Private Sub btnOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        If MessageBox.Show("Are you finished with the current company?", Windows.Forms.Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            OpenCompanyscreen()
        End If
    End Sub

    Private Sub btnCalculator_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCalculator.Click
        Try
            ' Starts the program named "calc" through the shell, which looks it up on the system
            ' path. A failure to start it is shown in the error dialog.
            System.Diagnostics.Process.Start(New ProcessStartInfo("calc"))
        Catch ex As System.Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub


End Class
