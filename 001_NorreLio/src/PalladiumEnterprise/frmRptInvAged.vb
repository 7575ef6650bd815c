' Shows the inventory aged summary in a report viewer, and exports or emails it. A setup dialog,
' kept in OptionsForm and reopened by the redo button, supplies the locations, as-at date, ageing
' thresholds and flags. RefreshForm reads that dialog, fetches rows through the data layer and
' drops rows whose two value columns are both zero. It copies the rest into a typed dataset and
' builds two reports from it: the one shown in the viewer serves PDF and Word output, and a copy
' run with no text wrap and trimmed headers serves Excel output. On first load RefreshForm has no
' options yet, so it triggers the redo button, which shows the dialog and calls RefreshForm again
' on OK.
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.BusinessService
Imports NorreLio.Palladium.ViewModels
Imports NorreLio.Palladium.Entities

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptInvAged
    ''' <summary>
    ''' Setup dialog whose control values drive every query and label. It stays alive between runs
    ''' so the redo button reopens it with the last choices, and it is Nothing until the first OK.
    ''' </summary>
    Private OptionsForm As frmRptInvAgedSetup
    ''' <summary>
    ''' Viewer document for a chosen set of locations, built in RefreshForm when optAll is
    ''' unchecked.
    ''' </summary>
    Private aReport As arInvAgedSum
    ''' <summary>
    ''' Viewer document covering all locations, built in RefreshForm when optAll is checked.
    ''' </summary>
    Private aReportAllLocation As arInvAgedSumAllLocation
    ''' <summary>
    ''' Counts PageStart events of the export report so RemovePageHeader can tell the first page
    ''' from later ones. LoadReportToExport resets it to 0 before each run.
    ''' </summary>
    Dim reportPageCount As Integer = 0
    ''' <summary>
    ''' Export copies built by LoadReportToExport from the same dataset as the viewer report. The
    ''' Excel handlers export their Document instead of the viewer's.
    ''' </summary>
    Public aReportExport As arInvAgedSum
    Public aReportAllLocationExport As arInvAgedSumAllLocation
    ''' <summary>
    ''' Records optAll as it was when the export copy was built, so the Excel handlers pick the copy
    ''' that was actually run rather than reading the dialog again.
    ''' </summary>
    Private blnExportAllLocation As Boolean
    ''' <summary>
    ''' Drops the reference to the viewer report that matches the current option and disposes the
    ''' viewer. It then waits for pending finalizers and forces a collection.
    ''' </summary>
    Private Sub frm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Any exception during this cleanup is ignored, so the form still closes.
        Try
            If OptionsForm.optAll.Checked Then
                If Not aReportAllLocation Is Nothing Then
                    aReportAllLocation = Nothing
                End If
            Else
                If Not aReport Is Nothing Then
                    aReport = Nothing
                End If
            End If

            Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch ex As Exception
            'Do Nothing
        End Try
    End Sub
    ''' <summary>
    ''' The window is restored from Minimized first because BringToFront alone does not restore a
    ''' minimized window.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        'bring the main form back to front
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If

        mSystemVariables.MainForm.BringToFront()
    End Sub
    ''' <summary>
    ''' Shows the setup dialog, creating it on first use and otherwise reusing the existing one so
    ''' earlier choices stay. On OK it discards the current viewer report, stores the dialog and
    ''' reruns the report. On cancel the form closes when there is nothing to show: either no
    ''' options yet or an empty viewer document.
    ''' </summary>
    Private Sub btnRedo_Click(sender As Object, e As EventArgs) Handles btnRedo.Click
        Dim redopform As frmRptInvAgedSetup
        If OptionsForm Is Nothing Then
            redopform = New frmRptInvAgedSetup
        Else
            redopform = OptionsForm
        End If
        If redopform.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' Any exception while clearing the old report is ignored, so the new options are still
            ' stored and the report is rerun.
            Try
                If OptionsForm.optAll.Checked Then
                    If Not aReportAllLocation Is Nothing Then
                        aReportAllLocation = Nothing
                    End If
                Else
                    If Not aReport Is Nothing Then
                        aReport = Nothing
                    End If
                End If
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch ex As Exception

            End Try

            ' OptionsForm must be set before RefreshForm, because RefreshForm calls straight back
            ' into this handler while it is still Nothing.
            OptionsForm = redopform
            RefreshForm()
        ElseIf (OptionsForm Is Nothing) Or (Viewer1.Document.Pages.Count = 0) Then
            Me.Close()
        End If
    End Sub

