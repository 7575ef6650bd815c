' Fills column 3 of the flxSerialNumbers grid with serial or lot numbers, either generated from a
' start value or read from a spreadsheet, and automatically checks entries in lvwSerialNumbers.
' Generation and import both write only into rows whose column 3 is blank, and they call
' FlxAfterEdit on column 3 after writing, while row creation is left to
' ValidateGridAddNewIfNeeded. Form-level state such as intType, blnDimensions, blnExpiryDate,
' IsAutoCreateLotNo and strNameConv decides which inputs are read and which checks apply. The bulk
' handlers turn grid redrawing off and restore it in their Finally blocks, resetting the selection
' to row 1 column 3. Errors are shown through ErrorDialog rather than passed to the caller.
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSerialNumbers
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds numbers in three stages: read and validate the inputs, split the start value into a
    ''' text prefix and a trailing counter, then write prefix plus incremented counter (or start
    ''' value plus a letter) into each blank column-3 cell.
    ''' </summary>
    Private Sub btnBuild_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuild.Click
        Try
            'extract info
            Dim strCount As String = ""
            Dim blnAlphaIncrementatal As Boolean = False
            Dim iAlphaCode As Integer = 0
            Dim i As Integer, intNeedsPacked As Integer = 0
            Dim strChkNoWoZ As String = ""
            ' Only intType 1 takes its count from the row quantity box and can use letter
            ' increments; other types read the row quantity with dimensions, otherwise the up-down
            ' control.
            If intType = 1 Then
                strCount = txtRowCount.Text
                ' Index 0 of cboAutoIncrement selects letter increments; the start letter is
                ' matched case-insensitively against A to Z, so "c" yields code 67 and the first
                ' generated value ends in "C".
                If cboAutoIncrement.SelectedIndex = 0 Then
                    blnAlphaIncrementatal = True
                    For i = 0 To 25
                        If StrComp(txtAlphaStart.Text, UCase(ChrW(65 + i)), vbTextCompare) = 0 Then
                            iAlphaCode = 65 + i
                            Exit For
                        End If
                    Next
                    ' The code is still 0 only when no letter matched, e.g. for "AB" or "1".
                    If iAlphaCode = 0 Then
                        Throw New InvalidUserOperationException("Alpha Start Must Be A Single Letter (A To Z).")
                    End If
                End If
            Else
                If blnDimensions Then
                    strCount = txtRowCount.Text
                Else
                    strCount = nudGenerate.Value
                End If
            End If

            'validate the text fields are filled 
            If IsNothing(IsAutoCreateLotNo) OrElse IsAutoCreateLotNo = False Then
                If Len(txtBuild.Text) = 0 Then
                    Throw New InvalidUserOperationException(strNameConv & " Number Start Cannot Be Blank.")
                End If
            End If

            If intType = 1 Then
                If txtRowCount.Text.Length = 0 Then
                    Throw New InvalidUserOperationException("Row Quantity Cannot Be Blank.")
                End If
            Else
                If strCount.Length = 0 Then
                    Throw New InvalidUserOperationException("Generate Quantity Cannot Be Blank.")
                End If
            End If

            If IsNumeric(strCount) = False Then
                Throw New InvalidUserOperationException("Generate Quantity Must Be A Numeric Value.")
            End If

            Dim intNoWoZeroLen As Integer = 0
            Dim lngNoWoZeroNo As Long = 0
            If IsNothing(IsAutoCreateLotNo) OrElse IsAutoCreateLotNo = False Then
                'begin validation of serial number format
                If intFormat <> -1 Then
                    ' Clearing mask and text first makes PadLeft start from an empty string, so
                    ' the mask is exactly the pad character repeated to the start text's length.
                    mskSerialNumber.Mask = ""
                    mskSerialNumber.Text = ""
                    Dim strMaskedText As String = ""
                    Dim strNumber As String = txtBuild.Text
                    Dim strMaskText As String = strNumber
                    Select Case intFormat
                        Case 0
                            strMaskedText = mskSerialNumber.Text.PadLeft(Len(strNumber), "L")
                        Case 1
                            strMaskedText = mskSerialNumber.Text.PadLeft(Len(strNumber), "A")
                        Case 2
                            strMaskedText = mskSerialNumber.Text.PadLeft(Len(strNumber), "0")
                    End Select
                    ' Each hyphen in the start text becomes a literal hyphen at the same mask
                    ' position; the working copy has that hyphen turned into a dot so InStr finds
                    ' the next one. Example: "AB-12" with format 1 gives mask "AAAAA", then
                    ' "AA-AA".
                    Do While InStr(strMaskText, "-") > 0
                        i = InStr(strMaskText, "-")
                        strMaskText = Replace(Mid(strMaskText, 1, i), "-", ".") & Mid(strMaskText, i + 1, strMaskText.Length)
                        strMaskedText = Mid(strMaskedText, 1, i - 1) & "-" & Mid(strMaskedText, i + 1, strMaskedText.Length)
                    Loop
                    'assign the numeric mask
                    mskSerialNumber.Mask = strMaskedText
                    mskSerialNumber.Text = strNumber
                    ' An incomplete mask means some character did not fit its slot, e.g. "AB-12"
                    ' under the numeric format, where the letters are rejected.
                    If mskSerialNumber.MaskCompleted = False Then
                        Select Case intFormat
                            Case 0
                                Throw New InvalidUserOperationException("The Incorrect " & strNameConv & " Number Format Has Been Captured (" & txtBuild.Text & "). " & _
                                                        "The Following Format Has Been Setup For " & strNameConv & " Numbers: (Alpha)")
                            Case 1
                                Throw New InvalidUserOperationException("The Incorrect " & strNameConv & " Number Format Has Been Captured (" & txtBuild.Text & "). " & _
                                                        "The Following Format Has Been Setup For " & strNameConv & " Numbers: (Alpha-Numeric)")
                            Case 2
                                Throw New InvalidUserOperationException("The Incorrect " & strNameConv & " Number Format Has Been Captured (" & txtBuild.Text & "). " & _
                                                        "The Following Format Has Been Setup For " & strNameConv & " Numbers: (Numeric)")
                        End Select
                    End If
                End If

                'prepare the incrementatal values
                flxSerialNumbers.Redraw = False

                ' Scans right to left for the first character that ends the trailing digit run.
                ' The hyphen test is needed because IsNumeric accepts a leading minus sign: for
                ' "SN-0045" the suffix "-0045" counts as numeric, so the scan stops on the hyphen
                ' and yields prefix "SN-", counter 45 and width 4.
                For i = txtBuild.Text.Length - 1 To 0 Step -1
                    If IsNumeric(txtBuild.Text.Substring(i)) = False OrElse txtBuild.Text.Chars(i) = "-"c Then
                        strChkNoWoZ = txtBuild.Text.Substring(0, i + 1)
                        ' A prefix equal to the whole text means the last character itself is not
                        ' a digit, so there is no counter to increment.
                        If StrComp(strChkNoWoZ, txtBuild.Text, vbTextCompare) = 0 Then
                            Throw New InvalidUserOperationException("The Last Character Of The " & strNameConv & " Number Start Text Are Not Numeric " & _
                                                                    "(" & txtBuild.Text.Substring(txtBuild.Text.Length - 1) & ")")
                        Else
                            ' The width includes leading zeros so they can be restored when the
                            ' counter is padded below.
                            intNoWoZeroLen = txtBuild.Text.Substring(strChkNoWoZ.Length).Length
                            lngNoWoZeroNo = CLng(txtBuild.Text.Substring(strChkNoWoZ.Length))
                        End If
                        Exit For
                    End If
                Next
                ' An empty prefix means every suffix was numeric, so the whole start text is the
                ' counter, e.g. "0100" gives width 4 and value 100.
                If strChkNoWoZ = "" Then
                    intNoWoZeroLen = txtBuild.Text.Length
                    lngNoWoZeroNo = CLng(txtBuild.Text)
                End If
            End If
            ' When rows are counted, enough rows are requested for the blank column-3 rows to
            ' reach the row quantity; e.g. quantity 5 with 2 blank rows calls
            ' ValidateGridAddNewIfNeeded three times.
            If intType = 1 Or blnDimensions Then
                Dim EmptyRows As Integer = 0
                Dim AddNum As Integer

                If IsNothing(IsAutoCreateLotNo) OrElse IsAutoCreateLotNo = False Then
                    For i = 1 To flxSerialNumbers.Rows.Count - 1
                        If Len(CStr(flxSerialNumbers.Item(i, 3))) = 0 Then
                            EmptyRows += 1
                        End If
                    Next
                Else
                    ' In auto-create mode, the first build on a grid holding a single data row
                    ' counts that row only when its column 3 is filled; blnIsFirstTimeLoad is then
                    ' cleared so later builds count blank rows as the other branches do.
                    If blnIsFirstTimeLoad AndAlso flxSerialNumbers.Rows.Count = 2 Then
                        For i = 1 To flxSerialNumbers.Rows.Count - 1
                            If Len(CStr(flxSerialNumbers.Item(i, 3))) <> 0 Then
                                EmptyRows += 1
                            End If
                        Next
                        blnIsFirstTimeLoad = False
                    Else
                        If blnIsFirstTimeLoad Then
                            blnIsFirstTimeLoad = False
                        End If
                        For i = 1 To flxSerialNumbers.Rows.Count - 1
                            If Len(CStr(flxSerialNumbers.Item(i, 3))) = 0 Then
                                EmptyRows += 1
                            End If
                        Next
                    End If

                End If

                ' CInt throws on a non-numeric row quantity, which is caught and shown below; a
                ' zero or negative AddNum requests nothing, and existing rows are never removed
                ' here.
                AddNum = CInt(txtRowCount.Text) - EmptyRows
                If AddNum > 0 Then
                    For i = 1 To AddNum
                        ValidateGridAddNewIfNeeded(False, True)
                    Next
                End If
            End If
            ' Rows that already hold a value in column 3 keep it, but FlxAfterEdit still runs for
            ' every row visited.
            For x = 1 To flxSerialNumbers.Rows.Count - 1
                If intNeedsPacked = CInt(strCount) Then Exit For
                'Check for blank items to fill
                If Len(CStr(flxSerialNumbers.Item(x, 3))) = 0 Then
                    ' Letter mode appends one letter per blank row to the whole start text, so
                    ' start "LOT" with letter "X" gives "LOTX", "LOTY", "LOTZ", and the loop then
                    ' stops.
                    If blnAlphaIncrementatal Then
                        flxSerialNumbers.Item(x, 3) = txtBuild.Text & ChrW(iAlphaCode)
                        iAlphaCode = iAlphaCode + 1
                    Else
                        'If length already is long enough you dont want to "pad" it with zeros
                        If (strChkNoWoZ & CStr(lngNoWoZeroNo).PadLeft(intNoWoZeroLen, "0")).Length < intMin Then
                            Throw New InvalidUserOperationException(strNameConv & " Number (" & txtBuild.Text & ") Can't Be Less Than The Minimum Characters Allowed (" & intMin & ")")
                        End If

                        If (strChkNoWoZ & CStr(lngNoWoZeroNo).PadLeft(intNoWoZeroLen, "0")).Length > intMax Or (blnAlphaIncrementatal And (strChkNoWoZ & CStr(lngNoWoZeroNo).PadLeft(intNoWoZeroLen, "0")).Length > intMax) Then
                            Throw New InvalidUserOperationException(strNameConv & " Numbers (" & txtBuild.Text & ") Can't Be Greater Than The Maximum Characters Allowed (" & intMax & ")")
                        End If
                        flxSerialNumbers.Item(x, 3) = strChkNoWoZ & CStr(lngNoWoZeroNo).PadLeft(intNoWoZeroLen, "0")
                        lngNoWoZeroNo = lngNoWoZeroNo + 1
                    End If
                End If
                ' FlxAfterEdit can set blnCancelAutoBuild; the flag is reset before leaving so the
                ' next build starts uncancelled, and the Finally block still restores redraw and
                ' closes the connection.
                FlxAfterEdit(3, x, False, False)
                If blnCancelAutoBuild Then
                    blnCancelAutoBuild = False
                    Exit Sub
                End If
                ' Code 90 is "Z", so past it no letters remain to assign.
                If blnAlphaIncrementatal And iAlphaCode > 90 Then Exit For
            Next
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            flxSerialNumbers.Redraw = True

            'select the fields that were changed
            If flxSerialNumbers.Rows.Count > 1 Then
                flxSerialNumbers.Select(1, 3, True)
            End If

            'close the connection
            Try
                ' Errors while closing are swallowed so a failed close does not raise out of the
                ' Finally block.
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Auto populate items from the spreadsheet to the flex grid
    ''' </summary>
    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        ' Reads the first worksheet into flxImport, checks its header row, then copies rows
        ' matching this form's part number and type into blank rows of flxSerialNumbers.
        Try
            'browse for the spreadsheet
            If ofdExcel.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If

            'get the chosen file path
            Dim strFilePath As String = ofdExcel.FileName
            If Len(strFilePath) = 0 Then
                Exit Sub
            End If

            'LoadExcel imports the first worksheet from the Excel workbook.
            flxImport.LoadExcel(strFilePath, FileFlags.IncludeFixedCells)

            'check if the worksheet is blank
            If flxImport.Cols.Count = 0 Then
                ' A sheet with no columns is rejected before any header checks index into it.
                Throw New ImportArgumentException("Excel sheet appears to be blank and is therefore rejected.")
            End If

            'This adds one column to the FlexGrid - the new leftmost column.
            flxImport.Cols.Insert(0)

            'Set the width of Column 0 to 24.
            flxImport.Cols.Fixed = 1
            ' The inserted column is made fixed and numbered, so spreadsheet column A sits at
            ' index 1 and the header checks use indices 1 to 9.
            flxImport.Cols(0).Width = 24

            'Add numbering in the first column.
            For i = 1 To flxImport.Rows.Count - 1
                flxImport.Item(i, 0) = i
            Next

            'Check if spread sheet content matches the flex grid
            If StrComp("strPartNumber", flxImport.Item(0, 1), vbTextCompare) <> 0 Then
                ' Row 0 holds the sheet's first row; each of columns 1 to 9 must carry its exact
                ' field name, compared without regard to case, or the whole import is rejected.
                Throw New ImportArgumentException("(Part Number): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("intType", flxImport.Item(0, 2), vbTextCompare) <> 0 Then
                Throw New ImportArgumentException("(Type): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strSerialLotNumber", flxImport.Item(0, 3), vbTextCompare) <> 0 Then
                Throw New ImportArgumentException("(Serial / Lot Number): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("dteUpdatedDate", flxImport.Item(0, 4), vbTextCompare) <> 0 Then
                Throw New ImportArgumentException("(Updated Date): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strLocation", flxImport.Item(0, 5), vbTextCompare) <> 0 Then
                Throw New ImportArgumentException("(Location): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("bitExpiryDate", flxImport.Item(0, 6), vbTextCompare) <> 0 Then
                Throw New ImportArgumentException("(Expiry Date Flag): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("dteExpiryDate", flxImport.Item(0, 7), vbTextCompare) <> 0 Then
                Throw New ImportArgumentException("(Expiry Date): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("decQuantity", flxImport.Item(0, 8), vbTextCompare) <> 0 Then
                Throw New ImportArgumentException("(Quantity): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strDimension", flxImport.Item(0, 9), vbTextCompare) <> 0 Then
                Throw New ImportArgumentException("(Dimension): Import file is missing header (top row) and is therefore rejected.")
            End If
            ' Columns beyond the nine expected fields are dropped, working from the right so
            ' removals do not shift columns still to be removed.
            For i = flxImport.Cols.Count - 1 To 10 Step -1
                flxImport.Cols.Remove(i)
            Next

            'change nulls to default values.
            For c As Integer = 1 To flxImport.Cols.Count - 1
                For r As Integer = 1 To flxImport.Rows.Count - 1
                    ' Empty cells become "" so the later CStr length tests read zero instead of
                    ' working on Nothing.
                    If CObj(flxImport.Item(r, c)) Is Nothing Then
                        flxImport.Item(r, c) = ""
                    End If
                Next
            Next

            ' blnImporting is set for the whole copy and cleared in Finally whether or not the
            ' import succeeds.
            blnImporting = True
            'prepare the flex grid
            flxSerialNumbers.Redraw = False
            ' Copying stops at the first row without a part number, so rows after a gap are
            ' ignored.
            For i = 1 To flxImport.Rows.Count - 1
                If flxImport.Item(i, 1) Is Nothing OrElse CStr(flxImport.Item(i, 1)).Length = 0 Then
                    Exit For
                End If
                ' Only rows whose type equals intType and whose part number matches strPartNumber
                ' case-insensitively are copied; other rows are passed over.
                If intType = CInt(flxImport.Item(i, 2)) And StrComp(strPartNumber, flxImport.Item(i, 1), vbTextCompare) = 0 Then
                    Dim strSerialLotNumber As String = ""
                    ' Quantity 1 and the current date stand as defaults when this mode reads no
                    ' value from the sheet.
                    Dim decQuantity As Decimal = 1
                    Dim dteExpiryDate As Date = Date.Now
                    Dim strDimension As String = ""

                    strSerialLotNumber = flxImport.Item(i, 3)
                    ' Quantity comes from column 8 for intType 1, or for intType 0 with
                    ' dimensions; negatives are made positive, so -5 imports as 5.
                    If intType = 1 Then
                        decQuantity = flxImport.Item(i, 8)

                        If decQuantity < 0 Then
                            decQuantity = decQuantity * (-1)
                        End If
                    ElseIf intType = 0 And blnDimensions Then
                        decQuantity = flxImport.Item(i, 8)

                        If decQuantity < 0 Then
                            decQuantity = decQuantity * (-1)
                        End If

                        strDimension = flxImport.Item(i, 9)

                        ' In the dimensions case a blank dimension rejects the whole import,
                        ' naming the serial number.
                        If strDimension.Length = 0 Then
                            Throw New ImportArgumentException(String.Format("Serial Number ({0}): Dimensions are missing on the Import file.", _
                                                                            strSerialLotNumber))
                        End If
                    End If
                    ' The expiry date is read from column 7 only when expiry dates apply and the
                    ' cell is non-empty; CDate throws on unreadable text, which aborts the import.
                    If blnExpiryDate AndAlso CStr(flxImport.Item(i, 7)).Length > 0 Then
                        dteExpiryDate = CDate(flxImport.Item(i, 7))
                    End If
                    If Len(strSerialLotNumber) > 0 Then
                        For x = 1 To flxSerialNumbers.Rows.Count - 1
                            'add items to the first available row
                            If Len(CStr(flxSerialNumbers.Item(x, 3))) = 0 Then
                                flxSerialNumbers.Item(x, 3) = strSerialLotNumber
                                flxSerialNumbers.Item(x, 4) = decQuantity
                                flxSerialNumbers.Item(x, 7) = dteExpiryDate
                                If strDimension.Length > 0 Then
                                    flxSerialNumbers.Item(x, 15) = strDimension
                                End If
                                FlxAfterEdit(3, x, False, False)
                                If Not blnDimensions Then
                                    Exit For
                                Else
                                    ValidateGridAddNewIfNeeded(False, False)
                                End If

                            End If
                        Next
                    End If
                End If
            Next
        Catch ex As Exception
            ' On failure flxImport is cut back to a single fixed cell so a later import starts
            ' from an empty grid; rows already copied into flxSerialNumbers stay.
            flxImport.Rows.Count = 1
            flxImport.Cols.Count = 1
            flxImport.Cols.Fixed = 1
            ErrorDialog.Show(ex, Me, False)
        Finally
            flxSerialNumbers.Redraw = True
            blnImporting = False
            'select the fields that were changed
            If flxSerialNumbers.Rows.Count > 1 Then
                flxSerialNumbers.Select(1, 3, True)
            End If
        End Try
    End Sub

    Private Sub cboAutoIncrement_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAutoIncrement.SelectedIndexChanged
        ' Index 0 matches letter mode in btnBuild_Click, so the start-letter box is shown only
        ' when it will be read.
        Select Case cboAutoIncrement.SelectedIndex
            Case 0
                lblAlphaStart.Visible = True
                txtAlphaStart.Visible = True
            Case 1
                lblAlphaStart.Visible = False
                txtAlphaStart.Visible = False
        End Select
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        DoSearch()
    End Sub

    ''' <summary>
    ''' Search the list view for the entered search string.
    ''' </summary>
    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        ' Both this and the search button run DoSearch, so searching also happens on every
        ' keystroke.
        DoSearch()
    End Sub

    ''' <summary>
    ''' Checks entries in lvwSerialNumbers one after another until nudUnassigned reaches zero,
    ''' skipping expired ones when expiry rules apply; nothing happens when nothing is unassigned
    ''' unless blnLotOverUnder is set.
    ''' </summary>
    Private Sub btnAutoAssign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAutoAssign.Click
        'don't allow anymore auto assignments
        If nudUnassigned.Value = 0 And Not blnLotOverUnder Then Exit Sub

        Try
            'is it an assembly or will it affect an assembly
            If intType = 1 Then
                If Not String.IsNullOrWhiteSpace(strAffectedModule) Then
                    ' For intType 1 with strAffectedModule 4, 7 or 8, column-3 entries whose
                    ' column-4 quantity is zero are cleared before reassigning, and blnAutoAssign
                    ' is set; CDbl throws on non-numeric text, which lands in the Catch.
                    If CDbl(strAffectedModule) = 4 Or _
                       CDbl(strAffectedModule) = 8 Or _
                       CDbl(strAffectedModule) = 7 Then

                        'We need to clear all serial numbers that we will be automatically assigned incase some of the auto-assigned
                        'ones no longer exist from when the transaction was last saved..
                        For i = 1 To flxSerialNumbers.Rows.Count - 1
                            If Not String.IsNullOrWhiteSpace(flxSerialNumbers.Item(i, 3)) Then
                                If CDec(flxSerialNumbers.Item(i, 4)) = 0 Then
                                    flxSerialNumbers.Item(i, 3) = String.Empty
                                End If
                            End If
                        Next

                        blnAutoAssign = True
                    End If
                End If
            End If
            'loop through all the items and select one at a time. if less than
            'zero then stop the loop immediately
            For i = 0 To lvwSerialNumbers.Items.Count - 1
                Dim AddFlag As Boolean = True

                If blnExpiryDate Then
                    ' Both dates are formatted as "yyyy-MM-dd 00:00:00" and compared as strings;
                    ' this fixed-width, year-first layout sorts like the dates themselves, and the
                    ' time is dropped, so an item expiring today is also skipped when
                    ' intExpiryDateAuth is 1 or 2.
                    If CDate(lvwSerialNumbers.Items(i).SubItems(2).Text).ToString("yyyy-MM-dd 00:00:00") <= Date.Now.ToString("yyyy-MM-dd 00:00:00") AndAlso (intExpiryDateAuth = 1 Or intExpiryDateAuth = 2) Then
                        AddFlag = False
                    End If
                End If

                If AddFlag Then
                    ' After checking an item the index steps back one, so the next pass reads the
                    ' same position again; the loop ends once nudUnassigned reaches zero or the
                    ' list is empty.
                    lvwSerialNumbers.Items(i).Checked = True
                    If nudUnassigned.Value = 0 Then Exit For
                    If lvwSerialNumbers.Items.Count <= 0 Then Exit For
                    i = i - 1
                End If
            Next

            If intType = 1 Then
                ' For intType 1 a final ValidateGridAddNewIfNeeded(True, False) call follows the
                ' assignments.
                ValidateGridAddNewIfNeeded(True, False)
            End If
        Catch ex As Exception
            ' blnAutoAssign is cleared on failure so the flag does not outlast an aborted
            ' assignment.
            blnAutoAssign = False
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

End Class
End Namespace
