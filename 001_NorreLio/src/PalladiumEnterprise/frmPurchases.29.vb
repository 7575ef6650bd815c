' Keeps the purchase grid's per-row bookkeeping consistent. After a row is added or deleted, it
' rewrites the stored row-number column and drops bin entries tied to removed or blank rows. It
' also renumbers auto-created lot numbers held in each row's serial-number collection. Rows are
' read by index from 1, with column 1 holding the item code, 47 the assignment status, 48 a flag
' and 60 the stored row number. Lot renumbering walks rows from top to bottom so each row can
' continue the sequence left by earlier rows of the same item, and falls back to the next number
' from the lot details table when no earlier row supplies one.
Imports Palladium.Common
Imports Palladium.DAL
Imports NorreLio.PalladiumEnterprise

Namespace NorreLio.PalladiumEnterprise
Partial Class frmPurchases
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Re-syncs the two bin lists and column 60 with the grid after a row of the given document is
    ''' inserted or removed, so later lookups by document and row index find the right entries.
    ''' </summary>
    Private Sub CorrectRowNumberForAddDeleteRow(ByVal row As Integer, isRowAdding As Boolean, strDocNumber As String)
        Try
            ' Deletion path: bin entries for the removed index are dropped first, before the walk
            ' below touches the shifted rows.
            If isRowAdding = False Then
                listInvBinExt.RemoveAll(Function(x) x.strDocId = strDocNumber AndAlso x.intRowId = row)

                listInvBinExtRowId.RemoveAll(Function(x) x.strDocId = strDocNumber AndAlso x.intRowId = row)

                ' Row 0 is the header, so the walk starts at 1 and covers every data row.
                For intRow As Integer = 1 To flxPurchases.Rows.Count - 1
                    ' A row counts as occupied when column 1 holds an item code, and its bin
                    ' entries are kept.
                    If String.IsNullOrWhiteSpace(flxPurchases(intRow, 1)) = False Then
                        If Not listInvBinExt Is Nothing Then
                            For Each invBin1 In listInvBinExt.Where(Function(x) x.strDocId = strDocNumber AndAlso x.intRowId = intRow)
                                invBin1.intRowId = intRow
                            Next
                        End If

                        If Not listInvBinExtRowId Is Nothing Then
                            For Each invBin1 In listInvBinExtRowId.Where(Function(x) x.strDocId = strDocNumber AndAlso x.intRowId = intRow)
                                invBin1.intRowId = intRow
                            Next
                        End If

                        ' Column 60 is written with the row's current position in both branches,
                        ' so after the shift it matches the visible index.
                        flxPurchases(intRow, 60) = intRow
                    Else
                        ' A blank row must carry no bin entries, so any still keyed to its index
                        ' are removed from both lists.
                        flxPurchases(intRow, 60) = intRow

                        listInvBinExt.RemoveAll(Function(x) x.strDocId = strDocNumber AndAlso x.intRowId = intRow)

                        listInvBinExtRowId.RemoveAll(Function(x) x.strDocId = strDocNumber AndAlso x.intRowId = intRow)
                    End If
                Next
            Else
                ' Insertion path: the same work is done while walking from the last row up to row
                ' 1.
                For intRow As Integer = flxPurchases.Rows.Count - 1 To 1 Step -1
                    If String.IsNullOrWhiteSpace(flxPurchases(intRow, 1)) = False Then
                        If Not listInvBinExt Is Nothing Then
                            For Each invBin1 In listInvBinExt.Where(Function(x) x.strDocId = strDocNumber AndAlso x.intRowId = intRow)
                                invBin1.intRowId = intRow
                            Next
                        End If

                        If Not listInvBinExtRowId Is Nothing Then
                            For Each invBin1 In listInvBinExtRowId.Where(Function(x) x.strDocId = strDocNumber AndAlso x.intRowId = intRow)
                                invBin1.intRowId = intRow
                            Next
                        End If

                        ' As on deletion, column 60 takes the row's current position.
                        flxPurchases(intRow, 60) = intRow
                    Else
                        flxPurchases(intRow, 60) = intRow

                        ' Blank rows lose any bin entries keyed to their index, just as in the
                        ' deletion path.
                        listInvBinExt.RemoveAll(Function(x) x.strDocId = strDocNumber AndAlso x.intRowId = intRow)

                        listInvBinExtRowId.RemoveAll(Function(x) x.strDocId = strDocNumber AndAlso x.intRowId = intRow)
                    End If
                Next intRow
            End If
        Catch ex As Exception
            ' Any failure is shown in the error dialog owned by this form and is not rethrown, so
            ' the caller carries on.
            mSystemVariables.ErrorDialog.ShowDialog(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' For each flagged, assigned row, renumbers new auto-created lot numbers entry by entry so
    ''' they do not fall behind the database's next number or overlap numbers used by earlier rows
    ''' of the same item. A row's UserData must be a serial collection, and every lot lookup must
    ''' return at least one row, or indexing throws with no handler here.
    ''' </summary>
    Private Sub AdjustSerialNumbersIfRequired()
        For intRow As Integer = 1 To flxPurchases.Rows.Count - 1
            ' Only rows flagged in column 48 and marked "Assigned" hold serial data that needs
            ' renumbering.
            If flxPurchases(intRow, 48) = True AndAlso CStr(flxPurchases(intRow, 47)) = "Assigned" Then
                ' The first row has no earlier rows to continue from, so the database's next lot
                ' number is its only reference.
                If intRow = 1 Then
                    Dim cls As clSerialNumbers = CType(flxPurchases.Rows(intRow).UserData, clSerialNumbers)

                    ' Counts only new entries whose type auto-creates lot numbers: the first one
                    ' is anchored to the database and later ones are chained to their predecessor.
                    Dim intLotNumberCount = 0

                    For i As Integer = 0 To cls.Count - 1
                        If cls(i).IsNewLotNumber = True Then
                            ' Details are fetched per entry from its serial type and the row's
                            ' item code.
                            Dim tblLotDetails As DataTable = clInvLotNumber.GetLatestNextLotNumber(cls(i).InvSerialType, Nothing, flxPurchases(intRow, 1))

                            If tblLotDetails.Rows(0).Item("bitAutoCreateLotNumber") = True Then
                                intLotNumberCount += 1

                                If intLotNumberCount = 1 Then
                                    Dim intNumberPartFromCreatedLotNumber As Integer = clInvLotNumber.GetNumberPartFromCreatedLotNumber(cls(i).SerialNumber, tblLotDetails.Rows(0).Item("intFormat"))

                                    ' For example, if the next number is 105 and this entry's
                                    ' number part is 100, the entry is regenerated in the stored
                                    ' format with 105; if its part is already 105 or more, it is
                                    ' left alone.
                                    If tblLotDetails.Rows(0).Item("intNextLotNumber") > intNumberPartFromCreatedLotNumber Then
                                        Dim intCorrectNumberPartFromLotNumber As Integer = tblLotDetails.Rows(0).Item("intNextLotNumber")
                                        cls(i).SerialNumber = clInvLotNumber.AutoCreateLotNUmber(tblLotDetails.Rows(0).Item("intFormat"), intCorrectNumberPartFromLotNumber, Nothing)
                                    End If
                                Else
                                    ' Later entries follow the entry just before them, so 105
                                    ' becomes 106 for this one.
                                    Dim intNumberPartFromCreatedLotNumber As Integer = clInvLotNumber.GetNumberPartFromCreatedLotNumber(cls(i - 1).SerialNumber, tblLotDetails.Rows(0).Item("intFormat"))
                                    intNumberPartFromCreatedLotNumber += 1
                                    cls(i).SerialNumber = clInvLotNumber.AutoCreateLotNUmber(tblLotDetails.Rows(0).Item("intFormat"), intNumberPartFromCreatedLotNumber, Nothing)
                                End If
                            End If
                        End If
                    Next i
                Else
                    ' For later rows, the last number already used by earlier rows of the same
                    ' item is found first.
                    Dim strItemCode As String = flxPurchases(intRow, 1)

                    Dim intPreviousNumberPartFromCreatedLotNumber As Integer = 0

                    ' Earlier rows are scanned in order, so the last qualifying match wins; a
                    ' match that fails the checks leaves the previously found value in place.
                    For intRow1 As Integer = 1 To intRow - 1
                        If strItemCode = flxPurchases(intRow1, 1) AndAlso CStr(flxPurchases(intRow1, 47)) = "Assigned" Then
                            Dim cls2 As clSerialNumbers = CType(flxPurchases.Rows(intRow1).UserData, clSerialNumbers)
                            If cls2(0).SerialLotType = 1 Then
                                Dim tblLotDetails As DataTable = clInvLotNumber.GetLotNumberDetails(cls2(cls2.Count - 1).InvSerialType, Nothing, flxPurchases(intRow, 1))

                                If tblLotDetails.Rows(0).Item("bitAutoCreateLotNumber") = True Then
                                    Dim intFormat As Integer = tblLotDetails.Rows(0).Item("intFormat")

                                    ' Only a last entry marked as a new lot number supplies the
                                    ' previous number part.
                                    If cls2(cls2.Count - 1).IsNewLotNumber = True Then
                                        intPreviousNumberPartFromCreatedLotNumber = clInvLotNumber.GetNumberPartFromCreatedLotNumber(cls2(cls2.Count - 1).SerialNumber, intFormat)
                                    End If
                                End If
                            End If
                        End If
                    Next intRow1

                    Dim cls1 As clSerialNumbers = CType(flxPurchases.Rows(intRow).UserData, clSerialNumbers)

                    ' A non-zero value means an earlier row of this item already used auto-created
                    ' numbers, and this row must continue after it.
                    If intPreviousNumberPartFromCreatedLotNumber <> 0 Then
                        Dim tblLotDetails As DataTable = clInvLotNumber.GetLotNumberDetails(cls1(0).InvSerialType, Nothing, flxPurchases(intRow, 1))

                        If tblLotDetails.Rows(0).Item("bitAutoCreateLotNumber") = True Then
                            Dim intFormat As Integer = tblLotDetails.Rows(0).Item("intFormat")

                            Dim intLotNumberCount = 0

                            For i As Integer = 0 To cls1.Count - 1
                                If cls1(i).IsNewLotNumber = True Then
                                    intLotNumberCount += 1

                                    If intLotNumberCount = 1 Then
                                        Dim intNumberPartFromCreatedLotNumber As Integer = clInvLotNumber.GetNumberPartFromCreatedLotNumber(cls1(i).SerialNumber, tblLotDetails.Rows(0).Item("intFormat"))

                                        ' For example, with a previous part of 107 and this entry
                                        ' at 105, the entry becomes 108; an entry already at 110
                                        ' is kept.
                                        If intPreviousNumberPartFromCreatedLotNumber >= intNumberPartFromCreatedLotNumber Then
                                            Dim intCorrectNumberPartFromLotNumber As Integer = intPreviousNumberPartFromCreatedLotNumber + 1
                                            cls1(i).SerialNumber = clInvLotNumber.AutoCreateLotNUmber(tblLotDetails.Rows(0).Item("intFormat"), intCorrectNumberPartFromLotNumber, Nothing)
                                        End If
                                    Else
                                        Dim intNumberPartFromCreatedLotNumber As Integer = clInvLotNumber.GetNumberPartFromCreatedLotNumber(cls1(i).SerialNumber, tblLotDetails.Rows(0).Item("intFormat"))

                                        ' Later entries are renumbered only when they are not
                                        ' above the previous row's part, and they then take their
                                        ' predecessor's part plus one.
                                        If intPreviousNumberPartFromCreatedLotNumber >= intNumberPartFromCreatedLotNumber Then
                                            Dim intNumberPartFromCreated As Integer = clInvLotNumber.GetNumberPartFromCreatedLotNumber(cls1(i - 1).SerialNumber, tblLotDetails.Rows(0).Item("intFormat"))

                                            intNumberPartFromCreated += 1

                                            cls1(i).SerialNumber = clInvLotNumber.AutoCreateLotNUmber(tblLotDetails.Rows(0).Item("intFormat"), intNumberPartFromCreated, Nothing)
                                        End If
                                    End If
                                End If
                            Next i
                        End If
                    End If

                    ' With no earlier row to continue from, the row is handled like the first row,
                    ' against the database's next number.
                    If intPreviousNumberPartFromCreatedLotNumber = 0 Then
                        Dim cls As clSerialNumbers = CType(flxPurchases.Rows(intRow).UserData, clSerialNumbers)

                        Dim intLotNumberCount = 0

                        For i As Integer = 0 To cls.Count - 1
                            If cls(i).IsNewLotNumber = True Then
                                Dim tblLotDetails As DataTable = clInvLotNumber.GetLatestNextLotNumber(cls(i).InvSerialType, Nothing, flxPurchases(intRow, 1))

                                If tblLotDetails.Rows(0).Item("bitAutoCreateLotNumber") = True Then
                                    intLotNumberCount += 1

                                    If intLotNumberCount = 1 Then
                                        Dim intNumberPartFromCreatedLotNumber As Integer = clInvLotNumber.GetNumberPartFromCreatedLotNumber(cls(i).SerialNumber, tblLotDetails.Rows(0).Item("intFormat"))

                                        If tblLotDetails.Rows(0).Item("intNextLotNumber") > intNumberPartFromCreatedLotNumber Then
                                            Dim intCorrectNumberPartFromLotNumber As Integer = tblLotDetails.Rows(0).Item("intNextLotNumber")
                                            cls(i).SerialNumber = clInvLotNumber.AutoCreateLotNUmber(tblLotDetails.Rows(0).Item("intFormat"), intCorrectNumberPartFromLotNumber, Nothing)
                                        End If
                                    Else
                                        Dim intNumberPartFromCreatedLotNumber As Integer = clInvLotNumber.GetNumberPartFromCreatedLotNumber(cls(i - 1).SerialNumber, tblLotDetails.Rows(0).Item("intFormat"))
                                        intNumberPartFromCreatedLotNumber += 1
                                        cls(i).SerialNumber = clInvLotNumber.AutoCreateLotNUmber(tblLotDetails.Rows(0).Item("intFormat"), intNumberPartFromCreatedLotNumber, Nothing)
                                    End If
                                End If
                            End If
                        Next i
                    End If
                End If
            End If
        Next intRow
    End Sub

    ''' <summary>
    ''' Brings the lot numbers of flagged, assigned rows up to date using one check on each row's
    ''' first entry. If that first entry is behind, the row's entries are renumbered as one
    ''' consecutive run. The same preconditions on UserData and the lot lookups apply, and
    ''' exceptions are not caught here.
    ''' </summary>
    Private Sub UpdateSerialNumbersIfRequired()
        For intRow As Integer = 1 To flxPurchases.Rows.Count - 1
            If flxPurchases(intRow, 48) = True AndAlso CStr(flxPurchases(intRow, 47)) = "Assigned" Then
                If intRow = 1 Then
                    Dim cls As clSerialNumbers = CType(flxPurchases.Rows(intRow).UserData, clSerialNumbers)

                    ' Renumbering is done only when the first entry's SerialLotType is 1.
                    If cls(0).SerialLotType = 1 Then
                        Dim tblLotDetails As DataTable = clInvLotNumber.GetLatestNextLotNumber(cls(cls.Count - 1).InvSerialType, Nothing, flxPurchases(intRow, 1))

                        If tblLotDetails.Rows(0).Item("bitAutoCreateLotNumber") = True Then
                            Dim intNumberPartFromCreatedLotNumber As Integer = clInvLotNumber.GetNumberPartFromCreatedLotNumber(cls(0).SerialNumber, tblLotDetails.Rows(0).Item("intFormat"))

                            ' When the database is ahead of the first entry, every entry is
                            ' renumbered whether or not it is new. For example, with a next number
                            ' of 120, entries 100, 101 and 102 become 120, 121 and 122.
                            If tblLotDetails.Rows(0).Item("intNextLotNumber") > intNumberPartFromCreatedLotNumber Then
                                For i As Integer = 0 To cls.Count - 1
                                    Dim intCorrectNumberPartFromLotNumber As Integer
                                    If i = 0 Then
                                        intCorrectNumberPartFromLotNumber = tblLotDetails.Rows(0).Item("intNextLotNumber")
                                    Else
                                        intCorrectNumberPartFromLotNumber = clInvLotNumber.GetNumberPartFromCreatedLotNumber(cls(i - 1).SerialNumber, tblLotDetails.Rows(0).Item("intFormat"))
                                        intCorrectNumberPartFromLotNumber += 1
                                    End If

                                    cls(i).SerialNumber = clInvLotNumber.AutoCreateLotNUmber(tblLotDetails.Rows(0).Item("intFormat"), intCorrectNumberPartFromLotNumber, Nothing)
                                Next i
                            End If
                        End If
                    End If
                End If

                ' Rows after the first continue from earlier rows of the same item where possible.
                If intRow > 1 Then
                    Dim strItemCode As String = flxPurchases(intRow, 1)

                    Dim intPreviousNumberPartFromCreatedLotNumber As Integer = 0

                    For intRow1 As Integer = 1 To intRow - 1
                        If strItemCode = flxPurchases(intRow1, 1) AndAlso CStr(flxPurchases(intRow1, 47)) = "Assigned" Then
                            Dim cls2 As clSerialNumbers = CType(flxPurchases.Rows(intRow1).UserData, clSerialNumbers)
                            If cls2(0).SerialLotType = 1 Then
                                Dim tblLotDetails As DataTable = clInvLotNumber.GetLotNumberDetails(cls2(cls2.Count - 1).InvSerialType, Nothing, flxPurchases(intRow, 1))

                                If tblLotDetails.Rows(0).Item("bitAutoCreateLotNumber") = True Then
                                    Dim intFormat As Integer = tblLotDetails.Rows(0).Item("intFormat")

                                    ' The previous part comes from the last entry of the matching
                                    ' row, without checking whether that entry is a new lot
                                    ' number.
                                    intPreviousNumberPartFromCreatedLotNumber = clInvLotNumber.GetNumberPartFromCreatedLotNumber(cls2(cls2.Count - 1).SerialNumber, intFormat)
                                End If
                            End If
                        End If
                    Next intRow1

                    Dim cls1 As clSerialNumbers = CType(flxPurchases.Rows(intRow).UserData, clSerialNumbers)

                    ' Rows whose first entry has a SerialLotType other than 1 are left untouched.
                    If cls1(0).SerialLotType = 1 Then
                        If intPreviousNumberPartFromCreatedLotNumber <> 0 Then
                            Dim tblLotDetails As DataTable = clInvLotNumber.GetLotNumberDetails(cls1(0).InvSerialType, Nothing, flxPurchases(intRow, 1))

                            If tblLotDetails.Rows(0).Item("bitAutoCreateLotNumber") = True Then
                                Dim intFormat As Integer = tblLotDetails.Rows(0).Item("intFormat")

                                Dim intNumberPartFromCreatecLotNumber As Integer = clInvLotNumber.GetNumberPartFromCreatedLotNumber(cls1(0).SerialNumber, intFormat)

                                ' For example, with a previous part of 107 and a first entry at
                                ' 105, the new entries become 108, 109 and so on; if the first
                                ' entry is already above 107, nothing changes.
                                If intNumberPartFromCreatecLotNumber <= intPreviousNumberPartFromCreatedLotNumber Then
                                    For i As Integer = 0 To cls1.Count - 1
                                        ' Only entries marked new are rewritten, but each one
                                        ' chains from the entry before it, which may be a kept
                                        ' one.
                                        If cls1(i).IsNewLotNumber = True Then
                                            Dim intCorrectNumberPartFromLotNumber As Integer
                                            If i = 0 Then
                                                intCorrectNumberPartFromLotNumber = intPreviousNumberPartFromCreatedLotNumber + 1
                                            Else
                                                intCorrectNumberPartFromLotNumber = clInvLotNumber.GetNumberPartFromCreatedLotNumber(cls1(i - 1).SerialNumber, intFormat)
                                                intCorrectNumberPartFromLotNumber += 1
                                            End If

                                            cls1(i).SerialNumber = clInvLotNumber.AutoCreateLotNUmber(intFormat, intCorrectNumberPartFromLotNumber)
                                        End If
                                    Next i
                                End If
                            End If
                        End If

                        ' When no earlier row of the item supplied a number, the database's next
                        ' number is used as the start, as for the first row.
                        If intPreviousNumberPartFromCreatedLotNumber = 0 Then
                            Dim cls As clSerialNumbers = CType(flxPurchases.Rows(intRow).UserData, clSerialNumbers)

                            If cls(0).SerialLotType = 1 Then
                                Dim tblLotDetails As DataTable = clInvLotNumber.GetLatestNextLotNumber(cls(cls.Count - 1).InvSerialType, Nothing, flxPurchases(intRow, 1))

                                If tblLotDetails.Rows(0).Item("bitAutoCreateLotNumber") = True Then
                                    Dim intNumberPartFromCreatedLotNumber As Integer = clInvLotNumber.GetNumberPartFromCreatedLotNumber(cls(0).SerialNumber, tblLotDetails.Rows(0).Item("intFormat"))

                                    If tblLotDetails.Rows(0).Item("intNextLotNumber") > intNumberPartFromCreatedLotNumber Then
                                        ' Unlike the first-row case, only entries marked as new
                                        ' lot numbers are rewritten here, and each chains from its
                                        ' predecessor.
                                        For i As Integer = 0 To cls.Count - 1
                                            If cls(i).IsNewLotNumber = True Then
                                                Dim intCorrectNumberPartFromLotNumber As Integer
                                                If i = 0 Then
                                                    intCorrectNumberPartFromLotNumber = tblLotDetails.Rows(0).Item("intNextLotNumber")
                                                Else
                                                    intCorrectNumberPartFromLotNumber = clInvLotNumber.GetNumberPartFromCreatedLotNumber(cls(i - 1).SerialNumber, tblLotDetails.Rows(0).Item("intFormat"))
                                                    intCorrectNumberPartFromLotNumber += 1
                                                End If

                                                cls(i).SerialNumber = clInvLotNumber.AutoCreateLotNUmber(tblLotDetails.Rows(0).Item("intFormat"), intCorrectNumberPartFromLotNumber, Nothing)
                                            End If
                                        Next i
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Next intRow
    End Sub

End Class
End Namespace
