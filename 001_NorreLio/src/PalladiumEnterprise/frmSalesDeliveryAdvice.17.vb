' Moves the per-line optional fields of the sales grid between flxSales and a frmOptDocLines
' dialog, and fills twelve combo boxes with autocomplete values. OptionalFields copies each line
' with text in column 1, plus its columns 26 to 37, into the dialog and shows it. On OK it writes
' the edited values back to the same grid rows, and when btnRecord is disabled it also saves them
' to tblOrderDocDADT in one transaction. LoadOptionalFieldsAutoComplete reads tblAutoComplete for
' the sales module and routes each value to cboField1 through cboField12 by its field number. Both
' methods use the form's connection cn and report failures through ErrorDialog rather than
' throwing.
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesDeliveryAdvice
    Inherits System.Windows.Forms.Form

#Region "Optional Fields"

    ''' <summary>
    ''' No return type is declared, so the result is an Object. It holds the dialog's DialogResult,
    ''' or stays at its default (Nothing) when no row has text in column 1, when mandatory checking
    ''' passes without showing the dialog, or when an error is caught before ShowDialog returns.
    ''' </summary>
    Private Function OptionalFields(Optional ByVal blnMandatory As Boolean = False)
        Try
            '---look if we have to fill it
            Dim blnFillIt As Boolean = False

            ' Row 0 is skipped, so the grid's data rows are taken to start at 1. A single line
            ' with text in column 1 is enough to open the dialog.
            For intRow = 1 To flxSales.Rows.Count - 1
                If Len(CStr(flxSales(intRow, 1))) > 0 Then
                    '---we need to fill it
                    blnFillIt = True
                    Exit For
                End If
            Next

            If blnFillIt Then
                ' Using disposes the dialog on every exit path, including the Exit Try and Exit
                ' Function branches below.
                Using objOptFields As New frmOptDocLines(frmOptDocLines.LoadType.Sales, blnMandatory)
                ' Records which sales row each dialog row came from. For example, if sales rows 1
                ' and 3 have text but row 2 is empty, rowMap is [1, 3], so dialog row 1 maps to
                ' sales row 1 and dialog row 2 maps to sales row 3.
                Dim rowMap As New System.Collections.Generic.List(Of Integer)
                '---load data
                For intRow = 1 To flxSales.Rows.Count - 1
                    If Len(CStr(flxSales(intRow, 1))) > 0 Then
                        rowMap.Add(intRow)
                        ' Dialog column 1 carries the line's column 1 text. Dialog columns 2 to 13
                        ' carry sales columns 26 to 37, an offset of 24.
                        With objOptFields.flxOptional.Rows.Add
                            .Item(1) = CStr(flxSales(intRow, 1))
                            .Item(2) = CStr(flxSales(intRow, 26))
                            .Item(3) = CStr(flxSales(intRow, 27))
                            .Item(4) = CStr(flxSales(intRow, 28))
                            .Item(5) = CStr(flxSales(intRow, 29))
                            .Item(6) = CStr(flxSales(intRow, 30))
                            .Item(7) = CStr(flxSales(intRow, 31))
                            .Item(8) = CStr(flxSales(intRow, 32))
                            .Item(9) = CStr(flxSales(intRow, 33))
                            .Item(10) = CStr(flxSales(intRow, 34))
                            .Item(11) = CStr(flxSales(intRow, 35))
                            .Item(12) = CStr(flxSales(intRow, 36))
                            .Item(13) = CStr(flxSales(intRow, 37))
                        End With
                    End If
                Next
                '---is the user asking for just view of the data?
                Dim blnView As Boolean = False
                ' A disabled btnRecord is treated as view mode. Edits made in the dialog are then
                ' written straight to the database after OK, and the button is relabelled to say
                ' so.
                If btnRecord.Enabled = False Then
                    objOptFields.OK_Button.Text = "Save"
                    blnView = True
                End If
                ' With blnMandatory set, the dialog is only shown when GoodToGo is false. If all
                ' required values are already present, the method returns without user interaction
                ' and without saving.
                If blnMandatory Then
                    '---we have to mkae sure they are all filled in
                    If objOptFields.GoodToGo Then
                        '---we can return
                        Exit Try
                    End If
                End If
                Dim dlgResult As DialogResult = objOptFields.ShowDialog(Me)
                ' The result is assigned before any saving, so a failed save still returns OK to
                ' the caller.
                OptionalFields = dlgResult
                If dlgResult = Windows.Forms.DialogResult.OK Then
                    '---set data back in the grid
                    For intRow = 1 To objOptFields.flxOptional.Rows.Count - 1
                        ' Dialog row n is written back to the sales row it was built from.
                        If Len(CStr(objOptFields.flxOptional(intRow, 1))) > 0 Then
                            ' This relies on the dialog keeping its rows in the order they were
                            ' added. rowMap index n-1 corresponds to dialog row n because the
                            ' dialog's data rows also start at 1.
                            Dim s As Integer = rowMap(intRow - 1)
                            ' An empty dialog cell comes back as Nothing and is stored as an empty
                            ' string, so later CStr calls on the sales grid always see a string.
                            If objOptFields.flxOptional(intRow, 2) Is Nothing Then
                                flxSales(s, 26) = ""
                            Else
                                flxSales(s, 26) = CStr(objOptFields.flxOptional(intRow, 2))
                            End If
                            If objOptFields.flxOptional(intRow, 3) Is Nothing Then
                                flxSales(s, 27) = ""
                            Else
                                flxSales(s, 27) = CStr(objOptFields.flxOptional(intRow, 3))
                            End If
                            If objOptFields.flxOptional(intRow, 4) Is Nothing Then
                                flxSales(s, 28) = ""
                            Else
                                flxSales(s, 28) = CStr(objOptFields.flxOptional(intRow, 4))
                            End If
                            If objOptFields.flxOptional(intRow, 5) Is Nothing Then
                                flxSales(s, 29) = ""
                            Else
                                flxSales(s, 29) = CStr(objOptFields.flxOptional(intRow, 5))
                            End If
                            If objOptFields.flxOptional(intRow, 6) Is Nothing Then
                                flxSales(s, 30) = ""
                            Else
                                flxSales(s, 30) = CStr(objOptFields.flxOptional(intRow, 6))
                            End If
                            If objOptFields.flxOptional(intRow, 7) Is Nothing Then
                                flxSales(s, 31) = ""
                            Else
                                flxSales(s, 31) = CStr(objOptFields.flxOptional(intRow, 7))
                            End If
                            If objOptFields.flxOptional(intRow, 8) Is Nothing Then
                                flxSales(s, 32) = ""
                            Else
                                flxSales(s, 32) = CStr(objOptFields.flxOptional(intRow, 8))
                            End If
                            If objOptFields.flxOptional(intRow, 9) Is Nothing Then
                                flxSales(s, 33) = ""
                            Else
                                flxSales(s, 33) = CStr(objOptFields.flxOptional(intRow, 9))
                            End If
                            If objOptFields.flxOptional(intRow, 10) Is Nothing Then
                                flxSales(s, 34) = ""
                            Else
                                flxSales(s, 34) = CStr(objOptFields.flxOptional(intRow, 10))
                            End If
                            If objOptFields.flxOptional(intRow, 11) Is Nothing Then
                                flxSales(s, 35) = ""
                            Else
                                flxSales(s, 35) = CStr(objOptFields.flxOptional(intRow, 11))
                            End If
                            If objOptFields.flxOptional(intRow, 12) Is Nothing Then
                                flxSales(s, 36) = ""
                            Else
                                flxSales(s, 36) = CStr(objOptFields.flxOptional(intRow, 12))
                            End If
                            If objOptFields.flxOptional(intRow, 13) Is Nothing Then
                                flxSales(s, 37) = ""
                            Else
                                flxSales(s, 37) = CStr(objOptFields.flxOptional(intRow, 13))
                            End If
                        End If
                    Next
                    '---save
                    If blnView Then
                        Dim cmdUpdate As SqlClient.SqlCommand
                        ' trans starts as Nothing so the Catch block can tell whether
                        ' BeginTransaction was reached before deciding to roll back.
                        Dim trans As SqlClient.SqlTransaction = Nothing
                        Try
                            If cn.State <> ConnectionState.Open Then
                                cn.Open()
                            End If
                            trans = cn.BeginTransaction
                            ' Each order line is matched by document number and line number. Sales
                            ' columns 26 to 37 map to strLineField1 through strLineField12 in
                            ' order.
                            cmdUpdate = New SqlClient.SqlCommand("UPDATE tblOrderDocDADT " & _
                                                                    "SET strLineField1 = @SQstrLineField1, " & _
                                                                    "strLineField2 = @SQstrLineField2, " & _
                                                                    "strLineField3 = @SQstrLineField3, " & _
                                                                    "strLineField4 = @SQstrLineField4, " & _
                                                                    "strLineField5 = @SQstrLineField5, " & _
                                                                    "strLineField6 = @SQstrLineField6, " & _
                                                                    "strLineField7 = @SQstrLineField7, " & _
                                                                    "strLineField8 = @SQstrLineField8, " & _
                                                                    "strLineField9 = @SQstrLineField9, " & _
                                                                    "strLineField10 = @SQstrLineField10, " & _
                                                                    "strLineField11 = @SQstrLineField11, " & _
                                                                    "strLineField12 = @SQstrLineField12 " & _
                                                                    "WHERE strOrdDADocID = @SQstrDocID " & _
                                                                    "AND intLineNo = @SQintLineNo", cn, trans)
                            ' Only the rows with text in column 1, those shown in the dialog, are
                            ' updated.
                            For intRow As Integer = 1 To flxSales.Rows.Count - 1
                                ' This uses the same column 1 test as the dialog load, so exactly
                                ' the lines the user saw are written.
                                If Len(CStr(flxSales(intRow, 1))) = 0 Then Continue For
                                ' One command object is reused for every row. Clearing its
                                ' parameters first stops the previous row's values from being
                                ' added again.
                                cmdUpdate.Parameters.Clear()
                                cmdUpdate.Parameters.AddWithValue("@SQstrLineField1", CStr(flxSales(intRow, 26)))
                                cmdUpdate.Parameters.AddWithValue("@SQstrLineField2", CStr(flxSales(intRow, 27)))
                                cmdUpdate.Parameters.AddWithValue("@SQstrLineField3", CStr(flxSales(intRow, 28)))
                                cmdUpdate.Parameters.AddWithValue("@SQstrLineField4", CStr(flxSales(intRow, 29)))
                                cmdUpdate.Parameters.AddWithValue("@SQstrLineField5", CStr(flxSales(intRow, 30)))
                                cmdUpdate.Parameters.AddWithValue("@SQstrLineField6", CStr(flxSales(intRow, 31)))
                                cmdUpdate.Parameters.AddWithValue("@SQstrLineField7", CStr(flxSales(intRow, 32)))
                                cmdUpdate.Parameters.AddWithValue("@SQstrLineField8", CStr(flxSales(intRow, 33)))
                                cmdUpdate.Parameters.AddWithValue("@SQstrLineField9", CStr(flxSales(intRow, 34)))
                                cmdUpdate.Parameters.AddWithValue("@SQstrLineField10", CStr(flxSales(intRow, 35)))
                                cmdUpdate.Parameters.AddWithValue("@SQstrLineField11", CStr(flxSales(intRow, 36)))
                                cmdUpdate.Parameters.AddWithValue("@SQstrLineField12", CStr(flxSales(intRow, 37)))
                                cmdUpdate.Parameters.AddWithValue("@SQstrDocID", txtDocNumber.Text)
                                ' Column 0 must hold a whole number. CInt throws otherwise, which
                                ' rolls back every row written so far.
                                cmdUpdate.Parameters.AddWithValue("@SQintLineNo", CInt(flxSales(intRow, 0)))
                                cmdUpdate.ExecuteNonQuery()
                            Next
                            ' Commit happens only after all rows succeed, so the save is all or
                            ' nothing.
                            trans.Commit()
                        Catch exp As Exception
                            Try
                                ' The rollback is wrapped in its own Try so that a second failure
                                ' does not hide the original exception shown below.
                                If Not trans Is Nothing Then
                                    trans.Rollback()
                                End If
                            Catch
                            End Try
                            ErrorDialog.Show(exp, Me)
                            ' This leaves the function with the OK result already assigned, after
                            ' Finally closes the connection.
                            Exit Function
                        Finally
                            Try
                                ' Unlike LoadOptionalFieldsAutoComplete, this closes cn whether or
                                ' not it was opened here.
                                If cn.State <> ConnectionState.Closed Then
                                    cn.Close()
                                End If
                            Catch
                            End Try
                        End Try
                    End If
                End If
                End Using
            End If
        Catch exp As Exception
            ' Any other error is shown to the user and swallowed, so callers get the default
            ' result rather than an exception.
            ErrorDialog.Show(exp, Me)
        End Try
    End Function

#End Region

#Region "Sources"

    Private Sub LoadOptionalFieldsAutoComplete()
        ' Tracks whether this method opened cn, so it only closes a connection it opened itself
        ' and leaves an already open one as it found it.
        Dim blnOpen As Boolean = False
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
                blnOpen = True
            End If
            '---clear
            cboField1.Items.Clear()
            cboField2.Items.Clear()
            cboField3.Items.Clear()
            cboField4.Items.Clear()
            cboField5.Items.Clear()
            cboField6.Items.Clear()
            cboField7.Items.Clear()
            cboField8.Items.Clear()
            cboField9.Items.Clear()
            cboField10.Items.Clear()
            cboField11.Items.Clear()
            cboField12.Items.Clear()

            ' Items.Clear leaves any typed text in place. ResetText also empties each box's text
            ' so no stale value survives a reload.
            cboField1.ResetText()
            cboField2.ResetText()
            cboField3.ResetText()
            cboField4.ResetText()
            cboField5.ResetText()
            cboField6.ResetText()
            cboField7.ResetText()
            cboField8.ResetText()
            cboField9.ResetText()
            cboField10.ResetText()
            cboField11.ResetText()
            cboField12.ResetText()

            ' Results are ordered by strValue, so each combo box lists its values alphabetically
            ' in the order they are added.
            Dim cmd As New SqlClient.SqlCommand("SELECT intField, strValue FROM tblAutoComplete " & _
                                                "WHERE intModule = @SQModule " & _
                                                "ORDER BY strValue", cn)
            ' The module number is sent as a TinyInt to match the column type, instead of the Int
            ' that AddWithValue would infer from the enum.
            cmd.Parameters.AddWithValue("@SQModule", Settings.mEntEnums.PL_AutoCompleteModule.Sales).SqlDbType = SqlDbType.TinyInt
            Using drData As SqlClient.SqlDataReader = cmd.ExecuteReader
                While drData.Read
                    ' Column 0 picks the target combo box. A field number outside 1 to 12 falls
                    ' through the Select and its value is silently ignored.
                    Select Case CInt(drData(0))
                        Case 1
                            cboField1.Items.Add(CStr(drData(1)))
                        Case 2
                            cboField2.Items.Add(CStr(drData(1)))
                        Case 3
                            cboField3.Items.Add(CStr(drData(1)))
                        Case 4
                            cboField4.Items.Add(CStr(drData(1)))
                        Case 5
                            cboField5.Items.Add(CStr(drData(1)))
                        Case 6
                            cboField6.Items.Add(CStr(drData(1)))
                        Case 7
                            cboField7.Items.Add(CStr(drData(1)))
                        Case 8
                            cboField8.Items.Add(CStr(drData(1)))
                        Case 9
                            cboField9.Items.Add(CStr(drData(1)))
                        Case 10
                            cboField10.Items.Add(CStr(drData(1)))
                        Case 11
                            cboField11.Items.Add(CStr(drData(1)))
                        Case 12
                            cboField12.Items.Add(CStr(drData(1)))
                    End Select
                End While
            End Using
        Catch exp As Exception
            ' On failure the combo boxes keep whatever was loaded before the error, possibly
            ' nothing, since they were already cleared.
            ErrorDialog.Show(exp, Me)
        Finally
            If blnOpen Then
                Try
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                Catch
                End Try
            End If
        End Try
    End Sub

#End Region

End Class
End Namespace
