' Shows a splash screen while the main window is built, and opens the session timeout routine when
' the message filter reports the user idle. On closing, it saves window and panel layout first,
' then cancels if the background Crystal load flag is unset. Next it offers to release exclusive
' mode, closes child forms and finally closes the shared ADODB connection. Any cancel returns
' early, so later steps, including closing the connection, are skipped. A separate routine
' encrypts existing records and ends the application if that fails.
Partial Public Class frmMain
   Inherits System.Windows.Forms.Form

   Private strNewCompanyName As String = ""
   Private blnNewCompany As Boolean = False
   Private blnNewCompanyViaMain As Boolean = False
   ''' <summary>
   ''' Checked by the idle handler so the timeout routine is not started again while its screen is
   ''' showing.
   ''' </summary>
   Private IsSessionTimeOutScreenOpen As Boolean = False

   Public Sub New()

      ' This call is required by the Windows Form Designer.
      InitializeComponent()

      ' Add any initialization after the InitializeComponent() call.
      Me.blnDealerToolsMode = False
      Me.blnMainLoading = True

      Me.blnCompanyIsExclusiveMode = False

      mySplForm = New frmSplash
      mySplForm.Show()
      mySplForm.lblWaitText.Text = "Checking Product Registration..."
      ' DoEvents lets the splash paint its text before further startup work blocks the UI thread.
      Application.DoEvents()
   End Sub

#Region "mmf Event "

   ''' <summary>
   ''' WithEvents lets mmf_UserIdle attach to the filter's UserIdle event through Handles.
   ''' </summary>
   Dim WithEvents mmf As MyMessageFilter

   Private Sub mmf_UserIdle() Handles mmf.UserIdle
      If Not IsSessionTimeOutScreenOpen Then
         handelSessionTimeOut()
      End If
   End Sub

#End Region

   Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
      Dim frmProgress As New frmProgressDialog
      ' Save errors are caught and ignored so they cannot block exit, and Finally always closes
      ' the progress dialog.
      Try
         frmProgress.lblStatus.Text = "Saving Settings, Please Wait..."
         frmProgress.Show()
         Application.DoEvents()

         Dim objGlobalSet As New NorreLio.Obberen.Common.Settings.clGlobalSet(NorreLio.Obberen.Common.Settings.clGlobalSet.ObberenApplication.Business)
         ' Maximized stores 2 and writes no size; otherwise 0 is stored with the current height
         ' and width.
         If Me.WindowState = FormWindowState.Maximized Then
            objGlobalSet.MainState = 2
         Else
            objGlobalSet.MainState = 0
            objGlobalSet.MainHeight = Me.Height
            objGlobalSet.MainWidth = Me.Width
         End If
         objGlobalSet.MainPanelLeftWidth = pnlLeft.Width
         objGlobalSet.MainPanelRigthWidth = pnlRight.Width
         objGlobalSet.MainPanelBottomHeight = pnlBottom.Height
         objGlobalSet.MainDisplayCriteriaAP = cboDisplayCriteriaAP.SelectedIndex
         objGlobalSet.MainDisplayCriteriaAR = cboDisplayCriteriaAR.SelectedIndex
         objGlobalSet.SaveSettings()

         NorreLio.Obberen.Common.Settings.mSysVariables.PL_UserSettings.SaveSettingsOnAppClose()
      Catch ex As Exception
      Finally
         frmProgress.Close()
      End Try

      ' Closing is refused until the background thread reports Crystal loaded.
      If Not mThreadB.ThreadBCrystalLoaded Then
         e.Cancel = True
         Exit Sub
      End If

      If blnCompanyIsExclusiveMode Then
         Dim result As DialogResult = MessageBox.Show("Exclusive user mode is still active on this company. No other users will be able to gain access to the company until you release it. Would you like to release exclusive user mode before you exit?", Application.ProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
         ' Yes releases exclusive mode and exits, No exits with it still held, and Cancel aborts
         ' the close.
         If result <> DialogResult.Cancel Then
            If result = DialogResult.Yes Then
               ToggleExclusiveMode(False)
            End If
         Else
            e.Cancel = True
            Exit Sub
         End If
      End If

      Try
         CloseAllForms()
         ' If forms remain open, OK exits anyway and Cancel aborts.
         If OpenFormsCount() > 0 AndAlso MessageBox.Show("All open Obberen Windows could not be closed. Do you wish to force them closed and exit?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.Cancel Then
            e.Cancel = True
            Exit Sub
         End If
      Catch ex As Exception
      End Try

      Try
         If mSystemVariables.cn.State <> ADODB.ObjectStateEnum.adStateClosed Then
            mSystemVariables.cn.Close()
         End If
      Catch ex As Exception
      End Try
   End Sub

#Region "Old Records to be encrypted "

   Private Sub EncryptOldRecords()

      Try
         Dim objEncrypts As New Global.Obberen.Controls.Common.EncryptExistingData
         ' MultipleActiveResultSets=True is appended to allow several open result sets on one
         ' connection.
         objEncrypts.EncyptOldData(NorreLio.Obberen.Common.Settings.mSysVariables.PL_CurrentConnectionString + ";MultipleActiveResultSets=True")
      Catch ex As Exception
         mSystemVariables.ErrorDialog.ShowDialog(ex, Me)
         Application.Exit()
      End Try

   End Sub

#End Region
End Class
