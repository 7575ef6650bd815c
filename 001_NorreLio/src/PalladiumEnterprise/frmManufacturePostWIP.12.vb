' Handles what happens after a cell is edited in the inventory grid of a manufacturing WIP posting
' form. Entering a part or barcode in column 2 looks up the item's serial tracking, fills the
' location and reloads bin items. Editing column 6 clears the quantity columns. Columns 8 and 9
' hold issue and return quantities, and only one of them can be set at a time. Each quantity is
' made positive, checked against what is outstanding or already issued, and matched against the
' row's serial/lot collection, which is kept in the row's UserData.
Imports C1.Win.C1FlexGrid
Imports C1.C1Excel
Imports Palladium.BusinessService
Imports Palladium.DAL
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.Views
Imports Palladium.ViewModels


Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufacturePostWIP
    Inherits System.Windows.Forms.Form

#Region " 13. flxInventory "


    ''' <summary>
    ''' Each block is chosen by the edited column and runs on its own. In the issue block, passing
    ''' blnScaleImport True skips the RefreshSerialNumbers calls.
    ''' </summary>
    Friend Function FlxAfterEdit(ByVal Col As Integer, ByVal Row As Integer, Optional ByVal blnScaleImport As Boolean = False) As Boolean

        ' Exceptions that the inner blocks do not handle, such as the rethrown column 2 lookup
        ' error, end up in the dialog at the bottom.
        Try

            If Col = 2 Then
                Try
                    ' The shared connection cn is opened only if it is not already open, and the
                    ' Finally below closes it whether or not the lookup succeeded.
                    If cn.State <> ConnectionState.Open Then cn.Open()

                    ' The entered text is matched against the part number or either barcode, but
                    ' only for active items of type 1. The second selected column is not read
                    ' below.
                    Dim cmdInv As New SqlClient.SqlCommand _
                    ("SELECT tblInv.bitInvSerialType, ISNULL(tblInvSerialTypes.bitMethod,0) " & _
                    "FROM tblInv LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " & _
                    "WHERE (tblInv.strPartNumber = @SQPart OR tblInv.strBarCode = @SQBarCode OR tblInv.strBarCode2 = @SQBarCode) " & _
                    "AND tblInv.intType = 1 AND tblInv.bitInactive = 0", cn)

                    cmdInv.Parameters.AddWithValue("@SQPart", CStr(flxInventory.Item(Row, Col)))
                    cmdInv.Parameters.AddWithValue("@SQBarCode", CStr(flxInventory.Item(Row, Col)))

                    ' If several items match, SingleRow means only the first one is read.
                    Dim dtrMain As SqlClient.SqlDataReader = cmdInv.ExecuteReader(CommandBehavior.SingleRow)

                    Using dtrMain
                        If dtrMain.HasRows = True Then

                            dtrMain.Read()
                            ' For a serial-tracked item, column 14 is set to "Unassigned" and
                            ' column 15 becomes the serial flag that the quantity blocks test. If
                            ' no item matches, columns 14 and 15 keep their old values.
                            If CBool(dtrMain(0)) = True Then
                                flxInventory.Item(Row, 14) = "Unassigned"
                                flxInventory.Item(Row, 15) = CBool(dtrMain(0))
                            Else
                                flxInventory.Item(Row, 15) = False
                            End If

                        End If

                        dtrMain.Close()

                    End Using
                    flxInventory.Item(Row, 4) = FetchInvLocation(flxInventory.Item(Row, 2))

                    ' Any serial collection from the previous item is dropped so it cannot be
                    ' posted against the new one.
                    flxInventory.Rows(Row).UserData = Nothing

                    ' Bin items are reloaded for the new item, location and document, and then the
                    ' cached bin extension entries for this row are removed.
                    getAllBinItems(flxInventory.Item(Row, 2), flxInventory.Item(Row, 4), Row, txtDocNumber.Text)
                    listInvBinExtRowId.RemoveAll(Function(x) x.intRowId = Row)

                Catch ex As Exception
                    ' The error is rethrown to the outer handler, which shows it. The connection
                    ' is still closed by the Finally.
                    Throw ex
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch x As Exception
                    End Try
                End Try
            End If

            'Set DB to Zero
            If Col = 6 Then

                ' Changing column 6 zeroes columns 8, 9, 10 and 12, so any issue or return
                ' quantity has to be entered again.
                flxInventory.Item(Row, 8) = 0D
                flxInventory.Item(Row, 9) = 0D
                flxInventory.Item(Row, 10) = 0D
                flxInventory.Item(Row, 12) = 0D

            End If

            If Col = 8 Then
                'Issue QTy

                Try
                    ' Records which quantity type is being edited, for use by other methods on the
                    ' form.
                    enumCurrentQtyType = EnumQtyType.IssueQty

                    ' A non-zero issue clears the return column 9, which keeps issue and return
                    ' mutually exclusive.
                    If CDec(flxInventory.Item(Row, Col)) <> 0 Then flxInventory.Item(Row, 9) = 0D

                    'Issue Qty
                    If CDec(flxInventory.Item(Row, Col)) < 0 Then
                        ' A negative entry is turned positive, for example -5 becomes 5, and
                        ' checking continues with that value.
                        flxInventory.Item(Row, Col) *= -1D
                    ElseIf CDec(flxInventory.Item(Row, Col)) = 0 Then
                        ' A zero issue drops the serials, zeroes column 19, resets the serial
                        ' status and clears the bins. Exit Try then skips the availability and
                        ' serial checks.
                        flxInventory.Rows(Row).UserData = Nothing
                        flxInventory.Item(Row, 19) = 0D

                        If flxInventory.Item(Row, 15) Then flxInventory.Item(Row, 14) = "Unassigned"
                        ClearBinQty(Row, False)
                        Exit Try
                    End If

                    CheckQuantityAvailable(Row)

                    ' When column 16 is False, the over/under issue checks run. When it is True,
                    ' only the serial total is compared with the quantity.
                    If CBool(flxInventory.Item(Row, 16)) = False Then

                        If CStr(flxInventory.Item(Row, 1)).Length > 0 Then

                            ' Outstanding is column 6 minus column 7. With 10 and 4 the
                            ' outstanding is 6: issuing 8 is an over issue, issuing 5 is an under
                            ' issue, and issuing exactly 6 skips both branches.
                            If CDec(flxInventory.Item(Row, 6) - flxInventory.Item(Row, 7)) < CDec(flxInventory.Item(Row, Col)) Then

                                ' When blnOverUnder is False, both over and under issue are
                                ' refused. The exception goes to the Catch below, which zeroes the
                                ' quantity.
                                If blnOverUnder = False Then
                                    Throw New InvalidUserOperationException("Over Issue Is Not Allowed. Contact Your System Administrator.")
                                End If

                                If MessageBox.Show("You are about to Over Issue (" & CStr(flxInventory.Item(Row, 2)) & ")." & _
                                vbNewLine & vbNewLine & mSystemVariables.PL_MessageDisplay, _
                                Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> _
                                            Windows.Forms.DialogResult.Yes Then

                                    ' Declining the prompt resets the issue to the outstanding
                                    ' amount, rounded to 4 decimals, and clears the serials.
                                    flxInventory.Item(Row, Col) = Math.Round(CDec(flxInventory.Item(Row, 6) - flxInventory.Item(Row, 7)), 4)
                                    flxInventory.Rows(Row).UserData = Nothing

                                    If flxInventory.Item(Row, 15) Then flxInventory.Item(Row, 14) = "Unassigned"

                                ElseIf blnScaleImport = False And CBool(flxInventory.Item(Row, 15)) And flxInventory.Rows(Row).UserData IsNot Nothing Then
                                    RefreshSerialNumbers(Row, CommonFunc.EnumSerialType.IssueNormal)
                                End If
                            ElseIf CDec(flxInventory.Item(Row, 6) - flxInventory.Item(Row, 7)) > CDec(flxInventory.Item(Row, Col)) Then

                                If blnOverUnder = False Then
                                    Throw New InvalidUserOperationException("Under Issue Is Not Allowed (" & CStr(flxInventory.Item(Row, 2)) & "). Contact Your System Administrator.")
                                End If

                                If blnScaleImport = False And CBool(flxInventory.Item(Row, 15)) And flxInventory.Rows(Row).UserData IsNot Nothing Then
                                    RefreshSerialNumbers(Row, CommonFunc.EnumSerialType.IssueNormal)
                                End If

                            End If

                        End If
                    Else

                        If flxInventory.Rows(Row).UserData IsNot Nothing Then
                            Dim objsn As clSerialNumbers = CType(flxInventory.Rows(Row).UserData, clSerialNumbers)
                            Dim decSerialTotal As Decimal = 0
                            ' Adds up the quantities in the serial collection. Item is zero-based,
                            ' so the index is i - 1.
                            For i As Integer = 1 To objsn.Count
                                decSerialTotal += CDec(objsn.Item(i - 1).Quantity)
                            Next

                            ' Serial entry is reopened only when the grid quantity differs from
                            ' the serial total, for example 5 against serials summing to 3.
                            If blnScaleImport = False And CDec(flxInventory.Item(Row, Col)) <> decSerialTotal Then
                                RefreshSerialNumbers(Row, CommonFunc.EnumSerialType.IssueNormal)
                            End If
                        End If

                    End If

                    ' A serial-tracked row with no serial collection opens serial selection. This
                    ' also happens after a declined over issue, because that path cleared UserData
                    ' above.
                    If blnScaleImport = False And CBool(flxInventory.Item(Row, 15)) And flxInventory.Rows(Row).UserData Is Nothing Then
                        RefreshSerialNumbers(Row, CommonFunc.EnumSerialType.IssueNormal)
                    End If

                Catch ex As Exception

                    ' On any error the message is shown, and then the quantity is zeroed, the bins
                    ' cleared, the serials dropped and serial status reset, so the row is left
                    ' without a partial quantity.
                    mSystemVariables.ErrorDialog.Show(ex, Me, False)
                    flxInventory.Item(Row, Col) = 0D

                    'Clear BinQty
                    ClearBinQty(Row, False)

                    flxInventory.Rows(Row).UserData = Nothing
                    If CBool(flxInventory.Item(Row, 15)) = True Then flxInventory.Item(Row, 14) = "Unassigned"

                End Try

            End If

            ' The return block follows the same steps as the issue block, but checks against the
            ' issued quantity in column 7.
            If Col = 9 Then
                'Return Qty

                Try
                    enumCurrentQtyType = EnumQtyType.ReturnQty

                    'Clear Issue Qty
                    If CDec(flxInventory.Item(Row, Col)) <> 0 Then flxInventory.Item(Row, 8) = 0D

                    'Return Qty
                    If CDec(flxInventory.Item(Row, Col)) < 0 Then
                        flxInventory.Item(Row, Col) *= -1D
                    ElseIf CDec(flxInventory.Item(Row, Col)) = 0 Then
                        flxInventory.Rows(Row).UserData = Nothing
                        flxInventory.Item(Row, 19) = 0D

                        If CBool(flxInventory.Item(Row, 15)) = True Then flxInventory.Item(Row, 14) = "Unassigned"
                        'Clear BinQty
                        ClearBinQty(Row, False)
                        Exit Try
                    End If

                    ' This check applies only to rows whose column 0 is greater than 0. With 4
                    ' issued, a return of 6 shows a warning and is reset to 0, and execution then
                    ' continues to CheckQuantityAvailable.
                    If CInt(flxInventory.Item(Row, 0)) > 0 And CDec(flxInventory.Item(Row, Col)) > 0 Then
                        If CDec(flxInventory.Item(Row, Col)) > CDec(flxInventory.Item(Row, 7)) Then
                            MessageBox.Show("Return Quantity cannot be Greater than the Issued Quantity.", _
                                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            flxInventory.Item(Row, Col) = 0D
                            'Clear BinQty
                            ClearBinQty(Row, False)
                            If CBool(flxInventory.Item(Row, 15)) = True Then flxInventory.Rows(Row).UserData = Nothing
                        End If
                    End If

                    CheckQuantityAvailable(Row)

                    ' Unlike the issue block, these serial refreshes do not depend on
                    ' blnScaleImport.
                    If CDec(flxInventory.Item(Row, Col)) > 0 And CBool(flxInventory.Item(Row, 15)) = True Then
                        If flxInventory.Rows(Row).UserData Is Nothing Then
                            RefreshSerialNumbers(Row, CommonFunc.EnumSerialType.IssueNormal)
                        Else
                            Dim objsn As clSerialNumbers = CType(flxInventory.Rows(Row).UserData, clSerialNumbers)
                            Dim decSerialTotal As Decimal = 0
                            For i As Integer = 1 To objsn.Count
                                decSerialTotal += CDec(objsn.Item(i - 1).Quantity)
                            Next

                            ' When the return quantity is above or below the serial total, a
                            ' warning is shown and serial entry is reopened so the serial/lot
                            ' numbers can be brought in line.
                            If CDec(flxInventory.Item(Row, Col)) > decSerialTotal Then
                                MessageBox.Show("Quantity Has Increased. New Serial / Lot Numbers Need To Be Included." & vbNewLine & vbNewLine & _
                                "If No Ammendments Are Made To The Serial / Lot Numbers, The Original Quantity Will Be Displayed.", _
                                Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                RefreshSerialNumbers(Row, CommonFunc.EnumSerialType.IssueNormal)
                            ElseIf CDec(flxInventory.Item(Row, Col)) < decSerialTotal Then
                                MessageBox.Show("Quantity Has Decreased. Removal Of Serial / Lot Numbers Required." & vbNewLine & vbNewLine & _
                               "If No Ammendments Are Made To The Serial / Lot Numbers, The Original Quantity Will Be Displayed.", _
                               Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                RefreshSerialNumbers(Row, CommonFunc.EnumSerialType.IssueNormal)
                            End If
                        End If
                    End If

                Catch ex As Exception

                    ' Resets the row in the same way as the issue block's handler.
                    mSystemVariables.ErrorDialog.Show(ex, Me, False)
                    flxInventory.Item(Row, Col) = 0D
                    'Clear BinQty
                    ClearBinQty(Row, False)
                    flxInventory.Rows(Row).UserData = Nothing
                    If CBool(flxInventory.Item(Row, 15)) = True Then flxInventory.Item(Row, 14) = "Unassigned"
                End Try

            End If

        Catch ex As Exception
            ' Shows errors that escaped the column blocks, mainly from the column 2 item lookup.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try

    End Function

#End Region

End Class
End Namespace
