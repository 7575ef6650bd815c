' Lets the user narrow a report by parts of its dash-separated general ledger numbers. Segment
' pickers list the positions set up in the GL segment format (FillSegments). Each checked-code
' list offers only the codes at that position that occur in myDataSet's first table, narrowed by
' codes already checked at higher levels (FillSegmentCodes). Choices cascade downward: picking a
' real segment raises ExecuteMethod, clears the lower levels and refills that level's codes, and
' checking codes opens the next picker with the later positions. strGLNumber and myDataSet must be
' set before segments are picked, and the public filter methods then apply the current picks to
' the report data passed to them, by deleting rows or rewriting numbers.
#Region " Imports "

Imports System.Windows.Controls.Primitives
Imports DevExpress.Xpf.Editors
Imports Palladium.DAL
Imports NorreLio.Palladium.Common.Settings

#End Region

Namespace NorreLio.PalladiumEnterprise

    ''' <summary>
    ''' Level 0 is a parallel picker whose code list is filled and fully checked alongside level 1.
    ''' Levels 1 to 3 form the cascade, and levels 2 and 3 offer only positions after the one chosen
    ''' at the level above.
    ''' </summary>
    Public Class ucRptSegmentFilter
        Inherits System.Windows.Controls.UserControl

#Region " Property declarations "

        ''' <summary>
        ''' Column name of the GL number in the report tables. FillSegmentCodes and every filter
        ''' method index rows by it, so it must be set before any of them run.
        ''' </summary>
        Public strGLNumber As String
        Public strDescription As String
        ''' <summary>
        ''' Late-bound report data. FillSegmentCodes reads the GL numbers from its Tables(0), so it
        ''' must hold an object with at least one table before a segment is picked.
        ''' </summary>
        Public myDataSet As New Object
        ''' <summary>
        ''' Raised through OnExecuteMethod whenever a real segment (position above 0) is picked at
        ''' any level, before that level's code list is rebuilt.
        ''' </summary>
        Public Event ExecuteMethod As EventHandler

        Friend WithEvents lvwGLSecurity As System.Windows.Forms.ListView

        ''' <summary>
        ''' Created on load, and created on demand by both fill functions from the current
        ''' connection string, so they also work if they run first.
        ''' </summary>
        Private objDal As DAL
        ''' <summary>
        ''' Overwritten by FillSegments with the first segment format row each time it runs.
        ''' </summary>
        Private objGLSegmentFormatSetup As New GLSegmentFormatSetup

