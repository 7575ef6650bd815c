' Loads the "Revaluation" sheet of a chosen Excel file into flxImport and checks that its first
' eight columns carry the expected header names. It then turns each accepted row into an inventory
' revaluation line in flxAdjustment. For each data row, the form's shared connection cn is queried
' to check the part, project, active location and bin, and to fetch the part's current on-hand
' quantity and value at the location in cboLocation. After the loop, the single department code
' shared by the rows selects the cboDepartment entry, and each new row is passed through
' FlxAfterEdit for column 12. Any failure clears both grids and clicks btnNew, and cn is closed in
' Finally whatever the outcome.
Imports Palladium.Common.Helpers
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvAdjustments
    Inherits System.Windows.Forms.Form

    Private Sub ImportRevaluation()
        Try
            ' Both grids are emptied before the file dialog, so a cancelled dialog also leaves
            ' them empty; Cols.Count = 0 lets LoadExcel build the columns from the sheet itself.
            flxAdjustment.Rows.Count = 1
            flxImport.Rows.Count = 1
            flxImport.Cols.Count = 0
            flxImport.Cols.Fixed = 0

            ' Exit Sub inside Try still runs Finally, which resets the cursor and closes cn only
            ' if it is not already closed.
            If ofdExcel.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If

            Dim strFileName As String = ofdExcel.FileName
            If Len(strFileName) = 0 Then Exit Sub

            Me.Cursor = Windows.Forms.Cursors.WaitCursor

            ' IncludeFixedCells puts the sheet's top row into grid row 0, where the header checks
            ' below read it.
            flxImport.LoadExcel(strFileName, "Revaluation", C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
            ' Inserting column 0 moves sheet column A to grid column 1 and leaves column 0 as a
            ' fixed column for line numbers; every column index below counts from this shift.
            flxImport.Cols.Insert(0)
            flxImport.Cols.Fixed = 1
            flxImport.Cols(0).Width = 24
            flxImport.Rows(0).Height = -1

            For intLine As Integer = 1 To flxImport.Rows.Count - 1 Step 1
                flxImport(intLine, 0) = intLine
                flxImport.Rows(intLine).Height = -1
            Next

            ' After the insert, a sheet with no columns leaves only the line-number column, so a
            ' count of 1 or less means no data columns.
            If flxImport.Cols.Count <= 1 Then
                Throw New ImportArgumentException("Excel sheet appears to be blank and is therefore rejected.")
            End If

            ' CompareMethod.Text makes each header check case-insensitive, so "STRPARTNUMBER"
            ' passes. The order is fixed: part, new value, description, project, location, bin,
            ' unit, department in columns 1 to 8.
            If StrComp("strPartNumber", flxImport(0, 1), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Part Number): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("decNewValue", flxImport(0, 2), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(New Value): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strDesc", flxImport(0, 3), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Part Description): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strProjNumber", flxImport(0, 4), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Project Number): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strLocName", flxImport(0, 5), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Location): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strBinLocName", flxImport(0, 6), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Bin Location): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strUnit", flxImport(0, 7), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Unit): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("intDept", flxImport(0, 8), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Department): Import file is missing header (top row) and is therefore rejected.")
            End If
            ' Columns 9 and up are dropped, working from the last one back so each removal leaves
            ' the lower indices unchanged.
            For intCol As Integer = flxImport.Cols.Count - 1 To 9 Step -1
                flxImport.Cols.Remove(intCol)
            Next

            ' Holds the department code of the accepted rows; 0 means none has been read yet.
            Dim intRellocd As Integer = 0

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            For intLine As Integer = 1 To flxImport.Rows.Count - 1 Step 1
                Dim intPartExist As Integer = 0
                ' A blank part cell leaves intPartExist at 0, so the row is skipped silently
                ' rather than rejected.
                If Len(CStr(flxImport(intLine, 1))) > 0 Then
                    Dim cmdPartExist As New SqlCommand("select count(*) from tblInv where strPartNumber = @strPartNumber", cn)
                    cmdPartExist.Parameters.AddWithValue("@strPartNumber", CStr(flxImport(intLine, 1)))

                    Using results As SqlDataReader = cmdPartExist.ExecuteReader
                        If results.HasRows Then
                            results.Read()
                            intPartExist = CInt(CStr(results(0)))
                        End If
                        results.Close()
                    End Using
                End If

                ' A row is used when its part exists and its location cell is Nothing, empty, or
                ' equals cboLocation.Text ignoring case. The Nothing test comes first so CStr is
                ' never applied to it. Rows for other locations are skipped without error.
                If intPartExist > 0 AndAlso
                (flxImport(intLine, 5) Is Nothing OrElse
                StrComp(cboLocation.Text, flxImport(intLine, 5), CompareMethod.Text) = 0 OrElse
                CStr(flxImport(intLine, 5)).Length = 0) Then

                    If intRellocd = 0 Then
                        intRellocd = flxImport(intLine, 8)
                    ElseIf StrComp(CInt(flxImport(intLine, 8)), intRellocd, CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("Multiple Departments exist. Line: " & CStr(intLine))
                    End If

                    Dim strDefaultBin As String = ""
                    Dim lngDefaultBin As Long = 0

                    ' The project column is optional, but a value that is present must exist in
                    ' tblProjects.
                    If Len(CStr(flxImport(intLine, 4))) > 0 Then
                        Dim cmdProj As New SqlCommand("SELECT COUNT(strProjNumber) FROM tblProjects WHERE strProjNumber = @SQProjNumber", cn)
                        cmdProj.Parameters.AddWithValue("@SQProjNumber", CStr(flxImport(intLine, 4)))

                        If CInt(cmdProj.ExecuteScalar) = 0 Then Throw New ImportArgumentException("Invalid Project Number. Line: " & CStr(intLine))
                    End If

                    ' The check uses cboLocation.Text rather than the row's location cell, because
                    ' accepted rows are blank or already match it. The part cell is matched
                    ' against the part number and both barcode columns.
                    Dim cmdLocCodeExist As New SqlCommand("SELECT COUNT(tblInv.strPartNumber) " _
                             & "FROM tblInv INNER JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber " _
                             & "WHERE (tblInv.strPartNumber = @SQPart OR tblInv.strBarCode = @SQBarCode OR tblInv.strBarCode2 = @SQBarCode) " _
                             & "AND (tblInv.intType = 1) AND (tblInv.bitInactive = 0) AND (tblInvExt.bitInactive = 0) AND (tblInvExt.strLocName = @SQLocName)", cn)
                    cmdLocCodeExist.Parameters.AddWithValue("@SQPart", CStr(flxImport(intLine, 1)))
                    cmdLocCodeExist.Parameters.AddWithValue("@SQBarCode", CStr(flxImport(intLine, 1)))
                    cmdLocCodeExist.Parameters.AddWithValue("@SQLocName", cboLocation.Text)

                    If CLng(cmdLocCodeExist.ExecuteScalar) = 0 Then Throw New ImportArgumentException("Location is not Active for this Item (" & CStr(flxImport(intLine, 1)) & ").")

                    ' A blank bin cell falls back to the part's default bin at the location. If
                    ' there is none, strDefaultBin stays "" and lngDefaultBin stays 0, and the row
                    ' is still added without a bin.
                    If flxImport(intLine, 6) Is Nothing OrElse CStr(flxImport(intLine, 6)).Length = 0 Then
                        Dim cmdDefaultBinRetrieve As New SqlCommand("SELECT tblInvLocBin.strBinCode, tblInvExtBin.lngBinID " _
                             & "FROM tblInvExtBin INNER JOIN tblInvLocBin ON tblInvExtBin.lngBinID = tblInvLocBin.lngID " _
                             & "WHERE tblInvExtBin.strPartNumber = @SQPart AND tblInvExtBin.strLocName = @SQLocName AND tblInvExtBin.bitDefault = 1", cn)
                        cmdDefaultBinRetrieve.Parameters.AddWithValue("@SQPart", CStr(flxImport(intLine, 1)))
                        cmdDefaultBinRetrieve.Parameters.AddWithValue("@SQLocName", cboLocation.Text)

                        Using results As SqlDataReader = cmdDefaultBinRetrieve.ExecuteReader
                            If results.HasRows Then
                                results.Read()
                                strDefaultBin = results(0)
                                lngDefaultBin = results(1)
                            End If
                            results.Close()
                        End Using
                    Else
                        Dim cmdDefaultBinCheck As New SqlCommand("SELECT tblInvExtBin.bitAllowed, tblInvLocBin.strBinCode, tblInvExtBin.lngBinID " _
                             & "FROM tblInvExtBin INNER JOIN tblInvLocBin ON tblInvExtBin.lngBinID = tblInvLocBin.lngID " _
                             & "WHERE tblInvExtBin.strPartNumber = @SQPart AND tblInvExtBin.strLocName = @SQLocName AND tblInvLocBin.strBinCode = @SQBinLocName", cn)
                        cmdDefaultBinCheck.Parameters.AddWithValue("@SQPart", CStr(flxImport(intLine, 1)))
                        cmdDefaultBinCheck.Parameters.AddWithValue("@SQLocName", cboLocation.Text)
                        cmdDefaultBinCheck.Parameters.AddWithValue("@SQBinLocName", CStr(flxImport(intLine, 6)))

                        Using results As SqlDataReader = cmdDefaultBinCheck.ExecuteReader
                            If results.HasRows Then
                                results.Read()
                                ' A named bin with bitAllowed false leaves strDefaultBin empty, so
                                ' it is rejected by the same "Not found" message as a missing bin.
                                If results(0) Then
                                    strDefaultBin = results(1)
                                    lngDefaultBin = results(2)
                                End If
                            End If
                            results.Close()
                        End Using

                        If strDefaultBin = "" Then
                            Throw New ImportArgumentException("Bin (" & CStr(flxImport(intLine, 6)) & ") Not found for this Item (" & CStr(flxImport(intLine, 1)) & ").")
                        End If
                    End If

                    ' The new row takes the part in column 1, the imported new value in column 12
                    ' and the description in column 2. Columns 4, 18 and 7 start at zero.
                    Dim newrow As C1.Win.C1FlexGrid.Row = flxAdjustment.Rows.Add()
                    newrow.Item(1) = CStr(flxImport(intLine, 1)) 'Part Number
                    newrow.Item(12) = CStr(flxImport(intLine, 2)) 'New Value
                    newrow.Item(2) = CStr(flxImport(intLine, 3)) 'Description
                    newrow.Item(4) = 0D 'Serial Count
                    newrow.Item(18) = 0D
                    newrow.Item(7) = 0D 'Qty

                    ' Bin columns 22, 6 and 20 are filled only when a bin ID was found, which
                    ' leaves them unset for a part with no default bin.
                    If lngDefaultBin > 0 Then
                        newrow.Item(22) = strDefaultBin
                        newrow.Item(6) = strDefaultBin 'Bin Location Text
                        newrow.Item(20) = lngDefaultBin
                    End If


                    ' This lookup matches on part number only, not on barcode. If it returns no
                    ' row, columns 8, 11, 13 and 15 stay unset.
                    Dim mySQLnew As Object = "SELECT tblInv.strPartNumber, tblInv.strDesc, tblInv.decLastPPUnit, tblInv.decBuyToStock, tblInv.bitInvSerialType, " _
                            & "ISNULL(tblInvSerialTypes.bitMethod,0), ISNULL(tblInvSerialTypes.bitDimensionExist,0)," _
                            & "ISNULL(tblInvExt.decAvail, 0) AS decAvail, ISNULL(tblInvExt.decOnHand,0) AS decOnHand, ISNULL(tblInvExt.decValue,0) as decValue " _
                            & "FROM tblInv INNER JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber " _
                            & "LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " _
                            & "WHERE (tblInv.strPartNumber = @SQPart) AND (tblInv.intType = 1) AND (tblInv.bitInactive = 0) AND (tblInvExt.bitInactive = 0) AND (tblInvExt.strLocName = @SQLocName)"
                    Dim cmdNew As New SqlCommand(mySQLnew, cn)
                    cmdNew.Parameters.AddWithValue("@SQPart", CStr(flxImport(intLine, 1)))
                    cmdNew.Parameters.AddWithValue("@SQLocName", cboLocation.Text)

                    Using results As SqlDataReader = cmdNew.ExecuteReader
                        If results.HasRows Then
                            results.Read()
                            ' Ordinal 8 in the select list is decOnHand. Column 13 gets the
                            ' negated current value, so a decValue of 250 gives -250.
                            newrow.Item(8) = CDec(results(8))
                            newrow.Item(11) = CDec(results.Item("decValue")) ' current value
                            newrow.Item(13) = CDec(results.Item("decValue") * -1D) ' qty uom
                            ' Ordinal 4 is bitInvSerialType and ordinal 5 is the serial type's
                            ' bitMethod, which becomes 0 through ISNULL when no serial type
                            ' matches. The row is marked "Unassigned" only when both are true and
                            ' the revaluation option is not checked.
                            If CBool(results(4)) And CBool(results(5)) And Not optRevaluation.Checked Then
                                newrow.Item(14) = "Unassigned"
                                newrow.Item(15) = CBool(results(4))
                            Else
                                newrow.Item(15) = False
                            End If
                        End If
                        results.Close()
                    End Using
                End If
            Next
            ' A count of 1 means only the header row remains, so no row in the file was accepted
            ' for the chosen location.
            If (flxAdjustment.Rows.Count - 1) = 0 Then
                Throw New ImportArgumentException("No Data Exists within the Import File for Location (" & cboLocation.Text & ")")
            Else
                ' With no department read, the combo falls back to its first entry.
                If intRellocd = 0 Then
                    cboDepartment.SelectedIndex = 0
                Else
                    cboDepartment.SelectedIndex = -1
                    For n As Integer = 1 To cboDepartment.Items.Count - 1
                        ' Each department entry must start with a numeric code and a space, so
                        ' "12 ..." compares as 12. A non-numeric prefix makes CInt throw, and
                        ' the catch block rejects the import. Entry 0 is never compared.
                        If CInt(Split(CStr(cboDepartment.Items.Item(n)), " ")(0)) = intRellocd Then
                            cboDepartment.SelectedIndex = n
                        End If
                    Next
                    ' No matching entry leaves SelectedIndex at -1 and rejects the import. If
                    ' several entries match, the last one stays selected.
                    If cboDepartment.SelectedIndex < 0 Then
                        Throw New ImportArgumentException("Invalid Department: " & intRellocd)
                    End If
                End If
            End If

            ' Column 12 of every added row goes through FlxAfterEdit only after all rows and the
            ' department are in place, so the handler sees the finished grid.
            For l As Integer = 1 To flxAdjustment.Rows.Count - 1
                FlxAfterEdit(12, l, False, False, False)
            Next

            ValidateGridAddNewIfNeeded()

        Catch ex As Exception
            ' Every exception lands here, not only ImportArgumentException. flxImport is reduced
            ' to one fixed cell, and flxAdjustment is cleared before btnNew is clicked, so a
            ' failed import leaves no partial rows behind.
            flxImport.Rows.Count = 1
            flxImport.Cols.Count = 1
            flxImport.Cols.Fixed = 1
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            flxAdjustment.Rows.Count = 1
            btnNew.PerformClick()
        Finally
            Me.Cursor = Windows.Forms.Cursors.Default
            ' Errors from Close are swallowed so they cannot replace an exception already reported
            ' by the catch block.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

End Class
End Namespace
