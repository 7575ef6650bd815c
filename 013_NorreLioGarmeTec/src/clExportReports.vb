' Writes reports to files, then either mails them through clEmail or opens them with the shell.
' The ar* methods export ActiveReports section reports to the temp folder under a sanitized name
' plus a timestamp; the PDF one encrypts the result with EncryptPDF before using it. The other
' three methods export Crystal Reports documents to the Internet cache folder under a fixed name.
' Every file name goes through ReplaceUnwantedCharaters, and every exporter ends in EmailReport or
' OpenFile; lstFilePaths is shared by all calls and replaced on each ar* export.
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Net.Mail
Imports CrystalDecisions.Shared
Imports System.IO
Imports GrapeCity.ActiveReports.Export.Pdf.Section
Imports GrapeCity.ActiveReports.Export.Excel.Section
Imports GrapeCity.ActiveReports.Export.Word.Section
Imports GrapeCity.ActiveReports
Imports DevExpress.Pdf

Public Class clExportReports

#Region " Helper Methods "

    Private Shared lstFilePaths As List(Of String)

    Public Shared Function GetDirectoryPath() As String
        Return Path.GetTempPath
    End Function

    ''' <summary>
    ''' Any failure is passed on to the caller. If it happens after the move, the report
    ''' exists only under the " Tmp" name and no longer at strFilePath.
    ''' </summary>
    Friend Shared Sub EncryptPDF(ByVal strFilePath As String)
        Try

            Dim strUserPass As String = "<PDF_USER_PASSWORD>"
            Dim strFileName As String = ""
            Dim strFilePathToPDF As String = ""

            Dim fiRenameFile As FileInfo = New FileInfo(strFilePath)
            ' Example: "C:\Temp\Sales_1.pdf" becomes "Sales_1 Tmp.pdf" in the same folder. The
            ' original is moved aside so the processor reads the moved file while SaveDocument
            ' writes the encrypted result back under the original path.
            strFileName = fiRenameFile.Name.Replace(fiRenameFile.Extension, "")
            strFileName = strFileName + " Tmp" + fiRenameFile.Extension
            strFilePathToPDF = Path.Combine(fiRenameFile.DirectoryName, strFileName)
            fiRenameFile.MoveTo(strFilePathToPDF)
            fiRenameFile = Nothing

            Using processor As New DevExpress.Pdf.PdfDocumentProcessor()
                processor.LoadDocument(strFilePathToPDF)

                '' Configure encryption options.
                Dim encrypt As New PdfEncryptionOptions()
                encrypt.PrintingPermissions = PdfDocumentPrintingPermissions.Allowed
                encrypt.DataExtractionPermissions = PdfDocumentDataExtractionPermissions.NotAllowed
                encrypt.ModificationPermissions = PdfDocumentModificationPermissions.DocumentAssembling
                encrypt.InteractivityPermissions = CType(2, PdfDocumentInteractivityPermissions)

                '' Specify the owner password. 
                encrypt.OwnerPasswordString = Nothing

                '' Specify the user password.
                encrypt.UserPasswordString = strUserPass

                '' Set the encryption key length and algorithm.
                encrypt.Algorithm = CType(2, PdfEncryptionAlgorithm)
                '' Save the encrypted PDF
                processor.SaveDocument(strFilePath, New PdfSaveOptions() With {.EncryptionOptions = encrypt})
            End Using

            ' The unencrypted Tmp file is removed only after the encrypted save succeeded; an
            ' earlier exception skips this step.
            If File.Exists(strFilePathToPDF) Then
                File.Delete(strFilePathToPDF)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region " Export To Word "

    Public Shared Sub arSectionExportToWord(ByVal strFileName As String, _
    ByVal report As Object, Optional ByVal blnEmail As Boolean = False, _
    Optional ByVal PathsToFilesToAttach As List(Of String) = Nothing, Optional ByVal strSubject As String = "")

        lstFilePaths = New List(Of String)

        'Get the folder
        Dim strFilePath As String = Path.Combine(GetDirectoryPath(), ReplaceUnwantedCharaters(strFileName) + "_" + String.Format("{0:yyyyMMddHHmmss}", DateTime.Now) + ".doc")

        ' When emailing, the shared list becomes the caller's list, which may be Nothing;
        ' otherwise it is a fresh empty list.
        If blnEmail Then
            lstFilePaths = PathsToFilesToAttach
        Else
            lstFilePaths.Clear()
        End If

        'Exporting..

        Try

            ' RtfExport writes RTF content, saved here under a .doc name.
            Dim xe As New GrapeCity.ActiveReports.Export.Word.Section.RtfExport
            xe.Export(report, strFilePath)

        Catch ex As Exception
            Throw
        End Try

        ' The subject defaults to the raw name given by the caller, not the sanitized file name.
        If strSubject = "" Then
            strSubject = strFileName
        End If

        If blnEmail = True Then
            EmailReport(strSubject, strFilePath)
        Else
            OpenFile(strFilePath)
        End If

    End Sub

#End Region

