''' <summary>
''' The program as a user starts it, once for all the tests: frmMain's Load runs the licence gate
''' (Demonstration Mode), the server of the settings file, the company choice (the sample company) and
''' the login as Administrator. The dialogs on the way, and those the tests open, are answered here by
''' their form's name, as a user would answer them; an error dialog is recorded and closed.
''' </summary>
<SetUpFixture>
Public Class ProgramSession
    Friend Shared MainWindow As frmMain
    ''' <summary>What to do when a form of that name is shown; a test puts in the answers it needs.</summary>
    Friend Shared Answers As New Dictionary(Of String, Action(Of Form))
    ''' <summary>The answer to a message box: the text of the button to press.</summary>
    Friend Shared MessageBoxAnswer As String = "Yes"
    Friend Shared Errors As New List(Of String)
    ''' <summary>The full path to type into the next file dialog (Mono's nameless DialogForm), and the file name that dialog offered.</summary>
    Friend Shared FileDialogAnswer As String
    Friend Shared FileDialogOffered As String
    Private Shared WithEvents tmrAnswer As New Timer With {.Interval = 100}
    ''' <summary>The program's name, the title of its error dialog (the runner's own name differs).</summary>
    Private Shared ReadOnly strProduct As String = CType(Attribute.GetCustomAttribute(GetType(frmMain).Assembly, GetType(Reflection.AssemblyProductAttribute)), Reflection.AssemblyProductAttribute).Product

    <OneTimeSetUp>
    Public Sub StartProgram()
        Dim oServers As New clServerSet(clServerSet.ObberenApplication.Business2023)
        If oServers.Contains("Local") Then oServers.Remove("Local")
        oServers.Add(New clServerSetDT With {.ServerName = "Local", .ServerLocation = "127.0.0.1", .Port = TestDatabase.intPort, .UserName = "sa", .Password = "<sa-password>", .ActiveServer = True})
        oServers.SaveSettings()
        Dim oGlobal As New clGlobalSet(clGlobalSet.ObberenApplication.Business2023)
        oGlobal.LastUsedDatabase = ""
        oGlobal.SaveSettings()

        Answers("frmSplashNotReg") = Sub(frm) CType(frm, frmSplashNotReg).cmdContinue.PerformClick()
        Answers("frmCompanyOpen") = Sub(frm) CType(frm, frmCompanyOpen).cmdSample.PerformClick()
        Answers("frmSplashUsers") = Sub(frm)
                                        Dim frmLogin As frmSplashUsers = CType(frm, frmSplashUsers)
                                        frmLogin.lvwUsers.Items(0).Selected = True
                                        frmLogin.txtPassword.Text = "admin"
                                        frmLogin.cmdLogin.PerformClick()
                                    End Sub
        tmrAnswer.Start()
        MainWindow = New frmMain
        MainWindow.Show()
        Pump()
    End Sub

    <OneTimeTearDown>
    Public Sub StopProgram()
        tmrAnswer.Stop()
    End Sub

    ''' <summary>Lets the forms handle their pending messages and timers.</summary>
    Friend Shared Sub Pump()
        For intRound As Integer = 1 To 5
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Next
    End Sub

    ''' <summary>The Crystal viewer a form holds, however deep: the report data handed to it is read there.</summary>
    Friend Shared Function Viewer(ByVal ctlParent As Control) As CrystalDecisions.Windows.Forms.CrystalReportViewer
        For Each ctl As Control In ctlParent.Controls
            If TypeOf ctl Is CrystalDecisions.Windows.Forms.CrystalReportViewer Then Return CType(ctl, CrystalDecisions.Windows.Forms.CrystalReportViewer)
            Dim vwr As CrystalDecisions.Windows.Forms.CrystalReportViewer = Viewer(ctl)
            If vwr IsNot Nothing Then Return vwr
        Next
        Return Nothing
    End Function

    ''' <summary>Answers a list dialog by selecting the row of that text and pressing its OK button.</summary>
    Friend Shared Sub PickRow(ByVal strForm As String, ByVal strList As String, ByVal strText As String)
        ProgramSession.Answers(strForm) = Sub(frm)
                                              Dim lvwRows As ListView = CType(frm.Controls.Find(strList, True)(0), ListView)
                                              For Each lvi As ListViewItem In lvwRows.Items
                                                  lvi.Selected = (lvi.Text = strText OrElse (lvi.SubItems.Count > 1 AndAlso lvi.SubItems(1).Text = strText))
                                              Next
                                              CType(frm.Controls.Find("OK_Button", True)(0), Button).PerformClick()
                                          End Sub
    End Sub

    ''' <summary>Brings forward each tab page the control sits on, as the user does before using it (a button on a hidden page ignores PerformClick).</summary>
    Friend Shared Sub ShowTabOf(ByVal ctlInside As Control)
        Dim ctlParent As Control = ctlInside
        Do While ctlParent IsNot Nothing
            If TypeOf ctlParent Is TabPage Then CType(ctlParent.Parent, TabControl).SelectedTab = CType(ctlParent, TabPage)
            ctlParent = ctlParent.Parent
        Loop
    End Sub

    ''' <summary>Drops the file on the control, as the user drags it there from a folder window.</summary>
    Friend Shared Sub DropFile(ByVal ctlTarget As Control, ByVal strFile As String)
        Dim evtDrop As New DragEventArgs(New DataObject(DataFormats.FileDrop, New String() {strFile}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)
        GetType(Control).GetMethod("OnDragDrop", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ctlTarget, New Object() {evtDrop})
    End Sub

    ''' <summary>The listing that the desktop's stand-ins (stubs/desktop) add each file, folder or address they were given to.</summary>
    Friend Shared ReadOnly OpenedList As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Obberen", "Opened.txt")
    ''' <summary>The folder the mail sink (stubs/services) stores each mail in.</summary>
    Friend Shared ReadOnly MailSinkFolder As String = If(Environment.GetEnvironmentVariable("OBBEREN_MAILSINK_DIR"), IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".config/Obberen/MailSink"))

    ''' <summary>Whether the listing's lines come to fit within 10 s: the stand-ins run as processes of their own.</summary>
    Friend Shared Function Listed(ByVal fnFits As Func(Of String(), Boolean)) As Boolean
        Return Threading.SpinWait.SpinUntil(Function() IO.File.Exists(OpenedList) AndAlso fnFits(IO.File.ReadAllLines(OpenedList)), 10000)
    End Function

    ''' <summary>A value read from the company database that the program has open.</summary>
    Friend Shared Function Scalar(ByVal strSQL As String) As Object
        Using cnRead As New SqlConnection(mSysVariables.PL_CurrentConnectionString)
            cnRead.Open()
            Return New SqlCommand(strSQL, cnRead).ExecuteScalar()
        End Using
    End Function

    Private Shared Sub tmrAnswer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrAnswer.Tick
        For Each frmOpen As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not frmOpen.Visible OrElse Not frmOpen.Modal Then Continue For
            If Answers.ContainsKey(frmOpen.Name) Then
                tmrAnswer.Stop()
                Try
                    Answers(frmOpen.Name)(frmOpen)
                Catch ex As Exception
                    ' A failing answer is the test's failure, not the end of the whole run.
                    Errors.Add(frmOpen.Name & ": " & ex.Message)
                Finally
                    tmrAnswer.Start()
                End Try
            ElseIf frmOpen.GetType().Name = "MessageBoxForm" Then
                For Each btnChoice As Button In frmOpen.Controls.OfType(Of Button)()
                    If btnChoice.Text.Replace("&", "") = MessageBoxAnswer OrElse frmOpen.Controls.OfType(Of Button)().Count = 1 Then btnChoice.PerformClick() : Exit For
                Next
            ElseIf frmOpen.GetType().Name = "DialogForm" AndAlso FileDialogAnswer IsNot Nothing Then
                Dim bfPrivate As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
                Dim dlgFile As FileDialog = CType(frmOpen.GetType().GetField("owner", bfPrivate).GetValue(frmOpen), FileDialog)
                FileDialogOffered = dlgFile.FileName
                CType(GetType(FileDialog).GetField("fileNameComboBox", bfPrivate).GetValue(dlgFile), ComboBox).Text = FileDialogAnswer
                FileDialogAnswer = Nothing
                CType(GetType(FileDialog).GetField("openSaveButton", bfPrivate).GetValue(dlgFile), Button).PerformClick()
            ElseIf frmOpen.Name = "" AndAlso frmOpen.Text = strProduct Then
                Errors.Add(String.Join(" ", frmOpen.Controls.OfType(Of Control)().Select(Function(ctl) ctl.Text)))
                frmOpen.Close()
            End If
        Next
    End Sub
End Class