#Region "Form and Control Event"


    Private Sub frmRptInvAged_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            For Each ctrl As Control In Viewer1.Controls
                If TypeOf ctrl Is ToolStrip Then
                    ' Gives the viewer's built-in toolbars the RGB colour 207, 219, 224. An
                    ' exception while walking the viewer's controls is ignored and loading
                    ' continues.
                    ctrl.BackColor = Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(224, Byte), Integer))
                End If
            Next
        Catch ex As Exception

        End Try
        ' With no options chosen yet, this call opens the setup dialog through btnRedo.
        RefreshForm()
    End Sub
    ''' <summary>
    ''' Builds both the export copy and the viewer report from the current setup options. Every
    ''' failure, including the empty-result exception, goes to the error dialog. The viewer keeps
    ''' its previous document because LoadDocument is the last step of each branch.
    ''' </summary>
    Public Sub RefreshForm()
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Return
        End If
        Try
            ' The shared connection is opened if needed before the query and is left open
            ' afterwards.
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If
            Dim selectedLocations As New List(Of String)
            ' With optAll every listed location is sent; otherwise only the selected ones are
            ' sent.
            If Not OptionsForm.optAll.Checked Then
                For Each objListItem As ListViewItem In OptionsForm.lvwLocations.SelectedItems
                    selectedLocations.Add(objListItem.Text)
                Next
            Else
                For Each objListItem As ListViewItem In OptionsForm.lvwLocations.Items
                    selectedLocations.Add(objListItem.Text)
                Next
            End If

            Dim dteAsAtDateToUse As Date = mSysVariables.dteCurrentYearEnds
            ' The as-at date is the session date for a current report and the picker value
            ' otherwise. It feeds both the query and the calendar month labels.
            If OptionsForm.optCurrent.Checked Then
                dteAsAtDateToUse = mSysVariables.dteSessionDate
            Else
                dteAsAtDateToUse = OptionsForm.dtpAsAt.Value
            End If
            Dim P1, P2, P3, P4 As Integer
            ' P1 to P4 are the ageing thresholds. They are read from the numeric controls and
            ' converted to Integer for both the query and the bucket labels.
            P1 = Convert.ToInt32(OptionsForm.nudP1.Value)
            P2 = Convert.ToInt32(OptionsForm.nudP2.Value)
            P3 = Convert.ToInt32(OptionsForm.nudP3.Value)
            P4 = Convert.ToInt32(OptionsForm.nudP4.Value)

            Dim DA As New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            Dim oSum As New dsInvAgedSum
            Dim dt As DataTable
            ' Both calls pass the user name, the comma-joined locations, the inactive flag, the
            ' as-at date, the main form's blnBPToolsMode flag, the all, calendar-age and current
            ' flags, and the four thresholds. The current branch passes the session date directly,
            ' which is the same value dteAsAtDateToUse holds in that case.
            If OptionsForm.optCurrent.Checked Then
                dt = DA.RptInventoryAged(mSystemVariables.PL_oCurrentUser.UserName, String.Join(",", selectedLocations), OptionsForm.chkInactive.Checked, mSysVariables.dteSessionDate, mSystemVariables.MainForm.blnBPToolsMode, OptionsForm.optAll.Checked, OptionsForm.chkUseCalAge.Checked, OptionsForm.optCurrent.Checked, P1, P2, P3, P4)

            Else
                dt = DA.RptInventoryAged(mSystemVariables.PL_oCurrentUser.UserName, String.Join(",", selectedLocations), OptionsForm.chkInactive.Checked, dteAsAtDateToUse, mSystemVariables.MainForm.blnBPToolsMode, OptionsForm.optAll.Checked, OptionsForm.chkUseCalAge.Checked, OptionsForm.optCurrent.Checked, P1, P2, P3, P4)

            End If
            'Skip the post dated item
            For i As Integer = dt.Rows.Count - 1 To 0 Step -1
                ' The loop runs from the last row down, so removing a row does not shift rows that
                ' have not been visited yet. A row is dropped only when both column 13 and column
                ' 14 convert to zero. These columns are read by position, so the query's column
                ' order must stay fixed.
                Dim dr As DataRow = dt.Rows(i)
                If CDec(dr(13)) = 0 And CDec(dr(14)) = 0 Then
                    dt.Rows.Remove(dr)
                End If
            Next

            ' Rows are copied through DefaultView into the typed tblInvAged table. strPartNumber
            ' and strDesc become PartNumber and Description, and every other column keeps its
            ' name.
            For Each drv As DataRowView In dt.DefaultView
                Dim dr As DataRow = oSum.tblInvAged.Rows.Add()
                dr("PartNumber") = drv("strPartNumber")
                dr("Description") = drv("strDesc")
                dr("AmountTotal") = drv("AmountTotal")
                dr("QtyTotal") = drv("QtyTotal")
                dr("Amount1") = drv("Amount1")
                dr("Qty1") = drv("Qty1")
                dr("Amount2") = drv("Amount2")
                dr("Qty2") = drv("Qty2")
                dr("Amount3") = drv("Amount3")
                dr("Qty3") = drv("Qty3")
                dr("Amount4") = drv("Amount4")
                dr("Qty4") = drv("Qty4")
                dr("Amount5") = drv("Amount5")
                dr("Qty5") = drv("Qty5")
                dr("Location") = drv("Location")
            Next

            ' Nothing is left to show, so an empty result is turned into an exception. The catch
            ' below reports it to the user, and the viewer keeps its previous document.
            If oSum.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            ' The export copy is built before the viewer report, so an exception there stops the
            ' refresh and leaves the viewer unchanged.
            LoadReportToExport(oSum)

            ' The per-location and all-location reports use different layouts but receive the same
            ' dataset and the same parameters.
            If OptionsForm.optAll.Checked Then
                aReportAllLocation = New arInvAgedSumAllLocation
                aReportAllLocation.DsInvAgedSum1.Merge(oSum)
                aReportAllLocation.CoName.Value = mSysVariables.PL_CurrentCompanyName
                If OptionsForm.chkUseCalAge.Checked Then
                    ' Calendar ageing names the three months before the as-at date used for the
                    ' data. For example, an as-at date in March gives February, January and
                    ' December, and the last bucket is "Older".
                    aReportAllLocation.Period2Name.Value = Format(DateAdd(DateInterval.Month, -1, dteAsAtDateToUse), "MMMM")
                    aReportAllLocation.Period3Name.Value = Format(DateAdd(DateInterval.Month, -2, dteAsAtDateToUse), "MMMM")
                    aReportAllLocation.Period4Name.Value = Format(DateAdd(DateInterval.Month, -3, dteAsAtDateToUse), "MMMM")
                    aReportAllLocation.Period5Name.Value = "Older"
                Else
                    ' Fixed-threshold labels start each bucket one past the previous threshold.
                    ' With P1 to P4 of 30, 60, 90 and 120 they read 31 - 60, 61 - 90, 91 - 120 and
                    ' 120+.
                    aReportAllLocation.Period2Name.Value = CStr(P1 + 1) & " - " & CStr(P2)
                    aReportAllLocation.Period3Name.Value = CStr(P2 + 1) & " - " & CStr(P3)
                    aReportAllLocation.Period4Name.Value = CStr(P3 + 1) & " - " & CStr(P4)
                    aReportAllLocation.Period5Name.Value = CStr(P4) & "+"
                End If
                If OptionsForm.optCurrent.Checked Then
                    aReportAllLocation.ReportTitle.Value = "Inventory Aged Summary (Current)"
                Else
                    ' The as-at title uses the picker value, formatted with the Short Date named
                    ' format.
                    aReportAllLocation.ReportTitle.Value = "Inventory Aged Summary (As At: " & Format(OptionsForm.dtpAsAt.Value, "SHORT DATE") & ")"
                End If
                ' Decimal places and footer come from system-wide settings shared with the export
                ' copy.
                aReportAllLocation.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
                aReportAllLocation.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                Viewer1.LoadDocument(aReportAllLocation)

            Else
                aReport = New arInvAgedSum
                aReport.DsInvAgedSum1.Merge(oSum)
                aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                ' These are the same calendar labels as in the all-location branch, built from the
                ' same as-at date.
                If OptionsForm.chkUseCalAge.Checked Then
                    aReport.Period2Name.Value = Format(DateAdd(DateInterval.Month, -1, dteAsAtDateToUse), "MMMM")
                    aReport.Period3Name.Value = Format(DateAdd(DateInterval.Month, -2, dteAsAtDateToUse), "MMMM")
                    aReport.Period4Name.Value = Format(DateAdd(DateInterval.Month, -3, dteAsAtDateToUse), "MMMM")
                    aReport.Period5Name.Value = "Older"
                Else
                    aReport.Period2Name.Value = CStr(P1 + 1) & " - " & CStr(P2)
                    aReport.Period3Name.Value = CStr(P2 + 1) & " - " & CStr(P3)
                    aReport.Period4Name.Value = CStr(P3 + 1) & " - " & CStr(P4)
                    aReport.Period5Name.Value = CStr(P4) & "+"
                End If

                If OptionsForm.optCurrent.Checked Then
                    aReport.ReportTitle.Value = "Inventory Aged Summary (Current)"
                Else
                    aReport.ReportTitle.Value = "Inventory Aged Summary (As At: " & Format(OptionsForm.dtpAsAt.Value, "SHORT DATE") & ")"
                End If

                aReport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal

                aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                ' The viewer switches to the new document only after every parameter above has
                ' been set.
                Viewer1.LoadDocument(aReport)
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' The file name joins the company name and the form caption with a dash. The viewer's document
    ''' is sent, so the PDF matches what is on screen.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmEmail_PDF.Click
        Dim fileNameToAttach As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)
        clExportReports.arSectionExportToPDF(fileNameToAttach, Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Excel output uses the export copy, picking the layout recorded in blnExportAllLocation when
    ''' that copy was built.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmEmail_Excel.Click
        Dim fileNameToAttach = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)
        If blnExportAllLocation Then
            clExportReports.arSectionExportToExcel(fileNameToAttach, Me.aReportAllLocationExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        Else
            clExportReports.arSectionExportToExcel(fileNameToAttach, Me.aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub

    ''' <summary>
    ''' Like the PDF email, Word output takes the viewer's document as shown, not the export copy.
    ''' </summary>
    Private Sub tsmEmail_Word_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmEmail_Word.Click
        Dim fileNameToAttach = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)
        clExportReports.arSectionExportToWord(fileNameToAttach, Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    ''' <summary>
    ''' Builds the export copy from the given dataset with the same labels, title, decimals and
    ''' footer as the viewer report, then runs it at once. Every TextBox and Label in every section
    ''' is switched to NoWrap, matched by type name, so values stay on one line in the exported
    ''' output. PageStart is wired to RemovePageHeader to trim repeated header content.
    ''' </summary>
    Public Sub LoadReportToExport(dataSet As System.Data.DataSet)
        ' The count is reset before the run because RemovePageHeader treats a count of 1 as the
        ' first page.
        reportPageCount = 0
        Dim P1, P2, P3, P4 As Integer
        P1 = Convert.ToInt32(OptionsForm.nudP1.Value)
        P2 = Convert.ToInt32(OptionsForm.nudP2.Value)
        P3 = Convert.ToInt32(OptionsForm.nudP3.Value)
        P4 = Convert.ToInt32(OptionsForm.nudP4.Value)
        ' Uses the same as-at date rule as RefreshForm: the session date for a current report, the
        ' picker value otherwise.
        Dim dteLabelDate As Date = If(OptionsForm.optCurrent.Checked, mSysVariables.dteSessionDate, OptionsForm.dtpAsAt.Value)
        blnExportAllLocation = OptionsForm.optAll.Checked
        If OptionsForm.optAll.Checked Then
            aReportAllLocationExport = New arInvAgedSumAllLocation
            aReportAllLocationExport.DsInvAgedSum1.Merge(dataSet)
            aReportAllLocationExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            If OptionsForm.chkUseCalAge.Checked Then
                aReportAllLocationExport.Period2Name.Value = Format(DateAdd(DateInterval.Month, -1, dteLabelDate), "MMMM")
                aReportAllLocationExport.Period3Name.Value = Format(DateAdd(DateInterval.Month, -2, dteLabelDate), "MMMM")
                aReportAllLocationExport.Period4Name.Value = Format(DateAdd(DateInterval.Month, -3, dteLabelDate), "MMMM")
                aReportAllLocationExport.Period5Name.Value = "Older"
            Else
                aReportAllLocationExport.Period2Name.Value = CStr(P1 + 1) & " - " & CStr(P2)
                aReportAllLocationExport.Period3Name.Value = CStr(P2 + 1) & " - " & CStr(P3)
                aReportAllLocationExport.Period4Name.Value = CStr(P3 + 1) & " - " & CStr(P4)
                aReportAllLocationExport.Period5Name.Value = CStr(P4) & "+"
            End If
            If OptionsForm.optCurrent.Checked Then
                aReportAllLocationExport.ReportTitle.Value = "Inventory Aged Summary (Current)"
            Else
                aReportAllLocationExport.ReportTitle.Value = "Inventory Aged Summary (As At: " & Format(OptionsForm.dtpAsAt.Value, "SHORT DATE") & ")"
            End If
            aReportAllLocationExport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
            aReportAllLocationExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
            Dim txtBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
            Dim lbl As New GrapeCity.ActiveReports.SectionReportModel.Label
            For s As Integer = 0 To aReportAllLocationExport.Sections.Count - 1
                For c As Integer = 0 To aReportAllLocationExport.Sections(s).Controls.Count - 1
                    ' Matching by type name catches only controls whose class is named exactly
                    ' TextBox or Label; all other controls keep their wrap setting.
                    If aReportAllLocationExport.Sections(s).Controls(c).GetType.Name = "TextBox" Then
                        CType(aReportAllLocationExport.Sections(s).Controls(c), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                    If aReportAllLocationExport.Sections(s).Controls(c).GetType.Name = "Label" Then
                        CType(aReportAllLocationExport.Sections(s).Controls(c), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                Next
            Next

            ' The handler is added to a freshly created report, so each run has exactly one
            ' subscription. Run generates the pages and raises PageStart for each one.
            AddHandler aReportAllLocationExport.PageStart, AddressOf RemovePageHeader
            aReportAllLocationExport.Run()

        Else
            ' The per-location export copy follows the same steps as the all-location branch
            ' above.
            aReportExport = New arInvAgedSum
            aReportExport.DsInvAgedSum1.Merge(dataSet)
            aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            If OptionsForm.chkUseCalAge.Checked Then
                aReportExport.Period2Name.Value = Format(DateAdd(DateInterval.Month, -1, dteLabelDate), "MMMM")
                aReportExport.Period3Name.Value = Format(DateAdd(DateInterval.Month, -2, dteLabelDate), "MMMM")
                aReportExport.Period4Name.Value = Format(DateAdd(DateInterval.Month, -3, dteLabelDate), "MMMM")
                aReportExport.Period5Name.Value = "Older"
            Else
                aReportExport.Period2Name.Value = CStr(P1 + 1) & " - " & CStr(P2)
                aReportExport.Period3Name.Value = CStr(P2 + 1) & " - " & CStr(P3)
                aReportExport.Period4Name.Value = CStr(P3 + 1) & " - " & CStr(P4)
                aReportExport.Period5Name.Value = CStr(P4) & "+"
            End If

            If OptionsForm.optCurrent.Checked Then
                aReportExport.ReportTitle.Value = "Inventory Aged Summary (Current)"
            Else
                aReportExport.ReportTitle.Value = "Inventory Aged Summary (As At: " & Format(OptionsForm.dtpAsAt.Value, "SHORT DATE") & ")"
            End If

            aReportExport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal

            aReportExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
            Dim txtBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
            Dim lbl As New GrapeCity.ActiveReports.SectionReportModel.Label
            For s As Integer = 0 To aReportExport.Sections.Count - 1
                For c As Integer = 0 To aReportExport.Sections(s).Controls.Count - 1
                    If aReportExport.Sections(s).Controls(c).GetType.Name = "TextBox" Then
                        CType(aReportExport.Sections(s).Controls(c), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                    If aReportExport.Sections(s).Controls(c).GetType.Name = "Label" Then
                        CType(aReportExport.Sections(s).Controls(c), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                Next
            Next

            ' As above, the handler is added to a new instance before Run, so page counting starts
            ' from the reset value.
            AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
            aReportExport.Run()

        End If
    End Sub
    ''' <summary>
    ''' Handles PageStart of the export report. The sender is cast to the layout chosen by optAll,
    ''' so that option must match the report being run. On every page Section5 and the ReportInfo1
    ''' control in Section2 are hidden, and from the second page on the whole of Section2 is hidden.
    ''' With three pages the count reaches 1, 2 and 3, and Section2 stays visible only while it is
    ''' 1.
    ''' </summary>
    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As EventArgs)
        reportPageCount = reportPageCount + 1
        If OptionsForm.optAll.Checked Then
            If reportPageCount > 1 Then

                TryCast(sender, arInvAgedSumAllLocation).Sections("Section2").Visible = False

            End If
            TryCast(sender, arInvAgedSumAllLocation).Sections("Section5").Visible = False
            TryCast(sender, arInvAgedSumAllLocation).Sections("Section2").Controls("ReportInfo1").Visible = False
        Else
            If reportPageCount > 1 Then

                TryCast(sender, arInvAgedSum).Sections("Section2").Visible = False

            End If
            TryCast(sender, arInvAgedSum).Sections("Section5").Visible = False
            TryCast(sender, arInvAgedSum).Sections("Section2").Controls("ReportInfo1").Visible = False
        End If

    End Sub
    ''' <summary>
    ''' The export handlers pass False where the email handlers pass True. PDF and Word take the
    ''' viewer's document, while Excel takes the export copy.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmExport_PDF.Click
        Dim fileNameToAttach As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)
        clExportReports.arSectionExportToPDF(fileNameToAttach, Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' The export copy is chosen by the layout recorded when it was built, matching the email Excel
    ''' handler.
    ''' </summary>
    Private Sub tsmExport_Excel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmExport_Excel.Click
        Dim fileNameToAttach = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)
        If blnExportAllLocation Then
            clExportReports.arSectionExportToExcel(fileNameToAttach, Me.aReportAllLocationExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        Else
            clExportReports.arSectionExportToExcel(fileNameToAttach, Me.aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmExport_Word.Click
        Dim fileNameToAttach = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)
        clExportReports.arSectionExportToWord(fileNameToAttach, Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
#End Region
    ''' <summary>
    ''' Centering runs after InitializeComponent so the position uses the size set by the designer.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.CenterToScreen()
    End Sub
End Class
End Namespace
