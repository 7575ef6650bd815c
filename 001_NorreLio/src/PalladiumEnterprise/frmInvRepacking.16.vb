' Keeps the InvBinExt allocation lists tied to the two item grids, flxOriginalIItems and
' flxRepackagedItems, through the row id each grid row stores in column 15. After a row is added
' or deleted, CorrectRowNumberForAddDeleteRow resets column 15 to each row's position and moves
' each entry's intRowId along with it. It also drops entries for the deleted row and for blank
' rows. CheckBinQtyandRowIds relies on those ids to confirm that the issue quantities allocated to
' each row add up to the quantity in its column 4. Both methods show exceptions through the shared
' error dialog instead of throwing them.
Imports DevComponents.DotNetBar
Imports DevComponents.Editors
Imports Palladium.BusinessService
Imports Palladium.Controls
Imports Palladium.DAL
Imports Palladium.Entities
Imports Palladium.ViewModels
Imports Palladium.Views

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvRepacking
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' row is the grid row whose column 15 id selects the entries to drop on delete, and
    ''' isRowAdding picks the loop direction. type picks the grid and its pair of lists: any value
    ''' other than OriginalItem means the repackaged grid and its lists.
    ''' </summary>
    Private Sub CorrectRowNumberForAddDeleteRow(ByVal row As Integer, ByVal isRowAdding As Boolean, ByVal type As GridType)
        Try
            If type = GridType.OriginalItem Then
                If Not isRowAdding Then
                    ' Change row number when the row which comes before the deleted row
                    listOIInvBinExt.RemoveAll(Function(x As InvBinExt) x.intRowId = flxOriginalIItems(row, 15))
                    listInvBinExtOIRowId.RemoveAll(Function(x As InvBinExt) x.intRowId = flxOriginalIItems(row, 15))

                    ' Deletion walks top-down because ids only shift down. With stored ids 1, 3
                    ' and 4 in rows 1 to 3, entries tagged 3 become 2 before row 3 looks for 4, so
                    ' no entry that was already moved is matched again.
                    For lRow As Integer = 1 To flxOriginalIItems.Rows.Count - 1
                        ' A non-blank column 1 marks a live row. Its entries are retagged from the
                        ' row's old stored id to its current position.
                        If Not String.IsNullOrWhiteSpace(flxOriginalIItems(lRow, 1)) Then
                            If listOIInvBinExt IsNot Nothing Then
                                For Each li As InvBinExt In listOIInvBinExt.Where(Function(s As InvBinExt) s.intRowId = flxOriginalIItems(lRow, 15))
                                    li.intRowId = lRow
                                Next
                            End If

                            If listInvBinExtOIRowId IsNot Nothing Then
                                For Each li As InvBinExt In listInvBinExtOIRowId.Where(Function(s As InvBinExt) s.intRowId = flxOriginalIItems(lRow, 15))
                                    li.intRowId = lRow
                                Next
                            End If

                            ' Column 15 is overwritten only after both lists are retagged, because
                            ' their Where filters compare against the old value.
                            flxOriginalIItems(lRow, 15) = lRow
                        Else
                            ' Blank rows still get a position id, and any entries already carrying
                            ' that number are removed, so an empty row keeps no allocation.
                            flxOriginalIItems(lRow, 15) = lRow
                            listOIInvBinExt.RemoveAll(Function(x As InvBinExt) x.intRowId = lRow)
                            listInvBinExtOIRowId.RemoveAll(Function(x As InvBinExt) x.intRowId = lRow)
                        End If
                    Next
                Else
                    ' Change row number when the row which comes before the added row
                    For lRow As Integer = flxOriginalIItems.Rows.Count - 1 To 1 Step -1
                        ' Insertion walks bottom-up because ids shift up. With ids 1, 2 and 3 in
                        ' rows 1, 3 and 4 after a row is put in at 2, row 4 moves entries from 3
                        ' to 4 before row 3 moves entries from 2 to 3. A top-down walk would move
                        ' the same entries twice.
                        If Not String.IsNullOrWhiteSpace(flxOriginalIItems(lRow, 1)) Then
                            If listOIInvBinExt IsNot Nothing Then
                                For Each li As InvBinExt In listOIInvBinExt.Where(Function(s As InvBinExt) s.intRowId = flxOriginalIItems(lRow, 15))
                                    li.intRowId = lRow
                                Next
                            End If

                            If listInvBinExtOIRowId IsNot Nothing Then
                                For Each li As InvBinExt In listInvBinExtOIRowId.Where(Function(s As InvBinExt) s.intRowId = flxOriginalIItems(lRow, 15))
                                    li.intRowId = lRow
                                Next
                            End If

                            flxOriginalIItems(lRow, 15) = lRow
                        Else
                            flxOriginalIItems(lRow, 15) = lRow
                            listOIInvBinExt.RemoveAll(Function(x As InvBinExt) x.intRowId = lRow)
                            listInvBinExtOIRowId.RemoveAll(Function(x As InvBinExt) x.intRowId = lRow)
                        End If
                    Next
                End If
            Else
                ' Applies the same steps to flxRepackagedItems, using listRIInvBinExt and
                ' listInvBinExtRIRowId.
                If Not isRowAdding Then
                    ' Change row number when the row which comes before the deleted row
                    listRIInvBinExt.RemoveAll(Function(x As InvBinExt) x.intRowId = flxRepackagedItems(row, 15))
                    listInvBinExtRIRowId.RemoveAll(Function(x As InvBinExt) x.intRowId = flxRepackagedItems(row, 15))

                    For lRow As Integer = 1 To flxRepackagedItems.Rows.Count - 1
                        If Not String.IsNullOrWhiteSpace(flxRepackagedItems(lRow, 1)) Then
                            If listRIInvBinExt IsNot Nothing Then
                                For Each li As InvBinExt In listRIInvBinExt.Where(Function(s As InvBinExt) s.intRowId = flxRepackagedItems(lRow, 15))
                                    li.intRowId = lRow
                                Next
                            End If

                            If listInvBinExtRIRowId IsNot Nothing Then
                                For Each li As InvBinExt In listInvBinExtRIRowId.Where(Function(s As InvBinExt) s.intRowId = flxRepackagedItems(lRow, 15))
                                    li.intRowId = lRow
                                Next
                            End If

                            flxRepackagedItems(lRow, 15) = lRow
                        Else
                            flxRepackagedItems(lRow, 15) = lRow
                            listRIInvBinExt.RemoveAll(Function(x As InvBinExt) x.intRowId = lRow)
                            listInvBinExtRIRowId.RemoveAll(Function(x As InvBinExt) x.intRowId = lRow)
                        End If
                    Next
                Else
                    ' Change row number when the row which comes before the added row
                    For lRow As Integer = flxRepackagedItems.Rows.Count - 1 To 1 Step -1
                        If Not String.IsNullOrWhiteSpace(flxRepackagedItems(lRow, 1)) Then
                            If listRIInvBinExt IsNot Nothing Then
                                For Each li As InvBinExt In listRIInvBinExt.Where(Function(s As InvBinExt) s.intRowId = flxRepackagedItems(lRow, 15))
                                    li.intRowId = lRow
                                Next
                            End If

                            If listInvBinExtRIRowId IsNot Nothing Then
                                For Each li As InvBinExt In listInvBinExtRIRowId.Where(Function(s As InvBinExt) s.intRowId = flxRepackagedItems(lRow, 15))
                                    li.intRowId = lRow
                                Next
                            End If

                            flxRepackagedItems(lRow, 15) = lRow
                        Else
                            flxRepackagedItems(lRow, 15) = lRow
                            listRIInvBinExt.RemoveAll(Function(x As InvBinExt) x.intRowId = lRow)
                            listInvBinExtRIRowId.RemoveAll(Function(x As InvBinExt) x.intRowId = lRow)
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            ' Errors are shown rather than rethrown, so a failure midway leaves the grid and lists
            ' partly renumbered.
            mSystemVariables.ErrorDialog.ShowDialog(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when, for every row of both grids from row 1 on, the issue quantities in
    ''' the RowId lists sum exactly to the row's column 4 quantity. The first mismatch shows a
    ''' warning naming the row's column 15 id and returns False.
    ''' </summary>
    Private Function CheckBinQtyandRowIds() As Boolean
        Try
            ' Original Items
            For lRow As Integer = 1 To flxOriginalIItems.Rows.Count - 1
                ' A Sum over no matching entries gives 0, so a row with a nonzero quantity and no
                ' allocations fails. For example, entries of 2.5 and 1.5 match a quantity of 4.
                Dim intIssueQty As Object = Aggregate s As InvBinExt In listInvBinExtOIRowId
                                            Where s.intRowId = flxOriginalIItems(lRow, 15)
                                            Into Sum(s.decIssueQty)

                If CDec(intIssueQty) <> CDec(flxOriginalIItems(lRow, 4)) Then
                    MessageBox.Show("Issued Qty (" & intIssueQty & ") is not equal to Original Qty (" & flxOriginalIItems(lRow, 4) & ") on line item " & flxOriginalIItems(lRow, 15) & ".", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                End If
            Next

            ' Repackaged Items
            For lRow As Integer = 1 To flxRepackagedItems.Rows.Count - 1
                ' Repackaged rows are checked only after every original row has passed.
                Dim intIssueQty As Object = Aggregate s As InvBinExt In listInvBinExtRIRowId
                                            Where s.intRowId = flxRepackagedItems(lRow, 15)
                                            Into Sum(s.decIssueQty)

                If CDec(intIssueQty) <> CDec(flxRepackagedItems(lRow, 4)) Then
                    MessageBox.Show("Issued Qty (" & intIssueQty & ") is not equal to Repackaged Qty (" & flxRepackagedItems(lRow, 4) & ") on line item " & flxRepackagedItems(lRow, 15) & ".", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                End If
            Next

            ' Reached only when no row in either grid mismatched.
            Return True
        Catch ex As Exception
            ' Any exception, such as a non-numeric quantity cell, is shown and returns False.
            mSystemVariables.ErrorDialog.ShowDialog(ex, Me, False)
            Return False
        End Try
    End Function

End Class
End Namespace
