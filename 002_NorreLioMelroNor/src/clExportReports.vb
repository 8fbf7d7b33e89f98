Imports System.IO
Imports System.Data.SqlClient

Public Class clExportReports
    ''' <summary>
    ''' Exports crystal reports to various formats like PDF,EXCEL and WORD 
    ''' </summary>
    ''' <param name="strFileName">Report name will be the file name</param>
    ''' <param name="reportSource">Crystal Reports object</param>
    ''' <param name="blnEmail">blnEmail = true sends the file as email attachment </param>
    ''' <remarks></remarks>
    Public Shared Sub ExportToPDF(ByVal strFileName As String, ByVal reportSource As Object, Optional ByVal blnEmail As Boolean = False, Optional ByVal struserPwd As String = "", Optional ByVal IsEncryptFile As Boolean = False)
        Const strReportFormat As String = ".pdf"
        ' Cleaned name plus a seconds timestamp in the internet cache folder, so repeat exports
        ' get separate files. For example "Q1/Sales" becomes "Q1Sales_<timestamp>.pdf".
        Dim strFilePath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache), ReplaceUnwantedCharaters(strFileName) & "_" & String.Format("{0:yyyyMMddhhmmss}", Date.Now) & strReportFormat)
        ' reportSource must be a Crystal ReportDocument, or this cast throws to the caller.
        CType(reportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument).ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, strFilePath)
        If blnEmail Then
            ' Encryption runs only on the email path, after export and before sending. Files
            ' opened locally stay unprotected.
            If IsEncryptFile Then
                EncryptPDF(strFilePath, struserPwd)
            End If
            EmailReport(strFileName, strFilePath)
        Else
            OpenFile(strFilePath)
        End If
    End Sub
    ''' <summary>
    ''' Exports crystal reports to various formats like PDF,EXCEL and WORD 
    ''' </summary>
    ''' <param name="strFileName">Report name will be the file name</param>
    ''' <param name="report">Crystal Reports object</param>
    ''' <param name="blnEmail">blnEmail = true sends the file as email attachment </param>
    ''' <remarks></remarks>
    Public Shared Sub ExportToExcel(ByVal strFileName As String, ByVal report As CrystalDecisions.CrystalReports.Engine.ReportDocument, Optional ByVal blnEmail As Boolean = False, Optional ByVal struserPwd As String = "", Optional ByVal IsEncryptFile As Boolean = False)
        Const strReportFormat As String = ".xls"
        Dim strFilePath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache), ReplaceUnwantedCharaters(strFileName) & "_" & String.Format("{0:yyyyMMddhhmmss}", Date.Now) & strReportFormat)
        report.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.Excel, strFilePath)
        If blnEmail Then
            If IsEncryptFile Then
                EncryptExcel(strFilePath, struserPwd)
            End If
            EmailReport(strFileName, strFilePath)
        Else
            OpenFile(strFilePath)
        End If
    End Sub
    ''' <summary>
    ''' Exports crystal reports to various formats like PDF,EXCEL and WORD 
    ''' </summary>
    ''' <param name="strFileName">Report name will be the file name</param>
    ''' <param name="report">Crystal Reports object</param>
    ''' <param name="blnEmail">blnEmail = true sends the file as email attachment </param>
    ''' <remarks></remarks>
    Public Shared Sub ExportToWord(ByVal strFileName As String, ByVal report As CrystalDecisions.CrystalReports.Engine.ReportDocument, Optional ByVal blnEmail As Boolean = False, Optional ByVal struserPwd As String = "", Optional ByVal IsEncryptFile As Boolean = False)
        Const strReportFormat As String = ".doc"
        Dim strFilePath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache), ReplaceUnwantedCharaters(strFileName) & "_" & String.Format("{0:yyyyMMddhhmmss}", Date.Now) & strReportFormat)
        report.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.WordForWindows, strFilePath)
        If blnEmail Then
            If IsEncryptFile Then
                EncryptWord(strFilePath, struserPwd)
            End If
            EmailReport(strFileName, strFilePath)
        Else
            OpenFile(strFilePath)
        End If
    End Sub
    ''' <summary>
    ''' Rewrites the PDF at the same path with a user password. The original moves to a temp name,
    ''' each page is copied into a new encrypted file at the original path, then the temp is
    ''' deleted. A blank password leaves the file as exported. Errors are shown, not rethrown, so
    ''' the caller still goes on to email.
    ''' </summary>
    Friend Shared Sub EncryptPDF(ByVal strFilePath As String, Optional ByVal UserPswrd As String = "")
        Try
            If String.IsNullOrWhiteSpace(UserPswrd) Then Exit Sub
            Dim AdminPwrd As String = "<PDF_OWNER_PASSWORD>"
            ' Passwords keep at most their first 15 characters. The Excel and Word paths do the
            ' same.
            Dim UserPswrde As String = UserPswrd.Substring(0, Math.Min(15, UserPswrd.Length))
            Dim NewFileName As String = ""
            Dim TempFilePath As String = ""
            Dim fiFile As New System.IO.FileInfo(strFilePath)

            'Create a new file name
            NewFileName = fiFile.Name.Replace(fiFile.Extension, "") : NewFileName = NewFileName & " Tmp" & fiFile.Extension

            'Move the file
            TempFilePath = Path.Combine(fiFile.DirectoryName, NewFileName)
            ' Moving frees the original path for the encrypted output, and the reader works from
            ' the moved copy.
            fiFile.MoveTo(TempFilePath)
            fiFile = Nothing

            '- Source File
            Dim reader As New iTextSharp.text.pdf.PdfReader(TempFilePath)
            '- Destination File
            Dim document As New iTextSharp.text.Document
            Dim pdfWrite As iTextSharp.text.pdf.PdfWriter = iTextSharp.text.pdf.PdfWriter.GetInstance(document, New System.IO.FileStream(strFilePath, IO.FileMode.Create))
            '-- Set the Passwords and Permissons
            pdfWrite.SetEncryption(True, UserPswrde, AdminPwrd, 2068)
            document.Open()
            document.SetPageSize(iTextSharp.text.PageSize.LEDGER.Rotate())
            Dim cb As iTextSharp.text.pdf.PdfContentByte = pdfWrite.DirectContent
            Dim NumberOfPages As Integer = reader.NumberOfPages
            Dim PageCrnt As Integer = 0

            Do While PageCrnt < NumberOfPages
                PageCrnt += 1
                ' A new size only applies to the next page started, so it is set before NewPage.
                document.SetPageSize(reader.GetPageSizeWithRotation(PageCrnt))
                document.NewPage()
                Dim importedPage As iTextSharp.text.pdf.PdfImportedPage = pdfWrite.GetImportedPage(reader, PageCrnt)
                Dim rotation As Integer = reader.GetPageRotation(PageCrnt)
                ' Pages rotated a quarter turn are drawn through a turning matrix shifted by the
                ' page height, so they land inside the rotated page box. Other pages are copied
                ' one to one.
                If rotation = 90 Or rotation = 270 Then
                    cb.AddTemplate(importedPage, 0, -1.0F, 1.0F, 0, 0, reader.GetPageSizeWithRotation(PageCrnt).Height)
                Else
                    cb.AddTemplate(importedPage, 1.0F, 0, 0, 1.0F, 0, 0)
                End If
            Loop
            document.Close()

            ' The temp copy is removed only after Close has finished writing the encrypted file.
            If File.Exists(TempFilePath) Then File.Delete(TempFilePath)
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, mSystemVariables.MainForm)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the workbook through Excel automation, sets its open password and saves in place. A
    ''' blank password skips this. Errors are shown, not rethrown.
    ''' </summary>
    Friend Shared Sub EncryptExcel(ByVal strFilePath As String, Optional ByVal struserPwd As String = "")
        Dim objXlApp As Microsoft.Office.Interop.Excel.Application = Nothing
        Dim objXlBook As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim blnFailed As Boolean = False
        Try
            If String.IsNullOrWhiteSpace(struserPwd) Then Exit Sub

            objXlApp = New Microsoft.Office.Interop.Excel.Application
            objXlBook = objXlApp.Workbooks.Open(strFilePath)
            objXlBook.Password = struserPwd.Substring(0, Math.Min(15, struserPwd.Length))
            objXlBook.Save()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, mSystemVariables.MainForm)
            blnFailed = True
        Finally
            If objXlBook IsNot Nothing Then objXlBook.Close(False)
            If objXlApp IsNot Nothing Then objXlApp.Quit()
        End Try
        ' A workbook that could not be given its password is removed, so nothing is emailed.
        If blnFailed AndAlso File.Exists(strFilePath) Then File.Delete(strFilePath)
    End Sub
    ''' <summary>
    ''' Password is the password Word asks for to open the file.
    ''' </summary>
    Friend Shared Sub EncryptWord(ByVal strFilePath As String, Optional ByVal struserPwd As String = "")
        Dim objWordApp As Microsoft.Office.Interop.Word.Application = Nothing
        Dim objDoc As Microsoft.Office.Interop.Word.Document = Nothing

        Dim aDocNames As Microsoft.Office.Interop.Word.Documents
        Dim aObjWordOpen, aObjMissing As Object
        Dim blnFailed As Boolean = False
        Try
            If String.IsNullOrWhiteSpace(struserPwd) Then Exit Sub
            objWordApp = New Microsoft.Office.Interop.Word.Application
            aDocNames = objWordApp.Documents
            aObjMissing = System.Reflection.Missing.Value
            aObjWordOpen = strFilePath
            ' Documents.Open takes its arguments ByRef as Object, so the path and Missing.Value go
            ' through Object variables.
            objDoc = aDocNames.Open(aObjWordOpen, aObjMissing, aObjMissing, aObjMissing, aObjMissing, aObjMissing, aObjMissing, aObjMissing, aObjMissing, aObjMissing, aObjMissing, aObjMissing, aObjMissing, aObjMissing, aObjMissing, aObjMissing)
            strFilePath = CType(aObjWordOpen, String)
            objDoc.Password = struserPwd.Substring(0, Math.Min(15, struserPwd.Length))
            objDoc.Save()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, mSystemVariables.MainForm)
            blnFailed = True
        Finally
            If objDoc IsNot Nothing Then objDoc.Close()
            If objWordApp IsNot Nothing Then objWordApp.Quit()
        End Try
        ' A document that could not be given its password is removed, so nothing is emailed.
        If blnFailed AndAlso File.Exists(strFilePath) Then File.Delete(strFilePath)
    End Sub
    ''' <summary>
    ''' Nothing is sent when no file exists at the path. Errors from sending are shown.
    ''' </summary>
    Private Shared Sub EmailReport(ByVal strSubject As String, ByVal strFilePath As String)
        Try
            Dim objEmail As New NorreLio.MelroNor.clEmail
            If System.IO.File.Exists(strFilePath) Then objEmail.SendMail(strSubject, strFilePath)
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, mSystemVariables.MainForm)
        End Try
    End Sub
    ''' <summary>
    ''' Shell execute opens the file with whatever program Windows has registered for its extension
    ''' (a web address with the browser: the map link hands its address here too).
    ''' </summary>
    Friend Shared Sub OpenFile(ByVal strFilePath As String)
        ' open the file using windows
        ' API functions.
        Dim startinfo As New ProcessStartInfo
        startinfo.UseShellExecute = True
        startinfo.FileName = strFilePath
        ' Mono's shell execute finds xdg-open but never starts it for a data file or a web address, so there it is named.
        If Type.GetType("Mono.Runtime") IsNot Nothing Then startinfo = New ProcessStartInfo("xdg-open", """" & strFilePath & """")
        System.Diagnostics.Process.Start(startinfo)
    End Sub
    ''' <summary>
    ''' A backslash becomes an underscore and the other listed characters are removed. For example
    ''' "P&amp;L: Q1/Q2?" becomes "P&amp;L Q1Q2".
    ''' </summary>
    Private Shared Function ReplaceUnwantedCharaters(ByVal originalPath As String) As String
        Dim replacedString As String
        replacedString = originalPath.Replace("\", "_")
        replacedString = replacedString.Replace("/", "")
        replacedString = replacedString.Replace("*", "")
        replacedString = replacedString.Replace(":", "")
        replacedString = replacedString.Replace("?", "")
        replacedString = replacedString.Replace("""", "")
        replacedString = replacedString.Replace("<", "")
        replacedString = replacedString.Replace(">", "")
        replacedString = replacedString.Replace("|", "")
        ReplaceUnwantedCharaters = replacedString
    End Function
    ''' <summary>
    ''' Exports C1OlapPrintDocument to PDF
    ''' </summary>
    ''' <param name="viewName">Name of the view to be used in Email</param>
    ''' <param name="report">C1OlapPrintDocument object</param>
    ''' <param name="blnEmail">blnEmail = true sends the file as email attachment </param>
    ''' <remarks></remarks>
    Public Shared Sub ExportOLAPToPDF(ByVal viewName As String, ByVal report As C1.Win.Olap.C1OlapPrintDocument, Optional ByVal blnEmail As Boolean = False)
        ' An export failure is shown and stops here, so nothing is opened or mailed. Later errors
        ' are dropped. These OLAP exports take no password.
        Try
            Dim directoryPath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache), ReplaceUnwantedCharaters(viewName) & "_" & String.Format("{0:yyyyMMddhhmmss}", Date.Now) & ".pdf")

            Dim exporter As New C1.C1Preview.Export.PdfExporter()
            exporter.Document = report
            exporter.ShowOptions = False

            Try
                exporter.Export(directoryPath)
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, mSystemVariables.MainForm)
                Exit Sub
            End Try

            If blnEmail Then
                EmailReport(viewName, directoryPath)
            Else
                OpenFile(directoryPath)
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Exports C1OlapGrid to excel
    ''' </summary>
    ''' <param name="viewName">Name of the view to be used in Email</param>
    ''' <param name="olapGrid">C1OlapGrid object</param>
    ''' <param name="blnEmail">blnEmail = true sends the file as email attachment </param>
    ''' <remarks></remarks>
    Public Shared Sub ExportOLAPToExcel(ByVal viewName As String, ByVal olapGrid As C1.Win.Olap.C1OlapGrid, Optional ByVal blnEmail As Boolean = False)
        Try
            Dim directoryPath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache), ReplaceUnwantedCharaters(viewName) & "_" & String.Format("{0:yyyyMMddhhmmss}", Date.Now) & ".xls")
            Try
                'Export to excel
                olapGrid.SaveExcel(directoryPath, CType(49, C1.Win.C1FlexGrid.FileFlags))
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, mSystemVariables.MainForm)
                Exit Sub
            End Try

            If blnEmail Then
                EmailReport(viewName, directoryPath)
            Else
                OpenFile(directoryPath)
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Exports C1OlapPrintDocument to word
    ''' </summary>
    ''' <param name="viewName">Name of the view to be used in Email</param>
    ''' <param name="report">C1OlapPrintDocument object</param>
    ''' <param name="blnEmail">blnEmail = true sends the file as email attachment </param>
    ''' <remarks></remarks>
    Public Shared Sub ExportOLAPToWord(ByVal viewName As String, ByVal report As C1.Win.Olap.C1OlapPrintDocument, Optional ByVal blnEmail As Boolean = False)
        Try
            Dim directoryPath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache), ReplaceUnwantedCharaters(viewName) & "_" & String.Format("{0:yyyyMMddhhmmss}", Date.Now) & ".doc")

            ' RtfExporter writes RTF content; only the file name carries ".doc".
            Dim exporter As New C1.C1Preview.Export.RtfExporter()
            exporter.Document = report
            exporter.ShowOptions = False

            Try
                exporter.Export(directoryPath)
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, mSystemVariables.MainForm)
                Exit Sub
            End Try

            If blnEmail Then
                EmailReport(viewName, directoryPath)
            Else
                OpenFile(directoryPath)
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
