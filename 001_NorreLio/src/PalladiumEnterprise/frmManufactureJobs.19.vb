' Validates a manufacture job form before it is committed. The grids are checked in a fixed order,
' and the first failing rule either throws or asks a Yes/No question. A thrown exception is caught
' and shown through the error dialog, and a declined question ends the method. For a reversal,
' lines with manufactured quantities must have serial or lot numbers where flagged and bin
' locations the current user may access; otherwise component stock is checked according to
' SOUnavailableOnHand. The shared connection cn is opened for the checks and closed in Finally
' before ProcessJob runs, which happens only when every check passes.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.Common.Helpers

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureJobs
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every early exit, whether by exception or a declined prompt, leaves the job uncommitted,
    ''' because ProcessJob is only reached after the Try block completes normally.
    ''' </summary>
    Private Sub FileRecord()
        Try
            ' The connection is opened only if it is not already open; the Finally block closes it
            ' whatever happens here.
            If cn.State <> ConnectionState.Open Then cn.Open()

            '//Stop all editing
            flxByProducts.FinishEditing()
            ' Ending edits on every grid first means the validation below reads committed cell
            ' values, not a half-typed edit.
            flxWorkCentres.FinishEditing()
            flxInventory.FinishEditing()
            flxLabour.FinishEditing()
            flxMachinery.FinishEditing()
            flxOverheads.FinishEditing()

            ' Row 0 is treated as the header, so a count of 1 means no data lines; the loops below
            ' likewise start at 1.
            If flxByProducts.Rows.Count - 1 = 0 Then
                btnByProductViewImages.Enabled = False
                ' The by-product image button is disabled before throwing so it cannot act on an
                ' empty grid.
                Throw New InvalidUserOperationException("Please Select a Bill of Material.")
            End If

            '//If reversal - check that there is work to do
            If blnReversal Then
                Dim blnWorkToDo As Boolean = False
                ' Column 8 holds the manufactured quantity; one positive line is enough, so with
                ' quantities 0, 0, 3 the loop stops at the third row.
                For i As Integer = 1 To flxByProducts.Rows.Count - 1
                    If CDec(flxByProducts(i, 8)) > 0 Then
                        blnWorkToDo = True
                        Exit For
                    End If
                Next
                If Not blnWorkToDo Then Throw New InvalidUserOperationException("Bill of Materials contain no Manufactured Quantities to Reverse.")
            End If

            '//Check if Bill of Material has been generated
            If scBottom.Enabled = False Then
                ' A disabled lower panel means the bill was not generated, and the wording depends
                ' on whether any work centre lines exist yet.
                If flxWorkCentres.Rows.Count - 1 = 0 Then
                    Throw New InvalidUserOperationException("Bill of Materials need to be Generated.")
                Else
                    Throw New InvalidUserOperationException("Bill of Materials need to be Regenerated.")
                End If
            End If

            '//Check if each table contains at least one line
            If Len(cboWorkCentre.Text) = 0 Then Throw New InvalidUserOperationException("Please Select a Default Work Centre.")
            If flxWorkCentres.Rows.Count - 1 = 0 Then Throw New InvalidUserOperationException("Please Select a Work Centre.")

            '//Check if selected workcentre exists
            Dim blnWorkCentreFound As Boolean = False
            For i As Integer = 1 To flxWorkCentres.Rows.Count - 1
                ' The comparison against column 1 ignores case, so "assembly" matches "Assembly".
                If StrComp(CStr(flxWorkCentres(i, 1)), cboWorkCentreSelected.Text, CompareMethod.Text) = 0 Then
                    blnWorkCentreFound = True
                    Exit For
                End If
            Next
            If Not blnWorkCentreFound Then
                ' Any answer other than Yes returns without committing; Yes continues with the
                ' remaining checks.
                If MessageBox.Show("The selected Work Centre does not exist within the Bill of Material Operations." & vbCrLf & vbCrLf & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub
            End If

            '//Check if Component has any lines
            If flxInventory.Rows.Count - 1 = 0 Then btnCompViewImages.Enabled = False
            ' The prompt appears only when all four component grids are empty.
            If flxInventory.Rows.Count - 1 = 0 And flxLabour.Rows.Count - 1 = 0 And flxMachinery.Rows.Count - 1 = 0 And flxOverheads.Rows.Count - 1 = 0 Then
                If MessageBox.Show("No Components have been Captured." & vbCrLf & vbCrLf & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub
            End If

            If blnReversal Then
                For i As Integer = 1 To flxByProducts.Rows.Count - 1
                    ' A line is rejected when it is flagged in column 13 as needing serial or lot
                    ' numbers, none are attached (no UserData, or column 12 reads "Unassigned"),
                    ' and it has a positive quantity. Bin checks apply only to lines that pass
                    ' this test and have a bin in column 9.
                    If CBool(flxByProducts(i, 13)) And (flxByProducts.Rows(i).UserData Is Nothing Or flxByProducts(i, 12) = "Unassigned") And CDec(flxByProducts(i, 8)) > 0 Then
                        Throw New InvalidUserOperationException("Bill Of Materials: Line #" & i & " Does Not Have Serial / Lot Numbers Assigned.")
                    ElseIf Not String.IsNullOrEmpty(CStr(flxByProducts(i, 9))) Then
                        '//Check valid bin selection on mismatched location vs bin location
                        Dim strBinCodes As String = CStr(flxByProducts(i, 9))
                        ' A "<Multiple>" marker means the actual bins are held in column 18 as a
                        ' comma-separated list, for example "A1,B2", which gives two separate
                        ' checks.
                        If strBinCodes = "<Multiple>" Then strBinCodes = CStr(flxByProducts(i, 18))
                        For Each strBinCode As String In strBinCodes.Split(","c)
                            Dim SQcommand As New SqlCommand("SELECT COUNT(strUserName) FROM tblInvLocBinSec WHERE strLocName = @SQLocName AND strBinCode = @SQBinLocCode", cn)
                            SQcommand.Parameters.AddWithValue("@SQLocName", CStr(flxByProducts(i, 4)))
                            SQcommand.Parameters.AddWithValue("@SQBinLocCode", strBinCode)
                            ' The first count tells whether the location and bin pair has any
                            ' security rows at all; with none, the bin is unrestricted and no user
                            ' check follows.
                            Dim intCount As Integer = CInt(SQcommand.ExecuteScalar())
                            If intCount > 0 Then
                                Dim SQcommand2 As New SqlCommand("SELECT COUNT(strUserName) FROM tblInvLocBinSec WHERE strLocName = @SQLocName AND strUserName = @SQUserID AND strBinCode = @SQBinLocCode", cn)
                                SQcommand2.Parameters.AddWithValue("@SQLocName", CStr(flxByProducts(i, 4)))
                                SQcommand2.Parameters.AddWithValue("@SQUserID", PL_oCurrentUser.UserName)
                                SQcommand2.Parameters.AddWithValue("@SQBinLocCode", strBinCode)
                                Dim intCount2 As Integer = CInt(SQcommand2.ExecuteScalar())
                                ' For example, a bin with rows for two other users gives intCount
                                ' 2 and intCount2 0, so the job is refused for this user.
                                If intCount2 = 0 Then
                                    Throw New UserPrivilegeException("Bin Location Security Enforced: Bin Location - " & strBinCode)
                                End If
                            End If
                        Next
                    End If
                Next
                ' Components follow the same serial, lot and bin rules, with the same column
                ' layout as the bill of materials grid.
                For i As Integer = 1 To flxInventory.Rows.Count - 1
                    If CBool(flxInventory(i, 13)) And (flxInventory.Rows(i).UserData Is Nothing Or flxInventory(i, 12) = "Unassigned") And CDec(flxInventory(i, 8)) > 0 Then
                        Throw New InvalidUserOperationException("Components: Line #" & i & " Does Not Have Serial / Lot Numbers Assigned.")
                    ElseIf Not String.IsNullOrEmpty(CStr(flxInventory(i, 9))) Then
                        '//Check valid bin selection on mismatched location vs bin location
                        Dim strBinCodes As String = CStr(flxInventory(i, 9))
                        If strBinCodes = "<Multiple>" Then strBinCodes = CStr(flxInventory(i, 18))
                        For Each strBinCode As String In strBinCodes.Split(","c)
                            Dim SQcommand As New SqlCommand("SELECT COUNT(strUserName) FROM tblInvLocBinSec WHERE strLocName = @SQLocName AND strBinCode = @SQBinLocCode", cn)
                            SQcommand.Parameters.AddWithValue("@SQLocName", CStr(flxInventory(i, 4)))
                            SQcommand.Parameters.AddWithValue("@SQBinLocCode", strBinCode)
                            Dim intCount As Integer = CInt(SQcommand.ExecuteScalar())
                            If intCount > 0 Then
                                Dim SQcommand2 As New SqlCommand("SELECT COUNT(strUserName) FROM tblInvLocBinSec WHERE strLocName = @SQLocName AND strUserName = @SQUserID AND strBinCode = @SQBinLocCode", cn)
                                SQcommand2.Parameters.AddWithValue("@SQLocName", CStr(flxInventory(i, 4)))
                                SQcommand2.Parameters.AddWithValue("@SQUserID", PL_oCurrentUser.UserName)
                                SQcommand2.Parameters.AddWithValue("@SQBinLocCode", strBinCode)
                                Dim intCount2 As Integer = CInt(SQcommand2.ExecuteScalar())
                                If intCount2 = 0 Then
                                    Throw New UserPrivilegeException("Bin Location Security Enforced: Bin Location - " & strBinCode)
                                End If
                            End If
                        Next
                    End If
                Next
            Else
                ' With the setting at None, component stock is not checked at all when generating
                ' a job.
                If SOUnavailableOnHand <> mEntEnums.PL_SOUnavailable.None Then
                    For i As Integer = 1 To flxInventory.Rows.Count() - 1
                        Dim decOnHand As Decimal = 0
                        Try
                            Dim SQ As New SqlCommand("SELECT decAvail FROM tblInvExt WHERE strPartNumber = @SQstrPartNumber AND strLocName = @SQstrLocName", cn)
                            SQ.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxInventory(i, 2)))
                            SQ.Parameters.AddWithValue("@SQstrLocName", CStr(flxInventory(i, 4)))
                            ' Availability is read per component line for its part number in
                            ' column 2 and its location in column 4.
                            decOnHand = CDec(SQ.ExecuteScalar())
                        Catch ex As Exception
                            ' Any failure to read availability is treated as zero available, so
                            ' the line counts as short.
                            decOnHand = 0
                        End Try

                        ' For example, 5 available against a required 8 gives -3, which triggers
                        ' the warning or the block.
                        If decOnHand - CDec(flxInventory(i, 8)) < 0 Then
                            If SOUnavailableOnHand = mEntEnums.PL_SOUnavailable.Warn Then
                                ' Answering No abandons the commit; Yes moves on to the next line,
                                ' so several warnings can appear in turn.
                                If MessageBox.Show("There is No Stock Available for Item (" & CStr(flxInventory(i, 2)) & ")." & vbCrLf & "Available Stock: " & decOnHand.ToString & vbCrLf & vbCrLf & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                                    Exit Sub
                                Else
                                    '//Warn Only
                                End If
                            ElseIf SOUnavailableOnHand = mEntEnums.PL_SOUnavailable.Direct Then
                                ' Under the Direct setting, the first short line stops the job
                                ' outright with no option to continue.
                                Throw New InvalidUserOperationException("Your System Administrator Has Determined That Stock Needs To Be Available When Generating A Job." & vbCrLf & "Item (" & CStr(flxInventory(i, 2)) & ")")
                            End If
                        End If
                    Next
                End If
            End If

        Catch ex As Exception
            ' The error is reported to the user, and the method returns before ProcessJob; the
            ' Finally block still runs.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            Try
                ' Errors while closing are swallowed so that they cannot replace the outcome of
                ' the validation.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try


        '------------------------COMMITTING RECORD-----------------------------------------------------


        ProcessJob()

    End Sub


End Class

End Namespace
