' Keeps per-user application settings and dashboard layouts as files in an Obberen folder under
' the roaming application-data directory. The constructor fills the public fields from the first
' row of BusGlobalSet23.xml, keeping each field's default wherever the file, the row or a column
' is missing. Callers then read or change the fields and call SaveSettings, which rewrites the
' whole file from the current field values. Dashboard layouts are kept apart from this:
' SaveDashbordLayout and LoadDashboardLayout map a dashboard name to its own file and copy its
' bytes to or from a MemoryStream.
Imports System.IO

Public Class clGlobalSet

    Private AppSettingFor As ObberenApplication
    Private Const Ownership As String = "Obberen Accounting (c) 2023 NorreLio - All Rights Reserved"
    ''' <summary>
    ''' Only Directory.Exists and CreateDirectory use this folder path. The file paths below build
    ''' the same folder path themselves, so moving the folder means changing each of them too.
    ''' </summary>
    Private FolderLocation As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Obberen\"
    'Application Information
    Private BusinessUserSet As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Obberen\BusGlobalSet23.xml"
    'End of Application Setting Information

    'Dashboard Information
    Private DashboardHome As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Obberen\DashboardHome.xml"
    ''' <summary>
    ''' Each dashboard name accepted by SaveDashbordLayout and LoadDashboardLayout has one of these
    ''' paths. The file holds whatever bytes the caller's layout stream contained.
    ''' </summary>
    Private DashboardInventory As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Obberen\DashboardInventory.xml"
    Private DashboardWarehouse As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Obberen\DashboardWarehouse.xml"
    Private DashboardBusiness As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Obberen\DashboardBusiness.xml"
    Private DashboardAccountsPayable As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Obberen\DashboardAccountsPayable.xml"
    Private DashboardAccountsReceivable As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Obberen\DashboardAccountsReceivable.xml"

    'End of Dashboard Information

    'Public Variables

    Private ShowOptsDoc As Boolean = False
    ''' <summary>
    ''' These public fields serve as the defaults when no file or column exists and as the values
    ''' SaveSettings writes. Each has a matching tblGlobalSet column, but the names differ for
    ''' ErrorSendProductKey/ErrorSendProdKey and ErrorContactEmail/ErrorEmailAddress.
    ''' </summary>
    Public LastUpdateReminder As Date = Date.Today
    Public LastUsedDatabase As String = ""
    Public LastUsedUserName As String = ""
    Public ErrorSendProductKey As Boolean = False
    Public ErrorContactMe As Boolean = False
    Public ErrorContactEmail As String = ""
    Public MainHeight As Integer = 768
    Public MainWidth As Integer = 1024
    Public MainState As Integer = enuWindowState.Normal
    Public MainDisplayCriteriaAP As Integer = 0
    Public MainDisplayCriteriaAR As Integer = 0
    Public MainPanelLeftWidth As Integer = 208
    Public MainPanelRigthWidth As Integer = 253
    Public MainPanelBottomHeight As Integer = 176
    Public MainSplitContainRightDistance As Integer = 298
    Public AREnquiriesTimeFrame As String = "Today"
    ''' <summary>
    ''' The Date.Now defaults carry the time of day at construction, whereas LastUpdateReminder
    ''' defaults to Date.Today at midnight.
    ''' </summary>
    Public AREnquiriesDateFrom As Date = Date.Now
    Public AREnquiriesDateToo As Date = Date.Now
    Public AREnquiriesSelection As String = "Open Quotes Only"
    Public APEnquiriesTimeFrame As String = "Today"
    Public APEnquiriesDateFrom As Date = Date.Now
    Public APEnquiriesDateTo As Date = Date.Now
    Public APEnquiriesSelection As String = "Open Quotes Only"
    Public InvEnquiriesTimeFrame As String = "Today"
    Public InvEnquiriesDateFrom As Date = Date.Now
    Public InvEnquiriesDateTo As Date = Date.Now
    Public InvEnquiriesSelection As String = "Open Quotes Only"
    ''' <summary>
    ''' Every member has the same value as Business2023, so the Select Case in the constructor and
    ''' in SaveSettings picks BusinessUserSet for any named member.
    ''' </summary>
    Enum ObberenApplication
        Business2023
        ''' <summary>
        ''' The main program's names for the current edition; all map to BusinessUserSet.
        ''' </summary>
        Business = Business2023
        MelroNor = Business2023
        frmMain = Business2023
    End Enum

    ''' <summary>
    ''' The MainState values: the main form stores 2 when maximized and 0 otherwise, as
    ''' FormWindowState numbers them.
    ''' </summary>
    Enum enuWindowState
        Normal = 0
        Maximized = 2
    End Enum

    ''' <summary>
    ''' AppSettingFor keeps the choice made here, so SaveSettings writes back to the same file the
    ''' constructor read.
    ''' </summary>
    Public Sub New(ByVal CalneroApp As ObberenApplication)
        AppSettingFor = CalneroApp
        Dim FileDataLocation As String = ""

        Select Case AppSettingFor
            Case ObberenApplication.Business2023
                FileDataLocation = BusinessUserSet
        End Select
        ' Any exception during the read is swallowed, so an unreadable or corrupt file still
        ' leaves a usable object. Fields assigned before the failure keep their loaded values and
        ' the rest keep their defaults.
        Try
            Dim fi As New IO.FileInfo(FileDataLocation)
            If fi.Exists = True Then
                Dim ds As New dsGlobalSet
                ' IgnoreSchema reads the data into the typed dataset's own schema, which matches
                ' the data-only file SaveSettings writes. Elements missing from the file leave
                ' their columns null.
                ds.ReadXml(FileDataLocation, XmlReadMode.IgnoreSchema)
                ' Only the first row is used, and SaveSettings always writes exactly one.
                If ds.tblGlobalSet.Rows.Count > 0 Then  'does exists
                    Dim dr As dsGlobalSet.tblGlobalSetRow = ds.tblGlobalSet.Rows(0)
                    ' Each column is copied only when it is not null, so a file written before a
                    ' column existed still loads, with that field left at its default.
                    If dr.IsShowOptsDocNull = False Then
                        ShowOptsDoc = dr.ShowOptsDoc
                    End If
                    If dr.IsLastUpdateReminderNull = False Then
                        LastUpdateReminder = dr.LastUpdateReminder
                    End If
                    If dr.IsLastUsedDatabaseNull = False Then
                        LastUsedDatabase = dr.LastUsedDatabase
                    End If
                    If dr.IsLastUsedUserNameNull = False Then
                        LastUsedUserName = dr.LastUsedUserName
                    End If
                    If dr.IsErrorSendProdKeyNull = False Then
                        ErrorSendProductKey = dr.ErrorSendProdKey
                    End If
                    If dr.IsErrorContactMeNull = False Then
                        ErrorContactMe = dr.ErrorContactMe
                    End If
                    If dr.IsErrorEmailAddressNull = False Then
                        ErrorContactEmail = dr.ErrorEmailAddress
                    End If
                    If dr.IsMainHeightNull = False Then
                        MainHeight = dr.MainHeight
                    End If
                    If dr.IsMainWidthNull = False Then
                        MainWidth = dr.MainWidth
                    End If
                    If dr.IsMainStateNull = False Then
                        MainState = dr.MainState
                    End If
                    If dr.IsMainPanelLeftWidthNull = False Then
                        MainPanelLeftWidth = dr.MainPanelLeftWidth
                    End If
                    If dr.IsMainPanelRigthWidthNull = False Then
                        MainPanelRigthWidth = dr.MainPanelRigthWidth
                    End If
                    If dr.IsMainPanelBottomHeightNull = False Then
                        MainPanelBottomHeight = dr.MainPanelBottomHeight
                    End If
                    If dr.IsMainSplitContainRightDistanceNull = False Then
                        MainSplitContainRightDistance = dr.MainSplitContainRightDistance
                    End If
                    If dr.IsMainDisplayCriteriaAPNull = False Then
                        MainDisplayCriteriaAP = dr.MainDisplayCriteriaAP
                    End If
                    If dr.IsMainDisplayCriteriaARNull = False Then
                        MainDisplayCriteriaAR = dr.MainDisplayCriteriaAR
                    End If
                    If dr.IsAREnquiriesTimeFrameNull = False Then
                        AREnquiriesTimeFrame = dr.AREnquiriesTimeFrame
                    End If
                    If dr.IsAREnquiriesDateFromNull = False Then
                        AREnquiriesDateFrom = dr.AREnquiriesDateFrom
                    End If
                    If dr.IsAREnquiriesDateTooNull = False Then
                        AREnquiriesDateToo = dr.AREnquiriesDateToo
                    End If
                    If dr.IsAREnquiriesSelectionNull = False Then
                        AREnquiriesSelection = dr.AREnquiriesSelection
                    End If
                    If dr.IsAPEnquiriesTimeFrameNull = False Then
                        APEnquiriesTimeFrame = dr.APEnquiriesTimeFrame
                    End If
                    If dr.IsAPEnquiriesDateFromNull = False Then
                        APEnquiriesDateFrom = dr.APEnquiriesDateFrom
                    End If
                    If dr.IsAPEnquiriesDateToNull = False Then
                        ' The APEnquiriesDateTo column holds text, unlike the other dates. CStr on
                        ' save and CDate here both use the current culture, so the value reads
                        ' back as written only under the same regional settings. A value CDate
                        ' cannot parse keeps the default, so the later fields still load.
                        If IsDate(dr.APEnquiriesDateTo) Then APEnquiriesDateTo = CDate(dr.APEnquiriesDateTo)
                    End If
                    If dr.IsAPEnquiriesSelectionNull = False Then
                        APEnquiriesSelection = dr.APEnquiriesSelection
                    End If
                    If dr.IsInvEnquiriesTimeFrameNull = False Then
                        InvEnquiriesTimeFrame = dr.InvEnquiriesTimeFrame
                    End If
                    If dr.IsInvEnquiriesDateFromNull = False Then
                        InvEnquiriesDateFrom = dr.InvEnquiriesDateFrom
                    End If
                    If dr.IsInvEnquiriesDateToNull = False Then
                        InvEnquiriesDateTo = dr.InvEnquiriesDateTo
                    End If
                    If dr.IsInvEnquiriesSelectionNull = False Then
                        InvEnquiriesSelection = dr.InvEnquiriesSelection
                    End If
                End If
            End If
        Catch ex As Exception
            ' Error Getting Setting Information
        End Try
    End Sub
    ''' <summary>
    ''' Builds a fresh dataset holding one row made from the current field values and overwrites the
    ''' settings file. Nothing read by the constructor survives except through these fields.
    ''' </summary>
    Public Sub SaveSettings()
        'Save settings
        Dim ds As New dsGlobalSet
        ' Every column is set below, so no null reaches the file; the constructor's null checks
        ' matter only for files lacking some columns.
        Dim dr As dsGlobalSet.tblGlobalSetRow = ds.tblGlobalSet.NewtblGlobalSetRow
        dr.ShowOptsDoc = ShowOptsDoc
        dr.LastUpdateReminder = LastUpdateReminder
        dr.LastUsedDatabase = LastUsedDatabase
        dr.LastUsedUserName = LastUsedUserName
        dr.ErrorSendProdKey = ErrorSendProductKey
        dr.ErrorContactMe = ErrorContactMe
        dr.ErrorEmailAddress = ErrorContactEmail
        dr.MainHeight = MainHeight
        dr.MainWidth = MainWidth
        dr.MainState = MainState
        dr.MainPanelLeftWidth = MainPanelLeftWidth
        dr.MainPanelRigthWidth = MainPanelRigthWidth
        dr.MainPanelBottomHeight = MainPanelBottomHeight
        dr.MainSplitContainRightDistance = MainSplitContainRightDistance
        dr.MainDisplayCriteriaAP = MainDisplayCriteriaAP
        dr.MainDisplayCriteriaAR = MainDisplayCriteriaAR
        dr.AREnquiriesTimeFrame = AREnquiriesTimeFrame
        dr.AREnquiriesDateFrom = AREnquiriesDateFrom
        dr.AREnquiriesDateToo = AREnquiriesDateToo
        dr.AREnquiriesSelection = AREnquiriesSelection
        dr.APEnquiriesTimeFrame = APEnquiriesTimeFrame
        dr.APEnquiriesDateFrom = APEnquiriesDateFrom
        dr.APEnquiriesDateTo = CStr(APEnquiriesDateTo)
        dr.APEnquiriesSelection = APEnquiriesSelection
        dr.InvEnquiriesTimeFrame = InvEnquiriesTimeFrame
        dr.InvEnquiriesDateFrom = InvEnquiriesDateFrom
        dr.InvEnquiriesDateTo = InvEnquiriesDateTo
        dr.InvEnquiriesSelection = InvEnquiriesSelection
        ds.tblGlobalSet.AddtblGlobalSetRow(dr)
        Dim FileLocation As String = ""
        Select Case AppSettingFor
            Case ObberenApplication.Business2023
                FileLocation = BusinessUserSet
        End Select
        ' Writing to a path inside a missing folder fails, so the Obberen folder is created first,
        ' as on a new user profile.
        If Directory.Exists(FolderLocation) = False Then
            Directory.CreateDirectory(FolderLocation)
        End If
        ' IgnoreSchema writes the data only, in the form the constructor's IgnoreSchema read
        ' expects. Nothing here catches exceptions, so a failed write reaches the caller.
        ds.WriteXml(FileLocation, XmlWriteMode.IgnoreSchema)
    End Sub
    ''' <summary>
    ''' Stores one dashboard's layout bytes in the file for that name, and FileMode.Create replaces
    ''' any earlier layout. MemoryStream.WriteTo copies the stream's entire contents whatever its
    ''' Position, so the caller need not rewind it first.
    ''' </summary>
    Public Sub SaveDashbordLayout(ByVal Dashboard As String, ByVal Layout As IO.MemoryStream)
        If Directory.Exists(FolderLocation) = False Then
            Directory.CreateDirectory(FolderLocation)
        End If
        Dim SaveDashboardFileName As String = ""
        ' Names are matched as exact strings, and the same six appear in LoadDashboardLayout. A
        ' new dashboard needs a path field and a case in both methods.
        Select Case Dashboard
            Case "Home"
                SaveDashboardFileName = DashboardHome
            Case "Inventory"
                SaveDashboardFileName = DashboardInventory
            Case "Warehouse"
                SaveDashboardFileName = DashboardWarehouse
            Case "Business"
                SaveDashboardFileName = DashboardBusiness
            Case "AccountsPayable"
                SaveDashboardFileName = DashboardAccountsPayable
            Case "AccountsReceivable"
                SaveDashboardFileName = DashboardAccountsReceivable
        End Select
        Dim outStream As IO.FileStream = New IO.FileStream(SaveDashboardFileName, IO.FileMode.Create)
        Layout.WriteTo(outStream)
        ' Flush and close the stream.
        outStream.Flush()
        ' Closing releases the file, so a later save or load can open it.
        outStream.Close()
    End Sub
    ''' <summary>
    ''' Returns the saved layout as a MemoryStream positioned at 0. If the file is missing or cannot
    ''' be opened, the exception is swallowed and an empty stream comes back, so callers can test
    ''' Length = 0 for no saved layout.
    ''' </summary>
    Public Function LoadDashboardLayout(ByVal Dashboard As String) As IO.MemoryStream
        Dim retObjMem As New IO.MemoryStream
        Try
            Dim LoadDashboardFileName As String = ""
            Select Case Dashboard
                Case "Home"
                    LoadDashboardFileName = DashboardHome
                Case "Inventory"
                    LoadDashboardFileName = DashboardInventory
                Case "Warehouse"
                    LoadDashboardFileName = DashboardWarehouse
                Case "Business"
                    LoadDashboardFileName = DashboardBusiness
                Case "AccountsPayable"
                    LoadDashboardFileName = DashboardAccountsPayable
                Case "AccountsReceivable"
                    LoadDashboardFileName = DashboardAccountsReceivable
            End Select
            Dim fs As IO.FileStream = IO.File.OpenRead(LoadDashboardFileName)
            ' SetLength sizes the stream to the file, so GetBuffer returns an array at least that
            ' long and the bytes go straight into it without moving Position. For a 2,048-byte
            ' file, Length becomes 2048 and Read fills buffer indices 0 to 2047.
            retObjMem.SetLength(fs.Length)
            fs.Read(retObjMem.GetBuffer, 0, CType(fs.Length, Integer))
            ' Flush and close the stream.
            retObjMem.Flush()
            fs.Close()
        Catch ex As Exception

        End Try
        ' The stream is returned even after a failure, so the result is never Nothing.
        Return retObjMem
    End Function

End Class
