Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Shows an ActiveReports document that a list or setup screen built (callers load it into
''' Viewer1 and set the caption), with print, export and email. The screen that made the report
''' stays in objUserControl: Redo shows it again when it is a form, and closing the viewer closes
''' it. strReportFilterName names the exported files.
''' </summary>
Public Class frmCrystalViewer

    Public strReportFilterName As String
    Public objUserControl As Object
    ''' <summary>Set once the report went to the printer / out by email, for the caller to read after the viewer closes.</summary>
    Friend IsPrinted As Boolean = False
    Friend IsEmailed As Boolean = False

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        CenterToScreen()
    End Sub

    ''' <summary>Redo is offered only when the screen that made the report can be shown again.</summary>
    Private Sub frmCrystalViewer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        btnRedo.Visible = TypeOf objUserControl Is Form
    End Sub

    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim setupForm As Form = TryCast(objUserControl, Form)
        If setupForm Is Nothing Then Exit Sub
        ' The setup form builds and shows a new viewer; this one is done.
        objUserControl = Nothing
        setupForm.Show()
        Me.Close()
    End Sub

    Private Sub frmCrystalViewer_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Dim setupForm As Form = TryCast(objUserControl, Form)
        If setupForm IsNot Nothing AndAlso Not setupForm.IsDisposed Then setupForm.Close()
    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        With mSystemVariables.MainForm
            If .WindowState = FormWindowState.Minimized Then .WindowState = FormWindowState.Normal
            .BringToFront()
        End With
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If Viewer1.Document Is Nothing Then Exit Sub
        If Viewer1.Document.Print(True, True, False) Then IsPrinted = True
    End Sub

    ''' <summary>File and mail title: the company name and the report's name, such as "Company - Vendors List".</summary>
    Private Function ReportTitle() As String
        Return String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, If(String.IsNullOrEmpty(strReportFilterName), Me.Text, strReportFilterName))
    End Function

    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.arSectionExportToPDF(ReportTitle(), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
        IsEmailed = True
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.arSectionExportToExcel(ReportTitle(), Viewer1.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        IsEmailed = True
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(ReportTitle(), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
        IsEmailed = True
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(ReportTitle(), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.arSectionExportToExcel(ReportTitle(), Viewer1.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(ReportTitle(), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
End Class
End Namespace
