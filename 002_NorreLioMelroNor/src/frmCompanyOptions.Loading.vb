#Region "Imports"
Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common.Settings
#End Region

Partial Public Class frmCompanyOptions
    Inherits System.Windows.Forms.Form

#Region "Load"
    ''' <summary>
    ''' SaveSettings rewrites every row of tblCoOpts, tblSMSControl, tblLastIDs, tblOptFields and
    ''' tblDepositSlipsD from the controls, so the controls must first hold what those rows say;
    ''' otherwise OK would put the designer's defaults over the company's options. Each control
    ''' is filled from the column SaveSettings writes it to.
    ''' </summary>
    Private Sub frmCompanyOptions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' All five reads share one Try, so the first failure ends the load: the controls already
        ' filled keep the stored values and the rest keep their designer values.
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Only the first row is used, and an empty table leaves every control untouched.
            ' Columns are read by name, so the column order of SELECT * does not matter, but a
            ' name the table lacks throws and ends the load at that control.
            Using myReader As SqlDataReader = New SqlCommand("SELECT * FROM tblCoOpts", cn).ExecuteReader
                If myReader.Read Then
                    chkEmailReadReceipt.Checked = BoolOf(myReader("bitReadReceipt"))
                    chkEmailHighPriority.Checked = BoolOf(myReader("bitHighPriority"))
                    optNoPreview.Checked = BoolOf(myReader("bitSendDirect"))
                    ' The partner button is set explicitly because unchecking a radio button does
                    ' not check another one. A stored False must still leave exactly one of the
                    ' pair checked.
                    optPreviewFirst.Checked = Not optNoPreview.Checked
                    ' SetNud holds the stored value to the control's range. For example, a NULL
                    ' period reads as 0 and then rises to the control's Minimum if that is above
                    ' 0.
                    SetNud(nudR1, myReader("intRecPeriod1"))
                    SetNud(nudR2, myReader("intRecPeriod2"))
                    SetNud(nudR3, myReader("intRecPeriod3"))
                    SetNud(nudDiscPct, myReader("decDiscPct"))
                    SetNud(nudDiscDays, myReader("intDiscDays"))
                    SetNud(nudNetDays, myReader("intNetDays"))
                    SetNud(nudP1, myReader("intPayPeriod1"))
                    SetNud(nudP2, myReader("intPayPeriod2"))
                    SetNud(nudP3, myReader("intPayPeriod3"))
                    txtAutoInvoices.Text = StrOf(myReader("strAutoINV"))
                    txtAutoSO.Text = StrOf(myReader("strAutoSO"))
                    txtAutoQuotes.Text = StrOf(myReader("strAutoQU"))
                    txtAutoPI.Text = StrOf(myReader("strAutoPI"))
                    txtAutoPO.Text = StrOf(myReader("strAutoPO"))
                    SetNud(nudPayReq, myReader("intReqPay"))
                    SetNud(nudRecReq, myReader("intReqRec"))
                    chkAllowTransInFuture.Checked = BoolOf(myReader("bitTransFuture"))
                    chkAllowSessionInFuture.Checked = BoolOf(myReader("bitSessionFuture"))
                    chkUseCalAgeRec.Checked = BoolOf(myReader("bitCalRec"))
                    chkUseCalAgePay.Checked = BoolOf(myReader("bitCalPay"))
                    chkAutoSMSSendReceive.Checked = BoolOf(myReader("bitSMSAuto"))
                    ' Each check box comes before its message: unchecking clears the message.
                    chkAutoSMSQuote.Checked = BoolOf(myReader("butAutoSMSQu"))
                    txtAutoSMSQuote.Text = StrOf(myReader("strAutoSMSQu"))
                    chkAutoSMSSO.Checked = BoolOf(myReader("bitAutoSMSSO"))
                    txtAutoSMSSO.Text = StrOf(myReader("strAutoSMSSO"))
                    chkAutoSMSInv.Checked = BoolOf(myReader("bitAutoSMSInv"))
                    txtAutoSMSInv.Text = StrOf(myReader("strAutoSMSInv"))
                    chkInvReceipts.Checked = BoolOf(myReader("bitInvRec"))
                    chkInvPayments.Checked = BoolOf(myReader("bitInvPay"))
                    chkNegInventory.Checked = BoolOf(myReader("bitNegInv"))
                    ' NumOf turns NULL into 0, and CInt rounds the Decimal. Any value that is
                    ' neither the warning nor the error member checks optRefCkDisabled, so a
                    ' stored 7 shows as Disabled.
                    Select Case CInt(NumOf(myReader("intRefChk")))
                        Case mEnums.PL_RefCheck.PL_Warning : optRefCkWarning.Checked = True
                        Case mEnums.PL_RefCheck.PL_Error : optRefCkError.Checked = True
                        Case Else : optRefCkDisabled.Checked = True
                    End Select
                    Select Case CInt(NumOf(myReader("intRefReq")))
                        Case mEnums.PL_RefReq.PL_Warning : optRefBlankWarning.Checked = True
                        Case mEnums.PL_RefReq.PL_Error : optRefBlankError.Checked = True
                        Case Else : optRefBlankAllow.Checked = True
                    End Select
                    optInvSortDesc.Checked = BoolOf(myReader("bitSortInvDesc"))
                    optInvSortNumber.Checked = Not optInvSortDesc.Checked
                    txtAutoRQ.Text = StrOf(myReader("strAutoRQ"))
                    chkUseCredControl.Checked = BoolOf(myReader("bitUseCredit"))
                    SetNud(nudCreditLimit, myReader("decCreditAmt"))
                    optSendMailOutlook.Checked = BoolOf(myReader("bitSendOutlook"))
                    optSendMailDirect.Checked = Not optSendMailOutlook.Checked
                    txtEmailFrom.Text = StrOf(myReader("strEmailFrom"))
                    txtEmailSMTPServer.Text = StrOf(myReader("strSMTP"))
                    chkAuthenticate.Checked = BoolOf(myReader("bitSMTPAuth"))
                    ' DecryptOf returns blank for a blank, NULL or undecryptable value, so a
                    ' damaged credential empties the box instead of stopping the form.
                    txtEmailUser.Text = DecryptOf(myReader("strSMTPUser"))
                    txtEmailPwd.Text = DecryptOf(myReader("strSMTPPwd"))
                    chkCenterJournal.Checked = BoolOf(myReader("bitPCJournal"))
                    chkCenterInvAdj.Checked = BoolOf(myReader("bitPCInvAdj"))
                    chkCenterSales.Checked = BoolOf(myReader("bitPCSales"))
                    chkCenterPurchases.Checked = BoolOf(myReader("bitPCPurch"))
                    chkJEAllowLinked.Checked = BoolOf(myReader("bitJELinked"))
                    chkInvAdjAdmin.Checked = BoolOf(myReader("bitInvAdjAdmn"))
                    chkInvCNAdmin.Checked = BoolOf(myReader("bitInvCNAdmin"))
                    chkInvBlockSession.Checked = BoolOf(myReader("bitInvSessOnly"))
                    ' The stored number is used directly as a list position. For example, with
                    ' three items a stored 5 becomes -1 and nothing is selected.
                    cboGLConsolidation.SelectedIndex = IndexOf(cboGLConsolidation, myReader("intGLMode"))
                    cboSpellMode.SelectedIndex = IndexOf(cboSpellMode, myReader("intSpellMode"))
                    ' Only the three named modes pick their own button; any other stored number
                    ' checks optNormalProcessingYes.
                    Select Case CInt(NumOf(myReader("intProcessDocs")))
                        Case mEnums.PL_Processing.PL_Analytic : optNormalProcessingNo.Checked = True
                        Case mEnums.PL_Processing.PL_WithoutPosting : optQuickProcessingYes.Checked = True
                        Case mEnums.PL_Processing.PL_WithoutPostingFromTrns : optQuickProcessingNo.Checked = True
                        Case Else : optNormalProcessingYes.Checked = True
                    End Select
                    ' The purchase side uses the same mapping, reading intProcessDocsP into the
                    ' P-suffixed buttons.
                    Select Case CInt(NumOf(myReader("intProcessDocsP")))
                        Case mEnums.PL_Processing.PL_Analytic : optNormalProcessingNoP.Checked = True
                        Case mEnums.PL_Processing.PL_WithoutPosting : optQuickProcessingYesP.Checked = True
                        Case mEnums.PL_Processing.PL_WithoutPostingFromTrns : optQuickProcessingNoP.Checked = True
                        Case Else : optNormalProcessingYesP.Checked = True
                    End Select
                    chkAutoApplyCreditNotes.Checked = BoolOf(myReader("bitAutoApplyCreditNotes"))
                    chkAPPasswordProtect.Checked = BoolOf(myReader("bitIsVendAttchEmailPassword"))
                    chkARPasswordProtect.Checked = BoolOf(myReader("bitIsCustAttchEmailPassword"))
                End If
            End Using

            ' These columns are read by position, so the SELECT list must keep the order that the
            ' indexes 0 to 4 below expect.
            Using myReader As SqlDataReader = New SqlCommand("SELECT strSMSUser, strSMSPwd, lngReceiveID, strProvider, strSender FROM tblSMSControl", cn).ExecuteReader
                If myReader.Read Then
                    txtUser.Text = StrOf(myReader(0))
                    txtPassword.Text = DecryptOf(myReader(1))
                    ' Kept so that the save writes back the receive position the gateway reached.
                    lngSMSRecID = CLng(NumOf(myReader(2)))
                    ' The provider comes before the sender: clearing optObberenNew wipes the sender.
                    Select Case StrOf(myReader(3))
                        ' Only these two exact provider texts pick a provider; blank, NULL or any
                        ' other text checks optNoProvider.
                        Case "SMSPortal" : optObberenOld.Checked = True
                        Case "Infobip" : optObberenNew.Checked = True
                        Case Else : optNoProvider.Checked = True
                    End Select
                    txtSender.Text = StrOf(myReader(4))
                End If
            End Using

            ' tblLastIDs holds the last number used; the form shows the next one, as the save
            ' subtracts 1 again.
            Using myReader As SqlDataReader = New SqlCommand("SELECT lngInvNumber, lngSONumber, lngQuoteNumber, lngPINumber, lngPONumber, lngRCNumber, lngCHNumber, lngDPNumber, lngJENumber, lngCNNumber, lngDNNumber, lngRQNumber FROM tblLastIDs", cn).ExecuteReader
                If myReader.Read Then
                    ' The array order must match the SELECT list, because column intCol fills
                    ' nudNumbers(intCol): twelve columns for twelve controls.
                    Dim nudNumbers() As NumericUpDown = {nudInvoices, nudSalesOrders, nudQuotes, nudPurchaseInvoices, nudPurchaseOrders, nudReceipts, nudCheque, nudDepositSlip, nudJournalJE, nudCreditNotes, nudDebitNotes, nudRequisition}
                    For intCol As Integer = 0 To nudNumbers.Length - 1
                        ' For example, a stored 1045 shows as 1046 and a NULL shows as 1. A next
                        ' number above the control's Maximum is held at the Maximum.
                        SetNud(nudNumbers(intCol), NumOf(myReader(intCol)) + 1)
                    Next
                End If
            End Using

            Using myReader As SqlDataReader = New SqlCommand("SELECT * FROM tblOptFields", cn).ExecuteReader
                If myReader.Read Then
                    ' This builds the names txtGL1 to txtGL6, txtPay1 to txtPay6, txtRec1 to
                    ' txtRec6 and txtInv1 to txtInv6, each filled from the str column of the same
                    ' suffix. Find searches nested containers; if a name is not found, indexing
                    ' the empty result with (0) throws and ends the load.
                    For Each strGroup As String In New String() {"GL", "Pay", "Rec", "Inv"}
                        For intNo As Integer = 1 To 6
                            Me.Controls.Find("txt" & strGroup & intNo, True)(0).Text = StrOf(myReader("str" & strGroup & intNo))
                        Next
                    Next
                End If
            End Using

            ' The list is cleared so it ends up holding only the rows read below.
            lvwDenominations.Items.Clear()
            ' Unlike the tables above, every row is read. There is no ORDER BY, so the list
            ' follows the server's row order.
            Using myReader As SqlDataReader = New SqlCommand("SELECT decDemon, txtDenomName FROM tblDepositSlipsD", cn).ExecuteReader
                While myReader.Read
                    ' The amount is the row text and the name its sub-item, as cmdDenomAdd adds them.
                    Dim mItem As ListViewItem = lvwDenominations.Items.Add(NumOf(myReader(0)).ToString("0.00##"))
                    mItem.SubItems.Add(StrOf(myReader(1)))
                End While
            End Using

        Catch ex As Exception
            ' The form still opens after an error, holding whatever was filled before the failure.
            ErrorDialog.Show(ex, Me)
        Finally
            ' The connection is closed on every path, even when it was already open before the
            ' load began.
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try

    End Sub