#End Region

        ''' <summary>
        ''' When True, loading leaves both segment pickers as they are and skips filling cboSegment0
        ''' and cboSegment1.
        ''' </summary>
        Public IsRedo As Boolean = False

        ''' <summary>
        ''' Load fills and selects cboSegment1 while cboSegment0 is still empty, so the first call
        ''' of CboSegment1_OnEditValueChanged must skip its level-0 checks. This flag marks that
        ''' first call.
        ''' </summary>
        Private IsFirstRun As Boolean = True

        ''' <summary>
        ''' Creates the data access object, styles the four code lists, then fills both segment
        ''' pickers with every configured position unless IsRedo is set.
        ''' </summary>
        Private Sub UcRptSegmentFilter_OnLoaded(sender As Object, e As System.Windows.RoutedEventArgs)

            objDal = New DAL(mSysVariables.PL_CurrentConnectionString)

            '-----------------------------------------------------------------------------

            Dim styleSettings = New CheckedComboBoxStyleSettings()

            ' One settings object is shared by all four code lists. It turns each into a checked
            ' list, and IsTextEditable False stops typed text.
            Me.cboSegmentCode0.StyleSettings = styleSettings
            Me.cboSegmentCode0.IsTextEditable = False


            Me.cboSegmentCode1.StyleSettings = styleSettings
            Me.cboSegmentCode1.IsTextEditable = False

            Me.cboSegmentCode2.StyleSettings = styleSettings
            Me.cboSegmentCode2.IsTextEditable = False

            Me.cboSegmentCode3.StyleSettings = styleSettings
            Me.cboSegmentCode3.IsTextEditable = False

            '-----------------------------------------------------------------------------

            If Not IsRedo Then


                ' cboSegment1 is filled and set to the placeholder before cboSegment0 has items,
                ' which is why the level 1 handler skips its first call.
                cboSegment1.ItemsSource = FillSegments(-1)

                ' Errors from setting the index are swallowed, for example when FillSegments gave
                ' Nothing because no format row exists.
                Try
                    cboSegment1.SelectedIndex = 0

                Catch ex As Exception
                End Try

                cboSegment0.ItemsSource = FillSegments(-1)
                Try
                    ' Index 1 is the first configured position after the placeholder, so level 0
                    ' starts on a real segment.
                    cboSegment0.SelectedIndex = 1

                Catch ex As Exception
                End Try

            End If

            '-----------------------------------------------------------------------------

        End Sub

        ''' <summary>
        ''' Builds the code list for the segment at position selectedSegmentId. It takes that part
        ''' from every GL number in myDataSet's first table, keeping only numbers whose parts at
        ''' level 1's and level 2's positions are among the codes checked there. It returns the
        ''' matching segment setup rows with strCode rewritten as code plus description. Example:
        ''' from 100-20-300, 100-21-300 and 200-22-310, with 100 checked at position 1, position 2
        ''' gets the codes 20 and 21.
        ''' </summary>
        Private Function FillSegmentCodes(ByVal selectedSegmentId As Integer) As List(Of GLSegmentSetup)

            If objDal Is Nothing Then
                objDal = New DAL(mSysVariables.PL_CurrentConnectionString)
            End If

            ' Parts found at the requested position. Duplicates are harmless because the output
            ' follows segmentsDict, not this list.
            Dim dictSegmentCodes As New List(Of String)
            Dim allSegmentCodes_text As New List(Of String)

            Try


                Dim objGLSegmentSetup As New GLSegmentSetup With {.intSegmentId = selectedSegmentId}
                Dim segmentCodeList As New List(Of GLSegmentSetup)
                Dim allSegmentCodes_SegmentCode1 As List(Of String)
                Dim allSegmentCodesWithoutSegmentCode1 As List(Of String)
                Dim selectedAccountSegment1 As AccountSegment
                Dim selectedAccountSegment2 As AccountSegment

                ' All setup rows of the requested segment. The result is drawn from these rows in
                ' their order, so a part that occurs in the numbers but has no row here is never
                ' offered.
                Dim segmentsDict As System.ComponentModel.BindingList(Of GLSegmentSetup) = objDal.GLSegmentSetup_Search(objGLSegmentSetup)

                ' Checked items show the code, then " - " and the description, so the trimmed text
                ' before the first dash is the bare code.
                allSegmentCodes_SegmentCode1 = (From item In cboSegmentCode1.SelectedItems
                                                Let checkedItem = CType(item, GLSegmentSetup)
                                                Where checkedItem.strCode <> ""
                                                Select checkedItem.strCode.Split("-")(0).Trim()).ToList()

                allSegmentCodesWithoutSegmentCode1 = (From item In cboSegmentCode2.SelectedItems
                                                      Let checkedItem = CType(item, GLSegmentSetup)
                                                      Where checkedItem.strCode <> ""
                                                      Select checkedItem.strCode.Split("-")(0).Trim()).ToList()

                ' SegmentName is the 1-based position, hence the minus one in the index lookups
                ' below. Level 1 and level 2 need a real position whenever codes are checked
                ' there.
                selectedAccountSegment1 = CType(cboSegment1.SelectedItem, AccountSegment)
                selectedAccountSegment2 = CType(cboSegment2.SelectedItem, AccountSegment)

                ' VB's = treats a null string as empty, so rows whose number is null are skipped
                ' as well as empty ones.
                allSegmentCodes_text = (From r In CType(myDataSet.Tables(0), DataTable)
                                        Where Not (r.Field(Of String)(strGLNumber) = String.Empty)
                                        Select r.Field(Of String)(strGLNumber)).ToList()


                ' Nothing is checked at levels 1 or 2, so every part at the position is listed. A
                ' number with fewer parts than the position is skipped.
                If allSegmentCodes_SegmentCode1.Count = 0 AndAlso allSegmentCodesWithoutSegmentCode1.Count = 0 AndAlso selectedSegmentId > 0 Then

                    dictSegmentCodes.AddRange(From strValue In allSegmentCodes_text
                                              Let allSegment = strValue.Split("-")
                                              Let selectedSegment = If(allSegment.Length >= selectedSegmentId, allSegment(selectedSegmentId - 1).Trim(), String.Empty)
                                              Where allSegment.Length >= selectedSegmentId
                                              Select selectedSegment)

                End If
                'Crystal reports master table segments filter
                If allSegmentCodes_SegmentCode1.Count > 0 AndAlso allSegmentCodesWithoutSegmentCode1.Count = 0 AndAlso selectedSegmentId > 0 Then

                    ' Numbers without parts at both selectedSegmentId and cboSegment1's position
                    ' are skipped. The part compared against the checked codes is not trimmed.
                    dictSegmentCodes.AddRange(From strValue In allSegmentCodes_text
                                              Select allSegment = strValue.Split("-")
                                              Where allSegment.Length >= selectedSegmentId AndAlso allSegment.Length >= selectedAccountSegment1.SegmentName AndAlso
                                                    allSegmentCodes_SegmentCode1.Contains(allSegment(selectedAccountSegment1.SegmentName - 1))
                                              Select allSegment(selectedSegmentId - 1).Trim())

                End If

                ' Codes are checked at both levels, so a number must match both to contribute its
                ' part. With codes checked only at level 2, no branch applies and the list comes
                ' back empty.
                If allSegmentCodes_SegmentCode1.Count > 0 AndAlso allSegmentCodesWithoutSegmentCode1.Count > 0 AndAlso selectedSegmentId > 0 Then

                    dictSegmentCodes.AddRange(From strValue In allSegmentCodes_text
                                              Let allSegment1 = strValue.Split("-")
                                              Let allSegment2 = strValue.Split("-")
                                              Where allSegment1.Length >= selectedSegmentId AndAlso allSegment1.Length >= selectedAccountSegment1.SegmentName AndAlso allSegment2.Length >= selectedAccountSegment2.SegmentName AndAlso
                                                    allSegmentCodes_SegmentCode1.Contains(allSegment1(selectedAccountSegment1.SegmentName - 1)) AndAlso
                                                    allSegmentCodesWithoutSegmentCode1.Contains(allSegment2(selectedAccountSegment2.SegmentName - 1))
                                              Select allSegment1(selectedSegmentId - 1).Trim())
                End If
                'End of the filter on crystal report master table
                If dictSegmentCodes.Count > 0 Then

                    ' The returned objects carry the display text in strCode. This is why every
                    ' reader of the checked items splits on the dash to get the code back.
                    For Each objSegment As GLSegmentSetup In (From strSegmentCode1 In segmentsDict
                                                              Where dictSegmentCodes.Contains(strSegmentCode1.strCode))
                        ' Example: code 20 with description Sales becomes "20 - Sales", and a
                        ' blank or missing description leaves just "20".
                        objSegment.strCode = objSegment.strCode.Trim() & If(String.IsNullOrEmpty(objSegment.strDescription), "", " - " & objSegment.strDescription.Trim())
                        segmentCodeList.Add(objSegment)
                    Next

                End If

                Return segmentCodeList

            Catch ex As Exception
                ' The error is shown in a dialog, and the function then ends without a return, so
                ' the caller receives Nothing as the list.
                Dim ECD As New DXChildErrorDialog
                ECD.Show(ex, False)
                ECD.ShowDialog()

            End Try

        End Function

        ''' <summary>
        ''' Lists the configured positions after segmentSelected, preceded at index 0 by a "- Select
        ''' -" placeholder with position 0. Passing -1 lists them all. A position counts as
        ''' configured when it has a non-blank name, a format of 0 or more and a length above 0.
        ''' </summary>
        Private Function FillSegments(Optional ByVal segmentSelected As Nullable(Of Integer) = Nothing) As List(Of AccountSegment)

            If objDal Is Nothing Then
                objDal = New DAL(mSysVariables.PL_CurrentConnectionString)
            End If

            Try

                Dim accountSegmentList As New List(Of AccountSegment)

                ' Only the first format row is used.
                Dim allGlFormatSegment As List(Of GLSegmentFormatSetup) = objDal.GLSegmentFormatSetup_SelectAll()

                ' With no format row, or after an error, the function ends without a return and
                ' gives Nothing, so the picker gets no items.
                If allGlFormatSegment.Count > 0 Then

                    objGLSegmentFormatSetup = allGlFormatSegment(0)

                    ' Each of the ten blocks adds its position number as SegmentName and its
                    ' configured name as SegmentCode. Unconfigured positions leave gaps, so list
                    ' index and position can differ: if position 2 is unset, index 2 holds
                    ' position 3.
                    If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg1Name) Then
                        If objGLSegmentFormatSetup.intSeg1Format >= 0 AndAlso objGLSegmentFormatSetup.intSeg1Length > 0 Then
                            accountSegmentList.Add(New AccountSegment() With {.SegmentName = 1, .SegmentCode = objGLSegmentFormatSetup.strSeg1Name})
                        End If
                    End If

                    If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg2Name) Then
                        If objGLSegmentFormatSetup.intSeg2Format >= 0 AndAlso objGLSegmentFormatSetup.intSeg2Length > 0 Then
                            accountSegmentList.Add(New AccountSegment() With {.SegmentName = 2, .SegmentCode = objGLSegmentFormatSetup.strSeg2Name})
                        End If
                    End If

                    If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg3Name) Then
                        If objGLSegmentFormatSetup.intSeg3Format >= 0 AndAlso objGLSegmentFormatSetup.intSeg3Length > 0 Then
                            accountSegmentList.Add(New AccountSegment() With {.SegmentName = 3, .SegmentCode = objGLSegmentFormatSetup.strSeg3Name})
                        End If
                    End If

                    If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg4Name) Then
                        If objGLSegmentFormatSetup.intSeg4Format >= 0 AndAlso objGLSegmentFormatSetup.intSeg4Length > 0 Then
                            accountSegmentList.Add(New AccountSegment() With {.SegmentName = 4, .SegmentCode = objGLSegmentFormatSetup.strSeg4Name})
                        End If
                    End If


                    If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg5Name) Then
                        If objGLSegmentFormatSetup.intSeg5Format >= 0 AndAlso objGLSegmentFormatSetup.intSeg5Length > 0 Then
                            accountSegmentList.Add(New AccountSegment() With {.SegmentName = 5, .SegmentCode = objGLSegmentFormatSetup.strSeg5Name})
                        End If
                    End If

                    If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg6Name) Then
                        If objGLSegmentFormatSetup.intSeg6Format >= 0 AndAlso objGLSegmentFormatSetup.intSeg6Length > 0 Then
                            accountSegmentList.Add(New AccountSegment() With {.SegmentName = 6, .SegmentCode = objGLSegmentFormatSetup.strSeg6Name})
                        End If
                    End If

                    If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg7Name) Then
                        If objGLSegmentFormatSetup.intSeg7Format >= 0 AndAlso objGLSegmentFormatSetup.intSeg7Length > 0 Then
                            accountSegmentList.Add(New AccountSegment() With {.SegmentName = 7, .SegmentCode = objGLSegmentFormatSetup.strSeg7Name})
                        End If
                    End If

                    If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg8Name) Then
                        If objGLSegmentFormatSetup.intSeg8Format >= 0 AndAlso objGLSegmentFormatSetup.intSeg8Length > 0 Then
                            accountSegmentList.Add(New AccountSegment() With {.SegmentName = 8, .SegmentCode = objGLSegmentFormatSetup.strSeg8Name})
                        End If
                    End If

                    If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg9Name) Then
                        If objGLSegmentFormatSetup.intSeg9Format >= 0 AndAlso objGLSegmentFormatSetup.intSeg9Length > 0 Then
                            accountSegmentList.Add(New AccountSegment() With {.SegmentName = 9, .SegmentCode = objGLSegmentFormatSetup.strSeg9Name})
                        End If
                    End If

                    If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg10Name) Then
                        If objGLSegmentFormatSetup.intSeg10Format >= 0 AndAlso objGLSegmentFormatSetup.intSeg10Length > 0 Then
                            accountSegmentList.Add(New AccountSegment() With {.SegmentName = 10, .SegmentCode = objGLSegmentFormatSetup.strSeg10Name})
                        End If
                    End If

                    Dim accountSegmentCodes As New List(Of AccountSegment)

                    ' Position 0 marks the placeholder, and every handler treats SegmentName 0 as
                    ' no choice.
                    Dim tempAccountSegment = New AccountSegment() With {.SegmentName = 0, .SegmentCode = "- Select -"}
                    accountSegmentCodes.Add(tempAccountSegment)

                    ' Example: with positions 1 to 4 configured and segmentSelected 2, the result
                    ' is the placeholder, then 3 and 4.
                    accountSegmentCodes.AddRange(From segment In accountSegmentList
                                                 Where segment.SegmentName > segmentSelected.Value)


                    Return accountSegmentCodes

                End If

            Catch ex As Exception
                Dim ECD As New DXChildErrorDialog
                ECD.Show(ex, False)
                ECD.ShowDialog()
            End Try


        End Function

        ''' <summary>
        ''' Rewrites each GL number in the first table to only its parts checked at some level. It
        ''' then cuts the second table down to accounts whose number equals one of the parts checked
        ''' at levels 1 to 3, labelling each with its segment's configured name. Both tables are
        ''' changed in place.
        ''' </summary>
        Public Sub DataSetReportFilterData(ByRef myDataSetReport As DataSet)
            Dim strSegmentCode As String
            Dim isMatched As Boolean = False
            Dim DisAllowAccounts As New List(Of String)
            Dim dtToCopy As DataTable
            Dim dtSource As DataTable




            Dim SegmentCodes As New List(Of String)

            ' Pickers 0 to 3 map to these four variables in order, and to the code lists read
            ' below.
            Dim allSegmentCodes1 As AccountSegment = CType(cboSegment0.SelectedItem, AccountSegment)
            Dim allSegmentCodes2 As AccountSegment = CType(cboSegment1.SelectedItem, AccountSegment)
            Dim allSegmentCodes3 As AccountSegment = CType(cboSegment2.SelectedItem, AccountSegment)
            Dim allSegmentCodes4 As AccountSegment = CType(cboSegment3.SelectedItem, AccountSegment)


            ' Bare codes, without the description suffix that FillSegmentCodes added.
            Dim objGLSegmentSetup1 As List(Of String) = (From item In Me.cboSegmentCode0.SelectedItems
                                                         Let checkedItem = CType(item, GLSegmentSetup)
                                                         Select checkedItem.strCode.Split("-")(0).Trim()).ToList()
            Dim objGLSegmentSetup As List(Of String) = (From item In cboSegmentCode1.SelectedItems
                                                        Let checkedItem = CType(item, GLSegmentSetup)
                                                        Select checkedItem.strCode.Split("-")(0).Trim()).ToList()

            Dim objGLSegmentSetup2 As List(Of String) = (From item In cboSegmentCode2.SelectedItems
                                                         Let checkedItem = CType(item, GLSegmentSetup)
                                                         Select checkedItem.strCode.Split("-")(0).Trim()).ToList()
            Dim objGLSegmentSetup3 As List(Of String) = (From item In cboSegmentCode3.SelectedItems
                                                         Let checkedItem = CType(item, GLSegmentSetup)
                                                         Select checkedItem.strCode.Split("-")(0).Trim()).ToList()
            Dim objGLSegmentSetup_desc As List(Of String) = (From item In Me.cboSegmentCode0.SelectedItems
                                                             Let checkedItem = CType(item, GLSegmentSetup)
                                                             Select If(checkedItem.strDescription, "").Split("-")(0).Trim()).ToList()

            Dim objGLSegmentSetup_desc1 As List(Of String) = (From item In cboSegmentCode1.SelectedItems
                                                              Let checkedItem = CType(item, GLSegmentSetup)
                                                              Select If(checkedItem.strDescription, "").Split("-")(0).Trim()).ToList()

            Dim objGLSegmentSetup_desc2 As List(Of String) = (From item In cboSegmentCode2.SelectedItems
                                                              Let checkedItem = CType(item, GLSegmentSetup)
                                                              Select If(checkedItem.strDescription, "").Split("-")(0).Trim()).ToList()
            Dim objGLSegmentSetup_desc3 As List(Of String) = (From item In cboSegmentCode3.SelectedItems
                                                              Let checkedItem = CType(item, GLSegmentSetup)
                                                              Select If(checkedItem.strDescription, "").Split("-")(0).Trim()).ToList()

            '--------------------------------------------------------------------------
            For Each dr1 As DataRow In myDataSetReport.Tables(0).Rows
                isMatched = False

                ' Gathers the matched parts across the whole number.
                strSegmentCode = ""
                If Not String.IsNullOrWhiteSpace(dr1(strGLNumber)) Then
                    ' Parts are compared with each level's checked codes by value only, not by
                    ' position, and a part checked at several levels is appended once per level.
                    ' Example: with 100 checked at level 0 and 20 checked at level 1 on position
                    ' 2, 100-20-300 is rewritten to 100, then to 100-20. Part 300 matches nothing,
                    ' so the row ends as 100-20.
                    For Each segCode As String In CStr(dr1(strGLNumber)).Split("-")
                        isMatched = False

                        'Segment 1
                        If Not allSegmentCodes1 Is Nothing Then
                            If allSegmentCodes1.SegmentName > 0 AndAlso objGLSegmentSetup1.Count > 0 AndAlso objGLSegmentSetup1.Contains(segCode) Then
                                strSegmentCode = strSegmentCode & segCode & "-"
                                isMatched = True
                            End If
                        End If

                        'segment
                        If Not allSegmentCodes2 Is Nothing Then
                            ' Level 1 counts only when its position differs from level 0's, so the
                            ' same segment is not appended twice. Parts matched at levels 1 to 3
                            ' are also kept for filtering the second table.
                            If allSegmentCodes2.SegmentName > 0 AndAlso objGLSegmentSetup.Count > 0 AndAlso Not allSegmentCodes2.SegmentName = allSegmentCodes1.SegmentName AndAlso objGLSegmentSetup.Contains(segCode) Then
                                strSegmentCode = strSegmentCode & segCode & "-"
                                DisAllowAccounts.Add(segCode)
                                isMatched = True
                            End If
                        End If

                        'Segment 2
                        If Not allSegmentCodes3 Is Nothing Then

                            If allSegmentCodes3.SegmentName > 0 AndAlso objGLSegmentSetup2.Count > 0 AndAlso objGLSegmentSetup2.Contains(segCode) Then
                                strSegmentCode = strSegmentCode & segCode & "-"
                                DisAllowAccounts.Add(segCode)
                                isMatched = True
                            End If
                        End If

                        'Segment 3
                        If Not allSegmentCodes4 Is Nothing Then

                            If allSegmentCodes4.SegmentName > 0 AndAlso objGLSegmentSetup3.Count > 0 AndAlso objGLSegmentSetup3.Contains(segCode) Then
                                strSegmentCode = strSegmentCode & segCode & "-"
                                DisAllowAccounts.Add(segCode)
                                isMatched = True
                            End If
                        End If

                        ' The number is rewritten after each matching part, with the trailing dash
                        ' dropped, so the last match leaves the final text. A number with no
                        ' matching part keeps its original value.
                        If isMatched Then
                            dr1(strGLNumber) = strSegmentCode.Substring(0, strSegmentCode.Length - 1)
                        End If
                    Next
                End If

            Next


            '------------------------------------------------------------------------
            'Filtering the allowed accounts
            Dim allowAccountNumbers = (From p In myDataSetReport.Tables(1) Select p.Field(Of String)("SubAcctNumber")).ToList()
            Dim allowAccountDescriptions = (From p In myDataSetReport.Tables(1) Select p.Field(Of String)("Description")).ToList()

            dtToCopy = New DataTable
            dtToCopy.Columns.Add(New DataColumn("SubAcctNumber", GetType(String)))
            dtToCopy.Columns.Add(New DataColumn("Description", GetType(String)))
            dtToCopy.Columns.Add(New DataColumn("SegmentID", GetType(String)))
            ' The second table holds account rows with SubAcctNumber, Description and a segment
            ' position in the third column.
            dtSource = myDataSetReport.Tables(1)

            ' If no part matched at levels 1 to 3, the second table is emptied entirely.
            If DisAllowAccounts.Count > 0 Then
                ' Rows survive only if their SubAcctNumber equals one of the matched parts.
                ' Repeats in the list do not repeat rows.
                Dim matchedRows = (From x In dtSource.Select() Where DisAllowAccounts.Contains(x("SubAcctNumber"))).ToArray()
                ' Cloning the schema gives an empty table when nothing matches, because
                ' CopyToDataTable throws on an empty sequence.
                dtToCopy = If(matchedRows.Length > 0, matchedRows.CopyToDataTable(), dtSource.Clone())
                ' The matching rows were copied above, so the table can be cleared and refilled
                ' from the copy.
                myDataSetReport.Tables(1).Clear()

                For Each row As DataRow In dtToCopy.Rows
                    Dim dr As DataRow = myDataSetReport.Tables(1).Rows.Add()

                    dr(0) = row(0)
                    dr(1) = row(1)
                    ' The third column's position is replaced by the configured name of the level
                    ' on that position, checked from level 1 down. Example: a row with position 2,
                    ' while level 1 is on position 2 named Department, gets Department. A position
                    ' matching no level leaves the column empty.
                    If row(2) = allSegmentCodes2.SegmentName Then
                        dr(2) = allSegmentCodes2.SegmentCode
                    ElseIf allSegmentCodes3 IsNot Nothing AndAlso row(2) = allSegmentCodes3.SegmentName Then
                        dr(2) = allSegmentCodes3.SegmentCode
                    ElseIf allSegmentCodes4 IsNot Nothing AndAlso row(2) = allSegmentCodes4.SegmentName Then
                        dr(2) = allSegmentCodes4.SegmentCode
                    End If
                Next

            Else
                myDataSetReport.Tables(1).Clear()
            End If
        End Sub


        ''' <summary>
        ''' Deletes rows whose GL number fails any active filter at levels 1 to 3. A level is active
        ''' when a real position is picked and at least one code is checked there. The filters apply
        ''' one after another, so a kept row has passed all of them. Level 0 is not used here.
        ''' </summary>
        Public Sub DataTableFilterData(ByRef myDataTableReport As DataTable)

            Dim allSegmentCodes1 As AccountSegment = CType(cboSegment1.SelectedItem, AccountSegment)
            Dim allSegmentCodes2 As AccountSegment = CType(cboSegment2.SelectedItem, AccountSegment)
            Dim allSegmentCodes3 As AccountSegment = CType(cboSegment3.SelectedItem, AccountSegment)

            Dim allSegmentCodes As List(Of String) = (From item In cboSegmentCode1.SelectedItems
                                                      Let checkedItem = CType(item, GLSegmentSetup)
                                                      Select checkedItem.strCode.Split("-")(0).Trim()).ToList()


            Dim allSegmentCodes_2 As List(Of String) = (From item In cboSegmentCode2.SelectedItems
                                                         Let checkedItem = CType(item, GLSegmentSetup)
                                                         Select checkedItem.strCode.Split("-")(0).Trim()).ToList()

            Dim allSegmentCodes_3 As List(Of String) = (From item In cboSegmentCode3.SelectedItems
                                                        Let checkedItem = CType(item, GLSegmentSetup)
                                                        Select checkedItem.strCode.Split("-")(0).Trim()).ToList()


            If Not allSegmentCodes1 Is Nothing AndAlso allSegmentCodes1.SegmentName > 0 AndAlso allSegmentCodes.Count > 0 Then
                For Each rowView As DataRowView In myDataTableReport.DefaultView
                    If Not String.IsNullOrWhiteSpace(rowView(strGLNumber)) Then
                        Dim strSegmentCodes As String() = CStr(rowView(strGLNumber)).Split("-")

                        ' Deletes rows whose part at the chosen segment's position is not checked;
                        ' rows with a blank number are always kept. Example: with cboSegment1 on
                        ' segment 2 and "20" checked, "100-20-300" is kept and "100-21-300" is
                        ' deleted, and so is a number with fewer parts than that position.
                        If strSegmentCodes.Length < allSegmentCodes1.SegmentName OrElse Not allSegmentCodes.Contains(strSegmentCodes(allSegmentCodes1.SegmentName - 1)) Then rowView.Row.Delete()
                    End If
                Next

                ' Commits the deletions so the rows leave the table before the next pass. This
                ' also accepts any other pending changes in the table.
                myDataTableReport.AcceptChanges()
            End If

            ' Example: level 1 on position 1 with 100 checked and level 2 on position 2 with 20
            ' checked. The first pass drops 200-20-310, and this pass drops 100-21-300, leaving
            ' 100-20-300.
            If Not allSegmentCodes2 Is Nothing AndAlso allSegmentCodes2.SegmentName > 0 AndAlso allSegmentCodes_2.Count > 0 Then
                For Each rowView As DataRowView In myDataTableReport.DefaultView
                    If Not String.IsNullOrWhiteSpace(rowView(strGLNumber)) Then
                        Dim strSegmentCodes As String() = CStr(rowView(strGLNumber)).Split("-")

                        If strSegmentCodes.Length < allSegmentCodes2.SegmentName OrElse Not allSegmentCodes_2.Contains(strSegmentCodes(allSegmentCodes2.SegmentName - 1)) Then rowView.Row.Delete()
                    End If
                Next

                myDataTableReport.AcceptChanges()
            End If


            ' Level 3 applies the same rule to its own position and codes on whatever rows the
            ' first two passes left.
            If Not allSegmentCodes3 Is Nothing AndAlso allSegmentCodes3.SegmentName > 0 AndAlso allSegmentCodes_3.Count > 0 Then
                For Each rowView As DataRowView In myDataTableReport.DefaultView
                    If Not String.IsNullOrWhiteSpace(rowView(strGLNumber)) Then
                        Dim strSegmentCodes As String() = CStr(rowView(strGLNumber)).Split("-")

                        If strSegmentCodes.Length < allSegmentCodes3.SegmentName OrElse Not allSegmentCodes_3.Contains(strSegmentCodes(allSegmentCodes3.SegmentName - 1)) Then rowView.Row.Delete()
                    End If
                Next
                myDataTableReport.AcceptChanges()
            End If

        End Sub


        ''' <summary>
        ''' Runs the same three passes as DataTableFilterData over the late-bound data set, but only
        ''' on the table named tblTrialBal. Every other table keeps all its rows.
        ''' </summary>
        Public Sub DatesetFilterData(ByRef myDataSetReport As Object)
            Dim allSegmentCodes1 As AccountSegment = CType(cboSegment1.SelectedItem, AccountSegment)
            Dim allSegmentCodes2 As AccountSegment = CType(cboSegment2.SelectedItem, AccountSegment)
            Dim allSegmentCodes3 As AccountSegment = CType(cboSegment3.SelectedItem, AccountSegment)

            Dim allSegmentCodes As List(Of String) = (From item In cboSegmentCode1.SelectedItems
                                                      Let checkedItem = CType(item, GLSegmentSetup)
                                                      Select checkedItem.strCode.Split("-")(0).Trim()).ToList()


            Dim allSegmentCodes_2 As List(Of String) = (From item In cboSegmentCode2.SelectedItems
                                                         Let checkedItem = CType(item, GLSegmentSetup)
                                                         Select checkedItem.strCode.Split("-")(0).Trim()).ToList()

            Dim allSegmentCodes_3 As List(Of String) = (From item In cboSegmentCode3.SelectedItems
                                                        Let checkedItem = CType(item, GLSegmentSetup)
                                                        Select checkedItem.strCode.Split("-")(0).Trim()).ToList()


            ' Level 1 pass, which visits every table and filters only tblTrialBal.
            If Not allSegmentCodes1 Is Nothing AndAlso allSegmentCodes1.SegmentName > 0 AndAlso allSegmentCodes.Count > 0 Then
                For Each dtbl As DataTable In myDataSetReport.Tables

                    If dtbl.TableName = "tblTrialBal" Then

                        For Each rowView As DataRowView In dtbl.DefaultView
                            If Not String.IsNullOrWhiteSpace(rowView(strGLNumber)) Then
                                Dim strSegmentCodes As String() = CStr(rowView(strGLNumber)).Split("-")

                                If strSegmentCodes.Length < allSegmentCodes1.SegmentName OrElse Not allSegmentCodes.Contains(strSegmentCodes(allSegmentCodes1.SegmentName - 1)) Then rowView.Row.Delete()
                            End If
                        Next

                        ' Committed per pass so the next pass iterates only the kept rows.
                        dtbl.AcceptChanges()

                    End If
                Next

            End If

            If Not allSegmentCodes2 Is Nothing AndAlso allSegmentCodes2.SegmentName > 0 AndAlso allSegmentCodes_2.Count > 0 Then
                For Each dtbl As DataTable In myDataSetReport.Tables

                    If dtbl.TableName = "tblTrialBal" Then

                        For Each rowView As DataRowView In dtbl.DefaultView
                            If Not String.IsNullOrWhiteSpace(rowView(strGLNumber)) Then
                                Dim strSegmentCodes As String() = CStr(rowView(strGLNumber)).Split("-")

                                If strSegmentCodes.Length < allSegmentCodes2.SegmentName OrElse Not allSegmentCodes_2.Contains(strSegmentCodes(allSegmentCodes2.SegmentName - 1)) Then rowView.Row.Delete()
                            End If
                        Next

                        dtbl.AcceptChanges()

                    End If
                Next

            End If


            If Not allSegmentCodes3 Is Nothing AndAlso allSegmentCodes3.SegmentName > 0 AndAlso allSegmentCodes_3.Count > 0 Then
                For Each dtbl As DataTable In myDataSetReport.Tables

                    If dtbl.TableName = "tblTrialBal" Then

                        For Each rowView As DataRowView In dtbl.DefaultView
                            If Not String.IsNullOrWhiteSpace(rowView(strGLNumber)) Then
                                Dim strSegmentCodes As String() = CStr(rowView(strGLNumber)).Split("-")

                                If strSegmentCodes.Length < allSegmentCodes3.SegmentName OrElse Not allSegmentCodes_3.Contains(strSegmentCodes(allSegmentCodes3.SegmentName - 1)) Then rowView.Row.Delete()
                            End If
                        Next
                        dtbl.AcceptChanges()

                    End If
                Next

            End If

        End Sub

        ''' <summary>
        ''' Hides the Main Account Only row and checkbox. A zero star height makes the grid row take
        ''' no space.
        ''' </summary>
        Public Sub DisableMainAccFilter()
            rwAcitvity.Height = New Windows.GridLength(0, Windows.GridUnitType.Star)
            chkMainAccountOnly.Visibility = Windows.Visibility.Collapsed
            chkMainAccountOnly.Height = 0
        End Sub

        ''' <summary>
        ''' Resets the cascade by emptying level 1's codes and levels 2 and 3. It then refills
        ''' cboSegment1 with every position and selects the placeholder. Level 0 and its codes are
        ''' left as they are.
        ''' </summary>
        Public Sub ClearAllFilter()
            cboSegment2.ItemsSource = New List(Of AccountSegment)
            cboSegment3.ItemsSource = New List(Of AccountSegment)
            cboSegmentCode1.ItemsSource = New List(Of GLSegmentSetup)
            cboSegmentCode2.ItemsSource = New List(Of GLSegmentSetup)
            cboSegmentCode3.ItemsSource = New List(Of GLSegmentSetup)

            cboSegment1.ItemsSource = FillSegments(-1)
            cboSegment1.SelectedIndex = 0
        End Sub

        ''' <summary>
        ''' Overridable, so a derived control can replace what happens when a segment is picked.
        ''' </summary>
        Public Overridable Sub OnExecuteMethod()
            RaiseEvent ExecuteMethod(Me, EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' Handles a level 0 change. For a real position it raises ExecuteMethod, clears level 1 to
        ''' 3 codes and the level 2 and 3 pickers, then fills cboSegmentCode0 with that position's
        ''' codes and checks them all. Picking the placeholder only clears.
        ''' </summary>
        Private Sub cboSegment0_EditValueChanged(sender As Object, e As EditValueChangedEventArgs)
            Try
                Dim selectedAccountSegment0 As AccountSegment = CType(cboSegment0.SelectedItem, AccountSegment)

                If selectedAccountSegment0.SegmentName > 0 Then OnExecuteMethod()

                ' These lists are cleared before the fill below, so FillSegmentCodes is not
                ' narrowed by codes still checked at levels 1 and 2.
                cboSegmentCode1.ItemsSource = New List(Of GLSegmentSetup)
                cboSegmentCode2.ItemsSource = New List(Of GLSegmentSetup)
                cboSegmentCode3.ItemsSource = New List(Of GLSegmentSetup)
                cboSegment2.ItemsSource = New List(Of AccountSegment)
                cboSegment3.ItemsSource = New List(Of AccountSegment)

                If selectedAccountSegment0.SegmentName > 0 Then
                    cboSegmentCode0.ItemsSource = FillSegmentCodes(selectedAccountSegment0.SegmentName)
                    cboSegmentCode0.SelectAllItems()
                End If

            Catch ex As Exception
                Dim ECD As New DXChildErrorDialog
                ECD.Show(ex, False)
                ECD.ShowDialog()
            End Try
        End Sub

        ''' <summary>
        ''' Performs the same steps as the level 0 change handler for a given item. It is used from
        ''' the level 1 handler.
        ''' </summary>
        Private Sub LoadSegment0Data(selectedItem0 As AccountSegment)
            Try
                If selectedItem0.SegmentName > 0 Then OnExecuteMethod()

                cboSegmentCode1.ItemsSource = New List(Of GLSegmentSetup)
                cboSegmentCode2.ItemsSource = New List(Of GLSegmentSetup)
                cboSegmentCode3.ItemsSource = New List(Of GLSegmentSetup)
                cboSegment2.ItemsSource = New List(Of AccountSegment)
                cboSegment3.ItemsSource = New List(Of AccountSegment)

                If selectedItem0.SegmentName > 0 Then
                    cboSegmentCode0.ItemsSource = FillSegmentCodes(selectedItem0.SegmentName)
                    cboSegmentCode0.SelectAllItems()
                End If

            Catch ex As Exception
                Dim ECD As New DXChildErrorDialog
                ECD.Show(ex, False)
                ECD.ShowDialog()
            End Try
        End Sub

        ''' <summary>
        ''' Handles a level 1 change. After the first call, it makes sure level 0 has a pick and
        ''' checked codes. Then, for a real position, it raises ExecuteMethod, clears the lower
        ''' levels and gives level 1 and level 0 the same code list, with every level 0 code
        ''' checked.
        ''' </summary>
        Private Sub CboSegment1_OnEditValueChanged(sender As Object, e As EditValueChangedEventArgs)
            Dim allSegmentCodes As AccountSegment
            Try
                Dim selectedItem0 As AccountSegment

                If IsFirstRun = False Then

                    ' Nothing is picked at level 0, so the first configured position is picked.
                    ' LoadSegment0Data runs here only if that pick has no position, in which case
                    ' it just clears the lower levels.
                    If cboSegment0.SelectedItem Is Nothing Then
                        cboSegment0.SelectedIndex = 1
                        selectedItem0 = CType(cboSegment0.SelectedItem, AccountSegment)
                        If selectedItem0.SegmentName <= 0 Then
                            LoadSegment0Data(selectedItem0)
                        End If

                    ElseIf Not cboSegment0.SelectedItem Is Nothing And cboSegmentCode0.SelectedItems.Count <= 0 Then
                        ' Level 0 has a pick but none of its codes are checked, so they are
                        ' reloaded and all checked.
                        selectedItem0 = CType(cboSegment0.SelectedItem, AccountSegment)
                        If selectedItem0.SegmentName > 0 And cboSegmentCode0.SelectedItems.Count <= 0 Then
                            LoadSegment0Data(selectedItem0)
                        End If
                    End If
                End If
                ' Cleared after the checks above, so only the very first call skips them.
                If IsFirstRun Then
                    IsFirstRun = False
                End If

                allSegmentCodes = CType(cboSegment1.SelectedItem, AccountSegment)

                ' Main Account Only requires cboSegment1 to be on segment 1. Unchecking raises
                ' chkMainAccountOnly_Unchecked, which calls ClearAllFilter and resets cboSegment1;
                ' the chosen segment is then selected again, which runs this handler for it, so this
                ' run stops there.
                If allSegmentCodes.SegmentName <> 1 AndAlso chkMainAccountOnly.IsChecked Then
                    chkMainAccountOnly.IsChecked = False
                    cboSegment1.SelectedIndex = CType(cboSegment1.ItemsSource, List(Of AccountSegment)).FindIndex(Function(s) s.SegmentName = allSegmentCodes.SegmentName)
                    Exit Sub
                End If

                ' Raised before the code lists are rebuilt below, so any data a listener places in
                ' myDataSet is what FillSegmentCodes reads.
                If allSegmentCodes.SegmentName > 0 Then OnExecuteMethod()

                cboSegmentCode1.ItemsSource = New List(Of GLSegmentSetup)
                cboSegmentCode2.ItemsSource = New List(Of GLSegmentSetup)
                cboSegmentCode3.ItemsSource = New List(Of GLSegmentSetup)
                cboSegment2.ItemsSource = New List(Of AccountSegment)
                cboSegment3.ItemsSource = New List(Of AccountSegment)


                If allSegmentCodes.SegmentName > 0 Then

                    cboSegmentCode0.ItemsSource = New List(Of GLSegmentSetup)
                    ' One list instance feeds both code lists, so they share the same objects. The
                    ' text of both is cleared, and then every level 0 code is checked.
                    Dim segmentCodes = FillSegmentCodes(allSegmentCodes.SegmentName)
                    cboSegmentCode1.ItemsSource = segmentCodes
                    cboSegmentCode0.ItemsSource = segmentCodes

                    cboSegmentCode1.Text = String.Empty
                    cboSegmentCode0.Text = String.Empty

                    cboSegmentCode0.SelectAllItems()

                End If

            Catch ex As Exception
                Dim ECD As New DXChildErrorDialog
                ECD.Show(ex, False)
                ECD.ShowDialog()
            End Try
        End Sub

        ''' <summary>
        ''' Handles a level 2 change. For a real position it raises ExecuteMethod and fills level 2
        ''' with codes from numbers whose level 1 part is checked. Example: with 100 checked at
        ''' position 1, picking position 2 here offers 20 and 21 from 100-20-300 and 100-21-300, but
        ''' not 22 from 200-22-310.
        ''' </summary>
        Private Sub CboSegment2_OnEditValueChanged(sender As Object, e As EditValueChangedEventArgs)
            Try
                Dim allSegmentCodes As AccountSegment = CType(cboSegment2.SelectedItem, AccountSegment)

                If allSegmentCodes.SegmentName > 0 Then OnExecuteMethod()

                ' Clearing level 2's codes before the fill keeps FillSegmentCodes in the branch
                ' narrowed by level 1 alone.
                cboSegmentCode2.ItemsSource = New List(Of GLSegmentSetup)
                cboSegmentCode3.ItemsSource = New List(Of GLSegmentSetup)
                cboSegment3.ItemsSource = New List(Of AccountSegment)

                If allSegmentCodes.SegmentName > 0 Then
                    cboSegmentCode2.ItemsSource = FillSegmentCodes(allSegmentCodes.SegmentName)
                    cboSegmentCode2.Text = String.Empty
                End If

            Catch ex As Exception
                Dim ECD As New DXChildErrorDialog
                ECD.Show(ex, False)
                ECD.ShowDialog()
            End Try
        End Sub

        ''' <summary>
        ''' Handles a level 3 change. The codes offered come from numbers whose level 1 and level 2
        ''' parts are both among the codes checked there.
        ''' </summary>
        Private Sub CboSegment3_OnEditValueChanged(sender As Object, e As EditValueChangedEventArgs)
            Try

                Dim allSegmentCodes As AccountSegment = CType(cboSegment3.SelectedItem, AccountSegment)

                If allSegmentCodes.SegmentName > 0 Then OnExecuteMethod()

                cboSegmentCode3.ItemsSource = New List(Of GLSegmentSetup)

                If allSegmentCodes.SegmentName > 0 Then
                    cboSegmentCode3.ItemsSource = FillSegmentCodes(allSegmentCodes.SegmentName)
                    cboSegmentCode3.Text = String.Empty


                End If

            Catch ex As Exception
                Dim ECD As New DXChildErrorDialog
                ECD.Show(ex, False)
                ECD.ShowDialog()
            End Try
        End Sub

        ''' <summary>
        ''' Checking level 1 codes opens level 2 with the positions after level 1's, with the
        ''' placeholder selected. Unchecking them all closes levels 2 and 3. Example: with level 1
        ''' on position 2, level 2 lists the placeholder, then 3, 4 and any later configured
        ''' positions.
        ''' </summary>
        Private Sub CboSegmentCode1_OnEditValueChanged(sender As Object, e As EditValueChangedEventArgs)
            Try

                If cboSegmentCode1.SelectedItems.Count > 0 Then

                    Dim allSegmentCodes As AccountSegment = CType(cboSegment1.SelectedItem, AccountSegment)

                    cboSegment2.ItemsSource = FillSegments(allSegmentCodes.SegmentName)
                    ' Starting on the placeholder means level 2 offers no codes until a real
                    ' position is picked there.
                    cboSegment2.SelectedIndex = 0

                Else
                    cboSegmentCode2.ItemsSource = New List(Of GLSegmentSetup)
                    cboSegmentCode3.ItemsSource = New List(Of GLSegmentSetup)
                    cboSegment2.ItemsSource = New List(Of AccountSegment)
                    cboSegment3.ItemsSource = New List(Of AccountSegment)
                End If

            Catch ex As Exception
                Dim ECD As New DXChildErrorDialog
                ECD.Show(ex, False)
                ECD.ShowDialog()
            End Try
        End Sub


        ''' <summary>
        ''' Works like the level 1 code handler one level down: level 3 gets the positions after
        ''' level 2's.
        ''' </summary>
        Private Sub CboSegmentCode2_OnEditValueChanged(sender As Object, e As EditValueChangedEventArgs)
            Try

                If cboSegmentCode2.SelectedItems.Count > 0 Then

                    Dim allSegmentCodes As AccountSegment = CType(cboSegment2.SelectedItem, AccountSegment)

                    cboSegment3.ItemsSource = FillSegments(allSegmentCodes.SegmentName)
                    cboSegment3.SelectedIndex = 0

                Else
                    cboSegmentCode3.ItemsSource = New List(Of GLSegmentSetup)
                    cboSegment3.ItemsSource = New List(Of AccountSegment)
                End If


            Catch ex As Exception
                Dim ECD As New DXChildErrorDialog
                ECD.Show(ex, False)
                ECD.ShowDialog()
            End Try
        End Sub

        Private Sub CboSegmentCode3_OnEditValueChanged(sender As Object, e As EditValueChangedEventArgs)


        End Sub

        ''' <summary>
        ''' For Main Account Only, picks the lowest configured position at level 1 and checks every
        ''' code at levels 1 and 0. It then disables levels 2 and 3 so nothing narrows the filter
        ''' further.
        ''' </summary>
        Private Sub chkMainAccountOnly_Checked(sender As Object, e As System.Windows.RoutedEventArgs)

            If chkMainAccountOnly.IsChecked Then
                ' Index 1 is the first entry after the placeholder, which is the lowest configured
                ' position.
                cboSegment1.SelectedIndex = 1

                cboSegment2.SelectedIndex = 0
                cboSegment2.SelectedIndex = 0
                cboSegmentCode1.SelectAllItems()

                cboSegmentCode0.SelectAllItems()

                cboSegment2.IsEnabled = False
                cboSegment3.IsEnabled = False

                cboSegmentCode2.IsEnabled = False
                cboSegmentCode3.IsEnabled = False
            End If

        End Sub

        ''' <summary>
        ''' Resets the cascade through ClearAllFilter and enables the lower levels again.
        ''' </summary>
        Private Sub chkMainAccountOnly_Unchecked(sender As Object, e As System.Windows.RoutedEventArgs)

            If Not chkMainAccountOnly.IsChecked Then
                ClearAllFilter()

                cboSegment2.IsEnabled = True
                cboSegment3.IsEnabled = True

                cboSegmentCode2.IsEnabled = True
                cboSegmentCode3.IsEnabled = True
            End If

        End Sub

        Private Sub cboSegmentCode0_EditValueChanged(sender As Object, e As EditValueChangedEventArgs)

        End Sub
    End Class

End Namespace
