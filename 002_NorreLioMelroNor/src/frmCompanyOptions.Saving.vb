' Validates the company options dialog, saves it to the database, and then lets the dialog close.
' SaveSettings first checks rules that span several controls and reports the first failure through
' ErrorDialog. Only if every check passes does it open the shared connection cn and start one
' transaction. Inside it, each settings table has all its rows deleted and new rows inserted from
' the controls, so a failure at any step rolls back every table, and the connection is closed on
' every path. OK_Button_Click calls SaveSettings and, on success, copies a few choices into
' in-memory system variables before closing with OK. The remaining handlers select numeric text on
' entry, stop the Enter key in several text boxes, and tie each auto-SMS message box to its check
' box.
#Region "Imports"
Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common.Settings
#End Region

Partial Public Class frmCompanyOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when every validation rule passes and the transaction commits. It returns
    ''' False after showing the error, so the caller can leave the dialog open. Validation runs in
    ''' its own Try before any database work, so a rejected entry never opens the connection or
    ''' starts a transaction.
    ''' </summary>
    Private Function SaveSettings() As Boolean

        ' Each rule throws InvalidUserOperationException with a message for the user. The Catch
        ' below turns the first failure into a dialog and a False result, so later rules are not
        ' checked once one fails.
        Try
            ' Equal values are allowed. For example, 30 discount days with 30 net days passes,
            ' while 31 with 30 fails.
            If nudDiscDays.Value > nudNetDays.Value Then
                Throw New Obberen.Common.Settings.InvalidUserOperationException( _
                    "Discount days cannot be greater than net days.")
            End If

            ' The payables ageing periods must rise strictly. For example, 30, 60, 90 passes,
            ' while 30, 30, 90 fails here and 30, 90, 90 fails at the next check.
            If nudP1.Value >= nudP2.Value Then
                Throw New Obberen.Common.Settings.InvalidUserOperationException( _
                    "Period 1 Payables cannot be greater than or equal to Period 2.")
            End If

            If nudP2.Value >= nudP3.Value Then
                Throw New Obberen.Common.Settings.InvalidUserOperationException( _
                    "Period 2 Payables cannot be greater than or equal to Period 3.")
            End If

            ' The receivables ageing periods follow the same strictly increasing rule as the
            ' payables periods above.
            If nudR1.Value >= nudR2.Value Then
                Throw New  _
                    Obberen.Common.Settings.InvalidUserOperationException( _
                    "Period 1 Receivables cannot be greater than or equal to Period 2.")
            End If

            If nudR2.Value >= nudR3.Value Then
                Throw New Obberen.Common.Settings.InvalidUserOperationException( _
                    "Period 2 Receivables cannot be greater than or equal to Period 3.")
            End If

            ' The sender is required only for this provider option, and it is trimmed, so a sender
            ' made only of spaces counts as blank. The auto-SMS messages below are checked with
            ' Len and are not trimmed.
            If optObberenNew.Checked And txtSender.Text.Trim = "" Then
                Throw New Obberen.Common.Settings.InvalidUserOperationException( _
                    "SMS Sender cannot be blank when Obberen New is selected as Provider.")
            End If

            ' Each auto-SMS flag needs its own message. The CheckedChanged handlers at the end
            ' clear and disable a box whose flag is off, so an unchecked flag is saved with empty
            ' text.
            If chkAutoSMSQuote.Checked And Len(txtAutoSMSQuote.Text) = 0 Then
                Throw New Obberen.Common.Settings.InvalidUserOperationException( _
                    "Auto SMS is set but no message for Quotes.")
            End If

            If chkAutoSMSSO.Checked And Len(txtAutoSMSSO.Text) = 0 Then
                Throw New Obberen.Common.Settings.InvalidUserOperationException( _
                    "Auto SMS is set but no message for Sales Orders.")
            End If

            If chkAutoSMSInv.Checked And Len(txtAutoSMSInv.Text) = 0 Then
                Throw New Obberen.Common.Settings.InvalidUserOperationException( _
                    "Auto SMS is set but no message for Invoices.")
            End If

            ' Direct sending needs a from address and a server. A user name and password are
            ' demanded only when authentication is also ticked.
            If optSendMailDirect.Checked = True Then
                If Len(txtEmailFrom.Text) = 0 Or Len(txtEmailSMTPServer.Text) = 0 Then
                    Throw New Obberen.Common.Settings.InvalidUserOperationException( _
                        "Please enter from email address and server for direct email options.")
                End If

                If chkAuthenticate.Checked = True Then
                    If Len(txtEmailUser.Text) = 0 Or Len(txtEmailPwd.Text) = 0 Then
                        Throw New Obberen.Common.Settings.InvalidUserOperationException( _
                            "Please enter username and password for sending mail server.")
                    End If
                End If
            End If

        Catch ex As Exception

            ' This Catch takes any exception, not only the validation ones, and shows it against
            ' this form.
            ErrorDialog.Show(ex, Me)

            Return False
        End Try

        ' Declared outside the Try so that the Catch can still reach it and roll back.
        Dim oTrans As SqlTransaction = Nothing
        Try
            ' The connection is opened only when it is not already open. The Finally closes it on
            ' every path, even if it was open on entry.
            If cn.State <> ConnectionState.Open Then cn.Open()
            oTrans = cn.BeginTransaction  'Must be before all objects using tran
            ' SqlClient requires every command on a connection with a pending local transaction to
            ' carry that transaction, so each command here receives oTrans in its constructor.
            ' Commands are built first and run later, once their parameters are added.
            Dim Command1 As New SqlClient.SqlCommand("DELETE FROM tblCoOpts", cn, oTrans)
            ' The INSERT has no column list, so the values must follow the table's column order
            ' exactly. The two literal 0 values fill columns that no control on this form feeds.
            ' Adding or reordering a column in tblCoOpts means editing this list.
            Dim Command2 As New SqlClient.SqlCommand("INSERT INTO tblCoOpts VALUES " + _
                "(@SQbitReadReceipt,@SQbitHighPriority," + _
                "@SQbitSendDirect,@SQintRecPeriod1,@SQintRecPeriod2,@SQintRecPeriod3," + _
                "@SQdecDiscPct,@SQintDiscDays,@SQintNetDays,@SQintPayPeriod1," + _
                "@SQintPayPeriod2,@SQintPayPeriod3,@SQAutoInv,@SQAutoSO," + _
                "@SQAutoQU,@SQAutoPI,@SQAutoPO,@SQReqPay,@SQReqRec," + _
                "@SQQuExp," + _
                "@SQbitTransFuture,@SQbitSessionFuture,@SQbitCalRec,@SQbitCalPay," + _
                "@SQbitSMSAuto,@SQbutAutoSMSQu,@SQstrAutoSMSQu,@SQbitAutoSMSSO," + _
                "@SQstrAutoSMSSO,@SQbitAutoSMSInv,@SQstrAutoSMSInv,@SQInvRec," + _
                "@SQInvPay,@SQNegInv,@SQintRefChk,@SQintRefReq,@SQbitSortInvDesc," + _
                "@SQstrAutoRQ,@SQbitUseCredit,@SQdecCreditAmt,@SQbitSendOutlook," + _
                "@SQstrEmailFrom,@SQstrSMTP,@SQbitSMTPAuth,@SQstrSMTPUser," + _
                "@SQstrSMTPPwd,@SQbitPCJournal,@SQbitPCInvAdj,@SQbitPCSales," + _
                "@SQbitPCPurch,@SQbitJELinked,@SQbitInvAdjAdmn,@SQbitInvCNAdmn," + _
                "@SQbitInvSessOnly,@SQintGLMode,@SQintSpellMode,@SQintProcessDocs," + _
                "0,@SQintProcessDocsP," + _
                "@SQbitAutoApplyCreditNotes" + _
                ",0" + _
                ",@SQbitIsVendAttchEmailPassword" + _
                ",@SQbitIsCustAttchEmailPassword" + _
                ")", cn, oTrans)

            ' AddWithValue takes the SQL type from the .NET value: Boolean becomes bit, the
            ' NumericUpDown Decimal becomes decimal, and String becomes nvarchar. Parameters bind
            ' by name, so the order of these calls does not matter; only the VALUES list order
            ' does.
            Command2.Parameters.AddWithValue("@SQbitReadReceipt", chkEmailReadReceipt.Checked)
            Command2.Parameters.AddWithValue("@SQbitHighPriority", chkEmailHighPriority.Checked)
            ' The send-direct flag comes from the no-preview option, not from optSendMailDirect.
            Command2.Parameters.AddWithValue("@SQbitSendDirect", optNoPreview.Checked)

            Command2.Parameters.AddWithValue("@SQintRecPeriod1", nudR1.Value)

            Command2.Parameters.AddWithValue("@SQintRecPeriod2", nudR2.Value)

            Command2.Parameters.AddWithValue("@SQintRecPeriod3", nudR3.Value)

            Command2.Parameters.AddWithValue("@SQdecDiscPct", nudDiscPct.Value)

            Command2.Parameters.AddWithValue("@SQintDiscDays", nudDiscDays.Value)

            Command2.Parameters.AddWithValue("@SQintNetDays", nudNetDays.Value)

            Command2.Parameters.AddWithValue("@SQintPayPeriod1", nudP1.Value)

            Command2.Parameters.AddWithValue("@SQintPayPeriod2", nudP2.Value)

            Command2.Parameters.AddWithValue("@SQintPayPeriod3", nudP3.Value)

            Command2.Parameters.AddWithValue("@SQAutoInv", txtAutoInvoices.Text)

            Command2.Parameters.AddWithValue("@SQAutoSO", txtAutoSO.Text)

            Command2.Parameters.AddWithValue("@SQAutoQU", txtAutoQuotes.Text)

            Command2.Parameters.AddWithValue("@SQAutoPI", txtAutoPI.Text)

            Command2.Parameters.AddWithValue("@SQAutoPO", txtAutoPO.Text)

            ' Convert.ToInt32 on a Decimal rounds to the nearest integer with ties to even. For
            ' example, 2.5 becomes 2 and 3.5 becomes 4.
            Command2.Parameters.AddWithValue("@SQReqPay", Convert.ToInt32(nudPayReq.Value))

            Command2.Parameters.AddWithValue("@SQReqRec", Convert.ToInt32(nudRecReq.Value))

            ' Quote expiry is always written as 0, because no control supplies it.
            Command2.Parameters.AddWithValue("@SQQuExp", 0)

            Command2.Parameters.AddWithValue("@SQbitTransFuture", chkAllowTransInFuture.Checked)

            Command2.Parameters.AddWithValue("@SQbitSessionFuture", chkAllowSessionInFuture.Checked)

            Command2.Parameters.AddWithValue("@SQbitCalRec", chkUseCalAgeRec.Checked)

            Command2.Parameters.AddWithValue("@SQbitCalPay", chkUseCalAgePay.Checked)

            Command2.Parameters.AddWithValue("@SQbitSMSAuto", chkAutoSMSSendReceive.Checked)

            Command2.Parameters.AddWithValue("@SQbutAutoSMSQu", chkAutoSMSQuote.Checked)

            Command2.Parameters.AddWithValue("@SQstrAutoSMSQu", txtAutoSMSQuote.Text)

            Command2.Parameters.AddWithValue("@SQbitAutoSMSSO", chkAutoSMSSO.Checked)

            Command2.Parameters.AddWithValue("@SQstrAutoSMSSO", txtAutoSMSSO.Text)

            Command2.Parameters.AddWithValue("@SQbitAutoSMSInv", chkAutoSMSInv.Checked)

            Command2.Parameters.AddWithValue("@SQstrAutoSMSInv", txtAutoSMSInv.Text)

            Command2.Parameters.AddWithValue("@SQInvRec", chkInvReceipts.Checked)

            Command2.Parameters.AddWithValue("@SQInvPay", chkInvPayments.Checked)

            Command2.Parameters.AddWithValue("@SQNegInv", chkNegInventory.Checked)

            ' Whichever reference-check option is checked selects the PL_RefCheck member that gets
            ' stored.
            If optRefCkDisabled.Checked = True Then
                Command2.Parameters.AddWithValue("@SQintRefChk", NorreLio.Obberen.Common.Settings.mEnums.PL_RefCheck.PL_None)
            ElseIf optRefCkWarning.Checked = True Then
                Command2.Parameters.AddWithValue("@SQintRefChk", NorreLio.Obberen.Common.Settings.mEnums.PL_RefCheck.PL_Warning)
            ElseIf optRefCkError.Checked = True Then
                Command2.Parameters.AddWithValue("@SQintRefChk", NorreLio.Obberen.Common.Settings.mEnums.PL_RefCheck.PL_Error)
            End If

            ' The blank-reference policy is chosen the same way, from the PL_RefReq members.
            If optRefBlankAllow.Checked = True Then
                Command2.Parameters.AddWithValue("@SQintRefReq", NorreLio.Obberen.Common.Settings.mEnums.PL_RefReq.PL_Allow)
            ElseIf optRefBlankWarning.Checked = True Then
                Command2.Parameters.AddWithValue("@SQintRefReq", NorreLio.Obberen.Common.Settings.mEnums.PL_RefReq.PL_Warning)
            ElseIf optRefBlankError.Checked = True Then
                Command2.Parameters.AddWithValue("@SQintRefReq", NorreLio.Obberen.Common.Settings.mEnums.PL_RefReq.PL_Error)
            End If

            Command2.Parameters.AddWithValue("@SQbitSortInvDesc", optInvSortDesc.Checked)

            Command2.Parameters.AddWithValue("@SQstrAutoRQ", txtAutoRQ.Text)

            Command2.Parameters.AddWithValue("@SQbitUseCredit", chkUseCredControl.Checked)

            Command2.Parameters.AddWithValue("@SQdecCreditAmt", nudCreditLimit.Value)

            ' The Outlook option is stored as its own flag. The direct-mail option is not stored
            ' separately, but it governs the validation above.
            Command2.Parameters.AddWithValue("@SQbitSendOutlook", optSendMailOutlook.Checked)

            Command2.Parameters.AddWithValue("@SQstrEmailFrom", txtEmailFrom.Text)

            Command2.Parameters.AddWithValue("@SQstrSMTP", txtEmailSMTPServer.Text)

            Command2.Parameters.AddWithValue("@SQbitSMTPAuth", chkAuthenticate.Checked)

            ' The SMTP user name and password go through oEnc.uEncryptString with
            ' PL_EncryptKeyOwnership before storage, so the table holds their encrypted form. This
            ' happens even when authentication is off.
            Command2.Parameters.AddWithValue("@SQstrSMTPUser", oEnc.uEncryptString(txtEmailUser.Text, PL_EncryptKeyOwnership))

            Command2.Parameters.AddWithValue("@SQstrSMTPPwd", oEnc.uEncryptString(txtEmailPwd.Text, PL_EncryptKeyOwnership))

            Command2.Parameters.AddWithValue("@SQbitPCJournal", chkCenterJournal.Checked)

            Command2.Parameters.AddWithValue("@SQbitPCInvAdj", chkCenterInvAdj.Checked)

            Command2.Parameters.AddWithValue("@SQbitPCSales", chkCenterSales.Checked)

            Command2.Parameters.AddWithValue("@SQbitPCPurch", chkCenterPurchases.Checked)

            Command2.Parameters.AddWithValue("@SQbitJELinked", chkJEAllowLinked.Checked)

            Command2.Parameters.AddWithValue("@SQbitInvAdjAdmn", chkInvAdjAdmin.Checked)

            Command2.Parameters.AddWithValue("@SQbitInvCNAdmn", chkInvCNAdmin.Checked)

            Command2.Parameters.AddWithValue("@SQbitInvSessOnly", chkInvBlockSession.Checked)

            ' The combo's SelectedIndex is stored as a number, so the order of the combo items
            ' defines the stored modes. OK_Button_Click casts the same index to
            ' PL_LedgerConsolidationMode.
            Command2.Parameters.AddWithValue("@SQintGLMode", cboGLConsolidation.SelectedIndex)

            ' The spell mode is handled the same way, with the index later cast to
            ' PL_SpellCheckMode.
            Command2.Parameters.AddWithValue("@SQintSpellMode", cboSpellMode.SelectedIndex)

            ' Four radio buttons map onto four PL_Processing members for this document processing
            ' setting.
            If optNormalProcessingYes.Checked = True Then
                Command2.Parameters.AddWithValue("@SQintProcessDocs", NorreLio.Obberen.Common.Settings.mEnums.PL_Processing.PL_Normal)
            ElseIf optNormalProcessingNo.Checked = True Then
                Command2.Parameters.AddWithValue("@SQintProcessDocs", NorreLio.Obberen.Common.Settings.mEnums.PL_Processing.PL_Analytic)
            ElseIf optQuickProcessingYes.Checked = True Then
                Command2.Parameters.AddWithValue("@SQintProcessDocs", NorreLio.Obberen.Common.Settings.mEnums.PL_Processing.PL_WithoutPosting)
            ElseIf optQuickProcessingNo.Checked = True Then
                Command2.Parameters.AddWithValue("@SQintProcessDocs", NorreLio.Obberen.Common.Settings.mEnums.PL_Processing.PL_WithoutPostingFromTrns)
            End If

            ' The P-suffixed option set maps onto the same four PL_Processing members for the
            ' second processing column.
            If optNormalProcessingYesP.Checked = True Then
                Command2.Parameters.AddWithValue("@SQintProcessDocsP", NorreLio.Obberen.Common.Settings.mEnums.PL_Processing.PL_Normal)
            ElseIf optNormalProcessingNoP.Checked = True Then
                Command2.Parameters.AddWithValue("@SQintProcessDocsP", NorreLio.Obberen.Common.Settings.mEnums.PL_Processing.PL_Analytic)
            ElseIf optQuickProcessingYesP.Checked = True Then
                Command2.Parameters.AddWithValue("@SQintProcessDocsP", NorreLio.Obberen.Common.Settings.mEnums.PL_Processing.PL_WithoutPosting)
            ElseIf optQuickProcessingNoP.Checked = True Then
                Command2.Parameters.AddWithValue("@SQintProcessDocsP", NorreLio.Obberen.Common.Settings.mEnums.PL_Processing.PL_WithoutPostingFromTrns)
            End If

            Command2.Parameters.AddWithValue("@SQbitAutoApplyCreditNotes", chkAutoApplyCreditNotes.Checked)

            Command2.Parameters.AddWithValue("@SQbitIsVendAttchEmailPassword", chkAPPasswordProtect.Checked)
            Command2.Parameters.AddWithValue("@SQbitIsCustAttchEmailPassword", chkARPasswordProtect.Checked)

            ' The delete runs before the insert, so tblCoOpts ends up holding exactly the one row
            ' just built.
            Command1.ExecuteNonQuery()

            Command2.ExecuteNonQuery()

            'delete then write to sms table
            Dim sProvider As String = ""
            ' The provider string comes from the two provider options and stays empty if neither
            ' is checked.
            If optObberenOld.Checked = True Then
                sProvider = "SMSPortal"
            ElseIf optObberenNew.Checked = True Then
                sProvider = "Infobip"
            End If

            Dim sEncrypPwd As String = ""
            Try
                ' The SMS password is stored encrypted with the same key used for the SMTP
                ' credentials.
                sEncrypPwd = oEnc.uEncryptString(txtPassword.Text, PL_EncryptKeyOwnership)
            Catch ex As Exception
            End Try

            ' tblSMSControl is replaced the same way: all rows are deleted, then one row is
            ' inserted.
            Dim Command4 As New SqlClient.SqlCommand("DELETE FROM tblSMSControl", cn, oTrans)
            Dim Command5 As New SqlClient.SqlCommand("INSERT INTO tblSMSControl VALUES " + _
                "(@strSMSUser,@strSMSPwd," + _
                "@SQlngReceiveID,@SQstrProvider,@SQstrSender)", _
                cn, oTrans)

            Command5.Parameters.AddWithValue("@strSMSUser", txtUser.Text)
            Command5.Parameters.AddWithValue("@strSMSPwd", sEncrypPwd)
            ' lngSMSRecID is a form field, not a control, and its current value is written as it
            ' stands.
            Command5.Parameters.AddWithValue("@SQlngReceiveID", lngSMSRecID)
            Command5.Parameters.AddWithValue("@SQstrProvider", sProvider)
            Command5.Parameters.AddWithValue("@SQstrSender", txtSender.Text)

            ' Delete before insert, inside the same transaction as the tables above.
            Command4.ExecuteNonQuery()

            Command5.ExecuteNonQuery()

            'update lastID table
            Dim Command6 As New SqlClient.SqlCommand("DELETE FROM tblLastIDs", cn, oTrans)
            ' parm1 is reused so that each parameter's type can be changed right after it is
            ' added.
            Dim parm1 As SqlParameter
            ' The controls show the next number for each document type, but the table stores the
            ' last used one. Each value is therefore reduced by one; for example, a next invoice
            ' of 1001 is stored as 1000.
            Dim Command7 As New SqlClient.SqlCommand("INSERT INTO tblLastIDs VALUES " + _
                "(@SQInv,@SQSO,@SQQuote,@SQPI,@SQPO," + _
                "@SQRC,@SQCH,@SQDP,@SQJE,@SQCN," + _
                "@SQDN,@SQRQ)", cn, oTrans)
            'Return the value parameter so we can set its datatype.
            parm1 = Command7.Parameters.AddWithValue("@SQInv", nudInvoices.Value - 1)
            'Change the datatype.
            parm1.SqlDbType = SqlDbType.BigInt
            ' AddWithValue would infer decimal from the Decimal result. Setting BigInt makes each
            ' of these twelve values go to the server as a 64-bit integer.
            parm1 = Command7.Parameters.AddWithValue("@SQSO", nudSalesOrders.Value - 1)
            'Change the datatype.
            parm1.SqlDbType = SqlDbType.BigInt
            parm1 = Command7.Parameters.AddWithValue("@SQQuote", nudQuotes.Value - 1)
            'Change the datatype.
            parm1.SqlDbType = SqlDbType.BigInt
            parm1 = Command7.Parameters.AddWithValue("@SQPI", nudPurchaseInvoices.Value - 1)
            'Change the datatype.
            parm1.SqlDbType = SqlDbType.BigInt
            parm1 = Command7.Parameters.AddWithValue("@SQPO", nudPurchaseOrders.Value - 1)
            'Change the datatype.
            parm1.SqlDbType = SqlDbType.BigInt
            parm1 = Command7.Parameters.AddWithValue("@SQRC", nudReceipts.Value - 1)
            'Change the datatype.
            parm1.SqlDbType = SqlDbType.BigInt
            parm1 = Command7.Parameters.AddWithValue("@SQCH", nudCheque.Value - 1)
            'Change the datatype.
            parm1.SqlDbType = SqlDbType.BigInt
            parm1 = Command7.Parameters.AddWithValue("@SQDP", nudDepositSlip.Value - 1)
            'Change the datatype.
            parm1.SqlDbType = SqlDbType.BigInt
            parm1 = Command7.Parameters.AddWithValue("@SQJE", nudJournalJE.Value - 1)
            'Change the datatype.
            parm1.SqlDbType = SqlDbType.BigInt
            parm1 = Command7.Parameters.AddWithValue("@SQCN", nudCreditNotes.Value - 1)
            'Change the datatype.
            parm1.SqlDbType = SqlDbType.BigInt
            parm1 = Command7.Parameters.AddWithValue("@SQDN", nudDebitNotes.Value - 1)
            'Change the datatype.
            parm1.SqlDbType = SqlDbType.BigInt
            parm1 = Command7.Parameters.AddWithValue("@SQRQ", nudRequisition.Value - 1)
            'Change the datatype.
            parm1.SqlDbType = SqlDbType.BigInt

            ' The old last-ID row is removed only now, just before the new one is inserted.
            Command6.ExecuteNonQuery()
            Command7.ExecuteNonQuery()

            ' Unlike the earlier pairs, this delete runs at once. It is still inside the same
            ' transaction, so a later failure undoes it.
            Dim Command8 As New SqlClient.SqlCommand("DELETE FROM tblOptFields", cn, oTrans)
            Command8.ExecuteNonQuery()

            ' The table holds 24 text labels: six each for GL, payables, receivables and
            ' inventory. They go in positionally, with no column list.
            Dim Command9 As New SqlClient.SqlCommand("INSERT INTO tblOptFields VALUES (@SQstrGL1,@SQstrGL2,@SQstrGL3,@SQstrGL4,@SQstrGL5,@SQstrGL6,@SQstrPay1,@SQstrPay2,@SQstrPay3,@SQstrPay4,@SQstrPay5,@SQstrPay6,@SQstrRec1,@SQstrRec2,@SQstrRec3,@SQstrRec4,@SQstrRec5,@SQstrRec6,@SQstrInv1,@SQstrInv2,@SQstrInv3,@SQstrInv4,@SQstrInv5,@SQstrInv6)", cn, oTrans)


            Command9.Parameters.AddWithValue("@SQstrGL1", txtGL1.Text)
            Command9.Parameters.AddWithValue("@SQstrGL2", txtGL2.Text)
            Command9.Parameters.AddWithValue("@SQstrGL3", txtGL3.Text)
            Command9.Parameters.AddWithValue("@SQstrGL4", txtGL4.Text)
            Command9.Parameters.AddWithValue("@SQstrGL5", txtGL5.Text)
            Command9.Parameters.AddWithValue("@SQstrGL6", txtGL6.Text)


            Command9.Parameters.AddWithValue("@SQstrPay1", txtPay1.Text)
            Command9.Parameters.AddWithValue("@SQstrPay2", txtPay2.Text)
            Command9.Parameters.AddWithValue("@SQstrPay3", txtPay3.Text)
            Command9.Parameters.AddWithValue("@SQstrPay4", txtPay4.Text)
            Command9.Parameters.AddWithValue("@SQstrPay5", txtPay5.Text)
            Command9.Parameters.AddWithValue("@SQstrPay6", txtPay6.Text)


            Command9.Parameters.AddWithValue("@SQstrRec1", txtRec1.Text)
            Command9.Parameters.AddWithValue("@SQstrRec2", txtRec2.Text)
            Command9.Parameters.AddWithValue("@SQstrRec3", txtRec3.Text)
            Command9.Parameters.AddWithValue("@SQstrRec4", txtRec4.Text)
            Command9.Parameters.AddWithValue("@SQstrRec5", txtRec5.Text)
            Command9.Parameters.AddWithValue("@SQstrRec6", txtRec6.Text)


            Command9.Parameters.AddWithValue("@SQstrInv1", txtInv1.Text)
            Command9.Parameters.AddWithValue("@SQstrInv2", txtInv2.Text)
            Command9.Parameters.AddWithValue("@SQstrInv3", txtInv3.Text)
            Command9.Parameters.AddWithValue("@SQstrInv4", txtInv4.Text)
            Command9.Parameters.AddWithValue("@SQstrInv5", txtInv5.Text)
            Command9.Parameters.AddWithValue("@SQstrInv6", txtInv6.Text)

            Command9.ExecuteNonQuery()

            'Denomination list 
            Dim Command10 As New SqlClient.SqlCommand("DELETE FROM tblDepositSlipsD", cn, oTrans)
            Command10.ExecuteNonQuery()

            ' A fresh command is created per item, with that item's values.
            For Each itm As ListViewItem In lvwDenominations.Items
                Dim Command11 As New SqlClient.SqlCommand("INSERT INTO tblDepositSlipsD" + " " + _
                                "(decDemon,txtDenomName)" + " " + _
                    "VALUES (@SQdecDemon,@SQtxtDenomName)", cn, oTrans)

                ' CType of the item text to Decimal uses the current culture and throws on text
                ' that is not numeric. The item also needs a second column for SubItems(1). Either
                ' failure lands in the Catch, and the whole save is rolled back.
                Command11.Parameters.AddWithValue("@SQdecDemon", CType(itm.Text, Decimal))
                Command11.Parameters.AddWithValue("@SQtxtDenomName", itm.SubItems(1).Text)
                Command11.ExecuteNonQuery()
            Next


            ' Commit is the only point where the changes to all five tables become permanent.
            ' Everything before it is undone if any statement fails.
            oTrans.Commit()

        Catch ex As Exception
            ' Rollback has its own Try, so a failure while rolling back, such as a broken
            ' connection, does not replace the original exception shown below.
            Try
                If oTrans IsNot Nothing Then
                    oTrans.Rollback()
                End If

            Catch
            End Try

            ErrorDialog.Show(ex, Me)
            Return False
        Finally
            ' The Finally runs after the Catch returns False and before the Return True below, so
            ' the connection is closed on both paths.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try

        ' Reached only after a successful commit.
        Return True

    End Function

    ''' <summary>
    ''' The in-memory system variables change only after a successful save, so the running session
    ''' matches what is in the database. On failure the dialog stays open with the user's entries
    ''' intact.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        If SaveSettings() = True Then

            ' These casts assume the combo item order matches the enum order, the same assumption
            ' behind the index stored in SaveSettings.
            mSysVariables.PL_JournalConsolidation = CType(cboGLConsolidation.SelectedIndex, PL_LedgerConsolidationMode)
            mSystemVariables.PL_InvSortDescription = optInvSortDesc.Checked
            mSysVariables.PL_CurrentSpellCheckDictionary = CType(cboSpellMode.SelectedIndex, PL_SpellCheckMode)
            mSystemVariables.PL_AutoApplyCreditNotes = chkAutoApplyCreditNotes.Checked

            ' Setting DialogResult tells a modal caller that the options were saved.
            DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If


    End Sub

    ''' <summary>
    ''' Nothing is written here. All database changes happen only inside SaveSettings, so Cancel
    ''' leaves the tables as they were.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()

    End Sub

    ''' <summary>
    ''' Selecting from position 0 with a length beyond any realistic entry highlights the whole
    ''' number, so typing replaces it instead of appending. The Enter handlers below do the same for
    ''' each numeric field.
    ''' </summary>
    Private Sub nudDiscDays_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudDiscDays.Enter

        nudDiscDays.Select(0, 1000)

    End Sub

    Private Sub nudDiscPct_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudDiscPct.Enter

        nudDiscPct.Select(0, 1000)

    End Sub

    Private Sub nudNetDays_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudNetDays.Enter

        nudNetDays.Select(0, 1000)

    End Sub

    Private Sub nudP1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudP1.Enter

        nudP1.Select(0, 1000)

    End Sub

    Private Sub nudP2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudP2.Enter

        nudP2.Select(0, 1000)

    End Sub

    Private Sub nudP3_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudP3.Enter

        nudP3.Select(0, 1000)

    End Sub

    Private Sub nudR1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudR1.Enter

        nudR1.Select(0, 1000)

    End Sub

    Private Sub nudR2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudR2.Enter

        nudR2.Select(0, 1000)

    End Sub

    Private Sub nudR3_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudR3.Enter

        nudR3.Select(0, 1000)

    End Sub

    ''' <summary>
    ''' The document-number fields get the same selection behaviour. Their values are the next
    ''' numbers, which SaveSettings reduces by one before storing.
    ''' </summary>
    Private Sub nudPurchaseInvoices_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudPurchaseInvoices.Enter

        nudPurchaseInvoices.Select(0, 1000)

    End Sub

    Private Sub nudPurchaseOrders_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudPurchaseOrders.Enter

        nudPurchaseOrders.Select(0, 1000)

    End Sub

    Private Sub nudSalesOrders_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudSalesOrders.Enter

        nudSalesOrders.Select(0, 1000)

    End Sub

    Private Sub nudInvoices_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudInvoices.Enter

        nudInvoices.Select(0, 1000)

    End Sub

    Private Sub nudQuotes_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudQuotes.Enter

        nudQuotes.Select(0, 1000)

    End Sub

    Private Sub nudCheque_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudCheque.Enter

        nudCheque.Select(0, 1000)

    End Sub

    Private Sub nudReceipts_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudReceipts.Enter

        nudReceipts.Select(0, 1000)

    End Sub

    Private Sub nudDepositSlip_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudDepositSlip.Enter

        nudDepositSlip.Select(0, 1000)

    End Sub

    Private Sub nudJournalJE_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudJournalJE.Enter

        nudJournalJE.Select(0, 1000)

    End Sub

    Private Sub nudCreditNotes_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudCreditNotes.Enter

        nudCreditNotes.Select(0, 1000)

    End Sub

    Private Sub nudDebitNotes_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudDebitNotes.Enter

        nudDebitNotes.Select(0, 1000)

    End Sub

    Private Sub nudRequisition_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudRequisition.Enter

        nudRequisition.Select(0, 1000)

    End Sub


    ''' <summary>
    ''' The required-payment and required-receipt counts get the same selection. SaveSettings rounds
    ''' them to integers.
    ''' </summary>
    Private Sub nudRecReq_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudRecReq.Enter

        nudRecReq.Select(0, 1000)

    End Sub

    Private Sub nudPayReq_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudPayReq.Enter

        nudPayReq.Select(0, 1000)

    End Sub


    ''' <summary>
    ''' SuppressKeyPress stops Enter from reaching the text box, so the key adds nothing to the
    ''' stored prefix text. The same guard is repeated for each auto-number box below.
    ''' </summary>
    Private Sub txtAutoInvoices_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAutoInvoices.KeyDown

        If e.KeyCode = Windows.Forms.Keys.Enter Then
            e.SuppressKeyPress = True
        End If

    End Sub

    Private Sub txtAutoQuotes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAutoQuotes.KeyDown

        If e.KeyCode = Windows.Forms.Keys.Enter Then
            e.SuppressKeyPress = True
        End If

    End Sub

    Private Sub txtAutoSO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAutoSO.KeyDown

        If e.KeyCode = Windows.Forms.Keys.Enter Then
            e.SuppressKeyPress = True
        End If

    End Sub

    Private Sub txtAutoPI_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAutoPI.KeyDown

        If e.KeyCode = Windows.Forms.Keys.Enter Then
            e.SuppressKeyPress = True
        End If

    End Sub

    Private Sub txtAutoPO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAutoPO.KeyDown

        If e.KeyCode = Windows.Forms.Keys.Enter Then
            e.SuppressKeyPress = True
        End If

    End Sub

    ''' <summary>
    ''' The same Enter guard keeps each auto-SMS message free of a typed line break.
    ''' </summary>
    Private Sub txtAutoSMSInv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAutoSMSInv.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub txtAutoSMSQuote_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAutoSMSQuote.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub txtAutoSMSSO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAutoSMSSO.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            e.SuppressKeyPress = True
        End If
    End Sub

    ''' <summary>
    ''' The message box is usable only while its flag is on. Clearing it when the flag goes off
    ''' means a disabled flag is saved with empty text, and the Len check in SaveSettings applies
    ''' only while the flag is on.
    ''' </summary>
    Private Sub chkAutoSMSQuote_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAutoSMSQuote.CheckedChanged

        txtAutoSMSQuote.Enabled = chkAutoSMSQuote.Checked
        If chkAutoSMSQuote.Checked = False Then
            txtAutoSMSQuote.Clear()
        End If

    End Sub

    ''' <summary>
    ''' The sales order message box follows the same enable-and-clear rule.
    ''' </summary>
    Private Sub chkAutoSMSSO_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAutoSMSSO.CheckedChanged

        txtAutoSMSSO.Enabled = chkAutoSMSSO.Checked

        If chkAutoSMSSO.Checked = False Then
            txtAutoSMSSO.Clear()
        End If

    End Sub

    ''' <summary>
    ''' The invoice message box follows the same enable-and-clear rule.
    ''' </summary>
    Private Sub chkAutoSMSInv_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAutoSMSInv.CheckedChanged

        txtAutoSMSInv.Enabled = chkAutoSMSInv.Checked

        If chkAutoSMSInv.Checked = False Then
            txtAutoSMSInv.Clear()
        End If
    End Sub

End Class
