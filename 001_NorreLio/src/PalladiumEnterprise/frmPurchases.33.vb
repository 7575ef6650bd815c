' Works out which storage bins each part line on the purchase grid may use, and writes the chosen
' bin code, id and quantity back into that grid row. getAllBinItems asks the data layer for the
' bins of one part and location and keeps them in the form-level list listInvBinExt, tagged with a
' grid row id and document id. LoadBinItems rebuilds the bin columns of every row from the bins
' saved against the current document. CheckQtyAvailableInBin searches listInvBinExt for a row
' using filters that get looser at each step, and opens the bin picker when no bin can be chosen
' automatically. Because that search reads only the list, the row's bins must already have been
' loaded into it.
Option Strict Off
Option Explicit On

Imports NorreLio.Palladium.Common.Settings
Imports Palladium.Common.Helpers

Namespace NorreLio.PalladiumEnterprise
Partial Friend Class frmPurchases
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Replaces the cached bins for one row and document pair with a fresh search result. If either
    ''' exception below is thrown, the row's old entries have already been removed and nothing new
    ''' is added, so the row is left with no cached bins.
    ''' </summary>
    Private Sub getAllBinItems(ByVal strPartNumber As String, ByVal strLocName As String, ByVal intRowId As Integer, Optional ByVal strDocId As String = "")
        Try
            ' The data layer is created here on first use; LoadBinItems uses dal without doing
            ' this check.
            If dal Is Nothing Then dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            Dim listInvBinExt1 As New List(Of Global.Palladium.DAL.InvBinExt)
            Dim blnIsNotDefaultUser As Boolean = False
            Dim invBinExt As New Global.Palladium.DAL.InvBinExt
            ' This criteria object is used again for the retry without a user name further down,
            ' with only strUserName cleared.
            invBinExt.bitAllowed = True
            invBinExt.strPartNumber = strPartNumber
            invBinExt.strLocName = strLocName
            invBinExt.intRowId = intRowId
            invBinExt.strDocId = strDocId
            If Not listInvBinExt Is Nothing Then
                ' Entries are matched on both document id and row id, so calling this again for
                ' the same row does not stack duplicate bins in the list.
                listInvBinExt.RemoveAll(Function(x) x.strDocId = strDocId And x.intRowId = intRowId)
            End If
            ' Non-default users search with their user name. The flag lets an empty result be
            ' searched again without the user, which tells a missing bin permission apart from
            ' bins that were never set up.
            If Not mSystemVariables.PL_oCurrentUser.IsDefaultUser Then
                blnIsNotDefaultUser = True
                invBinExt.strUserName = mSystemVariables.PL_oCurrentUser.UserName
            End If
            If TransactionType = PurchaseType.PurchaseInvoice Then
                ' Invoices search the receiving-bin setup. Every other transaction type uses the
                ' general bin search in the Else branch.
                listInvBinExtTemp = dal.BinExtReceiving_Search(invBinExt, String.Empty)
                ' An empty result stops the load only when bin control is on. For example, a user
                ' whose search returns 0 rows, where the search without the user finds two bins
                ' and one of them is a receiving bin, gets the privilege exception with the first
                ' row's bin code in the message.
                If mSystemVariables.PL_BinAllow And listInvBinExtTemp.Count = 0 Then
                    If blnIsNotDefaultUser Then
                        invBinExt.strUserName = Nothing
                        listInvBinExt1 = dal.BinExtReceiving_Search(invBinExt, String.Empty)
                        If listInvBinExt1.Where(Function(x) x.bitReceivingBin = True).Count > 0 Then
                            Throw New UserPrivilegeException("Bin Location Security Enforced: Bin Location - " & listInvBinExt1(0).strBinCode)
                        Else
                            Throw New InvalidUserOperationException("Bin Locations not setup for the Part Number: " & strPartNumber)
                        End If
                    Else
                        Throw New InvalidUserOperationException("Bin Locations not setup for the Part Number: " & strPartNumber)
                    End If

                End If
            Else
                listInvBinExtTemp = dal.BinExt_Search(invBinExt, String.Empty)
                If mSystemVariables.PL_BinAllow And listInvBinExtTemp.Count = 0 Then
                    If blnIsNotDefaultUser Then
                        invBinExt.strUserName = Nothing
                        listInvBinExt1 = dal.BinExt_Search(invBinExt, String.Empty)
                        ' Here any bin found without the user filter counts as a privilege
                        ' problem, with no receiving-bin test.
                        If listInvBinExt1.Count > 0 Then
                            Throw New UserPrivilegeException("Bin Location Security Enforced: Bin Location - " & listInvBinExt1(0).strBinCode)
                        Else
                            Throw New InvalidUserOperationException("Bin Locations not setup for the Part Number: " & strPartNumber)
                        End If
                    Else
                        Throw New InvalidUserOperationException("Bin Locations not setup for the Part Number: " & strPartNumber)
                    End If

                End If
            End If
            ' Each bin is stamped with the caller's row id and document id. The removal at the top
            ' of the next call and the FindIndex filters in CheckQtyAvailableInBin both select
            ' bins by these two values.
            For Each invBinExtItem As Global.Palladium.DAL.InvBinExt In listInvBinExtTemp
                invBinExtItem.intRowId = intRowId
                invBinExtItem.strDocId = strDocId
                listInvBinExt.Add(invBinExtItem)
            Next

        Catch ex As Exception
            ' The error is shown and the form stays open, so the caller continues with the list as
            ' it now stands.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the BinAssigned and BinAssignedId columns of every grid row from the bins saved for
    ''' the document in txtDocNumber. Saved bins are matched by an intRowId equal to the grid row
    ''' index, starting at row 1.
    ''' </summary>
    Private Sub LoadBinItems()
        Dim listInvDocDTBin As List(Of Global.Palladium.DAL.InvDocDTBin) = dal.ListOrderDocPGDTBin(txtDocNumber.Text)
        If Not listInvDocDTBin Is Nothing Then
            For row As Integer = 1 To flxPurchases.Rows.Count - 1
                Dim strBin As String = String.Empty
                Dim strBinID As String = String.Empty
                ' A row with no saved bins gets an empty list, so both of its columns end up as
                ' empty strings.
                Dim listInvDocDTBin1 = listInvDocDTBin.Where(Function(y) y.intRowId = row).ToList
                If Not listInvDocDTBin1 Is Nothing Then
                    For Each invDocDTBin As Global.Palladium.DAL.InvDocDTBin In listInvDocDTBin1
                        ' Each bin adds a leading comma that is trimmed off below. For example,
                        ' bins A1 (id 5) and B2 (id 9) give ",A1,B2" and ",5,9", stored as "A1,B2"
                        ' and "5,9". Each bin's saved quantity is also passed to
                        ' UpdateBinQtyAssignList.
                        strBin = strBin & "," & invDocDTBin.strBinCode
                        strBinID = strBinID & "," & invDocDTBin.lngBinId.ToString
                        UpdateBinQtyAssignList(row, flxPurchases(row, FPOCIndex.PartNumber), invDocDTBin.strBinCode, invDocDTBin.decQty, invDocDTBin.lngBinId)
                    Next
                End If
                flxPurchases(row, FPOCIndex.BinAssigned) = strBin.Trim(",")
                flxPurchases(row, FPOCIndex.BinAssignedId) = strBinID.Trim(",")
            Next
        End If
    End Sub

    ''' <summary>
    ''' Takes one of three paths: bin control on with no bin assigned, bin control on with a bin
    ''' assigned, or bin control off. At the end it records the row's quantity and location in
    ''' BinAssignedQty and BinSelected, and the next call compares against those values. Rows in a
    ''' CR record are skipped.
    ''' </summary>
    Private Sub CheckQtyAvailableInBin(ByVal row As Integer)
        Try
            If IsInCRRecord Then Exit Sub
            Dim strPreviousBin As String = flxPurchases(row, FPOCIndex.Location)
            Dim strPreviousPartNum As String = flxPurchases(row, FPOCIndex.PartNumber)
            Dim decPreviousQty As Decimal = flxPurchases(row, FPOCIndex.Qty)
            Dim blnHasSerial As Boolean = flxPurchases(row, FPOCIndex.HasSerial)
            Dim strBinAssignId As String = flxPurchases(row, FPOCIndex.BinAssigned)
            Dim decPreviousBinAssignQty As Decimal = flxPurchases(row, FPOCIndex.BinAssignedQty)
            Dim strDocId As String = ""
            ' The document id is the row's order number when it has one, otherwise the document
            ' number. This must match the strDocId that getAllBinItems stamped on the bins.
            If Not String.IsNullOrWhiteSpace(flxPurchases(row, FPOCIndex.OrderNumber)) Then
                strDocId = flxPurchases(row, FPOCIndex.OrderNumber)
            Else
                strDocId = txtDocNumber.Text
            End If

            ' The row key used in the list lookups comes from the LocationNameisAvail column, not
            ' from the grid index row.
            Dim PreviousRow As Integer = flxPurchases(row, FPOCIndex.LocationNameisAvail)
            Dim intMatch As Integer = -1
            Dim blnAssign As Boolean = False
            Dim strBinCode As String = flxPurchases(row, FPOCIndex.BinAssigned)
            Dim strPreviousBinId As String = flxPurchases(row, FPOCIndex.BinAssignedId)
            If mSystemVariables.PL_BinAllow Then
                If strBinAssignId Is Nothing Or String.IsNullOrEmpty(strBinAssignId) Then
                    If TransactionType = PurchaseType.PurchaseInvoice Then
                        ' Invoice search order: an exact match on part, location, row key,
                        ' document and receiving bin; then the same without the document; then
                        ' without the receiving flag; and last, the only allowed bin for this part
                        ' and row key, whatever its location. If there are two such bins and
                        ' neither matches the location, intMatch stays -1 and the picker opens.
                        intMatch = listInvBinExt.FindIndex(Function(x) x.strPartNumber = strPreviousPartNum And x.bitAllowed = True And x.strLocName = strPreviousBin And x.intRowId = PreviousRow And x.strDocId = strDocId And x.bitReceivingBin)
                        If intMatch < 0 Then
                            intMatch = listInvBinExt.FindIndex(Function(x) x.strPartNumber = strPreviousPartNum And x.bitAllowed = True And x.strLocName = strPreviousBin And x.intRowId = PreviousRow And x.bitReceivingBin)
                        End If
                        If intMatch < 0 Then
                            intMatch = listInvBinExt.FindIndex(Function(x) x.strPartNumber = strPreviousPartNum And x.bitAllowed = True And x.strLocName = strPreviousBin And x.intRowId = PreviousRow)
                            If intMatch < 0 Then
                                If listInvBinExt.Where(Function(x) x.strPartNumber = strPreviousPartNum And x.bitAllowed = True And x.intRowId = PreviousRow).Count = 1 Then
                                    intMatch = listInvBinExt.FindIndex(Function(x) x.strPartNumber = strPreviousPartNum And x.bitAllowed = True And x.intRowId = PreviousRow)
                                End If
                            End If

                        End If
                    ElseIf TransactionType = PurchaseType.PurchaseReturns Then
                        ' Returns search order: an exact match that also requires the default bin;
                        ' then the first allowed bin for the part and row key, whatever its
                        ' location.
                        intMatch = listInvBinExt.FindIndex(Function(x) x.strPartNumber = strPreviousPartNum And x.bitAllowed = True And x.strLocName = strPreviousBin And x.intRowId = PreviousRow And x.strDocId = strDocId And x.bitDefault)
                        If intMatch < 0 Then
                            intMatch = listInvBinExt.FindIndex(Function(x) x.strPartNumber = strPreviousPartNum And x.bitAllowed = True And x.intRowId = PreviousRow)
                            If intMatch < 0 Then
                                If listInvBinExt.Where(Function(x) x.strPartNumber = strPreviousPartNum And x.bitAllowed = True And x.intRowId = PreviousRow And x.bitDefault).Count = 1 Then
                                    intMatch = listInvBinExt.FindIndex(Function(x) x.strPartNumber = strPreviousPartNum And x.bitAllowed = True And x.intRowId = PreviousRow)
                                End If
                            End If

                        End If
                    End If
                    ' A match puts the bin code into both BinAssigned and LocationName and assigns
                    ' the row's whole quantity to that bin.
                    If intMatch > -1 Then
                        flxPurchases(row, FPOCIndex.BinAssigned) = listInvBinExt(intMatch).strBinCode
                        flxPurchases(row, FPOCIndex.LocationName) = listInvBinExt(intMatch).strBinCode
                        flxPurchases(row, FPOCIndex.BinAssignedId) = listInvBinExt(intMatch).lngBinId
                        UpdateBinQtyAssignList(row, strPreviousPartNum, listInvBinExt(intMatch).strBinCode, decPreviousQty, listInvBinExt(intMatch).lngBinId)
                    Else
                        blnAssign = True
                    End If
                Else
                    ' The location differs from the one recorded on the last call, so the quantity
                    ' held at the old location is adjusted first and then a bin is chosen again.
                    If Not strPreviousBin = CStr(flxPurchases(row, FPOCIndex.BinSelected)) Then
                        AdjustPreviousLocationQty(row)
                        If TransactionType = PurchaseType.PurchaseInvoice Then
                            intMatch = listInvBinExt.FindIndex(Function(x) x.strPartNumber = strPreviousPartNum And x.bitAllowed = True And x.strLocName = strPreviousBin And x.intRowId = PreviousRow And x.strDocId = strDocId And x.bitReceivingBin)
                            If intMatch < 0 Then
                                intMatch = listInvBinExt.FindIndex(Function(x) x.strPartNumber = strPreviousPartNum And x.bitAllowed = True And x.strLocName = strPreviousBin And x.intRowId = PreviousRow And x.bitReceivingBin)
                            End If
                            If intMatch < 0 Then
                                ' From this step on the row key is no longer required, so a bin
                                ' loaded for another row can match.
                                intMatch = listInvBinExt.FindIndex(Function(x) x.strPartNumber = strPreviousPartNum And x.bitAllowed = True And x.strLocName = strPreviousBin)
                                If intMatch < 0 Then
                                    If listInvBinExt.Where(Function(x) x.strPartNumber = strPreviousPartNum And x.bitAllowed = True).Count = 1 Then
                                        intMatch = listInvBinExt.FindIndex(Function(x) x.strPartNumber = strPreviousPartNum And x.bitAllowed = True)
                                    End If
                                End If
                            End If
                        ElseIf TransactionType = PurchaseType.PurchaseReturns Then
                            intMatch = listInvBinExt.FindIndex(Function(x) x.strPartNumber = strPreviousPartNum And x.bitAllowed = True And x.strLocName = strPreviousBin And x.intRowId = PreviousRow And x.strDocId = strDocId And x.bitDefault)
                            If intMatch < 0 Then
                                intMatch = listInvBinExt.FindIndex(Function(x) x.strPartNumber = strPreviousPartNum And x.bitAllowed = True And x.strLocName = strPreviousBin)
                                If intMatch < 0 Then
                                    If listInvBinExt.Where(Function(x) x.strPartNumber = strPreviousPartNum And x.bitAllowed = True And x.bitDefault).Count = 1 Then
                                        intMatch = listInvBinExt.FindIndex(Function(x) x.strPartNumber = strPreviousPartNum And x.bitAllowed = True)
                                    End If
                                End If
                            End If
                        End If
                        If intMatch > -1 Then
                            flxPurchases(row, FPOCIndex.BinAssigned) = listInvBinExt(intMatch).strBinCode
                            flxPurchases(row, FPOCIndex.LocationName) = listInvBinExt(intMatch).strBinCode
                            flxPurchases(row, FPOCIndex.BinAssignedId) = listInvBinExt(intMatch).lngBinId
                            UpdateBinQtyAssignList(row, strPreviousPartNum, listInvBinExt(intMatch).strBinCode, decPreviousQty, listInvBinExt(intMatch).lngBinId)
                            ' BinAssignedQty still holds the quantity recorded on the previous
                            ' call. A serialised part whose quantity changed from 3 to 5 is
                            ' therefore marked Unassigned.
                            If CBool(flxPurchases(row, FPOCIndex.HasSerial)) And CDec(flxPurchases(row, FPOCIndex.Qty)) <> CDec(flxPurchases(row, FPOCIndex.BinAssignedQty)) Then
                                flxPurchases(row, FPOCIndex.BinAssignedQVStatus) = "Unassigned"
                            End If
                        Else
                            blnAssign = True
                        End If
                    Else
                        ' The location is unchanged. Only a single-bin assignment is checked
                        ' again, and an empty id is read as 0. A multi-bin id such as "5,9" goes
                        ' to the Else branch, which reopens the picker only when the quantity
                        ' changed.
                        If Not CStr(IIf(String.IsNullOrEmpty(flxPurchases(row, FPOCIndex.BinAssignedId)), 0, flxPurchases(row, FPOCIndex.BinAssignedId))).Contains(",") Then
                            Dim lngTmpBinId As Long = IIf(String.IsNullOrEmpty(flxPurchases(row, FPOCIndex.BinAssignedId)), 0, flxPurchases(row, FPOCIndex.BinAssignedId))
                            ' The check goes ahead only when listInvBinExtRowId holds exactly one
                            ' entry for this row key. Any other count sends the row to the picker.
                            If listInvBinExtRowId.Where(Function(x) x.intRowId = PreviousRow).ToList.Count = 1 Then
                                intMatch = listInvBinExt.FindIndex(Function(x) x.strPartNumber = strPreviousPartNum And x.bitAllowed = True And x.strBinCode = strBinAssignId)
                                If intMatch > -1 Then
                                    flxPurchases(row, FPOCIndex.BinAssigned) = listInvBinExt(intMatch).strBinCode
                                    flxPurchases(row, FPOCIndex.LocationName) = listInvBinExt(intMatch).strBinCode
                                    flxPurchases(row, FPOCIndex.BinAssignedId) = listInvBinExt(intMatch).lngBinId
                                    ' The existing code and id are passed on, not the values of
                                    ' the matched list entry.
                                    UpdateBinQtyAssignList(row, strPreviousPartNum, strBinAssignId, decPreviousQty, lngTmpBinId)
                                    If CBool(flxPurchases(row, FPOCIndex.HasSerial)) And CDec(flxPurchases(row, FPOCIndex.Qty)) <> CDec(flxPurchases(row, FPOCIndex.BinAssignedQty)) Then
                                        flxPurchases(row, FPOCIndex.BinAssignedQVStatus) = "Unassigned"
                                    End If
                                Else
                                    ' No allowed bin carries the assigned code. The picker opens
                                    ' only if the quantity changed since the last call.
                                    If CDec(flxPurchases(row, FPOCIndex.Qty)) <> CDec(flxPurchases(row, FPOCIndex.BinAssignedQty)) Then
                                        blnAssign = True
                                    End If
                                End If
                            Else
                                blnAssign = True
                            End If
                        Else
                            If CDec(flxPurchases(row, FPOCIndex.Qty)) <> CDec(flxPurchases(row, FPOCIndex.BinAssignedQty)) Then
                                blnAssign = True
                            End If
                        End If

                    End If
                End If
