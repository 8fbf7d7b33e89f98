' Fills the About dialog on load with the product name and version, the registered company, the
' install key or an evaluation notice, the version and modified date of four files beside the
' executable, and the registered email. The link labels pass their text to the shell, either as a
' web address or prefixed with mailto:, and ignore any launch failure. The "-" placeholder written
' on load is what the email link's click handler checks before opening mail.
Imports NorreLio.Obberen.Common

Public Class frmSplashAbout

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim Item As ListViewItem

        Me.Text = "About " & Application.ProductName

        lblName.Text = Application.ProductName
        lblVersion.Text = NorreLio.MelroNor.mSystemVariables.PL_ProductVersion
        lblDataVersion.Text = CStr(83)
        lblCompanyName.Text = Settings.mSysVariables.PL_RegisteredCompanyName
        ' A Label treats a single & as a mnemonic prefix, so doubling it makes a name like "A & B"
        ' show its ampersand instead of underlining the next letter.
        lblCompanyName.Text = lblCompanyName.Text.Replace("&", "&&")

        ' Len returns 0 for both Nothing and an empty string, so either case shows the evaluation
        ' text.
        If (Len(Settings.mSysVariables.PL_InstallKey) > 0) Then
            lblProductID.Text = Settings.mSysVariables.PL_InstallKey
        Else
            lblProductID.Text = "Evaluation Version"
        End If

        ' All four rows share one Try, so an exception on any row, such as lvwLib having fewer
        ' than four items, leaves the rows after it unfilled.
        Try
            'PallComLibTx
            Dim fiPallComLibTx As New System.IO.FileInfo(Application.StartupPath & "\PallComLibTx.dll")
            Item = lvwLib.Items(0)

            ' When the file is missing, the row keeps whatever text its sub-items already have.
            If fiPallComLibTx.Exists Then
                Dim verPallComLibTx As FileVersionInfo = FileVersionInfo.GetVersionInfo(Application.StartupPath + "\PallComLibTx.dll")

                Item.SubItems(1).Text = verPallComLibTx.FileMajorPart & "." & verPallComLibTx.FileMinorPart & "." & verPallComLibTx.FileBuildPart
                ' The named format "SHORT DATE" uses the system's short date pattern, so the
                ' display follows regional settings.
                Item.SubItems(2).Text = Format(fiPallComLibTx.LastWriteTime, "SHORT DATE")
            End If

            'PallComLibDB
            Dim fiPallComLibDB As New System.IO.FileInfo(Application.StartupPath & "\PallComLibDB.dll")
            Item = lvwLib.Items(1)

            If fiPallComLibDB.Exists Then
                Dim verPallComLibDB As FileVersionInfo = FileVersionInfo.GetVersionInfo(Application.StartupPath + "\PallComLibDB.dll")

                Item.SubItems(1).Text = verPallComLibDB.FileMajorPart & "." & verPallComLibDB.FileMinorPart & "." & verPallComLibDB.FileBuildPart
                Item.SubItems(2).Text = Format(fiPallComLibDB.LastWriteTime, "SHORT DATE")
            End If

            'PallComLibSt
            Dim fiPallComLibSt As New System.IO.FileInfo(Application.StartupPath & "\PallComLibSt.dll")
            Item = lvwLib.Items(2)

            If fiPallComLibSt.Exists Then
                Dim verPallComLibSt As FileVersionInfo = FileVersionInfo.GetVersionInfo(Application.StartupPath + "\PallComLibSt.dll")

                Item.SubItems(1).Text = verPallComLibSt.FileMajorPart & "." & verPallComLibSt.FileMinorPart & "." & verPallComLibSt.FileBuildPart
                Item.SubItems(2).Text = Format(fiPallComLibSt.LastWriteTime, "SHORT DATE")
            End If

            'Obberen Updater
            Dim fiObberenUpdaterBusiness As New System.IO.FileInfo(Application.StartupPath & "\ObberenUpdaterBusiness.exe")
            ' The updater is an .exe, unlike the three .dll rows, but it is read the same way.
            Item = lvwLib.Items(3)

            If fiObberenUpdaterBusiness.Exists Then
                Dim verfiObberenUpdaterBusiness As FileVersionInfo = FileVersionInfo.GetVersionInfo(Application.StartupPath + "\ObberenUpdaterBusiness.exe")

                Item.SubItems(1).Text = verfiObberenUpdaterBusiness.FileMajorPart & "." & verfiObberenUpdaterBusiness.FileMinorPart & "." & verfiObberenUpdaterBusiness.FileBuildPart
                Item.SubItems(2).Text = Format(fiObberenUpdaterBusiness.LastWriteTime, "SHORT DATE")
            End If
        Catch
        End Try

        Try
            ' The email comes from the product settings for the Accounting application. Any
            ' failure here falls back to the "-" placeholder.
            Dim strEmail As String = (New NorreLio.Obberen.Common.Settings.clProdSet(NorreLio.Obberen.Common.Settings.clProdSet.ObberenApplication.Accounting)).GetCompanyRegisteredEmail
            If Not String.IsNullOrEmpty(strEmail) Then
                lnkEmailAddress.Text = strEmail
            Else
                ' This "-" marker is compared in lnkEmailAddress_LinkClicked to avoid opening a
                ' mail client with no address.
                lnkEmailAddress.Text = "-"
            End If
        Catch ex As Exception
            lnkEmailAddress.Text = "-"
        End Try


    End Sub

    Private Sub lnkWeb_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkWeb.LinkClicked
        Try
            ' The label text is started directly, so the shell opens it with whatever handler is
            ' registered for that address.
            Process.Start(lnkWeb.Text)
        Catch
        End Try
    End Sub

    Private Sub lnkSales_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSales.LinkClicked
        Try
            ' The mailto: prefix makes the shell open the default mail client addressed to the
            ' label's text.
            Process.Start("mailto:" & lnkSales.Text)
        Catch
        End Try
    End Sub

    Private Sub lnkSupport_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSupport.LinkClicked
        Try
            Process.Start("mailto:" & lnkSupport.Text)
        Catch
        End Try
    End Sub

    Private Sub lnkEmailAddress_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkEmailAddress.LinkClicked
        Try
            ' Skipping "-" keeps the placeholder from being sent as a mail address.
            If lnkEmailAddress.Text <> "-" Then
                Process.Start("mailto:" & lnkEmailAddress.Text)
            End If
        Catch
        End Try
    End Sub


End Class
