' When a document-grid row is being deleted, decides whether to keep, cancel or undo that line's
' backorder, based on the PartialBackorders setting and the user's answer. Cancelled lines are
' recorded by adding their column-0 value to lstDeleteSOLinesToBeCancelled. Undone lines have
' strQty cleared and FlxAfterEdit called again for column 4.
Imports System.Windows

Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Security

Imports DevExpress.Xpf.Grid
Imports NorreLio.Palladium.BusinessService
Imports NorreLio.Palladium.DataAccess
Imports NorreLio.Palladium.DataAccess.Repository

Namespace NorreLio.PalladiumEnterprise
Partial Public Class winContractBillingInvoices
    Inherits System.Windows.Window

#Region "Class Variables"
#End Region

    ''' <summary>
    ''' Does nothing unless blnDeletingRow is True, so a call with only Row leaves the grid and the
    ''' cancel list unchanged.
    ''' </summary>
    Private Sub BackOrderRequest(ByVal Row As Integer, Optional ByVal blnDeletingRow As Boolean = False)

        Try
            ' Only rows with a non-empty column-0 value go on, since that value is what gets
            ' queued and shown as the line.
            If dgDocItems.GetCellValue(Row, CStr(0)) Is Nothing OrElse Len(CStr(dgDocItems.GetCellValue(Row, CStr(0)))) = 0 Then Exit Sub

            If blnDeletingRow Then
                Dim BackOrder As MessageBoxResult
                ' Under always-ask, Yes changes nothing, No queues the line for cancellation, and
                ' Cancel clears its quantity.
                If PartialBackorders = Settings.mEnums.PL_ARPartialBackorders.Always_Ask_to_Backorder_Short_Delivery_Quantity Then
                    Dim msgRes As Windows.Forms.DialogResult = MessageBox.Show(String.Format("Do You Wish to Allow a Backorder for the Short Delivery Quantity for {0} on line {1}?", CStr(dgDocItems.GetCellValue(Row, CStr(1))), CStr(dgDocItems.GetCellValue(Row, CStr(0)))),
                                                 Windows.Forms.Application.ProductName, MessageBoxButton.YesNoCancel, MessageBoxImage.Question)

                    If msgRes = Windows.Forms.DialogResult.Yes Then
                    ElseIf msgRes = Windows.Forms.DialogResult.No Then

                        If blnDeletingRow Then
                            lstDeleteSOLinesToBeCancelled.Add(dgDocItems.GetCellValue(Row, CStr(0)))
                        End If

                    ElseIf msgRes = Windows.Forms.DialogResult.Cancel Then
                        ' Blanks the quantity and then calls the column-4 after-edit handler with
                        ' an empty value, so the row is reprocessed as if the user cleared it.
                        dgDocItems.SetCellValue(Row, "strQty", "")
                        FlxAfterEdit(4, Row, "", False, False, False, False, False, False)
                    End If

                ElseIf PartialBackorders = Settings.mEnums.PL_ARPartialBackorders.Do_Not_Allow_Partial_Backorders Then
                    BackOrder = MessageBox.Show(String.Format("Partial Backorders are not Allowed, the Backorder Quantity for {0} on line {1} will be Cancelled.", CStr(dgDocItems.GetCellValue(Row, CStr(1))), CStr(dgDocItems.GetCellValue(Row, CStr(0)))),
                                                    Windows.Forms.Application.ProductName, MessageBoxButton.OKCancel, MessageBoxImage.Warning)
                    ' Under do-not-allow, OK queues the line for cancellation, and any other
                    ' answer clears its quantity.
                    If BackOrder = MessageBoxResult.OK Then
                        If blnDeletingRow Then
                            If blnDeletingRow Then
                                lstDeleteSOLinesToBeCancelled.Add(dgDocItems.GetCellValue(Row, CStr(0)))
                            End If
                        End If
                    Else
                        dgDocItems.SetCellValue(Row, "strQty", "")
                        FlxAfterEdit(4, Row, "", False, False, False, False, False, False)
                    End If
                End If
            End If

        Catch ex As Exception
        End Try

    End Sub

End Class
End Namespace
