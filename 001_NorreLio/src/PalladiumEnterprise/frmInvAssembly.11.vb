' Tracks per-bin quantities for the component grid (flxComponent) and the assembled grid
' (flxAssembly) in two pairs of lists. The availability lists are listComponentInvBinExt and
' listAssembledInvBinExt, and the issue lists are listInvBinExtComponentRowId and
' listInvBinExtAssembledRowId. Entries are tied to a grid line by intRowId, which mirrors column
' 16, and matched with part number and bin id. PrepareBinForReverse rebuilds the issue lists from
' a saved document, AdjustQtyOnRowDelete returns a deleted line's issued quantity to availability,
' and CorrectRowNumberForAddDeleteRow keeps the tags aligned with grid positions.
' AdjustQtyOnRowDelete has to run first, because the delete pass of
' CorrectRowNumberForAddDeleteRow removes the entries it reads. CheckBinQtyandRowIds then checks
' that each line's bin issues add up to its quantity.
Imports Palladium.BusinessService.BLInvAssembly
Imports System.Data.OleDb
Imports PalComLibSt
Imports Palladium.BusinessService
Imports System.Windows.Forms
Imports Palladium.Entities
Imports Palladium.Controls
Imports System.Drawing.Printing
Imports Palladium.Common
Imports Palladium.DAL
Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvAssembly
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills both issue lists from the bin records stored for DocNumber, one entry per stored bin
    ''' per grid line. Both lists are cleared first, so calling it again replaces the entries
    ''' instead of duplicating them.
    ''' </summary>
    Private Sub PrepareBinForReverse(DocNumber As String)
        Try
            listInvBinExtComponentRowId.Clear()
            listInvBinExtAssembledRowId.Clear()

            Dim intRowId As Integer
            Dim strPartNumber As String
            Dim strLocName As String
            Dim recInvDocDTBin As List(Of InvDocDTBin)


            ' Row 0 is skipped because it is the grid's header row. Each data line is read using
            ' its column 16 tag, its part number in column 0 and its location in column 2.
            For lngRowCounter As Integer = 1 To flxComponent.Rows.Count - 1
                intRowId = flxComponent(lngRowCounter, 16)
                strPartNumber = flxComponent(lngRowCounter, 0)
                strLocName = flxComponent(lngRowCounter, 2)

                ' Bins are looked up by the document number plus the value in column 20 of the
                ' line. When Nothing comes back, the line gets no issue entries, so its issued
                ' total stays 0.
                recInvDocDTBin = dal.GetInvAsmDocDTBin(DocNumber, flxComponent(lngRowCounter, 20))
                If recInvDocDTBin IsNot Nothing Then
                    For Each item In recInvDocDTBin
                        Dim dtc As New InvBinExt
                        dtc.intRowId = intRowId
                        dtc.strPartNumber = strPartNumber
                        dtc.strLocName = strLocName
                        dtc.strBinCode = item.strBinCode
                        dtc.lngBinId = item.lngBinId
                        ' The stored quantity becomes the issued quantity, and the grid's current
                        ' line tag becomes the entry's row id.
                        dtc.decIssueQty = item.decQty
                        ' Availability is copied from the availability entry with the same row
                        ' tag, part number and bin id. When there is no match, decAvail keeps the
                        ' InvBinExt default.
                        Dim intIndexAvail = listComponentInvBinExt.FindIndex(Function(x) x.intRowId.Equals(intRowId) And x.strPartNumber = strPartNumber And x.lngBinId = item.lngBinId)
                        If intIndexAvail > -1 Then
                            dtc.decAvail = listComponentInvBinExt(intIndexAvail).decAvail
                        End If
                        listInvBinExtComponentRowId.Add(dtc)
                    Next

                End If
            Next

            ' Does the same as the component loop, but reads the assembled grid and fills the
            ' assembled lists.
            For lngRowCounter As Integer = 1 To flxAssembly.Rows.Count - 1
                intRowId = flxAssembly(lngRowCounter, 16)
                strPartNumber = flxAssembly(lngRowCounter, 0)
                strLocName = flxAssembly(lngRowCounter, 2)

                recInvDocDTBin = dal.GetInvAsmDocDTBin(DocNumber, flxAssembly(lngRowCounter, 20))
                If recInvDocDTBin IsNot Nothing Then
                    For Each item In recInvDocDTBin
                        Dim dte As New InvBinExt
                        dte.intRowId = intRowId
                        dte.strPartNumber = strPartNumber
                        dte.strLocName = strLocName
                        dte.strBinCode = item.strBinCode
                        dte.lngBinId = item.lngBinId
                        dte.decIssueQty = item.decQty

                        Dim intIndexAvail = listAssembledInvBinExt.FindIndex(Function(x) x.intRowId.Equals(intRowId) And x.strPartNumber = strPartNumber And x.lngBinId = item.lngBinId)
                        If intIndexAvail > -1 Then
                            dte.decAvail = listAssembledInvBinExt(intIndexAvail).decAvail
                        End If

                        listInvBinExtAssembledRowId.Add(dte)
                    Next
                End If
            Next

        Catch ex As Exception
            ' An exception stops the rebuild partway, so either list may keep only the lines
            ' processed before it.
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Gives back to availability everything the line at the given row had issued. For example, if
    ''' a line issued 3 from a bin showing 7 available, that bin shows 10 afterwards.
    ''' </summary>
    Private Sub AdjustQtyOnRowDelete(row As Integer, type As GridType)
        If type = GridType.AssemblyComponent Then
            ' Entries are picked by the row's column 16 tag alone, so every part and bin recorded
            ' for that line is returned. The row must still be in the grid when this is called,
            ' because its tag is read from it.
            Dim compBinDelete = listInvBinExtComponentRowId.Where(Function(x) x.intRowId.Equals(CInt(flxComponent(row, 16)))).ToList
            If compBinDelete IsNot Nothing Then
                For Each item In compBinDelete
                    ' The availability entry must match on row tag, part number and bin id. An
                    ' issue entry with no matching availability entry returns nothing.
                    Dim idxAvail = listComponentInvBinExt.FindIndex(Function(x) x.intRowId = item.intRowId And x.strPartNumber = item.strPartNumber And x.lngBinId = item.lngBinId)
                    If idxAvail > -1 Then
                        listComponentInvBinExt(idxAvail).decAvail += item.decIssueQty
                    End If
                Next
            End If
        ElseIf type = GridType.AssembledItem Then
            ' The assembled grid is handled the same way. Any other GridType value leaves every
            ' list unchanged.
            Dim assemBinDelete = listInvBinExtAssembledRowId.Where(Function(x) x.intRowId.Equals(CInt(flxAssembly(row, 16)))).ToList
            If assemBinDelete IsNot Nothing Then
                For Each item In assemBinDelete
                    Dim idxAvail = listAssembledInvBinExt.FindIndex(Function(x) x.intRowId = item.intRowId And x.strPartNumber = item.strPartNumber And x.lngBinId = item.lngBinId)
                    If idxAvail > -1 Then
                        listAssembledInvBinExt(idxAvail).decAvail += item.decIssueQty
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps column 16 equal to the grid row index and moves bin entry ids to match. Every row
    ''' gets its index written, whether blank or not.
    ''' </summary>
    Private Sub CorrectRowNumberForAddDeleteRow(row As Integer, isRowAdding As Boolean, type As GridType)
        ' Expects column 16 to still hold each line's position from before the add or delete. For
        ' a delete, row must be the index of the removed line, because that index is also its tag.
        Try
            If type = GridType.AssemblyComponent Then
                If Not isRowAdding Then
                    ' On delete, entries for the removed row are dropped before renumbering.
                    ' Later lines keep their bin entries.
                    listComponentInvBinExt.RemoveAll(Function(x) x.intRowId = row)
                    ' The delete pass goes top-down because tags only get smaller. For example,
                    ' after row 4 is removed, the line now at row 4 moves its entries from 5 to 4,
                    ' and the line at row 5 then moves its entries from 6 to 5, with no overlap.
                    listInvBinExtComponentRowId.RemoveAll(Function(x) x.intRowId = row)
                    For lngRowCounter As Integer = 1 To flxComponent.Rows.Count - 1
                        If Not String.IsNullOrWhiteSpace(flxComponent(lngRowCounter, 0)) Then
                            If listComponentInvBinExt IsNot Nothing Then
                                ' Entries tagged with the id still in column 16 are set to this row.
                                ' For example, an entry tagged 5 becomes 4 when that line now sits
                                ' at row 4.
                                For Each item In listComponentInvBinExt.Where(Function(x) x.intRowId = CInt(flxComponent(lngRowCounter, 16)))
                                    item.intRowId = lngRowCounter
                                Next
                            End If
                            If listInvBinExtComponentRowId IsNot Nothing Then
                                For Each item In listInvBinExtComponentRowId.Where(Function(x) x.intRowId = CInt(flxComponent(lngRowCounter, 16)))
                                    item.intRowId = lngRowCounter
                                Next
                            End If
                            flxComponent(lngRowCounter, 16) = lngRowCounter
                        Else
                            ' A blank row still takes its index as its tag, and any entry carrying
                            ' that index is dropped, so an empty line owns no bins.
                            flxComponent(lngRowCounter, 16) = lngRowCounter
                            listComponentInvBinExt.RemoveAll(Function(x) x.intRowId = lngRowCounter)
                            listInvBinExtComponentRowId.RemoveAll(Function(x) x.intRowId = lngRowCounter)
                        End If
                    Next
                Else
                    ' When adding, rows are walked from the bottom up, so the highest ids are
                    ' moved before the lower rows are visited.
                    For lngRowCounter As Integer = flxComponent.Rows.Count - 1 To 1 Step -1
                        ' Walking top-down here would move entries from 3 to 4 and then, at row 5,
                        ' pick up those same entries again and move them to 5. Bottom-up avoids
                        ' this: when a blank row is inserted at 3, row 4 has already taken the old
                        ' tag-3 entries before the blank row purges tag 3, so the purge finds
                        ' nothing.
                        If Not String.IsNullOrWhiteSpace(flxComponent(lngRowCounter, 0)) Then
                            If listComponentInvBinExt IsNot Nothing Then
                                For Each item In listComponentInvBinExt.Where(Function(x) x.intRowId = CInt(flxComponent(lngRowCounter, 16)))
                                    item.intRowId = lngRowCounter
                                Next
                            End If
                            If listInvBinExtComponentRowId IsNot Nothing Then
                                For Each item In listInvBinExtComponentRowId.Where(Function(x) x.intRowId = CInt(flxComponent(lngRowCounter, 16)))
                                    item.intRowId = lngRowCounter
                                Next
                            End If
                            flxComponent(lngRowCounter, 16) = lngRowCounter
                        Else
                            flxComponent(lngRowCounter, 16) = lngRowCounter
                            listComponentInvBinExt.RemoveAll(Function(x) x.intRowId = lngRowCounter)
                            listInvBinExtComponentRowId.RemoveAll(Function(x) x.intRowId = lngRowCounter)
                        End If
                    Next
                End If
            Else
                ' Any type other than AssemblyComponent reaches this branch. The assembled lists
                ' are renumbered with the same delete and add passes.
                If Not isRowAdding Then
                    listAssembledInvBinExt.RemoveAll(Function(x) x.intRowId = row)
                    listInvBinExtAssembledRowId.RemoveAll(Function(x) x.intRowId = row)
                    For lngRowCounter As Integer = 1 To flxAssembly.Rows.Count - 1
                        If Not String.IsNullOrWhiteSpace(flxAssembly(lngRowCounter, 0)) Then
                            If listAssembledInvBinExt IsNot Nothing Then
                                For Each item In listAssembledInvBinExt.Where(Function(x) x.intRowId = CInt(flxAssembly(lngRowCounter, 16)))
                                    item.intRowId = lngRowCounter
                                Next
                            End If
                            If listInvBinExtAssembledRowId IsNot Nothing Then
                                For Each item In listInvBinExtAssembledRowId.Where(Function(x) x.intRowId = CInt(flxAssembly(lngRowCounter, 16)))
                                    item.intRowId = lngRowCounter
                                Next
                            End If
                            flxAssembly(lngRowCounter, 16) = lngRowCounter
                        Else
                            flxAssembly(lngRowCounter, 16) = lngRowCounter
                            listAssembledInvBinExt.RemoveAll(Function(x) x.intRowId = lngRowCounter)
                            listInvBinExtAssembledRowId.RemoveAll(Function(x) x.intRowId = lngRowCounter)
                        End If
                    Next
                Else
                    For lngRowCounter As Integer = flxAssembly.Rows.Count - 1 To 1 Step -1
                        If Not String.IsNullOrWhiteSpace(flxAssembly(lngRowCounter, 0)) Then
                            If listAssembledInvBinExt IsNot Nothing Then
                                For Each item In listAssembledInvBinExt.Where(Function(x) x.intRowId = CInt(flxAssembly(lngRowCounter, 16)))
                                    item.intRowId = lngRowCounter
                                Next
                            End If
                            If listInvBinExtAssembledRowId IsNot Nothing Then
                                For Each item In listInvBinExtAssembledRowId.Where(Function(x) x.intRowId = CInt(flxAssembly(lngRowCounter, 16)))
                                    item.intRowId = lngRowCounter
                                Next
                            End If
                            flxAssembly(lngRowCounter, 16) = lngRowCounter
                        Else
                            flxAssembly(lngRowCounter, 16) = lngRowCounter
                            listAssembledInvBinExt.RemoveAll(Function(x) x.intRowId = lngRowCounter)
                            listInvBinExtAssembledRowId.RemoveAll(Function(x) x.intRowId = lngRowCounter)
                        End If
                    Next
                End If

            End If
        Catch ex As Exception
            ' An exception can leave some entries renumbered and others not.
            ErrorDialog.ShowDialog(ex, Me, False)
        End Try
    End Sub

    Private Sub Panel3_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles _
           Panel3.DragDrop, Panel2.DragDrop, Panel4.DragDrop
        ' Panel2, Panel3 and Panel4 share one drop handler, which passes the form's strTempGuid
        ' and btnFiles to the shared file-drop routine.
        clCommonFunctions.FileDragDrop(sender, e, strTempGuid, btnFiles)
    End Sub

    Private Sub Panel3_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles _
            Panel3.DragEnter, Panel2.DragEnter, Panel4.DragEnter
        ' The same three panels share the drag-enter check.
        clCommonFunctions.FileDragEnter(sender, e)
    End Sub

    ''' <summary>
    ''' Returns True only when every line's issued bin total equals its quantity in column 6. For
    ''' example, bins issuing 3 and 2 against a line quantity of 5 pass, while a quantity of 4 shows
    ''' "Issued Qty (5)…" and returns False.
    ''' </summary>
    Private Function CheckBinQtyandRowIds() As Boolean
        Try
            For lngRowCounter As Integer = 1 To flxComponent.Rows.Count - 1
                ' Issue entries are matched by row tag and part number. A line with no entries
                ' sums to 0.
                Dim iSum As Object = listInvBinExtComponentRowId.Where(Function(s) s.intRowId = flxComponent(lngRowCounter, 16) And s.strPartNumber = flxComponent(lngRowCounter, 0)).Sum(Function(s) s.decIssueQty)
                ' The first mismatch stops the check and shows a message, which names the line by
                ' its column 16 tag.
                If CDec(iSum) <> CDec(flxComponent(lngRowCounter, 6)) Then
                    MessageBox.Show("Issued Qty (" & CStr(iSum) & ") is not equal to Component Qty (" & CStr(flxComponent(lngRowCounter, 6)) & ") on line item " & CStr(flxComponent(lngRowCounter, 16)) & ".", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
            Next

            ' The assembled lines are checked only after every component line has passed.
            For lngRowCounter As Integer = 1 To flxAssembly.Rows.Count - 1
                Dim iSum As Object = listInvBinExtAssembledRowId.Where(Function(s) s.intRowId = flxAssembly(lngRowCounter, 16) And s.strPartNumber = flxAssembly(lngRowCounter, 0)).Sum(Function(s) s.decIssueQty)
                If CDec(iSum) <> CDec(flxAssembly(lngRowCounter, 6)) Then
                    MessageBox.Show("Issued Qty (" & CStr(iSum) & ") is not equal to Assembled Qty (" & CStr(flxAssembly(lngRowCounter, 6)) & ") on line item " & CStr(flxAssembly(lngRowCounter, 16)) & ".", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
            Next

            Return True
        Catch ex As Exception
            ' An exception is shown to the user and counts as a failed check.
            ErrorDialog.Show(ex, Me, False)
            Return False
        End Try
    End Function

End Class
End Namespace
