' Loads a comma-separated payroll journal file into a list view so it can be reviewed before
' import. The load handler limits the pay date picker to the session's allowed range. The
' load-file handler treats the first line as a header carrying the pay date, the literal 7 and a
' comment. It treats every later line as an account number and amount pair. Any format error
' clears the list and shows the error dialog. The import button closes the form with OK only when
' rows were loaded, and with Cancel otherwise.
Imports System.IO
Imports NorreLio.Obberen.Common.Settings

Public Class frmJournalPayRoll

    Private Sub frmJournalPayRoll_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dtpPayDate.MinDate = NorreLio.Obberen.Common.Settings.mSysVariables.dteEarliestAllowed
        dtpPayDate.MaxDate = NorreLio.Obberen.Common.Settings.mSysVariables.dteMaximumAllowed
        ' The value is set after MinDate and MaxDate, so the session date is checked against the
        ' new bounds rather than the picker's defaults.
        dtpPayDate.Value = NorreLio.Obberen.Common.Settings.mSysVariables.dteSessionDate

    End Sub
    Private Sub btnLoadFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadFile.Click

        ' Cancelling the dialog leaves the previous list and header values untouched.
        If OpenTextDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            ' The reader is declared outside the Try so that the Finally block can close it
            ' whatever happens while reading.
            Dim filReader As StreamReader = Nothing

            'Clear Items from previous load
            lvwPayroll.Items.Clear()

            Try
                'Local variables
                Dim bolHeader As Boolean = True

                'Open selected file
                filReader = File.OpenText(OpenTextDialog.FileName)

                'Process each line in the file into the listview
                Do While filReader.EndOfStream = False

                    ' Only the first line is read as a header; once it is processed, the flag
                    ' turns off and every remaining line is read as a detail row.
                    If bolHeader Then
                        'Header Row

                        'Process first line
                        Dim strResult() As String = Split(filReader.ReadLine, ",")

                        'Three fields expected
                        If strResult.Length <> 3 Then
                            ' Each ImportArgumentException ends the whole read and is handled by
                            ' the outer Catch, so one bad line rejects the entire file.
                            Throw New ImportArgumentException("File does not appear to be correct import format (Header Row).")
                        End If

                        'Process Date
                        Dim tmpString As String = strResult(0)

                        'Remove "'s
                        tmpString = Replace(tmpString, Chr(34), "")

                        ' The date is expected as month-day-two-digit year. For example,
                        ' "03-15-24" splits into 03, 15 and 24, and becomes 15 March 2024 after
                        ' "20" is prefixed to the year.
                        Dim strDate() As String = Split(Trim(tmpString), "-")

                        If strDate.Length <> 3 Then
                            Throw New ImportArgumentException("File does not appear to be correct import format (Header Row).")
                        End If

                        'Attempt creation of through string
                        Dim tmpdate As New Date
                        Try
                            ' A non-numeric part or an impossible date such as 02-30-24 lands in
                            ' the Catch. The session date is then used and loading continues
                            ' instead of failing.
                            tmpdate = New Date(CInt("20" + strDate(2)), CInt(strDate(0)), CInt(strDate(1)))
                        Catch ex As Exception
                            MessageBox.Show("Date Error, Using Session Date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            tmpdate = NorreLio.Obberen.Common.Settings.mSysVariables.dteSessionDate
                        End Try

                        'Check if date in range
                        If tmpdate < NorreLio.Obberen.Common.Settings.mSysVariables.dteEarliestAllowed Then
                            MessageBox.Show("Date Error, Date in file earlier than minimum date allowed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            tmpdate = NorreLio.Obberen.Common.Settings.mSysVariables.dteEarliestAllowed
                        ElseIf tmpdate > NorreLio.Obberen.Common.Settings.mSysVariables.dteMaximumAllowed Then
                            MessageBox.Show("Date Error, Date in file later than maximum date allowed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            tmpdate = NorreLio.Obberen.Common.Settings.mSysVariables.dteMaximumAllowed
                        End If

                        ' The date has already been clamped to the earliest or maximum allowed
                        ' date, so this stays inside the picker's MinDate and MaxDate.
                        dtpPayDate.Value = tmpdate

                        'Process Second Field
                        'Should be number 7
                        tmpString = strResult(1)

                        'Remove "'s
                        tmpString = Replace(tmpString, Chr(34), "")
                        ' Quotes and surrounding spaces are removed first, so a quoted 7 passes,
                        ' while any other value rejects the file.
                        If StrComp(Trim(tmpString), "7") <> 0 Then
                            Throw New ImportArgumentException("File does not appear to be correct import format (Header Row).")
                        End If

                        'Process Third Field
                        tmpString = strResult(2)

                        'Remove "'s
                        tmpString = Replace(tmpString, Chr(34), "")

                        'Take first 50 characters
                        tmpString = Mid(Trim(tmpString), 1, 50)

                        'Assign to Textbox txtComment.Text
                        txtComment.Text = tmpString

                        'Change Format...
                        bolHeader = False
                    Else
                        'Detail Row

                        'Process detail
                        Dim strResult() As String = Split(filReader.ReadLine, ",")

                        'Two fields expected
                        If strResult.Length <> 2 Then
                            Throw New ImportArgumentException("File does not appear to be correct import format (Detail Row).")
                        End If

                        'Process first field
                        'Expects account number as Dep##2##Acc
                        Dim tmpString As String = strResult(0)

                        'Should be 8 digits
                        If Not IsNumeric(tmpString) Then
                            ' The account field is not stripped of quotes, so a quoted account
                            ' number fails this check.
                            Throw New ImportArgumentException("File does not appear to be correct import format (Detail Row).")
                        End If

                        Dim intLen As Integer = Len(tmpString)
                        If intLen = 8 Then
                            ' Eight characters are split into two groups of four. For example,
                            ' 12345678 becomes 1234-5678 in the list.
                            tmpString = Mid(tmpString, 1, 4) + "-" + Mid(tmpString, 5, 4)

                        Else
                            Throw New ImportArgumentException("File does not appear to be correct import format (Detail Row - Account Number Length).")
                        End If

                        'Process second field
                        'Expects number -> Value
                        Dim tmpAmount As String = strResult(1)
                        ' The amount is only checked as numeric and is stored in the list as the
                        ' original text, not as a converted number.
                        If Not IsNumeric(tmpAmount) Then
                            Throw New ImportArgumentException("File does not appear to be correct import format (Detail Row).")
                        End If

                        'Write Values to listview
                        lvwPayroll.Items.Add(tmpString).SubItems.Add(tmpAmount)

                    End If

                Loop

            Catch ex As Exception
                ' Rows added before the error are removed, so a partly read file cannot be
                ' imported and the import button will return Cancel.
                lvwPayroll.Items.Clear()
                ErrorDialog.Show(ex, Me)
            Finally
                'Close File
                Try
                    ' The reader is Nothing when opening the file failed, and any error while
                    ' closing is ignored.
                    If Not filReader Is Nothing Then
                        filReader.Close()
                    End If
                Catch
                End Try
            End Try

        End If

    End Sub

    Private Sub btnImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImport.Click

        ' The result is OK only when at least one detail row is in the list, so an empty or failed
        ' load closes as Cancel.
        If lvwPayroll.Items.Count > 0 Then
            DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If
    End Sub
End Class
