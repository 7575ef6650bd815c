' Shows a report in Viewer1 and lets the user email or export it as PDF, Excel or Word through the
' shared clExportReports routines. Every menu handler builds the same title from the current
' company name and this form's caption, then passes it with the viewer's document. Each Email item
' differs from its matching Export item only in the third argument, which is True for Email and
' False for Export. The Home button restores and raises the main form.
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptBankManagerBatch
#Region "Form Handlers"

    ''' <summary>
    ''' Empty handler, so nothing is prepared when the form loads.
    ''' </summary>
    Private Sub frmRptBankManagerBatch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

#Region "Bring to Front"
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        ' Restoring first matters because BringToFront does not restore a minimized window; a
        ' maximized main form is left maximized.
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()
    End Sub

#End Region

    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click

        ' Title example: a company name of "Co" and a caption of "Batch" give "Co - Batch".
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click

        ' The Excel routine takes one more positional argument than the PDF and Word ones, so the
        ' empty strings and False values here are not in the same order.
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click

        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click

        ' Same call as tsmEmail_PDF_Click except for False as the third argument.
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click

        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click

        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub
#End Region

End Class
End Namespace
