' Handles keystrokes in the sales line grid so that Enter and Tab drive line entry. In column 1,
' which holds the part number, and in column 4, they finish the edit and then either open the
' lookup through flxSales_CellButtonClick or run FlxAfterEdit, depending on the document type in
' ReferenceProcessDocsSales. The shared flag blnGridEntered is raised around those calls and
' lowered after them on some paths. For estimates, a count against tblInvUpsell decides whether
' column 4 first runs the upsell step or moves straight to the next row. KeyDownEdit acts while a
' cell editor is open and turns Tab into Enter, and KeyDown records the last key in _lastKeys.
Imports NorreLio.Palladium.Common.Settings
Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports NorreLio.Palladium.ViewModels
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region

#Region "Grids and entering information"

    ''' <summary>
    ''' Any exception raised here is swallowed by the empty Catch, so a failed query or handler
    ''' leaves the key to the grid without notice.
    ''' </summary>
    Private Sub flxSales_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles flxSales.KeyDown
        Try

            If flxSales.Selection.c1 = 1 Then
                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then

                    If flxSales(flxSales.Selection.r1, 1) = Nothing Then

                        'manage grid when DA processing
                        If intDAAccrualType = 0 And (blnConvertingDA Or blnAdjustingDA) Then
                            If e.KeyCode <> Keys.Tab Then
                                e.SuppressKeyPress = True
                            End If
                            flxSales.FinishEditing(True)
                            Exit Sub
                        End If

                        blnGridEntered = True
                        e.SuppressKeyPress = True
                        Call flxSales.FinishEditing(True)
                        ' The lookup is raised for the current cell by calling the button handler
                        ' directly with a Nothing sender.
                        Dim o As New C1.Win.C1FlexGrid.RowColEventArgs(flxSales.Selection.r1, flxSales.Selection.c1)
                        Me.flxSales_CellButtonClick(Nothing, o)
                        blnGridEntered = False
                    End If
                Else
                    ' Any other key in column 1 is blocked when AllowSerialLotRowChange rejects a
                    ' change to this row, and the pending edit is committed.
                    If AllowSerialLotRowChange(flxSales.Selection.r1) = False Then
                        e.SuppressKeyPress = True
                        Call flxSales.FinishEditing(True)
                    End If

                End If
            ElseIf flxSales.Selection.c1 = 4 And ReferenceProcessDocsSales = mEnums.PL_Processing.Invoice Then
                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
                    ' Only Enter raises blnGridEntered before FlxAfterEdit runs; Tab commits
                    ' without it.
                    If e.KeyCode = Keys.Enter Then blnGridEntered = True
                    Call flxSales.FinishEditing(True)
                    FlxAfterEdit(flxSales.Selection.c1, flxSales.Selection.r1, False, False, False, False, False, False, False, False, 1, False, False, False)    'an invoice item is then selected encurring the cell button to pull up the list box
                End If
            ElseIf flxSales.Selection.c1 = 4 And ReferenceProcessDocsSales = mEnums.PL_Processing.Estimate Then
                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
                    Dim cmdInv As New SqlCommand()
                    Dim blnConsumableInv As Boolean = False

                    cmdInv.Connection = cn
                    If cn.State <> ConnectionState.Open Then Call cn.Open()
                    ' A nonzero count of upsell rows for the part number in column 1 sets
                    ' blnConsumableInv. An empty part cell sends DBNull, which matches no row
                    ' under standard SQL null comparison, so the count is 0.
                    Dim sqlInv As String = ("SELECT COUNT(strPartItemNumber) FROM tblInvUpsell WHERE strPartNumber = @SQstrPartNumber")

                    If Len(flxSales(flxSales.Selection.r1, 1)) > 0 Then
                        cmdInv.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxSales(flxSales.Selection.r1, 1)))
                    Else
                        cmdInv.Parameters.AddWithValue("@SQstrPartNumber", DBNull.Value)
                    End If
                    cmdInv.CommandText = sqlInv
                    Try
                        If CInt(cmdInv.ExecuteScalar()) > 0 Then blnConsumableInv = True
                    Finally
                        ' The connection is closed here even when it was already open before this
                        ' handler ran.
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                        cmdInv.Dispose()
                    End Try

                    ' The upsell step runs only while column 75 of the row is not True. If
                    ' FlxAfterEdit sets it to True, entry moves to column 1 of the next row and
                    ' that row's lookup opens.
                    If blnConsumableInv = True And flxSales(flxSales.Selection.r1, 75) <> True Then
                        If flxSales.ColSel = 4 Then

                            FlxAfterEdit(4, flxSales.Selection.r1, False, False, False, False, False, False, False, False, 1, False, False, False)

                            flxSales.Select(flxSales.Row, 3, True)
                            If flxSales(flxSales.Selection.r1, 75) = True Then
                                blnGridEntered = True
                                e.SuppressKeyPress = True

                                Call flxSales.FinishEditing(True)
                                flxSales.Select(flxSales.Row + 1, 1, True)


                                Dim o As New C1.Win.C1FlexGrid.RowColEventArgs(flxSales.Row, 1)

                                Me.flxSales_CellButtonClick(Nothing, o)

                            End If
                        End If

                    Else
                        blnGridEntered = True
                        blnGridInvExists = True
                        e.SuppressKeyPress = True

                        ' On the last row, ValidateGridAddNewIfNeeded may append a row, so the row
                        ' count is read again. For example, with 6 rows and the cursor on row 5, r
                        ' becomes 6 if a row was added and otherwise stays 5.
                        Dim r As Long = 0
                        Call flxSales.FinishEditing(True)
                        If flxSales.Row = flxSales.Rows.Count - 1 Then
                            ValidateGridAddNewIfNeeded(False, False, False, False)
                            r = flxSales.Rows.Count - 1
                            flxSales.Select(r, 1, True)
                        Else
                            r = flxSales.Row + 1
                            flxSales.Select(r, 1, True)
                        End If
                        Dim o As New C1.Win.C1FlexGrid.RowColEventArgs(r, 1)
                        strAutoSearch = ""
                        Me.flxSales_CellButtonClick(Nothing, o)
                        blnGridEntered = False
                    End If
                End If
            End If

            If e.Shift = True And e.Control = True And e.KeyCode = Keys.B Then
                btnEditBuyoutCost.PerformClick()
            End If

            ' Shift+Tab is stored as Keys.Left. The test needs Shift alone, so Ctrl+Shift+Tab is
            ' still recorded as Tab.
            _lastKeys = e.KeyCode
            If e.Modifiers = Keys.Shift And e.KeyCode = Keys.Tab Then
                _lastKeys = Keys.Left
            End If

        Catch
        End Try

    End Sub


    ''' <summary>
    ''' Runs while a cell editor is open. Where Tab is cancelled, it is re-sent through SendKeys as
    ''' Enter, so the edit commits as it would on Enter.
    ''' </summary>
    Private Sub flxSales_KeyDownEdit(sender As Object, e As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles flxSales.KeyDownEdit
        Try
            Select Case flxSales.Selection.c1
                Case 1
                    If ReferenceProcessDocsSales = mEnums.PL_Processing.Receivings Then
                        If e.KeyCode = Keys.Enter Then
                            blnGridEntered = True
                        End If
                    Else
                        If e.KeyCode = Keys.Tab Then
                            e.Handled = True
                            System.Windows.Forms.SendKeys.Send("{ENTER}")
                        End If
                    End If

                ' In column 4, Enter raises blnGridEntered for both invoices and estimates, but
                ' Tab is converted to Enter only for estimates.
                Case 4
                    If ReferenceProcessDocsSales = mEnums.PL_Processing.Invoice Then
                        If e.KeyCode = Keys.Enter Then
                            blnGridEntered = True
                        End If
                    ElseIf ReferenceProcessDocsSales = mEnums.PL_Processing.Estimate Then
                        If e.KeyCode = Keys.Enter Then
                            blnGridEntered = True
                        ElseIf e.KeyCode = Keys.Tab Then
                            e.Handled = True
                            System.Windows.Forms.SendKeys.Send("{ENTER}")
                        End If
                    End If
            End Select
        Catch
        End Try
    End Sub


#End Region


End Class
End Namespace
