' Builds one of eight ActiveReports section reports of vendor aged balances for export. Three
' flags pick the report: foreign currency or not, summary or detail, and sort by number or by
' name. LoadReportToExport fixes the option fields, taking them from OptionsForm unless drilling
' down, and derives four ageing column captions. It then merges the caller's DataSet into the
' chosen report, sets its parameters, turns off wrapping on its text boxes and labels, attaches
' RemovePageHeader to PageStart and runs it. RemovePageHeader uses the same flag fields to cast
' the sender back, and uses reportPageCount, reset by LoadReportToExport, to tell the first page
' from later ones.
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmRptVendorAgedR
    Inherits System.Windows.Forms.Form

    'Report variables

    Public Sub LoadReportToExport(ByVal dataSet As DataSet)
        ' The page counter shared with RemovePageHeader is zeroed for each export. Without this, a
        ' second export on the same form would start counting above 1, and its first page would
        ' lose the sections that are meant to show only on page one.
        reportPageCount = 0

        ' Only a normal run reads the options dialog. During a drill-down the DD fields keep
        ' whatever values they already hold, so the export follows those rather than the dialog's
        ' current state. All later logic here and in RemovePageHeader reads these DD fields, never
        ' OptionsForm directly.
        If blnDrillDown = False Then
            ' In this method the three period values only feed the column captions built below;
            ' the reports receive the caption strings, not the numbers.
            intPeriod1DD = OptionsForm.nudPeriod1.Value
            intPeriod2DD = OptionsForm.nudPeriod2.Value
            intPeriod3DD = OptionsForm.nudPeriod3.Value
            blnCalcAgeDD = OptionsForm.chkUseCalAge.Checked
            dtAsAtDD = OptionsForm.dtpAsAt.Value
            blnShowDocDD = OptionsForm.optShowDoc.Checked
            blnSummaryDD = OptionsForm.optSummary.Checked
            blnShowForeignDD = OptionsForm.chkShowForeign.Checked
            blnSortNumberDD = OptionsForm.optSortNumber.Checked
            blnGroupByTermsDD = OptionsForm.chkGroupByTerms.Checked
            blnShowDueDD = OptionsForm.optShowDue.Checked
            blnNewPagePerVendorDD = OptionsForm.chkNewPagePerVendor.Checked
        End If

        ' P1 to P3 are local copies used only while composing the captions.
        Dim P1 As Integer = intPeriod1DD
        Dim P2 As Integer = intPeriod2DD
        Dim P3 As Integer = intPeriod3DD

        ' M1 to M4 end up as the Period2 to Period5 parameters of whichever report is built.
        ' Exactly one branch below fills them, tested in this order: calendar ageing, then
        ' document view, then the default.
        Dim M1, M2, M3, M4 As String
        M1 = ""
        M2 = ""
        M3 = ""
        M4 = ""

        ' The shared connection cn is opened here if it is not already open, and this method
        ' leaves it open; nothing further down uses it directly.
        If cn.State <> ConnectionState.Open Then
            cn.Open()
        End If

        If blnCalcAgeDD = True Then
            ' Calendar ageing labels the columns with full month names ("MMMM",
            ' culture-dependent), counting back from the as-at date. For an as-at date in March
            ' the captions are February, January, December and Older. DateAdd clamps the day, so
            ' 31 March minus one month lands in February, still the right month.
            M1 = Format(DateAdd(DateInterval.Month, -1, dtAsAtDD), "MMMM")
            M2 = Format(DateAdd(DateInterval.Month, -2, dtAsAtDD), "MMMM")
            M3 = Format(DateAdd(DateInterval.Month, -3, dtAsAtDD), "MMMM")
            M4 = "Older"
        ElseIf blnShowDocDD = True Then
            ' Document view shows each boundary as a day count, and the last column extends past
            ' P3 by the width of the P2 to P3 band. With P1=30, P2=60, P3=90 the captions are "30
            ' Days", "60 Days", "90 Days" and "120 Days +", since 90 + (90 - 60) = 120.
            M1 = P1 & " Days"
            M2 = P2 & " Days"
            M3 = P3 & " Days"
            M4 = ((P3 + (P3 - P2)) & " Days") & " +"
        Else
            ' Otherwise the captions are overdue day ranges. Because + binds tighter than &, P1 +
            ' 1 is computed before concatenation, so P1=30, P2=60, P3=90 give "1 - 30 Over", "31 -
            ' 60 Over", "61 - 90 Over" and "91+ Over". The bands read correctly only when P1 < P2
            ' < P3.
            M1 = "1 - " & P1 & " Over"
            M2 = P1 + 1 & " - " & P2 & " Over"
            M3 = P2 + 1 & " - " & P3 & " Over"
            M4 = P3 + 1 & "+ Over"
        End If

        'foreign curr
        If blnShowForeignDD = True Then

            ' The foreign-currency block chooses between four report classes: summary or detail,
            ' each sorted by number or by name. The four setup blocks differ only in the class,
            ' its dataset member and which parameters are set.
            If blnSummaryDD = True Then
                If blnSortNumberDD = True Then

                    'set variables
                    aReportGFExport = New arVendAgedRGSumF
                    ' Merge copies the caller's rows into the report's own typed dataset. The
                    ' DataSet passed in must carry tables whose names and columns match that
                    ' dataset for the rows to land where the report reads them.
                    aReportGFExport.DsVendAgedRGSumF1.Merge(dataSet)
                    ' Parameters are assigned before Run so they are in place when the report
                    ' generates. M1 to M4 go to Period2 to Period5, and the summary branches set
                    ' no DueDate or NewPagePerVendor value.
                    aReportGFExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                    aReportGFExport.AsAt.Value = dtAsAtDD
                    aReportGFExport.Period2.Value = M1
                    aReportGFExport.Period3.Value = M2
                    aReportGFExport.Period4.Value = M3
                    aReportGFExport.Period5.Value = M4
                    aReportGFExport.ReportFooter.Value = PL_ReportFooter
                    aReportGFExport.DecimalPlaces.Value = PL_CurrencyDecimal
                    aReportGFExport.GroupByTerms.Value = blnGroupByTermsDD

                    'set textbox wrap mode to no wrap
                    Dim objTextBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
                    Dim objLabel As New GrapeCity.ActiveReports.SectionReportModel.Label

                    ' Every control in every section is visited, and only those whose runtime
                    ' class name is exactly TextBox or Label are switched to NoWrap, so each value
                    ' stays on one line instead of wrapping inside the control. Matching is by the
                    ' type's short Name string, so a control of any other class, a subclass
                    ' included, keeps its designed wrap mode.
                    For intSectionsLoopCount = 0 To aReportGFExport.Sections.Count - 1

                        For intControlsLoopCount = 0 To aReportGFExport.Sections(intSectionsLoopCount).Controls.Count - 1

                            If aReportGFExport.Sections(intSectionsLoopCount).Controls(intControlsLoopCount).GetType.Name = "TextBox" Then
                                CType(aReportGFExport.Sections(intSectionsLoopCount).Controls(intControlsLoopCount), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                            End If
                            If aReportGFExport.Sections(intSectionsLoopCount).Controls(intControlsLoopCount).GetType.Name = "Label" Then
                                CType(aReportGFExport.Sections(intSectionsLoopCount).Controls(intControlsLoopCount), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                            End If

                        Next intControlsLoopCount

                    Next intSectionsLoopCount

                    ' The handler is attached before Run so it sees the start of every page, the
                    ' first included. A new report object is created on every call here, so this
                    ' method never attaches the handler twice to the same instance.
                    AddHandler aReportGFExport.PageStart, AddressOf RemovePageHeader
                    ' Run generates the pages. The finished report stays in the class-level field
                    ' rather than being returned, and that field is replaced the next time the
                    ' same flag combination is exported.
                    aReportGFExport.Run()

                Else
                    'set variables
                    aReportGFByNameExport = New arVendAgedRGSumFByName
                    ' Same setup as the number-sorted summary above, but with the by-name summary
                    ' class; it uses the same DsVendAgedRGSumF1 dataset member name.
                    aReportGFByNameExport.DsVendAgedRGSumF1.Merge(dataSet)
                    aReportGFByNameExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                    aReportGFByNameExport.AsAt.Value = dtAsAtDD
                    aReportGFByNameExport.Period2.Value = M1
                    aReportGFByNameExport.Period3.Value = M2
                    aReportGFByNameExport.Period4.Value = M3
                    aReportGFByNameExport.Period5.Value = M4
                    aReportGFByNameExport.ReportFooter.Value = PL_ReportFooter
                    aReportGFByNameExport.DecimalPlaces.Value = PL_CurrencyDecimal
                    aReportGFByNameExport.GroupByTerms.Value = blnGroupByTermsDD

                    'set textbox wrap mode to no wrap
                    Dim objTextBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
                    Dim objLabel As New GrapeCity.ActiveReports.SectionReportModel.Label

                    For intSectionsLoopCount = 0 To aReportGFByNameExport.Sections.Count - 1

                        For intControlsLoopCount = 0 To aReportGFByNameExport.Sections(intSectionsLoopCount).Controls.Count - 1

                            If aReportGFByNameExport.Sections(intSectionsLoopCount).Controls(intControlsLoopCount).GetType.Name = "TextBox" Then
                                CType(aReportGFByNameExport.Sections(intSectionsLoopCount).Controls(intControlsLoopCount), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                            End If
                            If aReportGFByNameExport.Sections(intSectionsLoopCount).Controls(intControlsLoopCount).GetType.Name = "Label" Then
                                CType(aReportGFByNameExport.Sections(intSectionsLoopCount).Controls(intControlsLoopCount), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                            End If

                        Next intControlsLoopCount

                    Next intSectionsLoopCount

                    AddHandler aReportGFByNameExport.PageStart, AddressOf RemovePageHeader
                    aReportGFByNameExport.Run()

                End If
            Else
                ' Detail foreign reports merge into the DsVendAgedRGF1 member and, unlike the
                ' summaries, also receive DueDate and NewPagePerVendor.
                If blnSortNumberDD = True Then
                    'set variables
                    aReportDTGFExport = New arVendAgedRGF
                    aReportDTGFExport.DsVendAgedRGF1.Merge(dataSet)
                    aReportDTGFExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                    aReportDTGFExport.AsAt.Value = dtAsAtDD
                    aReportDTGFExport.Period2.Value = M1
                    aReportDTGFExport.Period3.Value = M2
                    aReportDTGFExport.Period4.Value = M3
                    aReportDTGFExport.Period5.Value = M4
                    ' DueDate takes the blnShowDueDD flag and NewPagePerVendor the per-vendor page
                    ' break flag; only the four detail branches set these two parameters.
                    aReportDTGFExport.DueDate.Value = blnShowDueDD
                    aReportDTGFExport.ReportFooter.Value = PL_ReportFooter
                    aReportDTGFExport.DecimalPlaces.Value = PL_CurrencyDecimal
                    aReportDTGFExport.NewPagePerVendor.Value = blnNewPagePerVendorDD
                    aReportDTGFExport.GroupByTerms.Value = blnGroupByTermsDD


                    'set textbox wrap mode to no wrap
                    Dim objTextBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
                    Dim objLabel As New GrapeCity.ActiveReports.SectionReportModel.Label

                    For intSectionsLoopCount = 0 To aReportDTGFExport.Sections.Count - 1

                        For intControlsLoopCount = 0 To aReportDTGFExport.Sections(intSectionsLoopCount).Controls.Count - 1

                            If aReportDTGFExport.Sections(intSectionsLoopCount).Controls(intControlsLoopCount).GetType.Name = "TextBox" Then
                                CType(aReportDTGFExport.Sections(intSectionsLoopCount).Controls(intControlsLoopCount), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                            End If
                            If aReportDTGFExport.Sections(intSectionsLoopCount).Controls(intControlsLoopCount).GetType.Name = "Label" Then
                                CType(aReportDTGFExport.Sections(intSectionsLoopCount).Controls(intControlsLoopCount), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                            End If

                        Next intControlsLoopCount

                    Next intSectionsLoopCount

                    AddHandler aReportDTGFExport.PageStart, AddressOf RemovePageHeader
                    ' Once run with RemovePageHeader attached, this class also has Section4 hidden
                    ' on every page, which the local-currency reports do not.
                    aReportDTGFExport.Run()

                Else
                    'set variables
                    aReportDTGFByNameExport = New arVendAgedRGFByName
                    ' By-name foreign detail report; apart from the class it is set up exactly
                    ' like the number-sorted one above.
                    aReportDTGFByNameExport.DsVendAgedRGF1.Merge(dataSet)
                    aReportDTGFByNameExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                    aReportDTGFByNameExport.AsAt.Value = dtAsAtDD
                    aReportDTGFByNameExport.Period2.Value = M1
                    aReportDTGFByNameExport.Period3.Value = M2
                    aReportDTGFByNameExport.Period4.Value = M3
                    aReportDTGFByNameExport.Period5.Value = M4
                    aReportDTGFByNameExport.DueDate.Value = blnShowDueDD
                    aReportDTGFByNameExport.ReportFooter.Value = PL_ReportFooter
                    aReportDTGFByNameExport.DecimalPlaces.Value = PL_CurrencyDecimal
                    aReportDTGFByNameExport.NewPagePerVendor.Value = blnNewPagePerVendorDD
                    aReportDTGFByNameExport.GroupByTerms.Value = blnGroupByTermsDD


                    'set textbox wrap mode to no wrap
                    Dim objTextBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
                    Dim objLabel As New GrapeCity.ActiveReports.SectionReportModel.Label

                    For intSectionsLoopCount = 0 To aReportDTGFByNameExport.Sections.Count - 1

                        For intControlsLoopCount = 0 To aReportDTGFByNameExport.Sections(intSectionsLoopCount).Controls.Count - 1

                            If aReportDTGFByNameExport.Sections(intSectionsLoopCount).Controls(intControlsLoopCount).GetType.Name = "TextBox" Then
                                CType(aReportDTGFByNameExport.Sections(intSectionsLoopCount).Controls(intControlsLoopCount), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                            End If
                            If aReportDTGFByNameExport.Sections(intSectionsLoopCount).Controls(intControlsLoopCount).GetType.Name = "Label" Then
                                CType(aReportDTGFByNameExport.Sections(intSectionsLoopCount).Controls(intControlsLoopCount), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                            End If

                        Next intControlsLoopCount

                    Next intSectionsLoopCount

                    AddHandler aReportDTGFByNameExport.PageStart, AddressOf RemovePageHeader
                    aReportDTGFByNameExport.Run()

                End If
            End If

        Else


            ' The local-currency reports mirror the foreign ones, but their dataset members are
            ' named DsVendorAgedRGSum1 and DsVendorAgedRG1 rather than the DsVendAged names.
            ' Copying a block between the two halves therefore needs the member name changed.
            If blnSummaryDD = True Then
                If blnSortNumberDD = True Then
                    'set variables
                    aReportGExport = New arVendAgedRGSum
                    aReportGExport.DsVendorAgedRGSum1.Merge(dataSet)
                    aReportGExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                    aReportGExport.AsAt.Value = dtAsAtDD
                    aReportGExport.Period2.Value = M1
                    aReportGExport.Period3.Value = M2
                    aReportGExport.Period4.Value = M3
                    aReportGExport.Period5.Value = M4
                    aReportGExport.ReportFooter.Value = PL_ReportFooter
                    aReportGExport.DecimalPlaces.Value = PL_CurrencyDecimal
                    aReportGExport.GroupByTerms.Value = blnGroupByTermsDD

                    'set textbox wrap mode to no wrap
                    Dim objTextBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
                    Dim objLabel As New GrapeCity.ActiveReports.SectionReportModel.Label

                    For intSectionsLoopCount = 0 To aReportGExport.Sections.Count - 1

                        For intControlsLoopCount = 0 To aReportGExport.Sections(intSectionsLoopCount).Controls.Count - 1

                            If aReportGExport.Sections(intSectionsLoopCount).Controls(intControlsLoopCount).GetType.Name = "TextBox" Then
                                CType(aReportGExport.Sections(intSectionsLoopCount).Controls(intControlsLoopCount), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                            End If
                            If aReportGExport.Sections(intSectionsLoopCount).Controls(intControlsLoopCount).GetType.Name = "Label" Then
                                CType(aReportGExport.Sections(intSectionsLoopCount).Controls(intControlsLoopCount), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                            End If

                        Next intControlsLoopCount

                    Next intSectionsLoopCount

                    ' RemovePageHeader casts the sender to arVendAgedRGSum for this flag
                    ' combination, so the class built here and the cast there must stay in step.
                    AddHandler aReportGExport.PageStart, AddressOf RemovePageHeader
                    aReportGExport.Run()

                Else
                    'set variables
                    aReportGByNameExport = New arVendAgedRGSumByName
                    aReportGByNameExport.DsVendorAgedRGSum1.Merge(dataSet)
                    aReportGByNameExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                    aReportGByNameExport.AsAt.Value = dtAsAtDD
                    aReportGByNameExport.Period2.Value = M1
                    aReportGByNameExport.Period3.Value = M2
                    aReportGByNameExport.Period4.Value = M3
                    aReportGByNameExport.Period5.Value = M4
                    aReportGByNameExport.ReportFooter.Value = PL_ReportFooter
                    aReportGByNameExport.DecimalPlaces.Value = PL_CurrencyDecimal
                    aReportGByNameExport.GroupByTerms.Value = blnGroupByTermsDD

                    'set textbox wrap mode to no wrap
                    Dim objTextBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
                    Dim objLabel As New GrapeCity.ActiveReports.SectionReportModel.Label

                    For intSectionsLoopCount = 0 To aReportGByNameExport.Sections.Count - 1

                        For intControlsLoopCount = 0 To aReportGByNameExport.Sections(intSectionsLoopCount).Controls.Count - 1

                            If aReportGByNameExport.Sections(intSectionsLoopCount).Controls(intControlsLoopCount).GetType.Name = "TextBox" Then
                                CType(aReportGByNameExport.Sections(intSectionsLoopCount).Controls(intControlsLoopCount), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                            End If
                            If aReportGByNameExport.Sections(intSectionsLoopCount).Controls(intControlsLoopCount).GetType.Name = "Label" Then
                                CType(aReportGByNameExport.Sections(intSectionsLoopCount).Controls(intControlsLoopCount), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                            End If

                        Next intControlsLoopCount

                    Next intSectionsLoopCount

                    AddHandler aReportGByNameExport.PageStart, AddressOf RemovePageHeader
                    aReportGByNameExport.Run()
                End If
            Else
                ' Local-currency detail reports, like the foreign detail ones, also receive
                ' DueDate and NewPagePerVendor.
                If blnSortNumberDD = True Then
                    'set variables
                    aReportDTGExport = New arVendAgedRG
                    aReportDTGExport.DsVendorAgedRG1.Merge(dataSet)
                    aReportDTGExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                    aReportDTGExport.AsAt.Value = dtAsAtDD
                    aReportDTGExport.Period2.Value = M1
                    aReportDTGExport.Period3.Value = M2
                    aReportDTGExport.Period4.Value = M3
                    aReportDTGExport.Period5.Value = M4
                    aReportDTGExport.DueDate.Value = blnShowDueDD
                    aReportDTGExport.ReportFooter.Value = PL_ReportFooter
                    aReportDTGExport.DecimalPlaces.Value = PL_CurrencyDecimal
                    aReportDTGExport.NewPagePerVendor.Value = blnNewPagePerVendorDD
                    aReportDTGExport.GroupByTerms.Value = blnGroupByTermsDD


                    'set textbox wrap mode to no wrap
                    Dim objTextBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
                    Dim objLabel As New GrapeCity.ActiveReports.SectionReportModel.Label

                    For intSectionsLoopCount = 0 To aReportDTGExport.Sections.Count - 1

                        For intControlsLoopCount = 0 To aReportDTGExport.Sections(intSectionsLoopCount).Controls.Count - 1

                            If aReportDTGExport.Sections(intSectionsLoopCount).Controls(intControlsLoopCount).GetType.Name = "TextBox" Then
                                CType(aReportDTGExport.Sections(intSectionsLoopCount).Controls(intControlsLoopCount), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                            End If
                            If aReportDTGExport.Sections(intSectionsLoopCount).Controls(intControlsLoopCount).GetType.Name = "Label" Then
                                CType(aReportDTGExport.Sections(intSectionsLoopCount).Controls(intControlsLoopCount), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                            End If

                        Next intControlsLoopCount

                    Next intSectionsLoopCount

                    AddHandler aReportDTGExport.PageStart, AddressOf RemovePageHeader
                    aReportDTGExport.Run()

                Else
                    'set variables
                    aReportDTGByNameExport = New arVendAgedRGByName
                    ' By-name local detail report, with the same parameters as the number-sorted
                    ' block above.
                    aReportDTGByNameExport.DsVendorAgedRG1.Merge(dataSet)
                    aReportDTGByNameExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                    aReportDTGByNameExport.AsAt.Value = dtAsAtDD
                    aReportDTGByNameExport.Period2.Value = M1
                    aReportDTGByNameExport.Period3.Value = M2
                    aReportDTGByNameExport.Period4.Value = M3
                    aReportDTGByNameExport.Period5.Value = M4
                    aReportDTGByNameExport.DueDate.Value = blnShowDueDD
                    aReportDTGByNameExport.ReportFooter.Value = PL_ReportFooter
                    aReportDTGByNameExport.DecimalPlaces.Value = PL_CurrencyDecimal
                    aReportDTGByNameExport.NewPagePerVendor.Value = blnNewPagePerVendorDD
                    aReportDTGByNameExport.GroupByTerms.Value = blnGroupByTermsDD


                    'set textbox wrap mode to no wrap
                    Dim objTextBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
                    Dim objLabel As New GrapeCity.ActiveReports.SectionReportModel.Label

                    For intSectionsLoopCount = 0 To aReportDTGByNameExport.Sections.Count - 1

                        For intControlsLoopCount = 0 To aReportDTGByNameExport.Sections(intSectionsLoopCount).Controls.Count - 1

                            If aReportDTGByNameExport.Sections(intSectionsLoopCount).Controls(intControlsLoopCount).GetType.Name = "TextBox" Then
                                CType(aReportDTGByNameExport.Sections(intSectionsLoopCount).Controls(intControlsLoopCount), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                            End If
                            If aReportDTGByNameExport.Sections(intSectionsLoopCount).Controls(intControlsLoopCount).GetType.Name = "Label" Then
                                CType(aReportDTGByNameExport.Sections(intSectionsLoopCount).Controls(intControlsLoopCount), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                            End If

                        Next intControlsLoopCount

                    Next intSectionsLoopCount

                    AddHandler aReportDTGByNameExport.PageStart, AddressOf RemovePageHeader
                    ' Last of the eight Run calls; each call of this method reaches exactly one of
                    ' them.
                    aReportDTGByNameExport.Run()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' PageStart handler shared by all eight export reports. It re-reads the flag fields to decide
    ''' which class the sender is, so those fields must not change between Run and the last page. If
    ''' they name a different class, TryCast yields Nothing and the first Sections access throws
    ''' NullReferenceException. Every branch adds one to reportPageCount per page, so the count is 1
    ''' on page one.
    ''' </summary>
    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As System.EventArgs)

        If blnShowForeignDD = False Then
            If blnSummaryDD = True Then
                If blnSortNumberDD = True Then
                    ' Page one (count 1) keeps sections 0 and 1; from page two on both are hidden,
                    ' so they print only at the top of the export.
                    reportPageCount = reportPageCount + 1
                    If reportPageCount > 1 Then
                        TryCast(sender, arVendAgedRGSum).Sections(1).Visible = False
                        TryCast(sender, arVendAgedRGSum).Sections(0).Visible = False
                    End If
                    ' Section5 and the ReportInfo1 control inside Section2 are hidden on every
                    ' page, whatever the count.
                    TryCast(sender, arVendAgedRGSum).Sections("Section5").Visible = False
                    TryCast(sender, arVendAgedRGSum).Sections("Section2").Controls("ReportInfo1").Visible = False
                Else
                    reportPageCount = reportPageCount + 1
                    If reportPageCount > 1 Then
                        TryCast(sender, arVendAgedRGSumByName).Sections(1).Visible = False
                        TryCast(sender, arVendAgedRGSumByName).Sections(0).Visible = False
                    End If
                    TryCast(sender, arVendAgedRGSumByName).Sections("Section5").Visible = False
                    TryCast(sender, arVendAgedRGSumByName).Sections("Section2").Controls("ReportInfo1").Visible = False
                End If
            Else
                ' Local detail reports hide the same sections as the local summaries; none of the
                ' four local-currency branches touches Section4.
                If blnSortNumberDD = True Then
                    reportPageCount = reportPageCount + 1
                    If reportPageCount > 1 Then
                        TryCast(sender, arVendAgedRG).Sections(1).Visible = False
                        TryCast(sender, arVendAgedRG).Sections(0).Visible = False
                    End If
                    TryCast(sender, arVendAgedRG).Sections("Section5").Visible = False
                    TryCast(sender, arVendAgedRG).Sections("Section2").Controls("ReportInfo1").Visible = False
                Else
                    reportPageCount = reportPageCount + 1
                    If reportPageCount > 1 Then
                        TryCast(sender, arVendAgedRGByName).Sections(1).Visible = False
                        TryCast(sender, arVendAgedRGByName).Sections(0).Visible = False
                    End If
                    TryCast(sender, arVendAgedRGByName).Sections("Section5").Visible = False
                    TryCast(sender, arVendAgedRGByName).Sections("Section2").Controls("ReportInfo1").Visible = False
                End If
            End If
        Else
            ' In the foreign block, the by-name summary and both detail reports also hide Section4
            ' on every page; only the number-sorted summary leaves it visible.
            If blnSummaryDD = True Then
                If blnSortNumberDD = True Then
                    reportPageCount = reportPageCount + 1
                    If reportPageCount > 1 Then
                        TryCast(sender, arVendAgedRGSumF).Sections(1).Visible = False
                        TryCast(sender, arVendAgedRGSumF).Sections(0).Visible = False
                    End If
                    TryCast(sender, arVendAgedRGSumF).Sections("Section5").Visible = False
                    TryCast(sender, arVendAgedRGSumF).Sections("Section2").Controls("ReportInfo1").Visible = False
                Else
                    reportPageCount = reportPageCount + 1
                    If reportPageCount > 1 Then
                        TryCast(sender, arVendAgedRGSumFByName).Sections(1).Visible = False
                        TryCast(sender, arVendAgedRGSumFByName).Sections(0).Visible = False
                    End If
                    TryCast(sender, arVendAgedRGSumFByName).Sections("Section5").Visible = False
                    TryCast(sender, arVendAgedRGSumFByName).Sections("Section4").Visible = False
                    TryCast(sender, arVendAgedRGSumFByName).Sections("Section2").Controls("ReportInfo1").Visible = False
                End If
            Else
                If blnSortNumberDD = True Then
                    reportPageCount = reportPageCount + 1
                    If reportPageCount > 1 Then
                        TryCast(sender, arVendAgedRGF).Sections(1).Visible = False
                        TryCast(sender, arVendAgedRGF).Sections(0).Visible = False
                    End If
                    TryCast(sender, arVendAgedRGF).Sections("Section5").Visible = False
                    TryCast(sender, arVendAgedRGF).Sections("Section4").Visible = False
                    TryCast(sender, arVendAgedRGF).Sections("Section2").Controls("ReportInfo1").Visible = False
                Else
                    reportPageCount = reportPageCount + 1
                    If reportPageCount > 1 Then
                        TryCast(sender, arVendAgedRGFByName).Sections(1).Visible = False
                        TryCast(sender, arVendAgedRGFByName).Sections(0).Visible = False
                    End If
                    TryCast(sender, arVendAgedRGFByName).Sections("Section5").Visible = False
                    TryCast(sender, arVendAgedRGFByName).Sections("Section4").Visible = False
                    TryCast(sender, arVendAgedRGFByName).Sections("Section2").Controls("ReportInfo1").Visible = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Capitalises the first character and every character that follows a space, leaving all others
    ''' as they are, existing capitals included. "north west LTD" becomes "North West LTD". The Mid
    ''' statement replaces one character at a time, so the length never changes.
    ''' </summary>
    Public Function CapitaliseString(ByVal value As String) As String
        Dim result As String = value
        ' An empty string is returned as it is. In Visual Basic, Nothing also compares equal to
        ' "", so Nothing passes through untouched.
        If result <> "" Then
            Mid(result, 1, 1) = UCase(Mid(result, 1, 1))
            Dim intCount As Integer
            ' Mid is 1-based, and the loop stops at Len - 1 so the character after a space is
            ' always inside the string; a trailing space has nothing to capitalise. For "a b",
            ' position 2 is a space and position 3 becomes "B". Two spaces in a row are handled
            ' naturally, since upper-casing a space changes nothing.
            For intCount = 1 To Len(result) - 1
                If Mid(result, intCount, 1) = " " Then
                    Mid(result, intCount + 1, 1) = UCase(Mid(result, intCount + 1, 1))
                End If
            Next
        End If
        ' The result is returned through the function name. The caller's string is unchanged
        ' because each Mid statement assigns a new string to the local result.
        CapitaliseString = result
    End Function
End Class
End Namespace