#End Region

#Region "Helpers"
    ''' <summary>A NULL column reads as blank, as the save writes blank text.</summary>
    Private Shared Function StrOf(ByVal objValue As Object) As String
        ' For example, a NULL address or code shows as an empty box.
        If IsDBNull(objValue) Then Return ""
        Return CStr(objValue)
    End Function

    Private Shared Function BoolOf(ByVal objValue As Object) As Boolean
        ' A NULL bit shows as unchecked. CBool turns any nonzero number into True.
        If IsDBNull(objValue) Then Return False
        Return CBool(objValue)
    End Function

    Private Shared Function NumOf(ByVal objValue As Object) As Decimal
        ' A NULL number reads as 0. CDec gives one Decimal path for the integer and money columns
        ' alike.
        If IsDBNull(objValue) Then Return 0
        Return CDec(objValue)
    End Function

    ''' <summary>A stored value outside the control's range would throw and stop the load, so it is
    ''' held to the range instead.</summary>
    Private Shared Sub SetNud(ByVal nudTarget As NumericUpDown, ByVal objValue As Object)
        ' For example, with Minimum 0 and Maximum 100, a stored 250 shows as 100 and a stored -3
        ' shows as 0.
        nudTarget.Value = Math.Min(nudTarget.Maximum, Math.Max(nudTarget.Minimum, NumOf(objValue)))
    End Sub

    ''' <summary>The save stores the raw SelectedIndex; an index the list does not have selects
    ''' nothing rather than throwing.</summary>
    Private Shared Function IndexOf(ByVal cboTarget As ComboBox, ByVal objValue As Object) As Integer
        ' CInt rounds the Decimal to the nearest whole index.
        Dim intIndex As Integer = CInt(NumOf(objValue))
        ' -1 is kept because it is the combo's "no selection" value. With four items, a stored 3
        ' is kept, while 4 or -2 becomes -1.
        If intIndex < -1 OrElse intIndex >= cboTarget.Items.Count Then Return -1
        Return intIndex
    End Function

    ''' <summary>The save encrypts even blank credentials; a blank or unreadable value shows as
    ''' blank so the form still opens.</summary>
    Private Function DecryptOf(ByVal objValue As Object) As String
        ' A blank or NULL value returns blank without attempting decryption.
        If StrOf(objValue) = "" Then Return ""
        ' Any exception from decryption is caught, and the box shows blank.
        Try
            Return oEnc.uDecryptString(CStr(objValue), PL_EncryptKeyOwnership)
        Catch
            Return ""
        End Try
    End Function
#End Region

End Class
