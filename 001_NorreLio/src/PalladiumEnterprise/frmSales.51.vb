' Keeps each sales grid row's bin and location assignment in step with an in-memory stock ledger.
' CheckQuantityAvailable reads one grid row and picks a bin from listInvBinExt through a cascade
' of searches: first a bin in the issue location that has stock, then any bin in that location,
' then the only accessible bin. It writes the chosen bin code and id back into the row, then
' either opens the location/bin picker or records the assigned quantity and location. When it
' commits a bin it calls UpdateBinQtyAssignList, which sends invoices and credit notes to separate
' routines. Those routines adjust the bin's decAvail and keep per-row entries in
' listInvBinExtRowId with the last issued quantity, so the next edit can reverse it first.
Imports C1.Win.C1FlexGrid
Imports Palladium.DAL
Imports Palladium.ViewModels

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits Form

#Region "Variable Declarations"

#End Region

#Region "Methods"

    ''' <summary>
    ''' Assigns or re-checks the bin for one grid row. The branch taken depends on three things:
    ''' whether the row is Assigned, whether a bin has already been credited, and whether the issue
    ''' location has changed since then. Any exception is shown in a non-fatal dialog and is not
    ''' rethrown, so grid cells written before the failure keep their new values.
    ''' </summary>
    Public Sub CheckQuantityAvailable(row As Integer)
        Try
            ' Rows inside a CR record are left untouched, and no bin or quantity check runs for
            ' them.
            If IsInCRRecord Then
                Return
            End If
            Dim strIssueLocation As String = flxSales(row, mCols.IssueLocation)
            Dim strPartNumber As String = flxSales(row, mCols.PartNumber)
            Dim decQty As Decimal = flxSales(row, mCols.Qty)
            Dim decCRQty As Decimal = flxSales(row, mCols.AssignedQty)
            Dim strCRBinCode As String = flxSales(row, mCols.CreditedBinCode)
            Dim intLineRowId As Integer = IIf(String.IsNullOrEmpty(flxSales(row, mCols.RowId)), 0, flxSales(row, mCols.RowId))
            Dim isBinAllocate As Boolean = flxSales(row, mCols.BinAllocate)
            Dim intGrantedAccLocId As Integer = -1
            Dim isReloadLoc As Boolean = False
            Dim strCurrentBinCode As String = flxSales(row, mCols.CreditedBinCode)
            Dim strCurrentBinId As String = flxSales(row, mCols.BinId)
            Dim isBOMItem As Boolean = clCommonFunctions.CheckItemIsBOM(strPartNumber)

            ' Only rows flagged Assigned = 1 take part in quantity tracking. Other rows fall to
            ' the final Else, which only fills in a default bin.
            If CInt(flxSales(row, mCols.Assigned)) = 1 Then
                ' No bin has been credited to this row yet, so a first bin is chosen from scratch.
                If String.IsNullOrEmpty(strCRBinCode) Then
                    If PL_BinAllow Then
                        If TransactionType = SalesType.Invoice Then
                            ' FindIndex returns the first match in list order, so when several
                            ' accessible bins in the location have stock, the earliest one in
                            ' listInvBinExt wins.
                            intGrantedAccLocId = listInvBinExt.FindIndex(Function(b) b.HasAccess.HasValue AndAlso b.HasAccess.Value = True AndAlso
                                                                    strIssueLocation.Equals(b.strLocName) AndAlso
                                                                    b.decAvail > 0)
                            If intGrantedAccLocId < 0 Then
                                intGrantedAccLocId = listInvBinExt.FindIndex(Function(b) b.HasAccess.HasValue AndAlso b.HasAccess.Value = True AndAlso
                                                                    strIssueLocation.Equals(b.strLocName))
                                If intGrantedAccLocId < 0 Then
                                    ' Last resort: this applies only when exactly one accessible
                                    ' bin exists in the whole list, whatever its location. With
                                    ' two accessible bins the index stays -1.
                                    If listInvBinExt.Where(Function(b) b.HasAccess.Value = True).Count = 1 Then
                                        intGrantedAccLocId = listInvBinExt.FindIndex(Function(b) b.HasAccess.HasValue AndAlso b.HasAccess.Value = True)
                                    End If
                                End If
                            End If
                        ElseIf TransactionType = SalesType.CreditNote Then
                            ' For credit notes a bin qualifies if decAvail plus decIssueQty is
                            ' positive. For example, decAvail 0 with decIssueQty 3 gives 0 + 3 >
                            ' 0, so the bin is accepted.
                            intGrantedAccLocId = listInvBinExt.FindIndex(Function(b) b.HasAccess.HasValue AndAlso b.HasAccess.Value = True AndAlso
                                           strIssueLocation.Equals(b.strLocName) AndAlso
                                           (b.decAvail + b.decIssueQty) > 0)
                            If intGrantedAccLocId < 0 Then
                                intGrantedAccLocId = listInvBinExt.FindIndex(Function(b) b.HasAccess.HasValue AndAlso b.HasAccess.Value = True AndAlso
                                           strIssueLocation.Equals(b.strLocName))
                                If intGrantedAccLocId < 0 Then
                                    If listInvBinExt.Where(Function(b) b.HasAccess.Value = True).Count = 1 Then
                                        intGrantedAccLocId = listInvBinExt.FindIndex(Function(b) b.HasAccess.HasValue AndAlso b.HasAccess.Value = True)
                                    End If
                                End If
                            End If
                        End If
                    Else
                        ' Without bin permissions the search uses LocationFilter first and falls
                        ' back to LocationNameFilter.
                        intGrantedAccLocId = listInvBinExt.FindIndex(Function(b) LocationFilter(b, strIssueLocation))
                        If intGrantedAccLocId < 0 Then
                            intGrantedAccLocId = listInvBinExt.FindIndex(Function(b) LocationNameFilter(b, strIssueLocation))
                            If intGrantedAccLocId < 0 Then
                                ' When exactly one bin passes LocationNameFilter, the index taken
                                ' is that of the first accessible bin in the list. The count test
                                ' does not tie that index to the filtered bin.
                                If listInvBinExt.Where(Function(b) LocationNameFilter(b, strIssueLocation)).Count = 1 Then
                                    intGrantedAccLocId = listInvBinExt.FindIndex(Function(b) b.HasAccess.HasValue AndAlso b.HasAccess.Value = True)
                                End If
                            End If
                        End If
                    End If
                    ' A bin was found automatically. Its code goes into both bin-code columns, and
                    ' the ledger is updated with the row's full quantity.
                    If intGrantedAccLocId > -1 Then
                        flxSales(row, mCols.CreditedBinCode) = listInvBinExt(intGrantedAccLocId).strBinCode
                        flxSales(row, mCols.BinCode) = listInvBinExt(intGrantedAccLocId).strBinCode
                        flxSales(row, mCols.BinId) = listInvBinExt(intGrantedAccLocId).lngBinId
                        UpdateBinQtyAssignList(row, strPartNumber, listInvBinExt(intGrantedAccLocId).strBinCode, decQty, listInvBinExt(intGrantedAccLocId).lngBinId)
                    Else
                        ' This second cascade is looser. It tries an accessible bin whose location
                        ' name matches exactly, then any bin whose location matches
                        ' case-insensitively regardless of access, then the sole accessible bin.
                        intGrantedAccLocId = listInvBinExt.FindIndex(Function(b) b.HasAccess.HasValue AndAlso b.HasAccess.Value = True AndAlso
                                                                        strIssueLocation.Equals(b.strLocName))
                        If intGrantedAccLocId < 0 Then
                            intGrantedAccLocId = listInvBinExt.FindIndex(Function(b) strIssueLocation.Equals(b.strLocName, StringComparison.OrdinalIgnoreCase))
                            If intGrantedAccLocId < 0 Then
                                If listInvBinExt.Where(Function(b) b.HasAccess.HasValue AndAlso b.HasAccess.Value = True).Count = 1 Then
                                    intGrantedAccLocId = listInvBinExt.FindIndex(Function(b) b.HasAccess.HasValue AndAlso b.HasAccess.Value = True)
                                End If
                            End If
                        End If
                        If intGrantedAccLocId > -1 Then
                            flxSales(row, mCols.CreditedBinCode) = listInvBinExt(intGrantedAccLocId).strBinCode
                            flxSales(row, mCols.BinCode) = listInvBinExt(intGrantedAccLocId).strBinCode
                            flxSales(row, mCols.BinId) = listInvBinExt(intGrantedAccLocId).lngBinId
                        Else
                            ' Clearing the bin fields leaves no bin from an earlier location on
                            ' the row when nothing matches.
                            flxSales(row, mCols.CreditedBinCode) = String.Empty
                            flxSales(row, mCols.BinCode) = String.Empty
                            flxSales(row, mCols.BinId) = 0
                        End If

                        ' When bin permissions apply and no bin could be picked automatically, the
                        ' picker is opened at the end instead of committing the quantity.
                        If PL_BinAllow Then
                            isReloadLoc = True
                        End If
                    End If
                ElseIf strIssueLocation <> CStr(flxSales(row, mCols.CreditedLocation)) Then
                    ' This runs before any new bin is searched for and before this row's ledger
                    ' entries are removed below.
                    AdjustPreviousLocationQty(row)
                    If PL_BinAllow Then
                        If TransactionType = SalesType.Invoice Then
                            ' With bin permissions, the previously credited bin code is matched
                            ' against strBinCode instead of matching by location name.
                            intGrantedAccLocId = listInvBinExt.FindIndex(Function(b) b.HasAccess.HasValue AndAlso b.HasAccess.Value = True AndAlso
                                                                            strCRBinCode.Equals(b.strBinCode) AndAlso
                                                                            b.decAvail > 0)
                            If intGrantedAccLocId < 0 Then
                                intGrantedAccLocId = listInvBinExt.FindIndex(Function(b) b.HasAccess.HasValue AndAlso b.HasAccess.Value = True AndAlso
                                                                                strCRBinCode.Equals(b.strBinCode))
                                If intGrantedAccLocId < 0 Then
                                    If listInvBinExt.Where(Function(b) b.HasAccess.HasValue AndAlso b.HasAccess.Value = True).Count = 1 Then
                                        intGrantedAccLocId = listInvBinExt.FindIndex(Function(b) b.HasAccess.HasValue AndAlso b.HasAccess.Value = True)
                                    End If
                                End If
                            End If
                        ElseIf TransactionType = SalesType.CreditNote Then
                            intGrantedAccLocId = listInvBinExt.FindIndex(Function(b) b.HasAccess.HasValue AndAlso b.HasAccess.Value = True AndAlso
                                                                    strCRBinCode.Equals(b.strBinCode) AndAlso
                                                                    (b.decAvail + b.decIssueQty) > 0)
                            If intGrantedAccLocId < 0 Then
                                intGrantedAccLocId = listInvBinExt.FindIndex(Function(b) b.HasAccess.HasValue AndAlso b.HasAccess.Value = True AndAlso
                                                                    strCRBinCode.Equals(b.strBinCode))
                                If intGrantedAccLocId < 0 Then
                                    If listInvBinExt.Where(Function(b) b.HasAccess.HasValue AndAlso b.HasAccess.Value = True).Count = 1 Then
                                        intGrantedAccLocId = listInvBinExt.FindIndex(Function(b) b.HasAccess.HasValue AndAlso b.HasAccess.Value = True)
                                    End If
                                End If
                            End If
                        End If
                    Else
                        intGrantedAccLocId = listInvBinExt.FindIndex(Function(b) b.HasAccess.HasValue AndAlso b.HasAccess.Value = True AndAlso
                                                                        strIssueLocation.Equals(b.strLocName))
                        If intGrantedAccLocId < 0 Then
                            intGrantedAccLocId = listInvBinExt.FindIndex(Function(b) strIssueLocation.Equals(b.strLocName, StringComparison.OrdinalIgnoreCase))
                            If intGrantedAccLocId < 0 Then
                                If listInvBinExt.Where(Function(b) b.HasAccess.HasValue AndAlso b.HasAccess.Value = True).Count = 1 Then
                                    intGrantedAccLocId = listInvBinExt.FindIndex(Function(b) b.HasAccess.HasValue AndAlso b.HasAccess.Value = True)
                                End If
                            End If
                        End If
                    End If
                    If intGrantedAccLocId > -1 Then
                        flxSales(row, mCols.CreditedBinCode) = listInvBinExt(intGrantedAccLocId).strBinCode
                        flxSales(row, mCols.BinCode) = listInvBinExt(intGrantedAccLocId).strBinCode
                        flxSales(row, mCols.BinId) = listInvBinExt(intGrantedAccLocId).lngBinId
                        ' Removing every ledger entry for this row makes UpdateBinQtyAssignList
                        ' add a fresh entry, instead of offsetting the old issue quantity against
                        ' the newly chosen bin.
                        Dim intListInvBinExtRowId As Integer = listInvBinExtRowId.RemoveAll(New Predicate(Of InvBinExt)(Function(b) b.intRowId = row))
                        UpdateBinQtyAssignList(row, strPartNumber, listInvBinExt(intGrantedAccLocId).strBinCode, decQty, listInvBinExt(intGrantedAccLocId).lngBinId)
                        ' AssignedQty is still the old value here, because it is only overwritten
                        ' after the branches. For example, Qty 5 with AssignedQty 3 on a
                        ' bin-allocated row marks it Unassigned. The non-short-circuit And
                        ' converts both cells every time.
                        If CBool(flxSales(row, mCols.BinAllocate)) And CDec(flxSales(row, mCols.Qty)) <> CDec(flxSales(row, mCols.AssignedQty)) Then
                            flxSales(row, mCols.AssignStatus) = "Unassigned"
                        End If
                    Else
                        intGrantedAccLocId = listInvBinExt.FindIndex(Function(b) b.HasAccess.HasValue AndAlso b.HasAccess.Value = True AndAlso
                                                                    strIssueLocation.Equals(b.strLocName))
                        If intGrantedAccLocId < 0 Then
                            intGrantedAccLocId = listInvBinExt.FindIndex(Function(b) strIssueLocation.Equals(b.strLocName, StringComparison.OrdinalIgnoreCase))
                            If intGrantedAccLocId < 0 Then
                                If listInvBinExt.Where(Function(b) b.HasAccess.HasValue AndAlso b.HasAccess.Value = True).Count = 1 Then
                                    intGrantedAccLocId = listInvBinExt.FindIndex(Function(b) b.HasAccess.HasValue AndAlso b.HasAccess.Value = True)
                                End If
                            End If
                        End If
                        If intGrantedAccLocId > -1 Then
                            flxSales(row, mCols.CreditedBinCode) = listInvBinExt(intGrantedAccLocId).strBinCode
                            flxSales(row, mCols.BinCode) = listInvBinExt(intGrantedAccLocId).strBinCode
                            flxSales(row, mCols.BinId) = listInvBinExt(intGrantedAccLocId).lngBinId
                        Else
                            flxSales(row, mCols.CreditedBinCode) = String.Empty
                            flxSales(row, mCols.BinCode) = String.Empty
                            flxSales(row, mCols.BinId) = 0
                        End If

                        If PL_BinAllow Then
                            isReloadLoc = True
                        End If
                    End If
                ElseIf Not CStr(IIf(String.IsNullOrEmpty(flxSales(row, mCols.BinId)), 0, flxSales(row, mCols.BinId))).Contains(",") Then
                    Dim lngBinId4Unallocate As Long = IIf(String.IsNullOrEmpty(flxSales(row, mCols.BinId)), 0, flxSales(row, mCols.BinId))
                    ' Ledger entries recorded for this exact bin id and grid row.
                    Dim unallocated = listInvBinExtRowId.Where(Function(b) b.lngBinId = lngBinId4Unallocate AndAlso b.intRowId = row).ToList
                    ' While converting, the entries looked up are those stored with row 0 instead
                    ' of this row's index.
                    If blnConvertingReq Then
                        unallocated = listInvBinExtRowId.Where(Function(b) b.lngBinId = lngBinId4Unallocate AndAlso b.intRowId = 0).ToList
                    End If

                    ' Exactly one matching ledger entry is required to update the quantity
                    ' automatically. Zero or several entries send the user to the picker.
                    If unallocated.Count = 1 Then
                        If PL_BinAllow Then
                            intGrantedAccLocId = listInvBinExt.FindIndex(Function(b) b.HasAccess.HasValue AndAlso b.HasAccess.Value = True AndAlso
                                                                            strCRBinCode.Equals(b.strBinCode))
                            If intGrantedAccLocId < 0 AndAlso decQty < 0 Then
                                intGrantedAccLocId = listInvBinExt.FindIndex(Function(b) b.HasAccess.HasValue AndAlso b.HasAccess.Value = True AndAlso
                                                                            strCRBinCode.Equals(b.strBinCode))
                            End If
                        Else
                            ' Without bin permissions, the first bin whose location matches
                            ' case-insensitively is taken, whether or not the user has access to
                            ' it.
                            intGrantedAccLocId = listInvBinExt.FindIndex(Function(b) strIssueLocation.Equals(b.strLocName, StringComparison.OrdinalIgnoreCase))
                        End If
                        If intGrantedAccLocId > -1 Then
                            flxSales(row, mCols.CreditedBinCode) = listInvBinExt(intGrantedAccLocId).strBinCode
                            flxSales(row, mCols.BinCode) = listInvBinExt(intGrantedAccLocId).strBinCode
                            flxSales(row, mCols.BinId) = listInvBinExt(intGrantedAccLocId).lngBinId
                            ' The ledger update uses the previously credited bin code and the old
                            ' bin id, not the values of the bin just written to the grid.
                            UpdateBinQtyAssignList(row, strPartNumber, strCRBinCode, decQty, lngBinId4Unallocate)
                            If CBool(flxSales(row, mCols.BinAllocate)) And CDec(flxSales(row, mCols.Qty)) <> CDec(flxSales(row, mCols.AssignedQty)) Then
                                flxSales(row, mCols.AssignStatus) = "Unassigned"
                            End If
                        Else
                            If PL_BinAllow Then
                                isReloadLoc = True
                            End If
                        End If
                    Else
                        isReloadLoc = True
                    End If
                ElseIf CDec(flxSales(row, mCols.Qty)) <> CDec(flxSales(row, mCols.AssignedQty)) Then
                    isReloadLoc = True
                End If
                ' The picker takes over the assignment. Otherwise the row is committed, so the
                ' next call with the same location goes to the single-bin branch.
                If isReloadLoc Then
                    openInvLocationBinPicker(row)
                Else
                    flxSales(row, mCols.AssignedQty) = decQty
                    flxSales(row, mCols.CreditedLocation) = strIssueLocation
                End If
            Else
                ' For unassigned rows only the default bin fields are filled. The ledger,
                ' AssignedQty and CreditedLocation are left as they are.
                intGrantedAccLocId = listInvBinExt.FindIndex(Function(b) LocationFilter(b, strIssueLocation))
                If intGrantedAccLocId < 0 Then
                    intGrantedAccLocId = listInvBinExt.FindIndex(Function(b) LocationNameFilter(b, strIssueLocation))
                    If intGrantedAccLocId < 0 Then
                        If listInvBinExt.Where(Function(b) LocationNameFilter(b, strIssueLocation)).Count = 1 Then
                            intGrantedAccLocId = listInvBinExt.FindIndex(Function(b) b.HasAccess.HasValue AndAlso b.HasAccess.Value = True)
                        End If
                    End If
                End If
                If intGrantedAccLocId > -1 Then
                    flxSales(row, mCols.CreditedBinCode) = listInvBinExt(intGrantedAccLocId).strBinCode
                    flxSales(row, mCols.BinCode) = listInvBinExt(intGrantedAccLocId).strBinCode
                    flxSales(row, mCols.BinId) = listInvBinExt(intGrantedAccLocId).lngBinId
                Else
                    flxSales(row, mCols.CreditedBinCode) = String.Empty
                    flxSales(row, mCols.BinCode) = String.Empty
                    flxSales(row, mCols.BinId) = 0
                End If
            End If
        Catch ex As Exception
            ' Shown without ending the form; the caller continues as if the check had completed.
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Routes the ledger update by document type, and does nothing for any other TransactionType.
    ''' Credit note quantities are negated first, so a row quantity of -4 is credited as 4.
    ''' blnLoadingDA only reaches the invoice routine.
    ''' </summary>
    Private Sub UpdateBinQtyAssignList(row As Integer, strPartNumber As String, strBinCode As String, decQty As Decimal, lngBinId As Long, Optional blnLoadingDA As Boolean = False)
        If TransactionType = SalesType.Invoice Then
            UpdateBinQtyAssignListForSalesInvoice(row, strPartNumber, strBinCode, decQty, lngBinId, blnLoadingDA)
        ElseIf TransactionType = SalesType.CreditNote Then
            UpdateBinQtyAssignListForCreditNote(row, strPartNumber, strBinCode, decQty * -1, lngBinId)
        End If
    End Sub

    ''' <summary>
    ''' Returns credited stock to a bin and records this row's credited quantity, reversing any
    ''' amount recorded earlier for the same row.
    ''' </summary>
    Private Sub UpdateBinQtyAssignListForCreditNote(row As Integer, strPartNumber As String, strBinCode As String, decQty As Decimal, lngBinId As Long)
        Try
            ' The entry's intRowId is taken from the RowId cell, while the lookup below matches
            ' existing entries by the grid row index.
            Dim InvBinExtTemp As New InvBinExt With {
                .intRowId = flxSales(row, mCols.RowId),
                .strPartNumber = strPartNumber,
                .strBinCode = strBinCode,
                .strLocName = flxSales(row, mCols.IssueLocation),
                .decIssueQty = decQty,
                .lngBinId = lngBinId
            }

            ' The bin must match both location name and bin code. If there is no match, the ledger
            ' is left unchanged and only the default-bin step below runs.
            Dim ListBINRowIndex As Integer = listInvBinExt.FindIndex(Function(b) b.strLocName.Equals(InvBinExtTemp.strLocName) AndAlso
                                        b.strBinCode.Equals(InvBinExtTemp.strBinCode))
            If ListBINRowIndex > -1 Then
                ' A credit adds stock back to the bin.
                listInvBinExt(ListBINRowIndex).decAvail += decQty
                ' The existing entry is found by row alone, whatever bin or location it holds.
                Dim intListInvBinExtRowId As Integer = listInvBinExtRowId.FindIndex(New Predicate(Of InvBinExt)(Function(b) b.intRowId = row))

                If intListInvBinExtRowId > -1 Then
                    ' The quantity credited earlier is taken back out. For example, decAvail 10
                    ' that already includes an earlier credit of 2, with a new credit of 5,
                    ' becomes 10 + 5 - 2 = 13.
                    listInvBinExt(ListBINRowIndex).decAvail -= listInvBinExtRowId(intListInvBinExtRowId).decIssueQty
                    listInvBinExtRowId(intListInvBinExtRowId).decIssueQty = decQty
                    ' The entry keeps a copy of the bin's decAvail as it stands after this update.
                    listInvBinExtRowId(intListInvBinExtRowId).decAvail = listInvBinExt(ListBINRowIndex).decAvail
                Else
                    InvBinExtTemp.decAvail = listInvBinExt(ListBINRowIndex).decAvail
                    ' This is the first credit for the row, so a new entry is stored with the
                    ' current availability.
                    listInvBinExtRowId.Add(InvBinExtTemp)
                End If
            End If

            Dim intGrantedAccLocId As Integer = -1
            ' Rows not flagged Assigned = 1 get a default bin: first a bin in the issue location
            ' with stock, otherwise any bin in that location, otherwise the bin fields are
            ' cleared.
            If CInt(flxSales(row, mCols.Assigned)) <> 1 Then
                intGrantedAccLocId = listInvBinExt.FindIndex(Function(b) b.strLocName = flxSales(row, mCols.IssueLocation) AndAlso
                                                                                b.decAvail > 0)
                If intGrantedAccLocId < 0 Then
                    intGrantedAccLocId = listInvBinExt.FindIndex(Function(b) b.strLocName = flxSales(row, mCols.IssueLocation))
                End If
                If intGrantedAccLocId > -1 Then
                    flxSales(row, mCols.CreditedBinCode) = listInvBinExt(intGrantedAccLocId).strBinCode
                    flxSales(row, mCols.BinCode) = listInvBinExt(intGrantedAccLocId).strBinCode
                    flxSales(row, mCols.BinId) = listInvBinExt(intGrantedAccLocId).lngBinId
                Else
                    flxSales(row, mCols.CreditedBinCode) = String.Empty
                    flxSales(row, mCols.BinCode) = String.Empty
                    flxSales(row, mCols.BinId) = 0
                End If
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Deducts issued stock from a bin for an invoice row and records the issued quantity,
    ''' reversing the amount recorded earlier for the same row, location and bin.
    ''' </summary>
    Private Sub UpdateBinQtyAssignListForSalesInvoice(row As Integer, strPartNumber As String, strBinCode As String, decQty As Decimal, lngBinId As Long, Optional blnLoadingDA As Boolean = False)
        Try
            Dim InvBinExtTemp As New InvBinExt With {
                .intRowId = flxSales(row, mCols.RowId),
                .strPartNumber = strPartNumber,
                .strBinCode = strBinCode,
                .strLocName = flxSales(row, mCols.IssueLocation),
                .decIssueQty = decQty,
                .lngBinId = lngBinId
            }

            ' The bin is found by code alone, across all locations, and the first match in list
            ' order is used.
            Dim ListBINRowIndex As Integer = listInvBinExt.FindIndex(Function(b) b.strBinCode = InvBinExtTemp.strBinCode)
            If ListBINRowIndex > -1 Then
                ' While loading, decAvail is not reduced directly. The reversal of an existing
                ' entry below still runs.
                If Not blnLoadingDA Then
                    ' A saved line (non-empty Id) replaces its old invoice quantity with the new
                    ' one. For example, decAvail 10 with an old quantity of 4 and a new quantity
                    ' of 6 becomes 10 + 4 - 6 = 8.
                    If Not flxSales(row, mCols.Id) Is Nothing AndAlso Len(CStr(flxSales(row, mCols.Id))) > 0 Then
                        listInvBinExt(ListBINRowIndex).decAvail += (CheckOldInvoiceQty(txtDocNumber.Text, row) - decQty)
                    Else
                        ' A new line just deducts. For example, decAvail 10 with a quantity of 6
                        ' becomes 4.
                        listInvBinExt(ListBINRowIndex).decAvail -= decQty
                    End If
                End If

                ' An existing entry must match the row, location name and bin code. A different
                ' bin or location for the same row adds a second entry.
                Dim intListInvBinExtRowId As Integer = listInvBinExtRowId.FindIndex(New Predicate(Of InvBinExt)(Function(b) b.intRowId = row AndAlso
                                   b.strLocName = InvBinExtTemp.strLocName AndAlso
                                   b.strBinCode = InvBinExtTemp.strBinCode))
                If intListInvBinExtRowId > -1 Then
                    ' The earlier issue is given back. For example, a new line with an earlier
                    ' issue of 2 and a new quantity of 5 goes from 10 to 5 at the line above, then
                    ' to 7 here, the same as 12 - 5.
                    listInvBinExt(ListBINRowIndex).decAvail += listInvBinExtRowId(intListInvBinExtRowId).decIssueQty
                    listInvBinExtRowId(intListInvBinExtRowId).decIssueQty = decQty
                    ' The stored snapshot is the bin's availability after both adjustments.
                    listInvBinExtRowId(intListInvBinExtRowId).decAvail = listInvBinExt(ListBINRowIndex).decAvail
                Else
                    InvBinExtTemp.decAvail = listInvBinExt(ListBINRowIndex).decAvail
                    listInvBinExtRowId.Add(InvBinExtTemp)
                End If
            End If

            Dim intGrantedAccLocId As Integer = -1
            ' Default-bin step for rows not flagged Assigned = 1, which prefers a bin in the issue
            ' location that still has stock.
            If CInt(flxSales(row, mCols.Assigned)) <> 1 Then
                intGrantedAccLocId = listInvBinExt.FindIndex(Function(b) b.strLocName = flxSales(row, mCols.IssueLocation) AndAlso b.decAvail > 0)
                If intGrantedAccLocId < 0 Then
                    intGrantedAccLocId = listInvBinExt.FindIndex(Function(b) b.strLocName = flxSales(row, mCols.IssueLocation))
                End If
                If intGrantedAccLocId > -1 Then
                    flxSales(row, mCols.CreditedBinCode) = listInvBinExt(intGrantedAccLocId).strBinCode
                    flxSales(row, mCols.BinCode) = listInvBinExt(intGrantedAccLocId).strBinCode
                    flxSales(row, mCols.BinId) = listInvBinExt(intGrantedAccLocId).lngBinId
                Else
                    flxSales(row, mCols.CreditedBinCode) = String.Empty
                    flxSales(row, mCols.BinCode) = String.Empty
                    flxSales(row, mCols.BinId) = 0
                End If
            End If
        Catch ex As Exception
            ' Errors are shown without rethrowing, so any changes to decAvail made before the
            ' failure remain.
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

#End Region

End Class
End Namespace
