' Displays customer statement reports as Crystal report documents, each hosted in a tab page of
' tcCrystal with its ReportDocument kept in that page's Tag. On load the form titles itself with
' the configured customer label and calls RefreshForm, closing itself if no tab page results. The
' Redo button shows the setup dialog again; on OK it closes and disposes every existing page's
' report and controls, keeps the dialog in OptionsForm, and rebuilds through RefreshFormHP or
' RefreshForm depending on optHP. Closing the form runs the same teardown so report resources are
' released.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Palladium.Common
Imports Palladium.Common.PartyService
Imports Palladium.DAL
Imports Palladium.ViewModels
Imports PallEnt = Palladium.Entities
Imports PalServText = NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmRptCustStatements
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptCustStatements))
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
        Me.fbdFolders = New System.Windows.Forms.FolderBrowserDialog()
        Me.tcCrystal = New System.Windows.Forms.TabControl()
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
        Me.ToolStrip1.Size = New System.Drawing.Size(1072, 25)
        Me.ToolStrip1.TabIndex = 7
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
        Me.tsbExport.Size = New System.Drawing.Size(83, 22)
        Me.tsbExport.Text = "Export as"
        '
        'tsmExport_PDF
        '
        Me.tsmExport_PDF.Image = My.Resources.Resources.Adobe_Reader_8_icon
        Me.tsmExport_PDF.Name = "tsmExport_PDF"
        Me.tsmExport_PDF.Size = New System.Drawing.Size(152, 22)
        Me.tsmExport_PDF.Text = "PDF"
        '
        'tsmExport_Excel
        '
        Me.tsmExport_Excel.Image = My.Resources.Resources.Excel_icon
        Me.tsmExport_Excel.Name = "tsmExport_Excel"
        Me.tsmExport_Excel.Size = New System.Drawing.Size(152, 22)
        Me.tsmExport_Excel.Text = "Excel"
        '
        'tsmExport_Word
        '
        Me.tsmExport_Word.Image = My.Resources.Resources.ms_word_2
        Me.tsmExport_Word.Name = "tsmExport_Word"
        Me.tsmExport_Word.Size = New System.Drawing.Size(152, 22)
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
        'tcCrystal
        '
        Me.tcCrystal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcCrystal.Location = New System.Drawing.Point(0, 25)
        Me.tcCrystal.Name = "tcCrystal"
        Me.tcCrystal.SelectedIndex = 0
        Me.tcCrystal.Size = New System.Drawing.Size(1072, 556)
        Me.tcCrystal.TabIndex = 10
        '
        'frmRptCustStatements
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1072, 581)
        Me.Controls.Add(Me.tcCrystal)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmRptCustStatements"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "#Cust# Statements"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents btnRedo As ToolStripButton
    Friend WithEvents btnHome As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents tsbExport As ToolStripDropDownButton
    Friend WithEvents tsmExport_PDF As ToolStripMenuItem
    Friend WithEvents tsmExport_Excel As ToolStripMenuItem
    Friend WithEvents tsmExport_Word As ToolStripMenuItem
    Friend WithEvents tsbEmail As ToolStripDropDownButton
    Friend WithEvents tsmEmail_PDF As ToolStripMenuItem
    Friend WithEvents tsmEmail_Excel As ToolStripMenuItem
    Friend WithEvents tsmEmail_Word As ToolStripMenuItem
    Friend WithEvents fbdFolders As FolderBrowserDialog
    Friend WithEvents tcCrystal As TabControl

    ''' <summary>
    ''' Setup dialog kept after the first OK, so a later Redo reopens it with the previous choices;
    ''' it stays Nothing until then.
    ''' </summary>
    Private OptionsForm As frmRptCustStatementsSetup
    Private cReport As ReportDocument
    Private aDataSet() As dsCustStatements 'Dataset
    Private aDataSetBBF() As dsCustStatBBF 'Dataset

    Private intCounter As Integer
    Private paymentPlan As clPaymentPlan
    Private strCurrency As String = String.Empty
    Private strEmail As String = String.Empty
    Private strVATNo As String = String.Empty
    Private strINVFormDocName As String = String.Empty
    ''' <summary>
    ''' Data access object built once per form from the current connection string held in the shared
    ''' settings.
    ''' </summary>
    Private dal As New Global.Palladium.DAL.DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        CenterToScreen()  ' set form position
    End Sub

    Private Sub frm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        Try
            ' Each tab page's Tag is expected to hold its ReportDocument; TryCast yields Nothing
            ' for any other Tag, and the null-conditional calls then skip it.
            For Each tp As TabPage In tcCrystal.TabPages
                ' obtaining tab-page report
                Dim crRpt = TryCast(tp.Tag, ReportDocument)
                ' closing and disposing report
                crRpt?.Close()
                crRpt?.Dispose()

                ' disposing controls
                For Each ctrl As Control In tp.Controls
                    ctrl.Dispose()
                Next

                tp.Dispose()
            Next

            ' re-assigning GC
            GC.Collect()
            ' Forces a collection and waits for finalizers, so the objects released above are
            ' finalized now rather than at some later collection.
            GC.WaitForPendingFinalizers()
        Catch
        End Try
    End Sub

    Private Sub btnHome_Click(sender As Object, e As EventArgs) Handles btnHome.Click
        ' Restores the main window first if it is minimized, because BringToFront alone does not
        ' un-minimize it.
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If

        mSystemVariables.MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(sender As Object, e As EventArgs) Handles btnRedo.Click
        Dim frmTemp As frmRptCustStatementsSetup
        ' Inform reportSetup instance
        If OptionsForm Is Nothing Then
            frmTemp = New frmRptCustStatementsSetup
        Else
            frmTemp = OptionsForm
        End If

        ' opting not to refresh report
        If (frmTemp.ShowDialog(Me)) <> Windows.Forms.DialogResult.OK Then
            ' tab-page count check
            If OptionsForm Is Nothing OrElse tcCrystal.TabPages.Count = 0 Then Me.Close()
            ' On cancel the form closes if no OK has ever been given or no report pages remain;
            ' otherwise the current reports stay shown.
            Exit Sub
        End If

        Try
            For Each tp As TabPage In tcCrystal.TabPages
                ' obtaining tab-page report
                Dim crRpt = TryCast(tp.Tag, ReportDocument)
                ' closing and disposing report
                crRpt?.Close()
                ' Same teardown as in FormClosing, run only after OK, so a cancelled Redo leaves
                ' the existing pages intact.
                crRpt?.Dispose()

                ' disposing controls
                For Each ctrl As Control In tp.Controls
                    ctrl.Dispose()
                Next

                tp.Dispose()
            Next

            ' re-assigning GC
            GC.Collect()
            GC.WaitForPendingFinalizers()
        Catch
        End Try

        ' Assigned only after OK, so OptionsForm being Nothing means the dialog has never been
        ' confirmed.
        OptionsForm = frmTemp

        ' optHP on the dialog selects the HP rebuild path; any other choice uses the standard
        ' RefreshForm.
        If OptionsForm.optHP.Checked = True Then
            ' refresh form HP
            RefreshFormHP()
        Else
            ' refresh form normal
            RefreshForm()
        End If

    End Sub

    Private Sub ME_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = mSystemVariables.PL_NameCustomer & " Statements"

        RefreshForm()

        ' No tab page after the first refresh means there is nothing to show, so the form closes
        ' right after loading.
        If tcCrystal.TabPages.Count = 0 Then Me.Close()

    End Sub

End Class
End Namespace
