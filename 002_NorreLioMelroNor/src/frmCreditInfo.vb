''' <summary>
''' Fills this form with one account's credit figures in either a payables or a receivables layout;
''' callers pass already formatted strings, and LoadCreditInfo picks the caption, the visible panel
''' and the window height before copying the values in.
''' </summary>
Public Class frmCreditInfo

#Region " Public Subs / Functions "

    Public Sub LoadCreditInfo(ByVal ModuleType As ModuleType, _
                              ByVal strNumber As String, _
                              ByVal CreditLimit As String, _
                              ByVal Balance As String, _
                              ByVal OpenOrders As String, _
                              ByVal CreditAvail As String, _
                              ByVal IsLimitTemp As Boolean, _
                              ByVal tempExpireDate As Date)

        If ModuleType = ModuleType.AP Then
            Me.lblLabel.Text = "Vendors:"
        ElseIf ModuleType = ModuleType.AR Then
            Me.lblLabel.Text = "Customer:"
        End If

        ' Both panels are hidden first so that only the one chosen below shows, even if the form
        ' was loaded before for the other module.
        Me.pnlAR.Visible = False
        Me.pnlAP.Visible = False

        If ModuleType = ModuleType.AR Then
            Me.pnlAR.Visible = True
            If (IsLimitTemp = False) Then
                Me.lblARCreditLimit.Text = "Credit Limit:"
                Me.Size = New System.Drawing.Size(Me.Width, 218)
            Else
                ' A temporary limit uses height 251, 33 more than the 218 of a normal limit, to
                ' make room for the expiry date; tempExpireDate is ignored otherwise.
                Me.lblARCreditLimit.Text = "Temp Credit Limit:"
                Me.Size = New System.Drawing.Size(Me.Width, 251)
                Me.txtARTempLimitExpiry.Text = tempExpireDate.ToLongDateString
            End If
        Else
            ' Any value other than AR takes this payables layout and the payables fields below.
            Me.pnlAP.Visible = True
            Me.Size = New System.Drawing.Size(Me.Width, 198)
        End If

        Me.txtNumber.Text = strNumber

        If ModuleType = ModuleType.AR Then
            Me.txtARCreditLimit.Text = CreditLimit
            Me.txtARAccBalance.Text = Balance
            Me.txtAROpenOrders.Text = OpenOrders
            Me.txtARCreditAvailable.Text = CreditAvail
        Else
            Me.txtAPOutsInvoices.Text = Balance
            Me.txtAPOpenOrders.Text = OpenOrders
            ' On the payables panel the CreditAvail argument is shown as credit used.
            Me.txtAPCreditUsed.Text = CreditAvail
        End If

    End Sub

#End Region

#Region "Enum"

    Public Enum ModuleType
        AP = 0
        AR = 1
    End Enum

#End Region

End Class
