' Shows a serial and lot tracking report in an ActiveReports viewer, with a toolbar to rerun it
' through a setup dialog, bring the main window forward, and export or email the report as PDF,
' Word or Excel. RefreshForm builds the report when the form loads and again after each accepted
' setup dialog. PDF and Word output is taken straight from the viewer's document. Excel output
' comes from separate export report objects that LoadReportToExport fills from a data set picked
' by exportIsItem. Once a setup dialog has been accepted it is kept, so later reruns reopen it
' with the earlier choices.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.SectionReportModel
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Partial Class frmRptSerialNumberTracking
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Base disposal sits in Finally so it still runs if disposing the component list
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptSerialNumberTracking))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnRedo = New System.Windows.Forms.ToolStripButton()
        Me.btnHome = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbExport = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsmExport_PDF = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmExport_Excel = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmExport_Word = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbEmail = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsmEmail_PDF = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmEmail_Excel = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmEmail_Word = New System.Windows.Forms.ToolStripMenuItem()
        Me.Viewer1 = New GrapeCity.ActiveReports.Viewer.Win.Viewer()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnRedo, Me.btnHome, Me.ToolStripSeparator2, Me.tsbExport, Me.tsbEmail})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1204, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnRedo
        '
        Me.btnRedo.Image = My.Resources.Resources.Refresh
        Me.btnRedo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRedo.Name = "btnRedo"
        Me.btnRedo.Size = New System.Drawing.Size(92, 22)
        Me.btnRedo.Text = "Redo Report"
        '
        'btnHome
        '
        Me.btnHome.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnHome.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHome.Image = My.Resources.Resources.Home
        Me.btnHome.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHome.Name = "btnHome"
        Me.btnHome.Size = New System.Drawing.Size(23, 22)
        Me.btnHome.Text = "Bring Home Window to Front"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tsbExport
        '
        Me.tsbExport.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbExport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmExport_PDF, Me.tsmExport_Excel, Me.tsmExport_Word})
        Me.tsbExport.Image = My.Resources.Resources.Export
        Me.tsbExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbExport.Name = "tsbExport"
        Me.tsbExport.Size = New System.Drawing.Size(84, 22)
        Me.tsbExport.Text = "Export as"
        '
        'tsmExport_PDF
        '
        Me.tsmExport_PDF.Image = My.Resources.Resources.Adobe_Reader_8_icon
        Me.tsmExport_PDF.Name = "tsmExport_PDF"
        Me.tsmExport_PDF.Size = New System.Drawing.Size(103, 22)
        Me.tsmExport_PDF.Text = "PDF"
        '
        'tsmExport_Excel
        '
        Me.tsmExport_Excel.Image = My.Resources.Resources.Excel_icon
        Me.tsmExport_Excel.Name = "tsmExport_Excel"
        Me.tsmExport_Excel.Size = New System.Drawing.Size(103, 22)
        Me.tsmExport_Excel.Text = "Excel"
        '
        'tsmExport_Word
        '
        Me.tsmExport_Word.Image = My.Resources.Resources.ms_word_2
        Me.tsmExport_Word.Name = "tsmExport_Word"
        Me.tsmExport_Word.Size = New System.Drawing.Size(103, 22)
        Me.tsmExport_Word.Text = "Word"
        '
        'tsbEmail
        '
        Me.tsbEmail.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbEmail.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmEmail_PDF, Me.tsmEmail_Excel, Me.tsmEmail_Word})
        Me.tsbEmail.Image = My.Resources.Resources.Email
        Me.tsbEmail.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEmail.Name = "tsbEmail"
        Me.tsbEmail.Size = New System.Drawing.Size(79, 22)
        Me.tsbEmail.Text = "Email as"
        '
        'tsmEmail_PDF
        '
        Me.tsmEmail_PDF.Image = My.Resources.Resources.Adobe_Reader_8_icon
        Me.tsmEmail_PDF.Name = "tsmEmail_PDF"
        Me.tsmEmail_PDF.Size = New System.Drawing.Size(103, 22)
        Me.tsmEmail_PDF.Text = "PDF"
        '
        'tsmEmail_Excel
        '
        Me.tsmEmail_Excel.Image = My.Resources.Resources.Excel_icon
        Me.tsmEmail_Excel.Name = "tsmEmail_Excel"
        Me.tsmEmail_Excel.Size = New System.Drawing.Size(103, 22)
        Me.tsmEmail_Excel.Text = "Excel"
        '
        'tsmEmail_Word
        '
        Me.tsmEmail_Word.Image = My.Resources.Resources.ms_word_2
        Me.tsmEmail_Word.Name = "tsmEmail_Word"
        Me.tsmEmail_Word.Size = New System.Drawing.Size(103, 22)
        Me.tsmEmail_Word.Text = "Word"
        '
        'Viewer1
        '
        Me.Viewer1.CurrentPage = 0
        Me.Viewer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Viewer1.GalleyMode = False
        Me.Viewer1.Location = New System.Drawing.Point(0, 25)
        Me.Viewer1.Name = "Viewer1"
        Me.Viewer1.PreviewPages = 0
        Me.Viewer1.Sidebar.ParametersPanel.ContextMenu = Nothing
        Me.Viewer1.Sidebar.ParametersPanel.Width = 200
        Me.Viewer1.Sidebar.SearchPanel.ContextMenu = Nothing
        Me.Viewer1.Sidebar.SearchPanel.Width = 200
        Me.Viewer1.Sidebar.ThumbnailsPanel.ContextMenu = Nothing
        Me.Viewer1.Sidebar.ThumbnailsPanel.Width = 200
        Me.Viewer1.Sidebar.TocPanel.ContextMenu = Nothing
        Me.Viewer1.Sidebar.TocPanel.Width = 200
        Me.Viewer1.Sidebar.Width = 200
        Me.Viewer1.Size = New System.Drawing.Size(1204, 537)
        Me.Viewer1.TabIndex = 1
        '
        'frmRptSerialNumberTracking
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1204, 562)
        Me.Controls.Add(Me.Viewer1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmRptSerialNumberTracking"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Serial / Lot Item Tracking"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnRedo As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHome As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbExport As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tsmExport_PDF As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmExport_Excel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmExport_Word As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbEmail As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tsmEmail_PDF As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmEmail_Excel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmEmail_Word As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Viewer1 As GrapeCity.ActiveReports.Viewer.Win.Viewer

    ''' <summary>
    ''' Set only after the setup dialog returns OK, so a dialog that was cancelled before any
    ''' success is never kept.
    ''' </summary>
    Private OptionsForm As frmRptSerialNumberTrackingSetup
    ''' <summary>
    ''' The report objects shown on screen; they are cleared when the form closes and before each
    ''' rerun.
    ''' </summary>
    Private aReportItem As arSerialNumberTrackingItemNew
    Private aReportSN As arSerialNumberTrackingSN
    ''' <summary>
    ''' Separate instances used only for Excel output, so exporting does not change the report shown
    ''' in the viewer.
    ''' </summary>
    Private aReportItemExport As arSerialNumberTrackingItemNew
    Private aReportSNExport As arSerialNumberTrackingSN
    ''' <summary>
    ''' When True, the Excel handlers use dsLotTracking with aReportItemExport; when False, they use
    ''' myDataSet with aReportSNExport.
    ''' </summary>
    Private exportIsItem As Boolean = False

    Private Sub frmRptSerialNumberTracking_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Recolors the viewer's own toolbars to match the form. Any error is swallowed so the
            ' report still loads.
            For Each ctrl As Control In Me.Viewer1.Controls
                If TypeOf ctrl Is ToolStrip Then
                    ctrl.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(224, Byte), Integer))
                End If
            Next
        Catch
        End Try

        RefreshForm()

    End Sub

    Private Sub frmRptSerialNumberTracking_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Only the references are dropped; the report objects are not disposed here.
            If aReportItem IsNot Nothing Then
                aReportItem = Nothing
            End If
            If aReportSN IsNot Nothing Then
                aReportSN = Nothing
            End If

            ' Disposes the viewer, then forces a collection to release report memory. Errors are
            ' ignored so they do not stop the form from closing.
            Me.Viewer1.Dispose()
            System.GC.WaitForPendingFinalizers()
            System.GC.Collect()
        Catch
        End Try
    End Sub

    Private Sub btnHome_Click(sender As Object, e As EventArgs) Handles btnHome.Click
        ' A minimized main form is restored first, because BringToFront alone would leave it
        ' minimized.
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If
        mSystemVariables.MainForm.BringToFront()

    End Sub

    Private Sub btnRedo_Click(sender As Object, e As EventArgs) Handles btnRedo.Click
        Dim frm As frmRptSerialNumberTrackingSetup
        ' The first rerun creates a new setup dialog; after that, the accepted dialog is reused.
        If OptionsForm Is Nothing Then
            frm = New frmRptSerialNumberTrackingSetup
        Else
            frm = OptionsForm
        End If

        ' The dialog is modal and owned by this form, so the report cannot be used while it is
        ' open.
        If frm.ShowDialog(Me) = DialogResult.OK Then
            Try
                If aReportItem IsNot Nothing Then
                    aReportItem = Nothing
                End If
                If aReportSN IsNot Nothing Then
                    aReportSN = Nothing
                End If

                System.GC.WaitForPendingFinalizers()
                System.GC.Collect()
            Catch
            End Try
            Me.OptionsForm = frm
            RefreshForm()
        Else
            ' On cancel, this closes the report window if no setup was ever accepted or the viewer
            ' has no pages. For example, cancelling the very first setup leaves nothing to show,
            ' so the form closes.
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then Me.Close()
        End If
    End Sub

    Private Sub tsmEmail_PDF_Click(sender As Object, e As EventArgs) Handles tsmEmail_PDF.Click
        ' True selects the email path; the matching export handler passes False with otherwise the
        ' same arguments. The title is the company name and the caption, such as "Company - Serial
        ' / Lot Item Tracking".
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmEmail_Excel_Click(sender As Object, e As EventArgs) Handles tsmEmail_Excel.Click
        ' Excel is built from a separate export report over the stored data set, not from the
        ' viewer's document. exportIsItem, the layout RefreshForm last loaded, picks both the
        ' data set and the report object, so the two If blocks must stay in step.
        If exportIsItem Then
            LoadReportToExport(dsLotTracking)
        Else
            LoadReportToExport(myDataSet)
        End If

        Dim sReport As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)

        If exportIsItem Then
            clExportReports.arSectionExportToExcel(sReport, aReportItemExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        Else
            clExportReports.arSectionExportToExcel(sReport, aReportSNExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If

    End Sub

    ''' <summary>
    ''' Word output, like PDF, is taken from the pages already rendered in the viewer.
    ''' </summary>
    Private Sub tsmEmail_Word_Click(sender As Object, e As EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmExport_PDF_Click(sender As Object, e As EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    ''' <summary>
    ''' Same steps as the Excel email handler, but False saves the file instead of emailing it.
    ''' </summary>
    Private Sub tsmExport_Excel_Click(sender As Object, e As EventArgs) Handles tsmExport_Excel.Click
        If exportIsItem Then
            LoadReportToExport(dsLotTracking)
        Else
            LoadReportToExport(myDataSet)
        End If

        Dim sReport As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)

        If exportIsItem Then
            clExportReports.arSectionExportToExcel(sReport, aReportItemExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        Else
            clExportReports.arSectionExportToExcel(sReport, aReportSNExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If

    End Sub

    ''' <summary>
    ''' Saves the viewer's current document to Word; the True/False flag is the only difference from
    ''' the email version.
    ''' </summary>
    Private Sub tsmExport_Word_Click(sender As Object, e As EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

End Class
End Namespace
