' Hosts a Crystal Reports viewer for a report document supplied by the caller, and lets the user
' print it or export or email it as PDF, Excel or Word. Every export and email handler builds a
' base name from the current company name plus either strDocNumber or the form caption, then hands
' it and the viewer's report source to clExportReports. Email handlers also pass the attachment
' list, subject, account number and encryption settings, which the caller sets in the Friend
' fields before the user clicks. Printing and emailing are recorded in IsPrinted and IsEmailed.
' Closing the form closes the document and disposes the viewer.
Imports CrystalDecisions.CrystalReports.Engine
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Public Class frmCrystalViewerCR

    ''' <summary>
    ''' Document this form closes on exit; exports read the viewer's ReportSource instead.
    ''' </summary>
    Private cReport As ReportDocument

    ''' <summary>
    ''' When True, names use strDocNumber instead of the caption, and blnReverseFileName then
    ''' chooses the order.
    ''' </summary>
    Friend blnChangeSubjectDocNum As Boolean = False
    Friend blnReverseFileName As Boolean = False
    Friend strDocNumber As String = ""
    Friend strSubject As String = ""
    Friend straccNumber As String = ""
    ''' <summary>
    ''' Starts empty, so email handlers receive an empty list rather than Nothing when the caller
    ''' gives no attachments.
    ''' </summary>
    Private lstFilePaths As New List(Of String)
    ''' <summary>
    ''' These two settings reach only the email handlers; plain exports always send False and
    ''' EnumPasswordType.None.
    ''' </summary>
    Friend IsEncryptFile As Boolean = False
    Friend PasswordModule As clExportReports.EnumPasswordType = clExportReports.EnumPasswordType.None
    Friend IsPrinted As Boolean = False
    Friend IsEmailed As Boolean = False

    ''' <summary>
    ''' The form takes over closing ReportDocToClose; a Nothing attachment list leaves the empty
    ''' default in place.
    ''' </summary>
    Public Sub New(ByRef ReportDocToClose As ReportDocument,
                   Optional ByVal PathsToFilesToAttach As List(Of String) = Nothing)
        Me.InitializeComponent()

        Me.cReport = ReportDocToClose

        ' The caller's list object is shared, not copied, so items the caller adds later still
        ' appear in emails.
        If IsNothing(PathsToFilesToAttach) = False Then lstFilePaths = PathsToFilesToAttach
    End Sub

    Private Sub frmPriceLists_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            ' The document is closed only if one was given, then the viewer is disposed.
            If IsNothing(Me.cReport) = False Then Me.cReport.Close()

            Me.cvrReportView.Dispose()

            ' Pending finalizers run before a forced collection; any exception in this cleanup is
            ' swallowed so closing is never blocked.
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    Private Sub frmCrystalViewer2_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Me.tslCoName.Text = Settings.mSysVariables.PL_CurrentCompanyName
        With Me.cvrReportView
            Try
                .ShowLogo = False
                ' The viewer's own print button is hidden so that printing goes through btnPrint,
                ' which sets IsPrinted.
                .ShowPrintButton = False

                ' Only ToolStrips that are direct children of the viewer are recoloured; errors
                ' here are ignored and loading continues.
                For Each Ctrl As System.Windows.Forms.Control In Me.cvrReportView.Controls
                    If TypeOf Ctrl Is ToolStrip Then
                        Ctrl.BackColor = Color.FromArgb(207, 219, 224)
                    End If
                Next
            Catch
            End Try
        End With
    End Sub

    Private Sub btnHome_Click(sender As System.Object, e As System.EventArgs) Handles btnHome.Click
        'Bring Home Form To Front
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()
    End Sub

    Private Sub tsmEmail_PDF_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_PDF.Click
        Dim strTemp As String = ""

        ' Example with company name "CompanyName" and strDocNumber "123": reversed gives "123
        ' CompanyName", otherwise "CompanyName 123"; with the flag off it is "CompanyName - " plus
        ' the caption.
        If Me.blnChangeSubjectDocNum = True Then
            If Me.blnReverseFileName = True Then
                strTemp = String.Format("{1} {0}", Settings.mSysVariables.PL_CurrentCompanyName, strDocNumber)
            Else
                strTemp = String.Format("{0} {1}", Settings.mSysVariables.PL_CurrentCompanyName, strDocNumber)
            End If
        Else
            strTemp = String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text)
        End If

        ' True selects the email path in clExportReports, along with the attachments, subject,
        ' account number and encryption settings.
        clExportReports.ExportToPDF(strTemp, Me.cvrReportView.ReportSource, True, lstFilePaths, strSubject, straccNumber, IsEncryptFile, PasswordModule)

        ' Set once the export call returns without throwing; it does not confirm that a message
        ' was actually sent.
        Me.IsEmailed = True
    End Sub

    Private Sub tsmEmail_Excel_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_Excel.Click
        Dim strTemp As String = ""

        ' Same naming rule as the PDF email handler.
        If Me.blnChangeSubjectDocNum = True Then
            If Me.blnReverseFileName = True Then
                strTemp = String.Format("{1} {0}", Settings.mSysVariables.PL_CurrentCompanyName, strDocNumber)
            Else
                strTemp = String.Format("{0} {1}", Settings.mSysVariables.PL_CurrentCompanyName, strDocNumber)
            End If
        Else
            strTemp = String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text)
        End If

        ' Email path for Excel, with the same extra arguments as PDF.
        clExportReports.ExportToExcel(strTemp, Me.cvrReportView.ReportSource, True, lstFilePaths, strSubject, straccNumber, IsEncryptFile, PasswordModule)

        Me.IsEmailed = True
    End Sub

    Private Sub tsmEmail_Word_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_Word.Click
        Dim strTemp As String = ""

        ' Same naming rule as the other handlers.
        If Me.blnChangeSubjectDocNum = True Then
            If Me.blnReverseFileName = True Then
                strTemp = String.Format("{1} {0}", Settings.mSysVariables.PL_CurrentCompanyName, strDocNumber)
            Else
                strTemp = String.Format("{0} {1}", Settings.mSysVariables.PL_CurrentCompanyName, strDocNumber)
            End If
        Else
            strTemp = String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text)
        End If

        ' Email path for Word; IsEmailed is then set just as for PDF and Excel.
        clExportReports.ExportToWord(strTemp, Me.cvrReportView.ReportSource, True, lstFilePaths, strSubject, straccNumber, IsEncryptFile, PasswordModule)

        Me.IsEmailed = True
    End Sub

    Private Sub tsmExport_PDF_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_PDF.Click
        Dim strTemp As String = ""

        ' Same naming rule as the email handlers, so an exported file and an emailed one get the
        ' same base name.
        If Me.blnChangeSubjectDocNum = True Then
            If Me.blnReverseFileName = True Then
                strTemp = String.Format("{1} {0}", Settings.mSysVariables.PL_CurrentCompanyName, strDocNumber)
            Else
                strTemp = String.Format("{0} {1}", Settings.mSysVariables.PL_CurrentCompanyName, strDocNumber)
            End If
        Else
            strTemp = String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text)
        End If

        ' Export only: no attachments, subject, account number or encryption, and IsEmailed stays
        ' unchanged.
        clExportReports.ExportToPDF(strTemp, Me.cvrReportView.ReportSource, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_Excel.Click
        Dim strTemp As String = ""

        ' Same naming rule as the other handlers.
        If Me.blnChangeSubjectDocNum = True Then
            If Me.blnReverseFileName = True Then
                strTemp = String.Format("{1} {0}", Settings.mSysVariables.PL_CurrentCompanyName, strDocNumber)
            Else
                strTemp = String.Format("{0} {1}", Settings.mSysVariables.PL_CurrentCompanyName, strDocNumber)
            End If
        Else
            strTemp = String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text)
        End If

        ' Export-only Excel call with the same fixed empty arguments as the PDF export.
        clExportReports.ExportToExcel(strTemp, Me.cvrReportView.ReportSource, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_Word.Click
        Dim strTemp As String = ""

        ' Same naming rule as the other handlers.
        If Me.blnChangeSubjectDocNum = True Then
            If Me.blnReverseFileName = True Then
                strTemp = String.Format("{1} {0}", Settings.mSysVariables.PL_CurrentCompanyName, strDocNumber)
            Else
                strTemp = String.Format("{0} {1}", Settings.mSysVariables.PL_CurrentCompanyName, strDocNumber)
            End If
        Else
            strTemp = String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text)
        End If

        ' Export-only Word call; IsEmailed is not touched.
        clExportReports.ExportToWord(strTemp, Me.cvrReportView.ReportSource, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub btnPrint_Click(sender As System.Object, e As System.EventArgs) Handles btnPrint.Click
        ' IsPrinted is set after PrintReport returns, whether or not the user went on to print.
        Me.cvrReportView.PrintReport()
        Me.IsPrinted = True
    End Sub

End Class
End Namespace
