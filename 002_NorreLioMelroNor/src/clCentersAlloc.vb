' Allocates the revenue and expense lines of one journal entry to profit centers, and all of the
' work happens in the constructor. It uses the transaction date to pick either the current-year or
' the last-year tables. If center rows already exist for the entry, it shows them; otherwise the
' user chooses manual entry or a template. For a template, it loads each qualifying journal line,
' attaches one center line per template detail row to every journal line, lets the collection
' compute amounts, and writes all center lines in one SQL transaction. The connection cn is opened
' when not open, and the outer Finally closes it on every exit after that point.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Obberen.Common.Settings

Public Class clCentersAlloc

#Region " Constructor "
  ''' <summary>
  ''' When SuppressNothingToDoMessages is True, the "nothing to allocate" cases return silently
  ''' instead of throwing CentersAllocationException; other errors still throw. OwnerForm is used
  ''' only as the owner of the dialogs.
  ''' </summary>
  Public Sub New(ByVal JournalEntry As Long, ByVal TransactionDate As Date, ByRef OwnerForm As Form, ByVal SuppressNothingToDoMessages As Boolean)

    'Get whether the transaction took place in the current year or previous year
    Dim blnPrevYear As Boolean

    Try
      ' There are three ranges: a date before dteLYStarted throws, a date from dteLYStarted up to
      ' dteCurrentYearBegan sets blnPrevYear so every query and insert below uses the LY tables,
      ' and any later date uses the current tables.
      If TransactionDate < mSysVariables.dteLYStarted Then Throw New CentersAllocationException("Allocations can only be performed / viewed on transactions that took place in the current year or previous year periods only.")
      If TransactionDate < mSysVariables.dteCurrentYearBegan Then
        blnPrevYear = True
      Else
        blnPrevYear = False
      End If
      ' A journal number of 0 is treated as a transaction with no revenue or expense, and this
      ' returns before cn is touched.
      If JournalEntry = 0 Then
        If SuppressNothingToDoMessages = False Then Throw New CentersAllocationException("No revenue or expense amounts were generated from this transaction and therefore cannot be allocated to a profit center.")
        Exit Sub
      End If
    Catch exp As Exception
      Throw exp
    End Try

    Try
      If cn.State <> ConnectionState.Open Then cn.Open()
      Dim cmdChkTransCA As New SqlCommand
      cmdChkTransCA.Connection = cn
      If blnPrevYear = False Then
        cmdChkTransCA.CommandText = "SELECT COUNT(lngJourID) FROM tblCenterEnt WHERE lngJourID = @SQJournal"
      Else
        cmdChkTransCA.CommandText = "SELECT COUNT(lngJourID) FROM tblCenterEntLY WHERE lngJourID = @SQJournal"
      End If
      cmdChkTransCA.Parameters.AddWithValue("@SQJournal", JournalEntry)
      ' Any existing center row for the journal counts as already allocated. That is why the
      ' template inserts below must be all-or-nothing.
      Dim intRet As Integer = cmdChkTransCA.ExecuteScalar

      If intRet > 0 Then

        'Allocations already done for this transaction. Just view these
        Dim frmNew As New frmCentersAllocations(JournalEntry, blnPrevYear)
        frmNew.ShowDialog(OwnerForm)
        frmNew.Dispose()

      Else

        'Are there any revenue or expense type accounts being credited/debited in this transaction?
        Dim cmdCheckForRevExp As New SqlCommand
        cmdCheckForRevExp.Connection = cn
        If blnPrevYear = False Then
          ' The GL threshold here matches the one in the line query below, so this count tells in
          ' advance whether that query has lines to load.
          cmdCheckForRevExp.CommandText = "SELECT COUNT(intLineNum) FROM tblJournalEnt WHERE (lngJourID = @SQJournal) AND (intGLNumber >= 40000000)"
        Else
          cmdCheckForRevExp.CommandText = "SELECT COUNT(intLineNum) FROM tblJournalEntLY WHERE (lngJourID = @SQJournal) AND (intGLNumber >= 40000000)"
        End If
        cmdCheckForRevExp.Parameters.AddWithValue("@SQJournal", JournalEntry)
        Dim intRetRE As Integer = cmdCheckForRevExp.ExecuteScalar

        If intRetRE <= 0 Then
          If SuppressNothingToDoMessages = False Then Throw New CentersAllocationException("No revenue or expense amounts were generated from this transaction and therefore cannot be allocated to a profit center.")
          Exit Sub
        End If

        'Show allocation methods. Template or Manual
        Using frmMeth As New frmCentersAllocMenu
        ' Only active templates are offered. The user's choice is read later from
        ' cboTemplate.Text.
        Dim cmdGetTemplates As New SqlCommand("SELECT strTemplate FROM tblCentersT WHERE bitInactive = 0 ORDER BY strTemplate", cn)
        Using rd As SqlDataReader = cmdGetTemplates.ExecuteReader
          While rd.Read
            frmMeth.cboTemplate.Items.Add(CStr(rd(0)))
          End While
          rd.Close()
        End Using

        ' Cancelling returns here; Using disposes the menu form and the outer Finally closes cn.
        If frmMeth.ShowDialog(OwnerForm) <> DialogResult.OK Then Exit Sub
        If frmMeth.optManually.Checked Then
          Dim frmNew As New frmCentersAllocations(JournalEntry, blnPrevYear)
          frmNew.ShowDialog(OwnerForm)
          frmNew.Dispose()
        ElseIf frmMeth.optTemplate.Checked Then

          'Process the templated allocations
          Dim objCLs As New clCenters

          'get the lines
          Dim cmdGetLines As New SqlCommand
          cmdGetLines.Connection = cn
          If blnPrevYear = False Then
            ' The inner join to the accounts table skips any journal line whose GL number has no
            ' account row. This is how the HasRows check below can still find nothing after the
            ' count above succeeded.
            cmdGetLines.CommandText = "SELECT a.intLineNum,a.intGLNumber,b.strDesc,b.intAccType,a.decAmount FROM tblJournalEnt as a " & _
                              "INNER JOIN tblAccounts as b ON a.intGLNumber = b.intGLNumber " & _
                              "WHERE (a.lngJourID = @SQJournal) AND (a.intGLNumber >= 40000000)"
          Else
            cmdGetLines.CommandText = "SELECT a.intLineNum,a.intGLNumber,b.strDesc,b.intAccType,a.decAmount FROM tblJournalEntLY as a " & _
                              "INNER JOIN tblAccountsLY as b ON a.intGLNumber = b.intGLNumber " & _
                              "WHERE (a.lngJourID = @SQJournal) AND (a.intGLNumber >= 40000000)"
          End If
          cmdGetLines.Parameters.AddWithValue("@SQJournal", JournalEntry)
          Using rdLines As SqlDataReader = cmdGetLines.ExecuteReader
            If rdLines.HasRows = False Then
              rdLines.Close()
              If SuppressNothingToDoMessages = False Then Throw New CentersAllocationException("No revenue or expense amounts were generated from this transaction and therefore cannot be allocated to a profit center.")
              Exit Sub
            End If
            Do While rdLines.Read
              Dim objCLsL As New clCenterLines
              'Load in the journal entry lines into the class
              objCLsL.JournalLineNo = rdLines.Item(0)
              objCLsL.AcctNumber = rdLines.Item(1)
              objCLsL.AcctDescription = rdLines.Item(2)
              ' The account type must be expense or revenue, and any other type aborts before
              ' anything is written. The signed amount goes to Expense or Revenue, and the other
              ' is set to 0.
              objCLsL.AccountType = CType(rdLines.Item(3), PL_AccountType)
              'Based on Account Type set revenue or expense
              If objCLsL.AccountType = PL_AccountType.ExpenseType Then
                objCLsL.Expense = rdLines.Item(4)
                objCLsL.Revenue = 0
              ElseIf objCLsL.AccountType = PL_AccountType.RevenueType Then
                objCLsL.Expense = 0
                objCLsL.Revenue = rdLines.Item(4)
              Else
                Throw New ArgumentException("Wrong Account Type in Center Allocation")
              End If
              objCLs.Add(objCLsL)
            Loop
            rdLines.Close()
          End Using

          'Get the details with percentages from those to be selected
          Dim cmdGetDetail As New SqlCommand("SELECT * FROM tblCentersTDT WHERE strTemplate = @SQTemplate", cn)
          cmdGetDetail.Parameters.AddWithValue("@SQTemplate", frmMeth.cboTemplate.Text)
          Using rdDet As SqlDataReader = cmdGetDetail.ExecuteReader
            If rdDet.HasRows = False Then
              rdDet.Close()
              Throw New CentersAllocationException("No allocation items found in template. Please check your template and try again.")
            End If

            ' Each template row is added to every journal line, giving a cross product: two
            ' journal lines and three template rows produce six center lines and later six
            ' inserts. Amount starts at 0 and is left to CalcAmountsInEachObject.
            Do While rdDet.Read
              For Each clCens As clCenterLines In objCLs
                Dim objCensL As New clCenterLine
                objCensL.CenterDesc = ""
                objCensL.Amount = 0
                objCensL.Percent = CDec(rdDet(2))
                objCensL.CenterID = rdDet(1)
                clCens.Add(objCensL)
              Next
            Loop
            rdDet.Close()
          End Using
          objCLs.CalcAmountsInEachObject()

          'At this point everything ready to process the whole thing into the tables
          'begin SQL transaction
          Dim sqTran As SqlClient.SqlTransaction = Nothing
          Try
            ' The transaction covers every insert for this journal. A failure part-way leaves no
            ' center rows, so the entry is not later mistaken for already allocated.
            sqTran = cn.BeginTransaction()
            Dim cmdInsCen As New SqlCommand
            cmdInsCen.Connection = cn
            cmdInsCen.Transaction = sqTran
            If blnPrevYear = False Then
              cmdInsCen.CommandText = "INSERT INTO tblCenterEnt (uidCenterID,lngJourID,intLineNum,decAmount,decDebits,decCredits,strComment) VALUES (@SQuidCenterID,@SQlngJourID,@SQintLineNum,@SQdecAmount,@SQdecDebits,@SQdecCredits,@SQstrComment)"
            Else
              cmdInsCen.CommandText = "INSERT INTO tblCenterEntLY (uidCenterID,lngJourID,intLineNum,decAmount,decDebits,decCredits,strComment) VALUES (@SQuidCenterID,@SQlngJourID,@SQintLineNum,@SQdecAmount,@SQdecDebits,@SQdecCredits,@SQstrComment)"
            End If
            For Each clCens As clCenterLines In objCLs
              For Each clCen As clCenterLine In clCens
                ' The same command is reused for every row, so its parameters are cleared before
                ' each new set is added.
                cmdInsCen.Parameters.Clear()
                cmdInsCen.Parameters.AddWithValue("@SQuidCenterID", clCen.CenterID)
                cmdInsCen.Parameters.AddWithValue("@SQlngJourID", JournalEntry)
                cmdInsCen.Parameters.AddWithValue("@SQintLineNum", clCens.JournalLineNo)
                cmdInsCen.Parameters.AddWithValue("@SQdecAmount", clCen.Amount)
                If clCens.AccountType = PL_AccountType.RevenueType Then

                  'Revenue - credits are +ve, Debits are -ve
                  Dim amt As Decimal = clCen.Amount
                  ' For revenue, an amount of -150 is written as 150 in debits and 0 in credits,
                  ' while 150 becomes 0 debits and 150 credits. decAmount keeps the signed value.
                  If amt > 0 Then
                    cmdInsCen.Parameters.AddWithValue("@SQdecDebits", CDec(0))
                    cmdInsCen.Parameters.AddWithValue("@SQdecCredits", amt)
                  ElseIf amt < 0 Then
                    amt *= -1
                    cmdInsCen.Parameters.AddWithValue("@SQdecDebits", amt)
                    cmdInsCen.Parameters.AddWithValue("@SQdecCredits", CDec(0))
                  Else
                    'Amount = 0
                    Throw New ArgumentException("Amount can't be zero in allocations.")
                  End If

                ElseIf clCens.AccountType = PL_AccountType.ExpenseType Then

                  'Expense - credits are -ve, debits are +ve
                  Dim amt As Decimal = clCen.Amount
                  ' Expense is the mirror image: 200 goes to debits, and -200 becomes 200 in
                  ' credits. A center amount of exactly 0 throws and rolls back the whole batch.
                  If amt > 0 Then
                    cmdInsCen.Parameters.AddWithValue("@SQdecDebits", amt)
                    cmdInsCen.Parameters.AddWithValue("@SQdecCredits", CDec(0))
                  ElseIf amt < 0 Then
                    amt *= -1
                    cmdInsCen.Parameters.AddWithValue("@SQdecDebits", CDec(0))
                    cmdInsCen.Parameters.AddWithValue("@SQdecCredits", amt)
                  Else
                    'Amount = 0
                    Throw New ArgumentException("Amount can't be zero in allocations.")
                  End If

                Else
                  Throw New ArgumentException("Account Type not Revenue or Expense.")
                End If
                ' The comment is the user name, " - " and today's short date, cut to 50 characters
                ' by Mid.
                Dim strComment As String = mSystemVariables.PL_oCurrentUser.UserName & " - "
                strComment &= Format(Date.Today, "SHORT DATE")
                strComment = Mid(strComment, 1, 50)
                cmdInsCen.Parameters.AddWithValue("@SQstrComment", strComment)
                cmdInsCen.ExecuteNonQuery()
              Next
            Next
            sqTran.Commit()
          Catch exp As Exception
            Try
              ' Rollback errors are swallowed so that the original insert exception is the one
              ' rethrown.
              If sqTran IsNot Nothing Then sqTran.Rollback()
            Catch
            End Try
            Throw exp
          End Try
        End If
        End Using
      End If
    Catch exp As Exception
      Throw exp
    Finally
      Try
        ' This runs on every exit after the first Try, including the Exit Sub returns. It closes
        ' cn even if cn was already open before this constructor ran.
        If cn.State <> ConnectionState.Closed Then cn.Close()
      Catch
      End Try
    End Try

  End Sub
#End Region

End Class