9999:
                ' The picker opens only when every automatic choice above has failed.
                If blnAssign Then
                    openBinPicker(row)
                End If
            Else
                ' Bin control is off. This row's entries in listInvBinExtRowId are cleared, and
                ' the same kind of search runs without the receiving or default flags. If nothing
                ' matches, the columns stay as they are and no picker opens.
                listInvBinExtRowId.RemoveAll(Function(y) y.intRowId = PreviousRow)
                Dim lngTmpBinId As Long = IIf(String.IsNullOrEmpty(flxPurchases(row, FPOCIndex.BinAssignedId)), 0, flxPurchases(row, FPOCIndex.BinAssignedId))
                intMatch = listInvBinExt.FindIndex(Function(x) x.strPartNumber = strPreviousPartNum And x.bitAllowed = True And x.strLocName = strPreviousBin And x.intRowId = PreviousRow And x.strDocId = strDocId)
                If intMatch < 0 Then
                    intMatch = listInvBinExt.FindIndex(Function(x) x.strPartNumber = strPreviousPartNum And x.bitAllowed = True And x.strLocName = strPreviousBin)
                    If intMatch < 0 Then
                        If listInvBinExt.Where(Function(x) x.strPartNumber = strPreviousPartNum And x.bitAllowed = True).Count = 1 Then
                            intMatch = listInvBinExt.FindIndex(Function(x) x.strPartNumber = strPreviousPartNum And x.bitAllowed = True)
                        End If
                    End If
                End If

                If intMatch > -1 Then
                    flxPurchases(row, FPOCIndex.BinAssigned) = listInvBinExt(intMatch).strBinCode
                    flxPurchases(row, FPOCIndex.LocationName) = listInvBinExt(intMatch).strBinCode
                    flxPurchases(row, FPOCIndex.BinAssignedId) = listInvBinExt(intMatch).lngBinId
                    UpdateBinQtyAssignList(row, strPreviousPartNum, listInvBinExt(intMatch).strBinCode, decPreviousQty, listInvBinExt(intMatch).lngBinId)
                    If CBool(flxPurchases(row, FPOCIndex.HasSerial)) And CDec(flxPurchases(row, FPOCIndex.Qty)) <> CDec(flxPurchases(row, FPOCIndex.BinAssignedQty)) Then
                        flxPurchases(row, FPOCIndex.BinAssignedQVStatus) = "Unassigned"
                    End If
                End If
            End If
            ' These values are written last, so they are the baseline that the next call compares
            ' against to spot a changed location or quantity.
            flxPurchases(row, FPOCIndex.BinAssignedQty) = decPreviousQty
            flxPurchases(row, FPOCIndex.BinSelected) = strPreviousBin
        Catch ex As Exception
            ' Unlike getAllBinItems, an error here closes the whole form after it is reported.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Me.Close()
        End Try
    End Sub

End Class
End Namespace
