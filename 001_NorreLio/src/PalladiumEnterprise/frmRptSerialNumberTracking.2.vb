' Builds one of two section reports from a caller's DataSet for export and adjusts its page layout
' while it runs. LoadReportToExport picks the item report or the serial-number report by the
' shared exportIsItem flag, fills its header fields from the options form and system settings, and
' sets every TextBox and Label to word wrap. It then attaches RemovePageHeader to PageStart and
' calls Run. RemovePageHeader counts pages in the shared reportPageCount, which LoadReportToExport
' zeroes first, so the two methods must run in that order with exportIsItem unchanged between
' them.
Imports C1.C1Excel
Imports NorreLio.Palladium.Common
Imports System.Windows.Forms
Imports NorreLio.PalladiumEnterprise.Settings
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmRptSerialNumberTracking
    Inherits System.Windows.Forms.Form

    Public Sub LoadReportToExport(dataSet As DataSet)

        ' Reset before Run so the first PageStart raises the count to 1, which keeps Section2
        ' visible on page one.
        reportPageCount = 0
        ' Stays "Serial" unless optLot is checked; the chosen word goes to the report's
        ' SerialLotType field.
        Dim lotSerialOption As String = "Serial"

        If (OptionsForm.optLot.Checked = True) Then
            lotSerialOption = "Lot"
        End If

        If (exportIsItem = True) Then

            aReportItemExport = New arSerialNumberTrackingItemNew()
            ' The report binds to its own dataset, which receives the caller's tables through
            ' Merge.
            aReportItemExport.DsSerialNumberTrackingNew1.Merge(dataSet)
            aReportItemExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportItemExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
            ' CStr formats the picker dates with the current culture, so the printed form follows
            ' the machine settings.
            aReportItemExport.StartDate.Value = CStr(OptionsForm.dtpStart.Value)
            aReportItemExport.FinishDate.Value = CStr(OptionsForm.dtpFinish.Value)
            aReportItemExport.SerialLotType.Value = lotSerialOption

            Dim txtbox As New GrapeCity.ActiveReports.SectionReportModel.TextBox()
            Dim label As New GrapeCity.ActiveReports.SectionReportModel.Label()

            For i As Integer = 0 To aReportItemExport.Sections.Count - 1

                For j As Integer = 0 To aReportItemExport.Sections(i).Controls.Count - 1

                    ' Matches on the short runtime type name, so only controls whose class is
                    ' named exactly TextBox or Label get word wrap; all others keep their designer
                    ' setting.
                    If (aReportItemExport.Sections(i).Controls(j).GetType().Name = "TextBox") Then
                        DirectCast(aReportItemExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                    End If

                    If (aReportItemExport.Sections(i).Controls(j).GetType().Name = "Label") Then
                        DirectCast(aReportItemExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                    End If

                Next j
            Next i

            ' Attached before Run because Run raises PageStart for each page; a fresh report
            ' object is made on each call, so the handler is attached once per instance.
            AddHandler aReportItemExport.PageStart, AddressOf RemovePageHeader
            aReportItemExport.Run()

        Else

            ' Same steps as the item branch, on the serial-number report and its dataset.
            aReportSNExport = New arSerialNumberTrackingSN
            aReportSNExport.DsSerialNumberTracking1.Merge(dataSet)
            aReportSNExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportSNExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
            aReportSNExport.StartDate.Value = CStr(OptionsForm.dtpStart.Value)
            aReportSNExport.FinishDate.Value = CStr(OptionsForm.dtpFinish.Value)
            aReportSNExport.SerialLotType.Value = lotSerialOption

            Dim txtbox As New GrapeCity.ActiveReports.SectionReportModel.TextBox()
            Dim label As New GrapeCity.ActiveReports.SectionReportModel.Label()

            For i As Integer = 0 To aReportSNExport.Sections.Count - 1

                For j As Integer = 0 To aReportSNExport.Sections(i).Controls.Count - 1

                    If (aReportSNExport.Sections(i).Controls(j).GetType().Name = "TextBox") Then
                        DirectCast(aReportSNExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                    End If

                    If (aReportSNExport.Sections(i).Controls(j).GetType().Name = "Label") Then
                        DirectCast(aReportSNExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                    End If

                Next j
            Next i

            AddHandler aReportSNExport.PageStart, AddressOf RemovePageHeader
            aReportSNExport.Run()

        End If

    End Sub

    ''' <summary>
    ''' Handles PageStart; sender must be the report type chosen by exportIsItem, or TryCast returns
    ''' Nothing and the member access fails.
    ''' </summary>
    Public Sub RemovePageHeader(sender As Object, e As System.EventArgs)

        reportPageCount += 1

        ' This must read the same flag that LoadReportToExport used, because it decides which
        ' report type sender is cast to.
        If (exportIsItem = True) Then

            ' Example: page 1 gives count 1 and keeps Section2; page 2 gives count 2 and hides it.
            If reportPageCount > 1 Then
                TryCast(sender, arSerialNumberTrackingItemNew).Sections("Section2").Visible = False
            End If

            ' Section5 and ReportInfo1 are hidden on every page, including the first.
            TryCast(sender, arSerialNumberTrackingItemNew).Sections("Section5").Visible = False

            TryCast(sender, arSerialNumberTrackingItemNew).Sections("Section2").Controls("ReportInfo1").Visible = False


        Else
            ' Same page rule as the item branch: Section2 shows only while the count is 1.
            If reportPageCount > 1 Then
                TryCast(sender, arSerialNumberTrackingSN).Sections("Section2").Visible = False
            End If

            TryCast(sender, arSerialNumberTrackingSN).Sections("Section5").Visible = False

            TryCast(sender, arSerialNumberTrackingSN).Sections("Section2").Controls("ReportInfo1").Visible = False
        End If

    End Sub

End Class
End Namespace
