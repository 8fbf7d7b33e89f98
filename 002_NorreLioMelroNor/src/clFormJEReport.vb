Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Imports NorreLio.Obberen.Common.Settings
Imports System.Data.SqlClient


''' <summary>
''' Interfaces with Crystal Reports to create a report for Journal Entries for a specific document
''' </summary>
''' <remarks></remarks>
Public Class clFormJEReport

    ''' <summary>
    ''' Creates a Crystal Report for the displaying of a document's journal entries for a specific document
    ''' </summary>
    ''' <param name="JournalEntry">a numeric representation of a specific journal id number</param>
    ''' <param name="TransactionDate">the date the transaction originally took place</param>
    ''' <param name="OwnerForm">a reference to the calling form</param>
    ''' <param name="DocNumber">identifies the document for which we want to display the journal entries</param>
    ''' <param name="LineCommentFlag">default value false, however set to true to show comment against the journal entry line</param>
    ''' <param name="ForPrint">default value of false but if set to true, sends the report to the printer</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal JournalEntry As Long, ByVal TransactionDate As Date, ByRef OwnerForm As System.Windows.Forms.Form, ByRef DocNumber As String, Optional ByVal LineCommentFlag As Boolean = False, Optional ByVal ForPrint As Boolean = False)
        Dim blLatestRecordSet As Boolean = True

        'Check permissions to access reports
        Try
            If mSystemVariables.PL_oCurrentUser.GLReports = False And mSystemVariables.PL_oCurrentUser.IsAdmin = False Then
                Throw New UserPrivilegeException("Journal Entry Report Requires GL Reporting Permission.")
            End If

            'If the date is before the start of this year then know to select data from LY tables - otherwise select current year tables
            If TransactionDate < mSysVariables.dteLYStarted Then 'If date was historic - then throw error
                Throw New InvalidUserOperationException("Transaction took place in historical period, journal information is not available.")
            ElseIf TransactionDate < mSysVariables.dteCurrentYearBegan Then 'If date was from the last year - use LY tables to select information
                blLatestRecordSet = False
            Else
                blLatestRecordSet = True
            End If
            If JournalEntry = 0 Then
                Throw New InvalidUserOperationException("No journal entries were generated from this transaction and therefore cannot be reported on.")
            End If

        Catch ex As Exception
            Throw ex
        End Try

        Dim monAcctRpt As New crJournalEnt
        Dim frmMReport As New frmCrystalViewer
        frmMReport.Text = "Journal Entries for Document:  " & DocNumber


        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim dsJEnts As New dsJournalEnt

            Dim strSQLQuery As String = ""
            If blLatestRecordSet Then 'Use Current year data tables
                strSQLQuery = "SELECT tblJournal.dteJournalDate, tblJournal.lngJourID, tblJournal.strSource, tblJournalEnt.strComment, tblJournalEnt.intGLNumber, tblAccounts.strDesc, tblJournalEnt.decDebits, tblJournalEnt.decCredits " & _
                              "FROM tblAccounts INNER JOIN tblJournalEnt ON tblAccounts.intGLNumber = tblJournalEnt.intGLNumber INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID " & _
                              "WHERE (tblJournal.lngJourID = @SQJourNumber) " & _
                              "ORDER BY tblJournal.lngJourID, tblJournalEnt.intGLNumber"
            Else 'Use Last Year data tables
                strSQLQuery = "SELECT tblJournalLY.dteJournalDate, tblJournalLY.lngJourID, tblJournalLY.strSource, tblJournalEntLY.strComment, tblJournalEntLY.intGLNumber, tblAccountsLY.strDesc, tblJournalEntLY.decDebits, tblJournalEntLY.decCredits " & _
                             "FROM tblAccountsLY INNER JOIN tblJournalEntLY ON tblAccountsLY.intGLNumber = tblJournalEntLY.intGLNumber INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " & _
                             "WHERE (tblJournalLY.lngJourID = @SQJourNumber) " & _
                             "ORDER BY tblJournalLY.lngJourID, tblJournalEntLY.intGLNumber"
            End If

            'Open every row that matches the journal entry number selected and the period
            Dim sqlJournalEntries As New SqlCommand(strSQLQuery, mSystemVariables.cn)
            sqlJournalEntries.Parameters.AddWithValue("@SQJourNumber", JournalEntry)

            Using drJournalItems As SqlDataReader = sqlJournalEntries.ExecuteReader()
                Do While drJournalItems.Read
                    Dim recRow As DataRow = dsJEnts.tblJournalEnt.Rows.Add() 'Write a data row to a recordset
                    recRow(0) = CDate(drJournalItems(0))
                    recRow(1) = CLng(drJournalItems(1))
                    recRow(2) = CStr(drJournalItems(2)) 'could be doc number
                    recRow(3) = CStr(drJournalItems(3))
                    recRow(4) = CInt(drJournalItems(4))
                    recRow(5) = CStr(drJournalItems(5))
                    recRow(6) = CDec(drJournalItems(6))
                    recRow(7) = CDec(drJournalItems(7))
                Loop
                drJournalItems.Close()
            End Using
            If dsJEnts.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If
            monAcctRpt.SetDataSource(dsJEnts)
            Dim Param1 As New ParameterValues
            Param1.AddValue(mSysVariables.PL_CurrentCompanyName)
            monAcctRpt.ParameterFields("CoName").CurrentValues = Param1

            Dim strHeader As String = ""
            strHeader = "Journal Entries for Document:  " & DocNumber
            Dim Param2 As New ParameterValues
            Param2.AddValue(strHeader)
            monAcctRpt.ParameterFields("Period").CurrentValues = Param2

            Dim Param3 As New ParameterValues
            Param3.AddValue(LineCommentFlag) 'Whether now to display journal entry comment
            monAcctRpt.ParameterFields("DisplayComment").CurrentValues = Param3

            If ForPrint = True Then
                monAcctRpt.PrintToPrinter(1, True, 0, 0)
            Else
                frmMReport.cvrReportView.ReportSource = monAcctRpt
                frmMReport.ShowDialog(OwnerForm)
            End If


        Catch ex As Exception
            'Throwing the error back to the calling program.
            Throw ex
        Finally
            'Releasing the resources tied with the report and the form.
            Try
                If monAcctRpt IsNot Nothing Then monAcctRpt.Close()
                frmMReport.cvrReportView.Dispose()
                frmMReport.Dispose()
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            'Release your database connection.
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try

        End Try
    End Sub

End Class
