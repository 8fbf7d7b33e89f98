' Moves SMS traffic between the tblSMSMessages table and an external gateway over the shared
' connection cn. uSendAndReceive reads the configuration row from tblSMSControl, loads each
' unprocessed outgoing row and sends it through either the SMSGATE client or, for "Infobip", a
' JSON relay at My.Settings.MelroNor_SMSAPI. It then marks the rows that went out, fetches replies
' and stores them as processed reply rows. uCheckCredits reads the same configuration and asks the
' chosen gateway for a balance. The relay helpers post JSON, force TLS 1.2 and pull one value out
' of the reply by slicing the text between two key names.
Imports System.Net
Imports System.IO
Imports System.Net.ServicePointManager
Imports System.Web.Script.Serialization
Imports System.Text

Friend Class clSMSGateway
    ''' <summary>
    ''' Decrypts the stored gateway password and encrypts server IDs before they are written back,
    ''' always with mSystemVariables.PL_EncryptKeyOwnership.
    ''' </summary>
    Private oEnc As New clEncryption

    ''' <summary>
    ''' Sends all pending messages, then collects replies, in one pass. It opens cn only if cn is
    ''' closed, and the Finally closes it only in that case, so a caller holding an open connection
    ''' keeps it. Exceptions from the configuration read, the updates or the reply inserts reach the
    ''' caller, but most gateway send failures do not.
    ''' </summary>
    Friend Sub uSendAndReceive()
        Dim ConnectionWasOpen As Boolean = False
        Try
            If cn.State = ConnectionState.Open Then ConnectionWasOpen = True
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim SMSLogin As String
            Dim SMSPword As String
            Dim SMSDefaultReplyID As Long
            Dim SMSGateway As String
            Dim SMSSender As String

            ' SELECT * is read by ordinal, so the column order of tblSMSControl matters: 0 login,
            ' 1 password, 2 reply ID, 3 gateway name, 4 sender. Only the first row is used, and an
            ' empty table stops the method before anything is sent.
            Dim oSMSGateway As New SqlClient.SqlCommand("SELECT * FROM tblSMSControl", cn)
            Using rsSMS As SqlClient.SqlDataReader = oSMSGateway.ExecuteReader
                If Not rsSMS.HasRows Then
                    Throw New NorreLio.Obberen.Common.Settings.InvalidUserOperationException("SMS System Not Setup under SMS Control.")
                End If
                rsSMS.Read()
                SMSLogin = CStr(rsSMS(0))
                ' If decryption throws, the raw column is used, so the password works whether it
                ' is stored encrypted or as plain text.
                Try
                    SMSPword = oEnc.uDecryptString(CStr(rsSMS(1)), mSystemVariables.PL_EncryptKeyOwnership)
                Catch ex As Exception
                    SMSPword = CStr(rsSMS(1))
                End Try
                SMSDefaultReplyID = CLng(rsSMS(2))
                SMSGateway = CStr(rsSMS(3))
                SMSSender = CStr(rsSMS(4))
                rsSMS.Close()
            End Using

            Dim oMessages As New clSMS
            Dim oMessage As clSMSMessage
            ' Replies inserted below carry bitReply = 1 and bitProcessed = 1, so they never
            ' reappear here. A message still at bitProcessed = 0 after a failed send is picked up
            ' again on the next call.
            Dim cmdGetUnsent As New SqlClient.SqlCommand("SELECT strCellNumber, strMessage, lngId FROM tblSMSMessages WHERE (bitProcessed = 0) AND (bitReply = 0)", cn)

            Using rs2 As SqlClient.SqlDataReader = cmdGetUnsent.ExecuteReader
                Do While rs2.Read()
                    oMessage = New clSMSMessage
                    oMessage.CellNumber = CStr(rs2(0))
                    oMessage.Message = CStr(rs2(1))
                    oMessage.DatabaseID = CLng(rs2(2))
                    oMessages.Add(oMessage)
                Loop
                rs2.Close()
            End Using

            ' "SMSPortal" or an empty name uses the SMSGATE client and "Infobip" uses the relay.
            ' Any other name sends nothing, so no row is marked processed.
            If SMSGateway = "SMSPortal" Or SMSGateway = "" Then

                Dim ss As New SMSGATE.SendSMS
                Dim SMSReplyResult As DateTime = New DateTime(2006, 1, 1, 1, 0, 0)
                Dim Response As String

                Try
                    Dim n As Integer
                    ' A numeric response counts as success and is kept for the update below. One
                    ' Try with an empty Catch wraps the whole loop, so the first exception ends
                    ' sending for the rest of the batch, and those messages stay pending.
                    For n = 0 To oMessages.Count - 1
                        Response = ss.SingleSMS(SMSLogin, SMSPword, oMessages(n).CellNumber, oMessages(n).Message)
                        oMessages(n).ServerResponse = Response
                        If IsNumeric(Response) Then
                            oMessages(n).Sent = True
                        Else
                            oMessages(n).Sent = False
                        End If
                    Next
                Catch
                End Try

            ElseIf SMSGateway = "Infobip" Then

                Dim oInfobip As New Infobip.CalneroSMS2012
                Dim SMSReplyResult As DateTime = New DateTime(2006, 1, 1, 1, 0, 0)

                Try
                    ' SMSAPIRunning returns True or throws. A throw lands in the empty outer
                    ' Catch, so when the ping fails nothing is sent.
                    If SMSAPIRunning() Then
                        Dim n As Integer
                        For n = 0 To oMessages.Count - 1
                            Try
                                ' Turns a local number into international form: "0821234567" loses
                                ' its leading zeros and becomes "27821234567". The login and
                                ' password columns serve as the relay's base URL and API key. A
                                ' failure is shown in the error dialog and the loop moves on with
                                ' Sent left False.
                                Dim strMobile As String = "27" & oMessages(n).CellNumber.TrimStart("0"c)
                                oMessages(n).Sent = InfobipSingleSMS(SMSLogin, SMSPword, SMSSender, oMessages(n).Message, strMobile)
                            Catch ex As Exception
                                mSystemVariables.ErrorDialog.Show(ex, New Form)
                            End Try
                        Next
                    End If
                Catch ex As Exception
                End Try

            End If

            ' Only messages flagged Sent are updated, and the reused command has its parameters
            ' cleared each time. ServerResponse is cut to its first 50 characters before
            ' encryption; on the Infobip path it keeps its initial value.
            Dim cmdMarkSent As New SqlClient.SqlCommand("UPDATE tblSMSMessages SET dteSent = GetDate(),strServerID = @SQstrServerID,bitProcessed = @SQbitProcessed WHERE lngId = @SQRecordID", cn)
            Dim b As Integer
            For b = 0 To oMessages.Count - 1
                If oMessages(b).Sent Then
                    cmdMarkSent.Parameters.Clear()
                    cmdMarkSent.Parameters.AddWithValue("@SQstrServerID", oEnc.uEncryptString(Mid(oMessages(b).ServerResponse, 1, 50), mSystemVariables.PL_EncryptKeyOwnership))
                    cmdMarkSent.Parameters.AddWithValue("@SQbitProcessed", True)
                    cmdMarkSent.Parameters.AddWithValue("@SQRecordID", oMessages(b).DatabaseID)
                    cmdMarkSent.ExecuteNonQuery()
                End If
            Next

            'BEGIN Cell Replies '////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////

            Dim oReplies As New clSMSReplies
            Dim oReply As clSMSReply

            If SMSGateway = "SMSPortal" Or SMSGateway = "" Then

                Dim oSMSPortal As New SMSGATE.SendSMS

                ' Replies are fetched only for the SMSPortal or empty gateway, so with Infobip
                ' nothing is inserted. Columns are read by ordinal: 0 send ID, 2 cell number, 3
                ' reply text, 4 customer ID, 5 original message, 7 received date.
                Dim rs4 As System.Data.DataTableReader = oSMSPortal.RepliesDataset(SMSLogin, SMSPword, SMSDefaultReplyID).CreateDataReader
                If rs4.HasRows Then
                    Do While rs4.Read()
                        oReply = New clSMSReply
                        ' A null or non-integer send ID becomes 0 rather than failing the poll.
                        If Not rs4.IsDBNull(0) Then
                            Try
                                oReply.SendID = CInt(rs4(0))
                            Catch
                                oReply.SendID = 0
                            End Try
                        Else
                            oReply.SendID = 0
                        End If
                        oReply.CellNumber = CStr(rs4(2))
                        ' Reverses the Infobip prefixing: "27821234567" drops its first two
                        ' characters and becomes "0821234567". Numbers not starting with "27" are
                        ' kept as they are.
                        If Mid(oReply.CellNumber, 1, 2) = "27" Then
                            oReply.CellNumber = Mid(oReply.CellNumber, 3, Len(oReply.CellNumber))
                            oReply.CellNumber = "0" & oReply.CellNumber
                        End If
                        ' Joins the reply and the original text, so "Yes" and "Confirm?" give "Yes
                        ' ORIG MESSAGE: Confirm?", then cuts the result to 2000 characters.
                        Dim strMsgStr As String = CStr(rs4(3))
                        strMsgStr = strMsgStr & "  ORIG MESSAGE: " & CStr(rs4(5))
                        strMsgStr = Mid(strMsgStr, 1, 2000)
                        oReply.Message = strMsgStr
                        oReply.RecdDate = CDate(rs4(7))
                        oReply.CustID = CStr(rs4(4))
                        oReply.CustID = Mid(oReply.CustID, 1, 50)
                        oReplies.Add(oReply)
                    Loop
                End If
                rs4.Close()

            End If

            Dim n2 As Integer
            For n2 = 0 To oReplies.Count - 1
                ' Stored as an already processed reply, so the unsent query skips it. dteSent gets
                ' the gateway's received date and strServerID the encrypted send ID.
                Dim cmdInsertReply As New SqlClient.SqlCommand("INSERT INTO tblSMSMessages (strCellNumber,strMessage,strSentBy,dteEntered,dteSent,strServerID,bitProcessed,bitReply) VALUES (@strCellNumber,@strMessage,@strSentBy,GetDate(),@dteSent,@strServerID,@bitProcessed,@bitReply)", cn)
                cmdInsertReply.Parameters.AddWithValue("@strCellNumber", oReplies(n2).CellNumber)
                cmdInsertReply.Parameters.AddWithValue("@strMessage", oReplies(n2).Message)
                cmdInsertReply.Parameters.AddWithValue("@strSentBy", oReplies(n2).CustID)
                cmdInsertReply.Parameters.AddWithValue("@dteSent", oReplies(n2).RecdDate)
                cmdInsertReply.Parameters.AddWithValue("@strServerID", oEnc.uEncryptString(CStr(oReplies(n2).SendID), mSystemVariables.PL_EncryptKeyOwnership))
                cmdInsertReply.Parameters.AddWithValue("@bitProcessed", True)
                cmdInsertReply.Parameters.AddWithValue("@bitReply", True)
                cmdInsertReply.ExecuteNonQuery()
            Next
            ' Runs only when replies arrived. The UPDATE has no WHERE, so every tblSMSControl row
            ' gets the value of oReplies.GetLargestReplyID.
            If oReplies.Count > 0 Then
                Dim cmdSetReceiveID As New SqlClient.SqlCommand("UPDATE tblSMSControl SET lngReceiveID = @SQNewID", cn)
                cmdSetReceiveID.Parameters.AddWithValue("@SQNewID", oReplies.GetLargestReplyID)
                cmdSetReceiveID.ExecuteNonQuery()
            End If

        Catch ex As Exception
            Throw ex
        Finally
            ' Closes only a connection this call opened. A failure while closing is ignored, so it
            ' cannot replace an exception from the Try.
            If Not ConnectionWasOpen Then
                Try
                    If Not cn.State = ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Returns the gateway's credit as an Integer. Unlike uSendAndReceive, it closes cn in the
    ''' Finally even if cn was open before the call.
    ''' </summary>
    Friend Function uCheckCredits() As Integer
        Try
            Dim SMSPassword As String = ""
            Dim SMSUser As String = ""
            Dim SMSGateway As String = ""

            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmdGetControl As New SqlClient.SqlCommand("SELECT * FROM tblSMSControl", cn)
            Using rs2 As SqlClient.SqlDataReader = cmdGetControl.ExecuteReader
                If Not rs2.HasRows Then
                    Throw New NorreLio.Obberen.Common.Settings.InvalidUserOperationException("SMS System Not Setup under SMS Control.")
                End If
                rs2.Read()
                SMSUser = CStr(rs2(0))
                Try
                    SMSPassword = oEnc.uDecryptString(CStr(rs2(1)), mSystemVariables.PL_EncryptKeyOwnership)
                Catch ex As Exception
                    SMSPassword = CStr(rs2(1))
                End Try
                SMSGateway = CStr(rs2(3))
                rs2.Close()
            End Using

            ' Lets the Windows Forms message loop process pending events before the blocking
            ' gateway call.
            Application.DoEvents()

            If SMSGateway = "SMSPortal" Or SMSGateway = "" Then
                Dim oSMSPortal As New SMSGATE.SendSMS
                Dim SMSCredits As String = oSMSPortal.CheckCredits(SMSUser, SMSPassword)
                ' A non-numeric reply is treated as a login failure. CInt rounds a reply such as
                ' "12.7" to 13.
                If Not IsNumeric(SMSCredits) Then
                    Throw New NorreLio.Obberen.Common.Settings.SMSGatewayException("Username / Password failure.")
                End If
                Return CInt(SMSCredits)
            ElseIf SMSAPIRunning() Then
                Try
                    Dim SMSCredits As String = InfobipCredits(SMSUser, SMSPassword)
                    If Not IsNumeric(SMSCredits) Then
                        Throw New NorreLio.Obberen.Common.Settings.SMSGatewayException("Base URL / API Key failure.")
                    End If
                    Return CInt(SMSCredits)
                Catch ex As Exception
                    Throw ex
                End Try
            End If

        Catch ex As Exception
            Throw ex
        Finally
            Try
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Sends a GET to the relay's /ping with a 10-second timeout and no redirects. It returns True
    ''' on reported success and throws InvalidOperationException otherwise.
    ''' </summary>
    Public Function SMSAPIRunning() As Boolean
        Try
            Dim apiUrl As String = My.Settings.MelroNor_SMSAPI & "/ping"
            Dim ReplyText As String
            ' ServicePointManager.SecurityProtocol is process-wide, so this setting also applies
            ' to every later request.
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
            Dim request As HttpWebRequest = WebRequest.Create(apiUrl)
            request.Method = "GET"
            request.AllowAutoRedirect = False
            request.Timeout = 10000

            Dim response As HttpWebResponse = request.GetResponse
            Dim sr As New StreamReader(response.GetResponseStream)
            ReplyText = sr.ReadToEnd()
            Dim sterror As String = ""
            ' For {"isSuccess":true,"message":"ok"}, the +11 skips past isSuccess": and leaves
            ' true,"message":"ok"}. There "message" starts at index 6, and 6 - 2 keeps "true". The
            ' slice assumes this compact key order.
            sterror = ReplyText.Substring(ReplyText.ToUpper.IndexOf("ISSUCCESS") + 11)
            sterror = sterror.Substring(0, sterror.ToUpper.IndexOf("MESSAGE") - 2)
            sr.Close()
            response.Close()

            If sterror.ToUpper = "TRUE" Then
                Return True
            Else
                Throw New InvalidOperationException("The SMS API Service Is Not Running.")
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    'Function to get Infobip account credit balance
    Public Function InfobipCredits(ByVal strBaseUrl As String, ByVal strAPIKey As String) As String
        ' Posts the base URL and API key as JSON to the relay's balance endpoint and returns the
        ' balance as text, which uCheckCredits checks with IsNumeric.
        Dim apiUrl As String = My.Settings.MelroNor_SMSAPI & "/api/infobip/account/balance"
        Dim response As String = ""
        Try
            ' Create an anonymous object
            Dim params = New With {
                .BaseUrl = strBaseUrl,
                .APIKey = strAPIKey
            }

            Dim serializer As New JavaScriptSerializer()
            Dim jsonContent As String = serializer.Serialize(params)

            Dim request As HttpWebRequest = DirectCast(WebRequest.Create(apiUrl), HttpWebRequest)
            request.Method = "POST"
            request.ContentType = "application/json"
            request.Accept = "application/json"

            ' Force TLS 1.2 (older protocols like SSL3 are insecure)
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

            Dim dataBytes As Byte() = Encoding.UTF8.GetBytes(jsonContent)
            request.ContentLength = dataBytes.Length

            Using stream As Stream = request.GetRequestStream()
                stream.Write(dataBytes, 0, dataBytes.Length)
            End Using

            ' Get the response
            Using httpResponse As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
                Using responseStream As StreamReader = New StreamReader(httpResponse.GetResponseStream())
                    Dim apiResponse As String = responseStream.ReadToEnd()
                    ' For {"balance":42.5,"currency":"X"}, the +9 leaves 42.5,"currency":"X"}.
                    ' There "currency" starts at index 6, and 6 - 2 keeps "42.5".
                    response = apiResponse.Substring(apiResponse.ToUpper.IndexOf("BALANCE") + 9)
                    response = response.Substring(0, response.ToUpper.IndexOf("CURRENCY") - 2)
                End Using
            End Using
            Return response
        Catch ex As WebException
            ' Catch the web exception and get the response body for more details
            If ex.Response IsNot Nothing Then
                Using errorResponseStream As StreamReader = New StreamReader(ex.Response.GetResponseStream())
                    Dim errorResponse As String = errorResponseStream.ReadToEnd()
                    Throw New InvalidOperationException("Error: " & errorResponse)
                End Using
            Else
                Throw New InvalidOperationException("Request failed: " & ex.Message)
            End If
        Catch ex As Exception
            Throw New InvalidOperationException("Unexpected error: " & ex.Message)
        End Try
    End Function

    Friend Function InfobipSingleSMS(ByVal strBaseUrl As String, ByVal strAPIKey As String, ByVal strSender As String, ByVal strMessage As String, _
                            ByVal strRecipient As String) As Boolean
        ' Posts one message for one recipient through the relay and returns True on reported
        ' success; otherwise it throws.
        Dim apiUrl As String = My.Settings.MelroNor_SMSAPI & "/api/infobip/sms/single"
        Try
            ' Create an anonymous object
            Dim params = New With {
                .Sender = strSender,
                .Destination = strRecipient,
                .Message = strMessage,
                .BaseUrl = strBaseUrl,
                .APIKey = strAPIKey
            }

            ' Serialize the object to JSON
            Dim serializer As New JavaScriptSerializer()
            Dim jsonContent As String = serializer.Serialize(params)

            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

            ' Create an HTTP POST request
            Dim request As HttpWebRequest = DirectCast(WebRequest.Create(apiUrl), HttpWebRequest)
            request.Method = "POST"
            request.ContentType = "application/json"
            request.Accept = "application/json"

            ' Convert JSON to byte array
            Dim dataBytes As Byte() = Encoding.UTF8.GetBytes(jsonContent)
            request.ContentLength = dataBytes.Length

            ' Write data to the request stream
            Using stream As Stream = request.GetRequestStream()
                stream.Write(dataBytes, 0, dataBytes.Length)
            End Using

            Dim ReplyText As String = ""
            ' Get the response
            Using httpResponse As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
                Using responseStream As StreamReader = New StreamReader(httpResponse.GetResponseStream())
                    Dim apiResponse As String = responseStream.ReadToEnd()
                    ReplyText = apiResponse.Substring(apiResponse.ToUpper.IndexOf("ISSUCCESS") + 11)
                    ReplyText = ReplyText.Substring(0, ReplyText.ToUpper.IndexOf("MESSAGE") - 2)
                End Using
            End Using
            ' This throw is inside the Try, so the general Catch rewraps it, and the caller sees
            ' "Unexpected error: Sending SMS failure.".
            If ReplyText.ToUpper = "TRUE" Then
                Return True
            Else
                Throw New InvalidOperationException("Sending SMS failure.")
            End If
        Catch ex As WebException
            ' Catch the web exception and get the response body for more details
            If ex.Response IsNot Nothing Then
                Using errorResponseStream As StreamReader = New StreamReader(ex.Response.GetResponseStream())
                    Dim errorResponse As String = errorResponseStream.ReadToEnd()
                    Throw New InvalidOperationException("Error: " & errorResponse)
                End Using
            Else
                Throw New InvalidOperationException("Request failed: " & ex.Message)
            End If
        Catch ex As Exception
            Throw New InvalidOperationException("Unexpected error: " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Uses the same request and parsing as InfobipSingleSMS, but sends one message to all of
    ''' strRecipients, serialized as a JSON array under Destinations.
    ''' </summary>
    Friend Function InfobipBulkSMS(ByVal strBaseUrl As String, ByVal strAPIKey As String, ByVal strSender As String, ByVal strMessage As String, _
                            ByVal strRecipients As String()) As Boolean
        Dim apiUrl As String = My.Settings.MelroNor_SMSAPI & "/api/infobip/sms/bulk"
        Try
            ' Create an anonymous object with recipients as an array of strings
            Dim params = New With {
                .Sender = strSender,
                .Destinations = strRecipients,
                .Message = strMessage,
                .BaseUrl = strBaseUrl,
                .APIKey = strAPIKey
            }

            ' Serialize the object to JSON
            Dim serializer As New JavaScriptSerializer()
            Dim jsonContent As String = serializer.Serialize(params)

            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

            ' Create an HTTP POST request
            Dim request As HttpWebRequest = DirectCast(WebRequest.Create(apiUrl), HttpWebRequest)
            request.Method = "POST"
            request.ContentType = "application/json"
            request.Accept = "application/json"

            ' Convert JSON to byte array
            Dim dataBytes As Byte() = Encoding.UTF8.GetBytes(jsonContent)
            request.ContentLength = dataBytes.Length

            ' Write data to the request stream
            Using stream As Stream = request.GetRequestStream()
                stream.Write(dataBytes, 0, dataBytes.Length)
            End Using

            Dim ReplyText As String = ""
            ' Get the response
            Using httpResponse As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
                Using responseStream As StreamReader = New StreamReader(httpResponse.GetResponseStream())
                    Dim apiResponse As String = responseStream.ReadToEnd()
                    ReplyText = apiResponse.Substring(apiResponse.ToUpper.IndexOf("ISSUCCESS") + 11)
                    ReplyText = ReplyText.Substring(0, ReplyText.ToUpper.IndexOf("MESSAGE") - 2)
                End Using
            End Using
            ' As in InfobipSingleSMS, a failure here reaches the caller as "Unexpected error:
            ' Sending SMS failure.".
            If ReplyText.ToUpper = "TRUE" Then
                Return True
            Else
                Throw New InvalidOperationException("Sending SMS failure.")
            End If
        Catch ex As WebException
            ' Catch the web exception and get the response body for more details
            If ex.Response IsNot Nothing Then
                Using errorResponseStream As StreamReader = New StreamReader(ex.Response.GetResponseStream())
                    Dim errorResponse As String = errorResponseStream.ReadToEnd()
                    Throw New InvalidOperationException("Error: " & errorResponse)
                End Using
            Else
                Throw New InvalidOperationException("Request failed: " & ex.Message)
            End If
        Catch ex As Exception
            Throw New InvalidOperationException("Unexpected error: " & ex.Message)
        End Try
    End Function

End Class
