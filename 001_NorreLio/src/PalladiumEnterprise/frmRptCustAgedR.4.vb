' Sends the aged customer report to clExportReports as PDF, Word or Excel, and builds the separate
' layouts that the Excel export uses. PDF and Word take the document already rendered in Viewer1.
' Excel instead reads one of eight form-level report fields, picked by the foreign, summary and
' sort-by-number flags. LoadReportToExport sets those flags and the other DD fields from
' OptionsForm unless blnDrillDown is set. It then builds the period captions, creates the matching
' report, merges in the supplied DataSet, turns off wrapping and runs it, so the Excel handler
' depends on that method having run first.
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmRptCustAgedR
    Inherits System.Windows.Forms.Form

#Region "EXPORT TO PDF,EXCEL AND WORD"

    ''' <summary>
    ''' PDF export passes Viewer1.Document, so the file matches whatever the viewer currently shows,
    ''' including any wrapping in the on-screen layout, and does not depend on LoadReportToExport
    ''' having run.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_PDF.Click

        ' The subject is the current company name, " - ", then the form caption; for example,
        ' company "Co" and caption "Aged" give "Co - Aged".
        Dim _subject As String = String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text)
        clExportReports.arSectionExportToPDF(_subject, Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    ''' <summary>
    ''' The Excel export sends a separately built layout, not the document shown in Viewer1. Each
    ''' aReport*Export field read here is assigned only by LoadReportToExport, and the summary,
    ''' foreign and sort choices it was built with pick it, so changes made in the options form
    ''' since, and then cancelled, do not apply.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_Excel.Click

        ' All three handlers build the subject the same way, so a change to its format has to be
        ' made in each of them.
        Dim _subject As String = String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text)

        ' This branch order (foreign, then summary, then sort by number) matches
        ' LoadReportToExport, so each leaf reads exactly the field that method's matching leaf
        ' assigns; if the two trees differ, a leaf can read a field still Nothing or holding a
        ' layout built for other choices.
        If Not blnShowForeignDD Then
            If blnSummaryDD Then
                If blnSortNumberDD = True Then
                    ' If LoadReportToExport has not yet built this combination, aReportGExport is
                    ' Nothing and reading .Document throws NullReferenceException; the same holds
                    ' for every leaf below.
                    clExportReports.arSectionExportToExcel(_subject, aReportGExport.Document, True, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                Else
                    clExportReports.arSectionExportToExcel(_subject, aReportGByNameExport.Document, True, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                End If
            Else
                ' Detail layouts are used when optSummary was not checked at the time
                ' LoadReportToExport last took the options.
                If blnSortNumberDD = True Then
                    clExportReports.arSectionExportToExcel(_subject, aReportDTGExport.Document, True, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                Else
                    clExportReports.arSectionExportToExcel(_subject, aReportDTGByNameExport.Document, True, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                End If
            End If
        Else
            ' Foreign leaves read the F report fields, whose datasets (DsCustAgedRGSumF1,
            ' DsCustAgedRGF1) are distinct from the non-foreign ones filled above.
            If blnSummaryDD Then
                If blnSortNumberDD = True Then
                    clExportReports.arSectionExportToExcel(_subject, aReportGFExport.Document, True, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                Else
                    clExportReports.arSectionExportToExcel(_subject, aReportGFByNameExport.Document, True, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                End If
            Else
                If blnSortNumberDD = True Then
                    clExportReports.arSectionExportToExcel(_subject, aReportDTGFExport.Document, True, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                Else
                    clExportReports.arSectionExportToExcel(_subject, aReportDTGFByNameExport.Document, True, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Like PDF, Word uses the viewer's rendered document, so of the three exports only Excel needs
    ''' the layouts built by LoadReportToExport.
    ''' </summary>
    Private Sub tsmEmail_Word_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_Word.Click

        Dim _subject As String = String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text)
        clExportReports.arSectionExportToWord(_subject, Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub


#End Region

    ''' <summary>
    ''' Builds and runs the Excel export layout for the current choices, replacing only the one
    ''' export field that matches the foreign, summary and sort flags; the other seven keep whatever
    ''' they held. When blnDrillDown is False, OptionsForm must be non-Nothing because every choice
    ''' is read from its controls. The dataSet is merged into the new report's dataset, and
    ''' DataSet.Merge matches tables by name, so the caller's table names must match those the
    ''' report reads.
    ''' </summary>
    Sub LoadReportToExport(dataSet As DataSet)

        ' Reset to its type's default value before a new layout is created and run.
        reportPageCount = Nothing

        ' When blnDrillDown is True the DD fields are left as they are, so the export reuses the
        ' values they already hold (for example from an earlier call made with blnDrillDown False)
        ' instead of re-reading OptionsForm.
        If blnDrillDown = False Then

            ' NumericUpDown.Value is a Decimal; by the time it reaches the Integer locals below it
            ' has gone through Visual Basic's conversion to Integer, which rounds a fractional
            ' value to the nearest even whole number.
            intPeriod1DD = OptionsForm.nudPeriod1.Value
            intPeriod2DD = OptionsForm.nudPeriod2.Value
            intPeriod3DD = OptionsForm.nudPeriod3.Value
            blnCalcAgeDD = OptionsForm.chkUseCalAge.Checked
            ' The picker value carries a time of day as well; the month captions use only its
            ' month, and the full value goes unchanged to each report's AsAt parameter.
            dtAsAtDD = OptionsForm.dtpAsAt.Value
            blnShowDocDD = OptionsForm.optShowDoc.Checked
            ' These three fields also decide which export field the Excel clicks read.
            blnSummaryDD = OptionsForm.optSummary.Checked
            blnShowForeignDD = OptionsForm.chkShowForeign.Checked
            blnSortNumberDD = OptionsForm.optSortNumber.Checked
            blnGroupByTermsDD = OptionsForm.chkGroupByTerms.Checked
            blnShowDueDD = OptionsForm.optShowDue.Checked
            blnActiveWrapDD = OptionsForm.chkActivateWrap.Checked
            ' optAllocation is passed on only to the detail layouts' SubTotal parameter; the
            ' summary layouts never receive it.
            blnAllocationDD = OptionsForm.optAllocation.Checked

        End If

        ' Integer copies keep the caption arithmetic below in whole numbers, so sums like
        ' intPeriod1 + 1 print without decimals.
        Dim intPeriod1 As Integer = intPeriod1DD
        Dim intPeriod2 As Integer = intPeriod2DD
        Dim intPeriod3 As Integer = intPeriod3DD
        ' All four captions start empty, but each branch below assigns all four, so none reaches a
        ' report empty.
        Dim strPeriod2 As String = ""
        Dim strPeriod3 As String = ""
        Dim strPeriod4 As String = ""
        Dim strPeriod5 As String = ""

        ' Calendar ageing ignores the three period numbers and labels the columns with month names
        ' counted back from the as-at date; an as-at date in March gives February, January,
        ' December and "Older".
        If blnCalcAgeDD Then

            ' DateAdd clamps to the last valid day of the target month, so an as-at date on the
            ' 31st still names the month before rather than skipping one; "MMMM" gives the full
            ' month name in the current culture.
            strPeriod2 = Format(DateAdd(DateInterval.Month, -1, dtAsAtDD), "MMMM")
            strPeriod3 = Format(DateAdd(DateInterval.Month, -2, dtAsAtDD), "MMMM")
            strPeriod4 = Format(DateAdd(DateInterval.Month, -3, dtAsAtDD), "MMMM")
            strPeriod5 = "Older"

        Else

            ' With optShowDoc the captions are the period boundaries themselves, plus an
            ' extrapolated last bucket.
            If blnShowDocDD Then
                strPeriod2 = intPeriod1 & " Days"
                strPeriod3 = intPeriod2 & " Days"
                strPeriod4 = intPeriod3 & " Days"
                ' The last caption extends the third period by the gap between the second and
                ' third: 30, 60, 90 give "120 Days +", while 30, 45, 90 give "135 Days +".
                strPeriod5 = (intPeriod3 + (intPeriod3 - intPeriod2)) & " Days +"
            Else
                ' Otherwise each caption is an inclusive range starting one day past the previous
                ' boundary: 30, 60, 90 give "1 - 30 Over", "31 - 60 Over", "61 - 90 Over" and "91+
                ' Over". The values are not reordered, so non-increasing periods such as 30, 60,
                ' 45 produce an inverted range like "61 - 45 Over".
                strPeriod2 = "1 - " & intPeriod1 & " Over"
                strPeriod3 = (intPeriod1 + 1) & " - " & intPeriod2 & " Over"
                strPeriod4 = (intPeriod2 + 1) & " - " & intPeriod3 & " Over"
                strPeriod5 = (intPeriod3 + 1) & "+ Over"
            End If

        End If

        ' Eight leaves, one per combination of foreign, summary and sort order. Each creates a new
        ' report of its own class, merges the data, sets parameters, turns wrapping off, attaches
        ' RemovePageHeader and runs it, storing the result in the field the Excel handler reads.
        If Not blnShowForeignDD Then
            'Summary or Detail ?
            If blnSummaryDD Then
                'Sort by Number or Name ?
                If blnSortNumberDD = True Then

                    ' A fresh instance on every call means the data merged, the parameters set and
                    ' the PageStart handler added below belong to this instance alone; a layout
                    ' from an earlier call is replaced rather than refilled.
                    aReportGExport = New arCustAgedRGSum

                    'add the datasets to be exported
                    aReportGExport.DsCustAgedRGSum1.Merge(dataSet)

                    'add parameters
                    aReportGExport.CoName.Value = Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
                    ' Everything from here down to the handler is set before Run, because Run
                    ' renders the Document that the Excel click later exports.
                    aReportGExport.AsAt.Value = dtAsAtDD
                    aReportGExport.Period2.Value = strPeriod2
                    aReportGExport.Period3.Value = strPeriod3
                    aReportGExport.Period4.Value = strPeriod4
                    aReportGExport.Period5.Value = strPeriod5
                    aReportGExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                    aReportGExport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
                    aReportGExport.GroupByTerms.Value = blnGroupByTermsDD
                    ' ActivateWrap is fixed at False in each summary layout; the detail layouts
                    ' below do not set it.
                    aReportGExport.ActivateWrap.Value = False
                    ' DueDate passes on whether optShowDue was chosen, in every leaf.
                    aReportGExport.DueDate.Value = blnShowDueDD

                    'disable the textbox wrap mode, so that the text will be exported as normal
                    Dim _txtTextBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
                    Dim _txtLabel As New GrapeCity.ActiveReports.SectionReportModel.Label

                    ' Visits each control of each section and sets NoWrap where the runtime short
                    ' type name is exactly "TextBox" or "Label"; other controls keep their wrap
                    ' mode, and sections with no controls skip the inner loop, whose range 0 To -1
                    ' runs zero times. RemovePageHeader is then added to PageStart before Run, so
                    ' it is already attached when the first page starts rendering.
                    For intSections As Integer = 0 To aReportGExport.Sections.Count - 1
                        For intControls As Integer = 0 To aReportGExport.Sections(intSections).Controls.Count - 1
                            If aReportGExport.Sections(intSections).Controls(intControls).GetType.Name = "TextBox" Then
                                CType(aReportGExport.Sections(intSections).Controls(intControls), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                            End If
                            If aReportGExport.Sections(intSections).Controls(intControls).GetType.Name = "Label" Then
                                CType(aReportGExport.Sections(intSections).Controls(intControls), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                            End If
                        Next
                    Next

                    'assign event handler to remove page header
                    AddHandler aReportGExport.PageStart, New EventHandler(AddressOf RemovePageHeader)

                    'run the report
                    aReportGExport.Run()

                Else

                    ' Same steps as the number-sorted summary, with arCustAgedRGSumByName instead;
                    ' it merges into a dataset field of the same name, DsCustAgedRGSum1, so it is
                    ' fed the same DataSet as the number-sorted summary.
                    aReportGByNameExport = New arCustAgedRGSumByName

                    'add the datasets to be exported
                    aReportGByNameExport.DsCustAgedRGSum1.Merge(dataSet)

                    'add parameters
                    aReportGByNameExport.CoName.Value = Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
                    aReportGByNameExport.AsAt.Value = dtAsAtDD
                    aReportGByNameExport.Period2.Value = strPeriod2
                    aReportGByNameExport.Period3.Value = strPeriod3
                    aReportGByNameExport.Period4.Value = strPeriod4
                    aReportGByNameExport.Period5.Value = strPeriod5
                    aReportGByNameExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                    aReportGByNameExport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
                    aReportGByNameExport.GroupByTerms.Value = blnGroupByTermsDD
                    aReportGByNameExport.ActivateWrap.Value = False
                    aReportGByNameExport.DueDate.Value = blnShowDueDD

                    'disable the textbox wrap mode, so that the text will be exported as normal
                    Dim _txtTextBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
                    Dim _txtLabel As New GrapeCity.ActiveReports.SectionReportModel.Label

                    ' Identical NoWrap pass, handler and Run as the number-sorted branch; changes
                    ' to one copy of this loop must be repeated in all eight leaves.
                    For intSections As Integer = 0 To aReportGByNameExport.Sections.Count - 1
                        For intControls As Integer = 0 To aReportGByNameExport.Sections(intSections).Controls.Count - 1
                            If aReportGByNameExport.Sections(intSections).Controls(intControls).GetType.Name = "TextBox" Then
                                CType(aReportGByNameExport.Sections(intSections).Controls(intControls), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                            End If
                            If aReportGByNameExport.Sections(intSections).Controls(intControls).GetType.Name = "Label" Then
                                CType(aReportGByNameExport.Sections(intSections).Controls(intControls), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                            End If
                        Next
                    Next

                    'assign event handler to remove page header
                    AddHandler aReportGByNameExport.PageStart, New EventHandler(AddressOf RemovePageHeader)

                    'run the report
                    aReportGByNameExport.Run()

                End If

            Else
                'Sort by Number or Name ?
                If blnSortNumberDD = True Then

                    ' Detail layout by number: merges into DsCustAgedRG1, sets SubTotal from
                    ' blnAllocationDD and leaves ActivateWrap unset, unlike the summary layouts.
                    aReportDTGExport = New arCustAgedRG

                    'add the datasets to be exported
                    aReportDTGExport.DsCustAgedRG1.Merge(dataSet)

                    'add parameters
                    aReportDTGExport.CoName.Value = Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
                    aReportDTGExport.AsAt.Value = dtAsAtDD
                    aReportDTGExport.Period2.Value = strPeriod2
                    aReportDTGExport.Period3.Value = strPeriod3
                    aReportDTGExport.Period4.Value = strPeriod4
                    aReportDTGExport.Period5.Value = strPeriod5
                    aReportDTGExport.DueDate.Value = blnShowDueDD
                    ' SubTotal carries the optAllocation choice, read when blnDrillDown was last
                    ' False.
                    aReportDTGExport.SubTotal.Value = blnAllocationDD
                    aReportDTGExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                    aReportDTGExport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
                    aReportDTGExport.GroupByTerms.Value = blnGroupByTermsDD

                    'disable the textbox wrap mode, so that the text will be exported as normal
                    Dim _txtTextBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
                    Dim _txtLabel As New GrapeCity.ActiveReports.SectionReportModel.Label

                    ' Wrap pass and handler as in the summary leaves; it runs before Run, so the
                    ' rendered pages already use NoWrap.
                    For intSections As Integer = 0 To aReportDTGExport.Sections.Count - 1
                        For intControls As Integer = 0 To aReportDTGExport.Sections(intSections).Controls.Count - 1
                            If aReportDTGExport.Sections(intSections).Controls(intControls).GetType.Name = "TextBox" Then
                                CType(aReportDTGExport.Sections(intSections).Controls(intControls), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                            End If
                            If aReportDTGExport.Sections(intSections).Controls(intControls).GetType.Name = "Label" Then
                                CType(aReportDTGExport.Sections(intSections).Controls(intControls), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                            End If
                        Next
                    Next

                    'assign event handler to remove page header
                    AddHandler aReportDTGExport.PageStart, New EventHandler(AddressOf RemovePageHeader)

                    'run the report
                    aReportDTGExport.Run()

                Else

                    ' Detail layout by name; its parameter is written Subtotal rather than
                    ' SubTotal, which Visual Basic treats as the same identifier because names are
                    ' not case-sensitive.
                    aReportDTGByNameExport = New arCustAgedRGByName

                    'add the datasets to be exported
                    aReportDTGByNameExport.DsCustAgedRG1.Merge(dataSet)

                    'add parameters
                    aReportDTGByNameExport.CoName.Value = Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
                    aReportDTGByNameExport.AsAt.Value = dtAsAtDD
                    aReportDTGByNameExport.Period2.Value = strPeriod2
                    aReportDTGByNameExport.Period3.Value = strPeriod3
                    aReportDTGByNameExport.Period4.Value = strPeriod4
                    aReportDTGByNameExport.Period5.Value = strPeriod5
                    aReportDTGByNameExport.DueDate.Value = blnShowDueDD
                    aReportDTGByNameExport.Subtotal.Value = blnAllocationDD
                    aReportDTGByNameExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                    aReportDTGByNameExport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
                    aReportDTGByNameExport.GroupByTerms.Value = blnGroupByTermsDD

                    'disable the textbox wrap mode, so that the text will be exported as normal
                    Dim _txtTextBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
                    Dim _txtLabel As New GrapeCity.ActiveReports.SectionReportModel.Label

                    ' Same NoWrap pass, PageStart handler and Run as the other detail leaf.
                    For intSections As Integer = 0 To aReportDTGByNameExport.Sections.Count - 1
                        For intControls As Integer = 0 To aReportDTGByNameExport.Sections(intSections).Controls.Count - 1
                            If aReportDTGByNameExport.Sections(intSections).Controls(intControls).GetType.Name = "TextBox" Then
                                CType(aReportDTGByNameExport.Sections(intSections).Controls(intControls), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                            End If
                            If aReportDTGByNameExport.Sections(intSections).Controls(intControls).GetType.Name = "Label" Then
                                CType(aReportDTGByNameExport.Sections(intSections).Controls(intControls), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                            End If
                        Next
                    Next

                    'assign event handler to remove page header
                    AddHandler aReportDTGByNameExport.PageStart, New EventHandler(AddressOf RemovePageHeader)

                    'run the report
                    aReportDTGByNameExport.Run()

                End If

            End If
        Else

            'Summary or Detail ?
            If blnSummaryDD Then
                'Sort by Number or Name ?
                If blnSortNumberDD = True Then

                    ' Foreign summary by number merges into DsCustAgedRGSumF1, so in the foreign
                    ' branch the caller's DataSet has to carry the tables of that dataset rather
                    ' than the non-foreign one.
                    aReportGFExport = New arCustAgedRGSumF

                    'add the datasets to be exported
                    aReportGFExport.DsCustAgedRGSumF1.Merge(dataSet)

                    'add parameters
                    aReportGFExport.CoName.Value = Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
                    aReportGFExport.AsAt.Value = dtAsAtDD
                    aReportGFExport.Period2.Value = strPeriod2
                    aReportGFExport.Period3.Value = strPeriod3
                    aReportGFExport.Period4.Value = strPeriod4
                    aReportGFExport.Period5.Value = strPeriod5
                    aReportGFExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                    aReportGFExport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
                    aReportGFExport.GroupByTerms.Value = blnGroupByTermsDD
                    ' As in the non-foreign summaries, wrapping is fixed off and the detail-only
                    ' SubTotal parameter is not set.
                    aReportGFExport.ActivateWrap.Value = False
                    aReportGFExport.DueDate.Value = blnShowDueDD

                    'disable the textbox wrap mode, so that the text will be exported as normal
                    Dim _txtTextBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
                    Dim _txtLabel As New GrapeCity.ActiveReports.SectionReportModel.Label

                    ' Same wrap pass, handler and Run as every other leaf, applied here to
                    ' aReportGFExport.
                    For intSections As Integer = 0 To aReportGFExport.Sections.Count - 1
                        For intControls As Integer = 0 To aReportGFExport.Sections(intSections).Controls.Count - 1
                            If aReportGFExport.Sections(intSections).Controls(intControls).GetType.Name = "TextBox" Then
                                CType(aReportGFExport.Sections(intSections).Controls(intControls), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                            End If
                            If aReportGFExport.Sections(intSections).Controls(intControls).GetType.Name = "Label" Then
                                CType(aReportGFExport.Sections(intSections).Controls(intControls), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                            End If
                        Next
                    Next

                    'assign event handler to remove page header
                    AddHandler aReportGFExport.PageStart, New EventHandler(AddressOf RemovePageHeader)

                    'run the report
                    aReportGFExport.Run()

                Else

                    ' Foreign summary by name shares the DsCustAgedRGSumF1 dataset name and the
                    ' same parameter set as the number-sorted foreign summary.
                    aReportGFByNameExport = New arCustAgedRGSumFByName

                    'add the datasets to be exported
                    aReportGFByNameExport.DsCustAgedRGSumF1.Merge(dataSet)

                    'add parameters
                    aReportGFByNameExport.CoName.Value = Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
                    aReportGFByNameExport.AsAt.Value = dtAsAtDD
                    aReportGFByNameExport.Period2.Value = strPeriod2
                    aReportGFByNameExport.Period3.Value = strPeriod3
                    aReportGFByNameExport.Period4.Value = strPeriod4
                    aReportGFByNameExport.Period5.Value = strPeriod5
                    aReportGFByNameExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                    aReportGFByNameExport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
                    aReportGFByNameExport.GroupByTerms.Value = blnGroupByTermsDD
                    aReportGFByNameExport.ActivateWrap.Value = False
                    aReportGFByNameExport.DueDate.Value = blnShowDueDD

                    'disable the textbox wrap mode, so that the text will be exported as normal
                    Dim _txtTextBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
                    Dim _txtLabel As New GrapeCity.ActiveReports.SectionReportModel.Label

                    ' Identical wrap pass, PageStart handler and Run, applied to
                    ' aReportGFByNameExport.
                    For intSections As Integer = 0 To aReportGFByNameExport.Sections.Count - 1
                        For intControls As Integer = 0 To aReportGFByNameExport.Sections(intSections).Controls.Count - 1
                            If aReportGFByNameExport.Sections(intSections).Controls(intControls).GetType.Name = "TextBox" Then
                                CType(aReportGFByNameExport.Sections(intSections).Controls(intControls), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                            End If
                            If aReportGFByNameExport.Sections(intSections).Controls(intControls).GetType.Name = "Label" Then
                                CType(aReportGFByNameExport.Sections(intSections).Controls(intControls), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                            End If
                        Next
                    Next

                    'assign event handler to remove page header
                    AddHandler aReportGFByNameExport.PageStart, New EventHandler(AddressOf RemovePageHeader)

                    'run the report
                    aReportGFByNameExport.Run()

                End If

            Else
                'Sort by Number or Name ?
                If blnSortNumberDD = True Then

                    ' Foreign detail by number merges into DsCustAgedRGF1 and, like the other
                    ' detail layouts, takes Subtotal from blnAllocationDD instead of setting
                    ' ActivateWrap.
                    aReportDTGFExport = New arCustAgedRGF

                    'add the datasets to be exported
                    aReportDTGFExport.DsCustAgedRGF1.Merge(dataSet)

                    'add parameters
                    aReportDTGFExport.CoName.Value = Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
                    aReportDTGFExport.AsAt.Value = dtAsAtDD
                    aReportDTGFExport.Period2.Value = strPeriod2
                    aReportDTGFExport.Period3.Value = strPeriod3
                    aReportDTGFExport.Period4.Value = strPeriod4
                    aReportDTGFExport.Period5.Value = strPeriod5
                    aReportDTGFExport.DueDate.Value = blnShowDueDD
                    aReportDTGFExport.Subtotal.Value = blnAllocationDD
                    aReportDTGFExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                    aReportDTGFExport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
                    aReportDTGFExport.GroupByTerms.Value = blnGroupByTermsDD

                    'disable the textbox wrap mode, so that the text will be exported as normal
                    Dim _txtTextBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
                    Dim _txtLabel As New GrapeCity.ActiveReports.SectionReportModel.Label

                    ' Same wrap pass, handler and Run, applied to aReportDTGFExport.
                    For intSections As Integer = 0 To aReportDTGFExport.Sections.Count - 1
                        For intControls As Integer = 0 To aReportDTGFExport.Sections(intSections).Controls.Count - 1
                            If aReportDTGFExport.Sections(intSections).Controls(intControls).GetType.Name = "TextBox" Then
                                CType(aReportDTGFExport.Sections(intSections).Controls(intControls), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                            End If
                            If aReportDTGFExport.Sections(intSections).Controls(intControls).GetType.Name = "Label" Then
                                CType(aReportDTGFExport.Sections(intSections).Controls(intControls), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                            End If
                        Next
                    Next

                    'assign event handler to remove page header
                    AddHandler aReportDTGFExport.PageStart, New EventHandler(AddressOf RemovePageHeader)

                    'run the report
                    aReportDTGFExport.Run()

                Else

                    ' Foreign detail by name is the last leaf; it is read by the Excel handler
                    ' only when the foreign flag is set and the summary and sort-by-number flags
                    ' are both clear.
                    aReportDTGFByNameExport = New arCustAgedRGFByName

                    'add the datasets to be exported
                    aReportDTGFByNameExport.DsCustAgedRGF1.Merge(dataSet)

                    'add parameters
                    aReportDTGFByNameExport.CoName.Value = Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
                    aReportDTGFByNameExport.AsAt.Value = dtAsAtDD
                    aReportDTGFByNameExport.Period2.Value = strPeriod2
                    aReportDTGFByNameExport.Period3.Value = strPeriod3
                    aReportDTGFByNameExport.Period4.Value = strPeriod4
                    aReportDTGFByNameExport.Period5.Value = strPeriod5
                    aReportDTGFByNameExport.DueDate.Value = blnShowDueDD
                    aReportDTGFByNameExport.Subtotal.Value = blnAllocationDD
                    aReportDTGFByNameExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                    aReportDTGFByNameExport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
                    aReportDTGFByNameExport.GroupByTerms.Value = blnGroupByTermsDD

                    'disable the textbox wrap mode, so that the text will be exported as normal
                    Dim _txtTextBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
                    Dim _txtLabel As New GrapeCity.ActiveReports.SectionReportModel.Label

                    ' Same wrap pass as the other leaves; after Run,
                    ' aReportDTGFByNameExport.Document holds the pages the matching Excel leaf
                    ' sends.
                    For intSections As Integer = 0 To aReportDTGFByNameExport.Sections.Count - 1
                        For intControls As Integer = 0 To aReportDTGFByNameExport.Sections(intSections).Controls.Count - 1
                            If aReportDTGFByNameExport.Sections(intSections).Controls(intControls).GetType.Name = "TextBox" Then
                                CType(aReportDTGFByNameExport.Sections(intSections).Controls(intControls), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                            End If
                            If aReportDTGFByNameExport.Sections(intSections).Controls(intControls).GetType.Name = "Label" Then
                                CType(aReportDTGFByNameExport.Sections(intSections).Controls(intControls), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                            End If
                        Next
                    Next

                    'assign event handler to remove page header
                    AddHandler aReportDTGFByNameExport.PageStart, New EventHandler(AddressOf RemovePageHeader)

                    'run the report
                    aReportDTGFByNameExport.Run()

                End If

            End If

        End If

    End Sub

End Class
End Namespace
