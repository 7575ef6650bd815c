' Exports Crystal Reports, ActiveReports section reports and C1 OLAP views to PDF, Excel or Word
' files. Each file is named after the sanitised report name plus a timestamp, and is then either
' opened with its associated program or emailed. The Crystal and ActiveReports exports reset the
' shared lstFilePaths at their start, so any extra attachments must be passed in the same call
' that sends the email. When an email export asks for encryption, the value given as the password
' argument is used as a vendor or customer name for GetCustomerVendorDetails, which reads and
' decrypts the stored document password. PDFs are then re-saved with AES-256, and Excel or Word
' files get a password through Office interop. Most failures are shown through the error dialog
' and end that export early.
Imports System.Runtime.InteropServices
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Export
Imports GrapeCity.ActiveReports.Export.Excel.Section
Imports GrapeCity.ActiveReports.Export.Pdf.Section
Imports GrapeCity.ActiveReports.Export.Word.Section
Imports Palladium.Common.Shared
Imports System.Data.SqlClient
Imports Palladium.Common.Helpers
Imports System.IO
Imports DevExpress.Pdf


Namespace NorreLio.PalladiumEnterprise
Public Class clExportReports

    ''' <summary>
    ''' Selects which table GetCustomerVendorDetails reads. None makes it query nothing and return
    ''' an empty string.
    ''' </summary>
    Public Enum EnumPasswordType
        None = 1
        Vendor = 2
        Customer = 3
    End Enum

    ''' <summary>
    ''' Extra attachments for the next EmailReport. Every Crystal, ActiveReports and OLAP export
    ''' replaces it. In email mode it refers to the caller's list, not a copy.
    ''' </summary>
    Private Shared lstFilePaths As List(Of String)

    ''' <summary>
    ''' The Crystal and ActiveReports exports write to the current user's temp folder, while the
    ''' OLAP exports use the internet cache folder instead.
    ''' </summary>
    Public Shared Function GetDirectoryPath() As String
        Return Path.GetTempPath()
    End Function

    ''' <summary>
    ''' Looks up the encrypted document password stored for a vendor or customer by exact name and
    ''' returns it decrypted with the ownership key. It returns an empty string when the name is
    ''' blank, the type is None, no row matches, or the stored value is null or blank. If decryption
    ''' throws, the name itself is returned as the password.
    ''' </summary>
    Public Shared Function GetCustomerVendorDetails(Optional intModule As EnumPasswordType = EnumPasswordType.None, Optional strName As String = "") As String
        Try

            If Not cn.State = ConnectionState.Open Then
                cn.Open()
            End If

            Dim cls As New clEncryption
            Dim encStr As String = String.Empty
            Dim strSQL As String = String.Empty

            If (Not String.IsNullOrWhiteSpace(strName)) Then
                Select Case (intModule)
                    Case EnumPasswordType.Vendor
                        strSQL = "SELECT strDocPassword FROM tblVendors WHERE strVendName=@strName"
                    Case EnumPasswordType.Customer
                        strSQL = "SELECT strDocPassword FROM tblCustomers WHERE strCustName=@strName"
                    ' Any other type leaves strSQL empty, so the check below skips the query.
                    Case Else
                End Select

                If (Not String.IsNullOrWhiteSpace(strSQL)) Then
                    Dim cmd As New SqlClient.SqlCommand(strSQL, cn)
                    ' The name is bound as a parameter instead of being joined into the SQL text.
                    cmd.Parameters.AddWithValue("@strName", strName)

                    Using objSqlDataReader As SqlDataReader = cmd.ExecuteReader()
                        ' If several rows share the name, the last non-null value read is the one
                        ' decrypted.
                        While objSqlDataReader.Read
                            If (Not IsDBNull(objSqlDataReader("strDocPassword"))) Then
                                encStr = CStr(objSqlDataReader("strDocPassword"))
                            End If
                        End While
                    End Using

                    If (Not String.IsNullOrWhiteSpace(encStr)) Then
                        Try
                            Return EncryptionHelper.DecryptString(encStr, Global.Palladium.Common.Shared.SystemVariables.PL_EncryptKeyOwnership)
                        Catch ex As System.Exception
                            Return strName
                        End Try
                    End If
                End If
            End If

        Catch ex As Exception
            ' The error is shown and an empty password is returned.
            mSystemVariables.ErrorDialog.Show(ex, mSystemVariables.MainForm, False)
        End Try

        Return String.Empty

    End Function

    ''' <summary>
    ''' Crystal export to PDF. In email mode the caller's list becomes the extra attachments and the
    ''' file may be encrypted before sending; otherwise the file is opened locally.
    ''' </summary>
    Public Shared Sub ExportToPDF(strFileName As String, reportSource As Object, Optional blnEmail As Boolean = False, Optional PathsToFilesToAttach As List(Of String) = Nothing, Optional strSubject As String = "",
                                  Optional struserPwd As String = "", Optional IsEncryptFile As Boolean = False, Optional PasswordModule As EnumPasswordType = EnumPasswordType.None)

        ' A new list is created on every call, so a non-email export never carries attachments
        ' left by an earlier one.
        lstFilePaths = New List(Of String)

        Dim Report As ReportDocument
        ' HH is the 24-hour clock. A report name "Sales/Q1" becomes
        ' "SalesQ1_<stamp>.pdf" in the temp folder.
        Dim strFilePath As String = Path.Combine(GetDirectoryPath(), ReplaceUnwantedCharaters(strFileName) & "_" & String.Format("{0:yyyyMMddHHmmss}", DateTime.Now) & ".pdf")

        If blnEmail Then
            ' The caller's list itself is used, not a copy. If PathsToFilesToAttach is Nothing,
            ' lstFilePaths becomes Nothing and that is what EmailReport passes on.
            lstFilePaths = PathsToFilesToAttach
        Else
            lstFilePaths.Clear()
        End If

        ' The cast is outside the Try, so a reportSource that is not a ReportDocument throws to
        ' the caller instead of showing the dialog.
        Report = DirectCast(reportSource, ReportDocument)

        Try
            ' A failed export shows its error and returns before any email or open step.
            Report.ExportToDisk(ExportFormatType.PortableDocFormat, strFilePath)
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, mSystemVariables.MainForm, False)
            Exit Sub
        End Try

        ' An empty subject falls back to the unsanitised name, so "Sales/Q1" keeps its slash in
        ' the subject.
        If strSubject = "" Then
            strSubject = strFileName
        End If

        If blnEmail Then
            ' Encryption happens only when emailing, so opened files stay unprotected. It runs
            ' before EmailReport so the protected file is the one attached.
            If IsEncryptFile Then
                EncryptPDF(strFilePath, struserPwd, PasswordModule)
            End If
            EmailReport(strSubject, strFilePath)
        Else
            OpenFile(strFilePath)
        End If

    End Sub

    ''' <summary>
    ''' Re-saves a PDF in place with AES-256. The file is renamed to a Tmp copy in the same folder,
    ''' loaded from there, saved back under the original path, and then the copy is deleted.
    ''' UserPswrd is the vendor or customer name handed to GetCustomerVendorDetails, not the
    ''' password itself. A blank value skips encryption and leaves the file untouched.
    ''' </summary>
    Friend Shared Sub EncryptPDF(strFilePath As String, Optional UserPswrd As String = "", Optional PasswordModule As EnumPasswordType = EnumPasswordType.None)

        Try

            If String.IsNullOrWhiteSpace(UserPswrd) Then
                Exit Sub
            End If

            Dim OwnerPswrd As String = "OWNER_PASSWORD_PLACEHOLDER"
            Dim UserPassword As String = GetCustomerVendorDetails(PasswordModule, UserPswrd)

            Dim strFileName As String = ""
            Dim strTmpFilePath As String = ""

            Dim fileInfo As New FileInfo(strFilePath)

            ' Replace drops the extension text, so "Sales_stamp.pdf" becomes "Sales_stamp", then
            ' "Sales_stamp Tmp.pdf" in the same folder.
            strFileName = fileInfo.Name.Replace(fileInfo.Extension, "")
            strFileName = strFileName & " Tmp" & fileInfo.Extension
            strTmpFilePath = Path.Combine(fileInfo.DirectoryName, strFileName)
            ' Moving frees the original path for SaveDocument. If a later step throws, the file
            ' stays under the Tmp name and the original path is empty.
            fileInfo.MoveTo(strTmpFilePath)
            fileInfo = Nothing

            Using objPdfDocumentProcessor As New PdfDocumentProcessor
                objPdfDocumentProcessor.LoadDocument(strTmpFilePath)

                Dim objPdfEncryptionOptions As New PdfEncryptionOptions

                ' Readers may print and interact with the document but not extract content.
                ' Modification is limited to document assembling.
                objPdfEncryptionOptions.PrintingPermissions = PdfDocumentPrintingPermissions.Allowed
                objPdfEncryptionOptions.DataExtractionPermissions = PdfDocumentDataExtractionPermissions.NotAllowed
                objPdfEncryptionOptions.ModificationPermissions = PdfDocumentModificationPermissions.DocumentAssembling
                objPdfEncryptionOptions.InteractivityPermissions = PdfDocumentInteractivityPermissions.Allowed
                objPdfEncryptionOptions.OwnerPasswordString = OwnerPswrd
                objPdfEncryptionOptions.UserPasswordString = UserPassword
                objPdfEncryptionOptions.Algorithm = PdfEncryptionAlgorithm.AES256

                objPdfDocumentProcessor.SaveDocument(strFilePath, New PdfSaveOptions() With {
                    .EncryptionOptions = objPdfEncryptionOptions
                })

            End Using

            ' The temp copy is deleted only after the processor has been disposed.
            If File.Exists(strTmpFilePath) Then
                File.Delete(strTmpFilePath)
            End If

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, mSystemVariables.MainForm, False)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the exported workbook in an Excel instance through interop, sets the password looked
    ''' up for the vendor or customer named by struserPwd, and saves over the same file. A blank
    ''' struserPwd skips this.
    ''' </summary>
    Friend Shared Sub EncryptExcel(strFilePath As String, Optional struserPwd As String = "", Optional PasswordModule As EnumPasswordType = EnumPasswordType.None)

        Try

            If String.IsNullOrWhiteSpace(struserPwd) Then
                Exit Sub
            End If

            Dim ObjExcel As Microsoft.Office.Interop.Excel.Application
            Dim ObjWorkbook As Microsoft.Office.Interop.Excel.Workbook

            ObjExcel = New Microsoft.Office.Interop.Excel.Application()
            ObjWorkbook = ObjExcel.Workbooks.Open(strFilePath)

            ObjWorkbook.Password = GetCustomerVendorDetails(PasswordModule, struserPwd)
            ObjWorkbook.Save()

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, mSystemVariables.MainForm, False)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the exported document through Word interop and sets WritePassword, which Word asks for
    ''' before saving changes, from the vendor or customer lookup. A blank struserPwd skips this.
    ''' </summary>
    Friend Shared Sub EncryptWord(strFilePath As String, Optional struserPwd As String = "", Optional PasswordModule As EnumPasswordType = EnumPasswordType.None)
        Try

            If String.IsNullOrWhiteSpace(struserPwd) Then
                Exit Sub
            End If

            Dim objWordDocs As Microsoft.Office.Interop.Word.Documents
            Dim objWordDoc As Microsoft.Office.Interop.Word.Document

            Dim appWord As New Microsoft.Office.Interop.Word.Application

            objWordDocs = appWord.Documents

            objWordDoc = objWordDocs.Open(strFilePath)

            objWordDoc.WritePassword = GetCustomerVendorDetails(PasswordModule, struserPwd)
            objWordDoc.Save()

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, mSystemVariables.MainForm, False)
        End Try
    End Sub

    ''' <summary>
    ''' ActiveReports counterpart of ExportToPDF. The section report is rendered by PdfExport, then
    ''' follows the same attachment, encryption, email and open steps.
    ''' </summary>
    Public Shared Sub arSectionExportToPDF(strFileName As String, report As Object, Optional blnEmail As Boolean = False, Optional PathsToFilesToAttach As List(Of String) = Nothing, Optional strSubject As String = "",
                                           Optional struserPwd As String = "", Optional IsEncryptFile As Boolean = False, Optional PasswordModule As EnumPasswordType = EnumPasswordType.None)

        lstFilePaths = New List(Of String)
        Dim strFilePath As String = Path.Combine(GetDirectoryPath(), ReplaceUnwantedCharaters(strFileName) & "_" & String.Format("{0:yyyyMMddHHmmss}", DateTime.Now) & ".pdf")

        If blnEmail Then
            lstFilePaths = PathsToFilesToAttach
        Else
            lstFilePaths.Clear()
        End If

        Try

            Dim objPdfExport As New PdfExport
            objPdfExport.Export(report, strFilePath)

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, mSystemVariables.MainForm, False)
            Exit Sub
        End Try

        If strSubject = "" Then
            strSubject = strFileName
        End If

        If blnEmail Then
            If IsEncryptFile Then
                EncryptPDF(strFilePath, struserPwd, PasswordModule)
            End If
            EmailReport(strSubject, strFilePath)
        Else
            OpenFile(strFilePath)
        End If

    End Sub

    ''' <summary>
    ''' Crystal export to .xls. When emailing with encryption, EncryptExcel reopens the written file
    ''' to add the password.
    ''' </summary>
    Public Shared Sub ExportToExcel(strFileName As String, report As CrystalDecisions.CrystalReports.Engine.ReportDocument, Optional blnEmail As Boolean = False, Optional PathsToFilesToAttach As List(Of String) = Nothing, Optional strSubject As String = "",
                                    Optional struserPwd As String = "", Optional IsEncryptFile As Boolean = False, Optional PasswordModule As EnumPasswordType = EnumPasswordType.None)
        lstFilePaths = New List(Of String)
        Dim strFilePath As String = Path.Combine(GetDirectoryPath(), ReplaceUnwantedCharaters(strFileName) & "_" & String.Format("{0:yyyyMMddHHmmss}", DateTime.Now) & ".xls")

        If blnEmail Then
            lstFilePaths = PathsToFilesToAttach
        Else
            lstFilePaths.Clear()
        End If

        Try
            report.ExportToDisk(ExportFormatType.Excel, strFilePath)
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, mSystemVariables.MainForm, False)
            Exit Sub
        End Try

        If strSubject = "" Then
            strSubject = strFileName
        End If

        If blnEmail Then
            If IsEncryptFile Then
                EncryptExcel(strFilePath, struserPwd, PasswordModule)
            End If
            EmailReport(strSubject, strFilePath)
        Else
            OpenFile(strFilePath)
        End If

    End Sub

    ''' <summary>
    ''' Unlike the other exports, the password here is applied by the exporter while it writes the
    ''' .xlsx, so no interop step follows the export.
    ''' </summary>
    Public Shared Sub arSectionExportToExcel(strFileName As String, report As Object, Optional blnEmail As Boolean = False, Optional PathsToFilesToAttach As List(Of String) = Nothing, Optional strSubject As String = "", Optional blnDisplayGridLine As Boolean = False, Optional struserPwd As String = "", Optional IsEncryptFile As Boolean = False, Optional PasswordModule As EnumPasswordType = EnumPasswordType.None)

        lstFilePaths = New List(Of String)
        Dim strFilePath As String = Path.Combine(GetDirectoryPath(), ReplaceUnwantedCharaters(strFileName) & "_" & String.Format("{0:yyyyMMddHHmmss}", DateTime.Now) & ".xlsx")

        If blnEmail Then
            lstFilePaths = PathsToFilesToAttach
        Else
            lstFilePaths.Clear()
        End If

        Try
            Dim objXlsxExport As New XlsExport

            objXlsxExport.UseCellMerging = False
            objXlsxExport.AutoRowHeight = True
            objXlsxExport.FileFormat = FileFormat.Xlsx
            objXlsxExport.RemoveVerticalSpace = True
            ' The looked-up password is set only when both emailing and encryption are requested,
            ' so opened files have no password.
            If blnEmail And IsEncryptFile Then
                objXlsxExport.Security.Password = GetCustomerVendorDetails(PasswordModule, struserPwd)
            End If
            If blnDisplayGridLine Then
                objXlsxExport.DisplayGridLines = False
            End If
            objXlsxExport.Export(report, strFilePath)

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, mSystemVariables.MainForm, False)
            Exit Sub
        End Try

        If strSubject = "" Then
            strSubject = strFileName
        End If

        If blnEmail Then
            EmailReport(strSubject, strFilePath)
        Else
            OpenFile(strFilePath)
        End If

    End Sub

    ''' <summary>
    ''' Crystal export to .doc in Word format. When emailing with encryption, EncryptWord reopens
    ''' the written file to add the password.
    ''' </summary>
    Public Shared Sub ExportToWord(strFileName As String, report As CrystalDecisions.CrystalReports.Engine.ReportDocument, Optional blnEmail As Boolean = False, Optional PathsToFilesToAttach As List(Of String) = Nothing, Optional strSubject As String = "",
                                   Optional struserPwd As String = "", Optional IsEncryptFile As Boolean = False, Optional PasswordModule As EnumPasswordType = EnumPasswordType.None)
        lstFilePaths = New List(Of String)
        Dim strFilePath As String = Path.Combine(GetDirectoryPath(), ReplaceUnwantedCharaters(strFileName) & "_" & String.Format("{0:yyyyMMddHHmmss}", DateTime.Now) & ".doc")

        If blnEmail Then
            lstFilePaths = PathsToFilesToAttach
        Else
            lstFilePaths.Clear()
        End If

        Try

            report.ExportToDisk(ExportFormatType.WordForWindows, strFilePath)

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, mSystemVariables.MainForm, False)
            Exit Sub
        End Try

        If strSubject = "" Then
            strSubject = strFileName
        End If

        If blnEmail Then
            If IsEncryptFile Then
                EncryptWord(strFilePath, struserPwd, PasswordModule)
            End If
            EmailReport(strSubject, strFilePath)
        Else
            OpenFile(strFilePath)
        End If

    End Sub

    ''' <summary>
    ''' RtfExport writes RTF content under a .doc extension, and Word interop then opens that file
    ''' when a password is needed.
    ''' </summary>
    Public Shared Sub arSectionExportToWord(strFileName As String, report As Object, Optional blnEmail As Boolean = False, Optional PathsToFilesToAttach As List(Of String) = Nothing, Optional strSubject As String = "", Optional struserPwd As String = "", Optional IsEncryptFile As Boolean = False, Optional PasswordModule As EnumPasswordType = EnumPasswordType.None)
        lstFilePaths = New List(Of String)
        Dim strFilePath As String = Path.Combine(GetDirectoryPath(), ReplaceUnwantedCharaters(strFileName) & "_" & String.Format("{0:yyyyMMddHHmmss}", DateTime.Now) & ".doc")

        If blnEmail Then
            lstFilePaths = PathsToFilesToAttach
        Else
            lstFilePaths.Clear()
        End If

        Try

            Dim objRtfExport As New RtfExport
            objRtfExport.Export(report, strFilePath)

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, mSystemVariables.MainForm, False)
            Exit Sub
        End Try

        If strSubject = "" Then
            strSubject = strFileName
        End If

        If blnEmail Then
            If IsEncryptFile Then
                EncryptWord(strFilePath, struserPwd, PasswordModule)
            End If
            EmailReport(strSubject, strFilePath)
        Else
            OpenFile(strFilePath)
        End If

    End Sub

    ''' <summary>
    ''' Sends only if the file exists. lstFilePaths goes along as extra attachments. A failed send
    ''' shows its error.
    ''' </summary>
    Private Shared Sub EmailReport(strSubject As String, strFilePath As String)
        Try
            Dim objEmailWorks As New clEmail
            ' A missing file, for example after a failed encryption move, means nothing is sent
            ' and no error is shown.
            If File.Exists(strFilePath) Then
                objEmailWorks.SendMail(strSubject, strFilePath, lstFilePaths, "")
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, mSystemVariables.MainForm, False)
        End Try

    End Sub

    ''' <summary>
    ''' UseShellExecute lets the system open the file with the program registered for its extension.
    ''' Failures, such as no program for the extension, are shown rather than thrown.
    ''' </summary>
    Private Shared Sub OpenFile(strFilePath As String)
        Try
            Dim objProcess As New ProcessStartInfo
            objProcess.UseShellExecute = True
            objProcess.FileName = strFilePath
            Process.Start(objProcess)
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, mSystemVariables.MainForm, False)
        End Try
    End Sub

    ''' <summary>
    ''' Remove special characters from file name
    ''' </summary>
    Public Shared Function ReplaceUnwantedCharaters(ByVal originalPath As String) As String
        'Remove (/\:*?"<>|) characters from path
        Dim modifiedPath As String = originalPath.Replace("\", "_")
        ' Only the backslash becomes an underscore and the other characters are dropped, so
        ' "A\B/C:D" becomes "A_BCD". A null originalPath throws on the first Replace.
        modifiedPath = modifiedPath.Replace("/", "")
        modifiedPath = modifiedPath.Replace("*", "")
        modifiedPath = modifiedPath.Replace(":", "")
        modifiedPath = modifiedPath.Replace("?", "")
        modifiedPath = modifiedPath.Replace("""", "")
        modifiedPath = modifiedPath.Replace("<", "")
        modifiedPath = modifiedPath.Replace(">", "")
        modifiedPath = modifiedPath.Replace("|", "")
        ' Characters not listed, such as control characters, pass through unchanged.
        Return modifiedPath
    End Function

    ''' <summary>
    ''' OLAP export to pdf 
    ''' </summary>
    Public Shared Sub ExportOLAPToPDF(viewName As String, report As C1.Win.Olap.C1OlapPrintDocument, Optional blnEmail As Boolean = False)
        ' Writes the OLAP print document as a PDF without showing the exporter's option dialog.
        ' Export errors are shown; errors in other steps are swallowed by the outer Catch.
        Try
            Dim strFilePath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache), ReplaceUnwantedCharaters(viewName) & "_" & String.Format("{0:yyyyMMddHHmmss}", DateTime.Now) & ".pdf")
            Dim objPdfExport As New C1.C1Preview.Export.PdfExporter
            objPdfExport.Document = report
            objPdfExport.ShowOptions = False

            Try
                objPdfExport.Export(strFilePath)
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, mSystemVariables.MainForm, False)
                Exit Sub
            End Try

            If blnEmail Then
                ' OLAP emails never carry extra attachments, because the list is reset to empty
                ' just before sending.
                lstFilePaths = New List(Of String)
                EmailReport(viewName, strFilePath)
            Else
                OpenFile(strFilePath)
            End If

        Catch ex As Exception
            'Silently failing
        End Try
    End Sub

    ''' <summary>
    ''' OLAP export to excel 
    ''' </summary>
    Public Shared Sub ExportOLAPToExcel(viewName As String, olapGrid As C1.Win.Olap.C1OlapGrid, Optional blnEmail As Boolean = False)
        ' Saves the OLAP grid straight to .xls in the internet cache folder, then emails or opens
        ' it like the PDF variant.
        Try
            Dim strFilePath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache), ReplaceUnwantedCharaters(viewName) & "_" & String.Format("{0:yyyyMMddHHmmss}", DateTime.Now) & ".xls")
            Try
                ' The Or combines both flags, so the header cells and merged ranges are written
                ' along with the data.
                olapGrid.SaveExcel(strFilePath, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells Or C1.Win.C1FlexGrid.FileFlags.SaveMergedRanges)
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, mSystemVariables.MainForm, False)
                Exit Sub
            End Try

            If blnEmail Then
                lstFilePaths = New List(Of String)
                EmailReport(viewName, strFilePath)
            Else
                OpenFile(strFilePath)
            End If

        Catch ex As Exception
            'Silently failing
        End Try
    End Sub

    ''' <summary>
    ''' OLAP export to word 
    ''' </summary>
    Public Shared Sub ExportOLAPToWord(viewName As String, report As C1.Win.Olap.C1OlapPrintDocument, Optional blnEmail As Boolean = False)
        ' Uses C1's RTF exporter, so the .doc file holds RTF content. Email and open steps match
        ' the other OLAP exports.
        Try
            Dim strFilePath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache), ReplaceUnwantedCharaters(viewName) & "_" & String.Format("{0:yyyyMMddHHmmss}", DateTime.Now) & ".doc")
            Dim objWordExport As New C1.C1Preview.Export.RtfExporter
            objWordExport.Document = report
            objWordExport.ShowOptions = False
            Try
                objWordExport.Export(strFilePath)
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, mSystemVariables.MainForm, False)
                Exit Sub
            End Try

            If blnEmail Then
                lstFilePaths = New List(Of String)
                EmailReport(viewName, strFilePath)
            Else
                OpenFile(strFilePath)
            End If

        Catch ex As Exception
            'Silently failing
        End Try
    End Sub

End Class
End Namespace