#Region " Export To Excel "

    Public Shared Sub arSectionExportToExcel(ByVal strFileName As String, _
    ByVal report As Object, Optional ByVal blnEmail As Boolean = False, _
    Optional ByVal PathsToFilesToAttach As List(Of String) = Nothing, Optional ByVal strSubject As String = "")

        lstFilePaths = New List(Of String)

        'Get the folder
        Dim strFilePath As String = Path.Combine(GetDirectoryPath(), ReplaceUnwantedCharaters(strFileName) + "_" + String.Format("{0:yyyyMMddHHmmss}", DateTime.Now) + ".xls")

        If blnEmail Then
            lstFilePaths = PathsToFilesToAttach
        Else
            lstFilePaths.Clear()
        End If

        'Exporting..
        Try

            Dim xe As New GrapeCity.ActiveReports.Export.Excel.Section.XlsExport

            ' These layout options shape the sheet and must be set before Export to take effect.
            xe.UseCellMerging = False
            xe.AutoRowHeight = True
            xe.FileFormat = CType(2, GrapeCity.ActiveReports.Export.Excel.Section.FileFormat)
            xe.RemoveVerticalSpace = True
            xe.DisplayGridLines = False

            xe.Export(report, strFilePath)
        Catch ex As Exception
            Throw
        End Try

        If strSubject = "" Then
            strSubject = strFileName
        End If

        If blnEmail = True Then
            EmailReport(strSubject, strFilePath)
        Else
            OpenFile(strFilePath)
        End If

    End Sub

#End Region

#Region " Export To PDF "

    Public Shared Sub arSectionExportToPDF(ByVal strFileName As String, _
    ByVal report As Object, Optional ByVal blnEmail As Boolean = False, _
    Optional ByVal PathsToFilesToAttach As List(Of String) = Nothing, Optional ByVal strSubject As String = "")

        lstFilePaths = New List(Of String)

        'Get the folder
        Dim strFilePath As String = Path.Combine(GetDirectoryPath(), ReplaceUnwantedCharaters(strFileName) + "_" + String.Format("{0:yyyyMMddHHmmss}", DateTime.Now) + ".pdf")

        If blnEmail Then
            lstFilePaths = PathsToFilesToAttach
        Else
            lstFilePaths.Clear()
        End If

        'Exporting..
        Try
            Dim xe As New GrapeCity.ActiveReports.Export.Pdf.Section.PdfExport

            ' Any export error is rethrown to the caller, so nothing is encrypted, mailed or
            ' opened.
            xe.Export(report, strFilePath)
        Catch ex As Exception
            Throw
        End Try

        If strSubject = "" Then
            strSubject = strFileName
        End If

        'Encrypt PDF
        EncryptPDF(strFilePath)

        If blnEmail = True Then
            EmailReport(strSubject, strFilePath)
        Else
            OpenFile(strFilePath)
        End If

    End Sub

    Public Shared Sub ExportToPDF(ByVal strFileName As String, ByVal reportSource As Object, Optional ByVal blnEmail As Boolean = False)
        'Get the folder
        Dim strFilePath As String = Path.Combine(System.Environment.GetFolderPath(Environment.SpecialFolder.InternetCache), ReplaceUnwantedCharaters(strFileName) & ".pdf")
        'Export
        CType(reportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument).ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, strFilePath)
        If blnEmail Then
            EmailReport(strFileName, strFilePath)
        Else
            OpenFile(strFilePath)
        End If
    End Sub

#End Region

#Region " Export To Excel "

    ''' <summary>
    ''' Same flow as ExportToPDF with the Excel format: a fixed file name in the Internet cache
    ''' folder, then mail or open.
    ''' </summary>
    Public Shared Sub ExportToExcel(ByVal strFileName As String, ByVal report As CrystalDecisions.CrystalReports.Engine.ReportDocument, Optional ByVal blnEmail As Boolean = False)
        'Get the folder
        Dim strFilePath As String = Path.Combine(System.Environment.GetFolderPath(Environment.SpecialFolder.InternetCache),
                    ReplaceUnwantedCharaters(strFileName) & ".xls")
        'Export
        report.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.Excel, strFilePath)
        If blnEmail Then
            EmailReport(strFileName, strFilePath)
        Else
            OpenFile(strFilePath)
        End If
    End Sub

#End Region

#Region " Export To Word "

    Public Shared Sub ExportToWord(ByVal strFileName As String, ByVal report As CrystalDecisions.CrystalReports.Engine.ReportDocument, Optional ByVal blnEmail As Boolean = False)
        'Get the folder
        Dim strFilePath As String = Path.Combine(System.Environment.GetFolderPath(Environment.SpecialFolder.InternetCache),
                    ReplaceUnwantedCharaters(strFileName) & ".doc")
        'Export
        report.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.WordForWindows, strFilePath)
        If blnEmail Then
            EmailReport(strFileName, strFilePath)
        Else
            OpenFile(strFilePath)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Mails only if the export produced the file. Any failure, including one inside clEmail, is
    ''' swallowed, so the caller sees no error.
    ''' </summary>
    Private Shared Sub EmailReport(ByVal strSubject As String, ByVal strFilePath As String)
        Try
            Dim email As New clEmail

            If File.Exists(strFilePath) Then
                email.SendMail(strSubject, strFilePath)
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Shared Sub OpenFile(ByVal strFilePath As String)
        ' UseShellExecute lets the operating system open the document with the application
        ' registered for its extension; a document path cannot be started directly as a process.
        Process.Start(New ProcessStartInfo With {.UseShellExecute = True, .FileName = strFilePath})
    End Sub

    Private Shared Function ReplaceUnwantedCharaters(ByVal originalPath As String) As String
        Dim newPath As String
        ' A backslash turns into an underscore and the other listed characters are dropped:
        ' "Q1/Q2: A|B" gives "Q1Q2 AB".
        newPath = originalPath.Replace("\", "_")
        newPath = newPath.Replace("/", "")
        newPath = newPath.Replace("/", "")
        newPath = newPath.Replace(":", "")
        newPath = newPath.Replace("?", "")
        newPath = newPath.Replace("""", "")
        newPath = newPath.Replace("<", "")
        newPath = newPath.Replace(">", "")
        newPath = newPath.Replace("|", "")
        Return newPath
    End Function

End Class
