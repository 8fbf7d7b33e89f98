' Sends mail either through Outlook automation or through an SMTP server, using company options
' read once from tblCoOpts when the object is created. The SendMail overloads copy their arguments
' into fields that the private senders read, then delete any attachment file whether sending
' worked or not. SendPlainMail is a separate path that takes host, sender, password and port from
' the application's config settings and reports the outcome as 1 or 0. The two template functions
' read HTML files from an Email folder beside the executable and substitute placeholders.
Imports System
Imports System.IO
Imports System.Net.Mail
Imports System.Net
Imports System.Text
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Obberen.Common.Settings


Friend Class clEmail

  Private blnReadReceipt As Boolean
  Private blnHighPriority As Boolean
  ''' <summary>
  ''' Loaded from bitSendDirect. When True, Outlook sends the message at once instead of displaying
  ''' it for editing.
  ''' </summary>
  Private blnNoPreview As Boolean
  Private blnSendOutlook As Boolean
  Private strEmailFrom As String
  Private strSMTP As String
  Private blnSMTPAuth As Boolean
  Private strSMTPUser As String
  Private strSMTPPwd As String

  ''' <summary>
  ''' These are per-call message values, set by SendMail before EmailViaOutlook or
  ''' EmailViaMailServer runs.
  ''' </summary>
  Private strMailTo As String
  Private strSubject As String
  Private strBody As String
  Private strFilePath As String

  Sub New()
    ' Tracks whether this constructor opened cn, so the Finally closes it only in that case and
    ' leaves a connection the caller opened untouched.
    Dim blnOpenDBHere As Boolean = False
    Try
      If cn.State <> ConnectionState.Open Then
        cn.Open()
        blnOpenDBHere = True
      End If
      Dim modEncrypt As New clEncryption
      Dim cmdGetEmailOps As New SqlCommand("SELECT bitReadReceipt, bitHighPriority, bitSendDirect, bitSendOutlook, strEmailFrom, strSMTP, bitSMTPAuth, strSMTPUser, strSMTPPwd FROM tblCoOpts", cn)
      Using rdRecs As SqlDataReader = cmdGetEmailOps.ExecuteReader
        ' Only the first options row is read, and an empty table throws NoDataFoundException. The
        ' reader positions below must follow the SELECT list order.
        If rdRecs.HasRows = False Then Throw New NoDataFoundException("Company Options not setup properly")
        rdRecs.Read()
        blnReadReceipt = rdRecs(0)
        blnHighPriority = rdRecs(1)
        blnNoPreview = rdRecs(2)
        blnSendOutlook = rdRecs(3)
        strEmailFrom = rdRecs(4)
        strSMTP = rdRecs(5)
        blnSMTPAuth = rdRecs(6)
        ' The SMTP user and password are stored encrypted and are decrypted here with
        ' uDecryptString.
        strSMTPUser = modEncrypt.uDecryptString(rdRecs(7), PL_EncryptKeyOwnership)
        strSMTPPwd = modEncrypt.uDecryptString(rdRecs(8), PL_EncryptKeyOwnership)
        rdRecs.Close()
      End Using
    Catch exp As Exception
      Throw exp
    Finally
      If blnOpenDBHere = True Then
        Try
          If cn.State <> ConnectionState.Closed Then cn.Close()
        Catch
          'Do Nothing
        End Try
      End If
    End Try
  End Sub

  Friend Sub SendMail(ByVal EmailTo As String, ByVal Subject As String, ByVal Body As String, Optional ByVal PathToFileToAttach As String = "")
    strMailTo = EmailTo
    strSubject = Subject
    strBody = Body
    strFilePath = PathToFileToAttach

    Try
      Cursor.Current = Cursors.WaitCursor
      ' blnSendOutlook decides the route. Neither sender takes arguments, so the fields above must
      ' already be set.
      If blnSendOutlook Then
        EmailViaOutlook()
      Else
        EmailViaMailServer()
      End If
    Catch exp As Exception
      Throw exp
    Finally
      Try
        ' The attachment is deleted even after a failed send, so callers should pass a file they
        ' no longer need.
        If Len(PathToFileToAttach) > 0 AndAlso System.IO.File.Exists(PathToFileToAttach) = True Then System.IO.File.Delete(PathToFileToAttach)
      Catch
        'Do Nothing
      End Try
      Cursor.Current = Cursors.Default
    End Try
  End Sub

  ''' <summary>
  ''' This overload always uses Outlook, whatever blnSendOutlook says, and leaves the recipient and
  ''' body empty.
  ''' </summary>
  Friend Sub SendMail(ByVal Subject As String, ByVal PathToFileToAttach As String)
    strMailTo = ""
    strSubject = Subject
    strBody = ""
    strFilePath = PathToFileToAttach

    Try
      Cursor.Current = Cursors.WaitCursor
      EmailViaOutlook()
    Catch exp As Exception
      Throw exp
    Finally
      Try
        If Len(PathToFileToAttach) > 0 AndAlso System.IO.File.Exists(PathToFileToAttach) = True Then System.IO.File.Delete(PathToFileToAttach)
      Catch
        'Do Nothing
      End Try
      Cursor.Current = Cursors.Default
    End Try
  End Sub

  Private Sub EmailViaMailServer()
    Try
      ' This check is inside the Try, so the blank-recipient error is also rewrapped as a new
      ' MailMailServerException with the same message.
      If Len(strMailTo) = 0 Then Throw New MailMailServerException("Recipient Address is Blank. Please check the email address and try again.")
      Using SendMail As New MailMessage()
      SendMail.From = New System.Net.Mail.MailAddress(strEmailFrom, mSysVariables.PL_CurrentCompanyName)
      SendMail.[To].Add([strMailTo])
      SendMail.IsBodyHtml = False
      SendMail.Subject = [strSubject]
      SendMail.Body = [strBody]
      If blnHighPriority Then
        SendMail.Priority = MailPriority.High
      Else
        SendMail.Priority = MailPriority.Normal
      End If
      ' A read receipt is requested through the Disposition-Notification-To header, which points
      ' back to the sender address.
      If blnReadReceipt Then SendMail.Headers.Add("Disposition-Notification-To", strEmailFrom)
      If Len(strFilePath) > 0 Then SendMail.Attachments.Add(New Attachment(strFilePath))
      Dim SMTP As New SmtpClient(strSMTP)
      ' SSL is always on. Credentials are attached only when the options enable SMTP
      ' authentication.
      SMTP.EnableSsl = True
      If blnSMTPAuth Then
        Dim mailCredentials As New NetworkCredential(strSMTPUser, strSMTPPwd)
        SMTP.Credentials = mailCredentials
      End If
      SMTP.Send([SendMail])
      End Using
    Catch exp As Exception
      Throw New MailMailServerException(exp.Message, exp)
    End Try
  End Sub

  Private Sub EmailViaOutlook()
    Try
      ' GetObject with an empty path creates a new Outlook instance. Logon then uses the default
      ' profile without showing a dialog.
      Dim objOutlook As Microsoft.Office.Interop.Outlook.Application = GetObject("", "Outlook.Application")
      objOutlook.GetNamespace("MAPI").Logon(, , False, False)

      ' The mail item is late-bound as Object, so the property names below are resolved only at
      ' run time.
      Dim OMail As Object = objOutlook.CreateItem(Microsoft.Office.Interop.Outlook.OlItemType.olMailItem)

      OMail.To = strMailTo
      OMail.Subject = strSubject
      OMail.Body = strBody
      If Len(strFilePath) > 0 Then OMail.Attachments.Add(strFilePath)
      If blnHighPriority Then
        OMail.Importance = Microsoft.Office.Interop.Outlook.OlImportance.olImportanceHigh
      Else
        OMail.Importance = Microsoft.Office.Interop.Outlook.OlImportance.olImportanceNormal
      End If
      OMail.ReadReceiptRequested = blnReadReceipt
      If blnNoPreview Then
        OMail.Send()
      Else
        OMail.Display()
      End If
    Catch exp As System.Runtime.InteropServices.COMException
      Throw New System.Runtime.InteropServices.COMException(exp.Message, exp)
    Catch otherExp As Exception
      Throw New MailOutlookException(otherExp.Message, otherExp)
    End Try
  End Sub
  Public Function SendPlainMail(ByVal strMailId As String, ByVal strMessageBody As String, ByVal strSubject As String) As Integer
    Try
      Dim strTo As String = strMailId
      Dim strSmtpHost As String = System.Configuration.ConfigurationManager.AppSettings("SMTPNOREPLYHost").ToString()

      Dim mail As New MailMessage()
      mail.From = New MailAddress(System.Configuration.ConfigurationManager.AppSettings("FROMNOREPLYEMAIL").ToString())
      mail.[To].Add([strTo])
      mail.BodyEncoding = Encoding.UTF8
      mail.IsBodyHtml = True
      mail.Subject = strSubject
      mail.Body = strMessageBody
      mail.IsBodyHtml = True
      mail.Priority = MailPriority.High

      Dim smtp As New SmtpClient(strSmtpHost)
      smtp.EnableSsl = True
      ' The sender address from config also serves as the SMTP user name, paired with
      ' FROMNOREPLYPWD.
      Dim credentialNetwork As New NetworkCredential(System.Configuration.ConfigurationManager.AppSettings("FROMNOREPLYEMAIL").Trim(), System.Configuration.ConfigurationManager.AppSettings("FROMNOREPLYPWD").Trim())
      smtp.UseDefaultCredentials = False
      smtp.Credentials = credentialNetwork
      smtp.Port = Convert.ToInt32(System.Configuration.ConfigurationManager.AppSettings("Port"))
      smtp.TargetName = "STARTTLS/smtp.office365.com"
      smtp.DeliveryMethod = SmtpDeliveryMethod.Network

      smtp.Send(mail)
      ' The option is assigned just before it is compared, so a Send that completes returns 1. Any
      ' exception, including a config key that is absent and so fails on ToString, returns 0 from
      ' the Catch.
      mail.DeliveryNotificationOptions = DeliveryNotificationOptions.OnSuccess
      If mail.DeliveryNotificationOptions = DeliveryNotificationOptions.OnSuccess Then
        Return 1
      Else
        Return 0
      End If
    Catch ex As Exception
      Return 0
    End Try
  End Function

  ''' <summary>
  ''' Get Forgot Password Mail 
  ''' </summary>
  Public Function GetForgotPasswordMail(ByVal username As String, ByVal genetratedToken As String) As String

    Dim emaBody As String = String.Empty
    Using reader As New StreamReader(System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\Email\Forgot_Password_Notification.html")
      emaBody = reader.ReadToEnd()
    End Using

    ' The first and last name placeholders are replaced as one pair by the single username string,
    ' so a template that spaces them differently keeps them. A template file that is absent makes
    ' StreamReader throw.
    emaBody = emaBody.Replace("##FIRSTNAME## ##LASTNAME##", username)
    emaBody = emaBody.Replace("##TOKEN##", genetratedToken)

    Return emaBody
  End Function
  ''' <summary>
  ''' Get Login Notification Mail
  ''' </summary>
  Public Function GetLoginNotificationMail(ByVal username As String) As String
    Dim emaBody As String = String.Empty

    Using reader As New StreamReader(System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\Email\Login_Notification.html")
      emaBody = reader.ReadToEnd()
    End Using
    emaBody = emaBody.Replace("##FIRSTNAME## ##LASTNAME##", username)
    Return emaBody
  End Function

End Class
