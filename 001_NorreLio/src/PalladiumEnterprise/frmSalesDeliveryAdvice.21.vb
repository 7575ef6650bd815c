' Assigns warehouse bins to the rows of the sales grid and keeps an in-memory tally of how much
' each bin has left. CheckQtyAvailableInBin runs for one row: where COL_BINALLOW is 1 it tries to
' choose a bin itself, preferring a default bin, and hands over to openBinPicker when it cannot;
' other rows only get their bin columns filled. Both routes charge quantities through
' UpdateBinQtyAssignList, which lowers decAvail in listInvBinExt and records per-row issues in
' listInvBinExtRowId, so these two lists are shared state that has to move together. COL_PREVQTY
' and COL_PREVPARTNO store the quantity and location last applied to a row, and the next check
' compares against them.
Option Explicit On

Imports Microsoft.VisualBasic
Imports System
Imports Microsoft.VisualBasic.Constants
Imports C1.Win.C1List
Imports C1.Win.C1FlexGrid
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared


Imports Palladium.DAL
Imports System.Collections.Generic
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesDeliveryAdvice
    Inherits System.Windows.Forms.Form

#Region "Bin assignment"
    ''' <summary>
    ''' Chooses the bin for one grid row. When COL_BINALLOW is 1 there are three cases: the row has
    ''' no bin code yet; the location differs from the one stored in COL_PREVPARTNO; or the location
    ''' is unchanged and the existing bin is checked again. Each case that cannot settle on a bin
    ''' sets blnOpenBinPicker, so the user chooses. Otherwise COL_PREVQTY and COL_PREVPARTNO are
    ''' updated at the end.
    ''' </summary>
    Private Sub CheckQtyAvailableInBin(ByVal row As Integer)
        Try
            Dim strLocation As String = CStr(flxSales.Item(row, COL_LOCNAME))
            Dim strPartNumber As String = CStr(flxSales.Item(row, COL_PARTNUMBER))
            Dim decIssueQty As Decimal = CDec(flxSales.Item(row, COL_QTY))
            Dim decPrevQty As Decimal = CDec(flxSales.Item(row, COL_PREVQTY))
            Dim strBinCode As String = CStr(flxSales.Item(row, COL_BINCODE))
            Dim blnIsBatchItem As Boolean = CBool(flxSales.Item(row, COL_BATCHITEM))
            ' An empty bin id cell is read as 0. IIf evaluates both of its branches before CLng
            ' converts the chosen one.
            Dim lngBinId As Long = CLng(IIf(String.IsNullOrEmpty(CStr(flxSales.Item(row, COL_BINID))), 0, flxSales.Item(row, COL_BINID)))
            Dim intCurRowId As Integer = CInt(IIf(String.IsNullOrEmpty(CStr(flxSales.Item(row, COL_ROWID))), 0, flxSales.Item(row, COL_ROWID)))
            Dim binIndex As Integer = -1
            Dim blnOpenBinPicker As Boolean = False
            Dim strCurrentBinCode As String = CStr(flxSales.Item(row, COL_BINCODE))
            Dim strCurrentBinId As String = CStr(flxSales.Item(row, COL_BINID))
            Dim blnCheckItemIsBOM As Boolean = clCommonFunctions.CheckItemIsBOM(strPartNumber)
            If CInt(flxSales.Item(row, COL_BINALLOW)) = 1 Then
                If String.IsNullOrEmpty(strBinCode) Then
                    ' With PL_BinAllow the search is limited to bins holding this part at the
                    ' row's location. It tries a default bin first and then the first matching
                    ' bin.
                    If mSystemVariables.PL_BinAllow Then
                        binIndex = listInvBinExt.FindIndex(Function(x) String.Equals(x.strLocName, strLocation, StringComparison.OrdinalIgnoreCase) AndAlso String.Equals(x.strPartNumber, strPartNumber, StringComparison.OrdinalIgnoreCase) AndAlso x.bitDefault)
                        If binIndex < 0 Then
                            binIndex = listInvBinExt.FindIndex(Function(x) String.Equals(x.strLocName, strLocation, StringComparison.OrdinalIgnoreCase) AndAlso String.Equals(x.strPartNumber, strPartNumber, StringComparison.OrdinalIgnoreCase))
                            If binIndex < 0 AndAlso listInvBinExt.Where(Function(x) String.Equals(x.strLocName, strLocation, StringComparison.OrdinalIgnoreCase) AndAlso String.Equals(x.strPartNumber, strPartNumber, StringComparison.OrdinalIgnoreCase)).Count = 1 Then
                                binIndex = listInvBinExt.FindIndex(Function(x) String.Equals(x.strLocName, strLocation, StringComparison.OrdinalIgnoreCase))
                            End If
                        End If
                    Else
                        ' Without PL_BinAllow only the location is matched, so the chosen bin can
                        ' be one listed for a different part at that location.
                        binIndex = listInvBinExt.FindIndex(Function(x) String.Equals(x.strLocName, strLocation, StringComparison.OrdinalIgnoreCase) AndAlso x.bitDefault)
                        If binIndex < 0 Then
                            binIndex = listInvBinExt.FindIndex(Function(x) String.Equals(x.strLocName, strLocation, StringComparison.OrdinalIgnoreCase))
                            If binIndex < 0 AndAlso listInvBinExt.Where(Function(x) String.Equals(x.strLocName, strLocation, StringComparison.OrdinalIgnoreCase)).Count = 1 Then
                                binIndex = listInvBinExt.FindIndex(Function(x) String.Equals(x.strLocName, strLocation, StringComparison.OrdinalIgnoreCase))
                            End If
                        End If
                    End If
                    ' Only this path charges the issue quantity straight away. The else branch
                    ' below fills the bin columns as a suggestion and leaves the quantity to the
                    ' picker.
                    If binIndex > -1 Then
                        flxSales.Item(row, COL_BINCODE) = listInvBinExt(binIndex).strBinCode
                        flxSales.Item(row, COL_CONSOLIDATED) = listInvBinExt(binIndex).strBinCode
                        flxSales.Item(row, COL_BINID) = listInvBinExt(binIndex).lngBinId
                        UpdateBinQtyAssignList(row, strPartNumber, listInvBinExt(binIndex).strBinCode, decIssueQty, listInvBinExt(binIndex).lngBinId)
                    Else
                        ' This second attempt matches the part number with a plain String.Equals,
                        ' which is ordinal and case-sensitive, while the location is still matched
                        ' ignoring case.
                        binIndex = listInvBinExt.FindIndex(Function(x) String.Equals(x.strLocName, strLocation, StringComparison.OrdinalIgnoreCase) AndAlso String.Equals(strPartNumber, x.strPartNumber) AndAlso x.bitDefault)
                        If binIndex < 0 Then
                            binIndex = listInvBinExt.FindIndex(Function(x) String.Equals(x.strLocName, strLocation, StringComparison.OrdinalIgnoreCase) AndAlso String.Equals(strPartNumber, x.strPartNumber))
                            If binIndex < 0 AndAlso listInvBinExt.Where(Function(x) String.Equals(x.strLocName, strLocation, StringComparison.OrdinalIgnoreCase) AndAlso String.Equals(strPartNumber, x.strPartNumber)).Count = 1 Then
                                binIndex = listInvBinExt.FindIndex(Function(x) String.Equals(x.strLocName, strLocation, StringComparison.OrdinalIgnoreCase))
                            End If
                        End If
                        If binIndex > -1 Then
                            flxSales.Item(row, COL_BINCODE) = listInvBinExt(binIndex).strBinCode
                            flxSales.Item(row, COL_CONSOLIDATED) = listInvBinExt(binIndex).strBinCode
                            flxSales.Item(row, COL_BINID) = listInvBinExt(binIndex).lngBinId
                        Else
                            flxSales.Item(row, COL_BINCODE) = String.Empty
                            flxSales.Item(row, COL_CONSOLIDATED) = String.Empty
                            flxSales.Item(row, COL_BINID) = 0
                        End If
                        ' The picker opens even when a bin was just filled in, because nothing has
                        ' been charged on this path.
                        blnOpenBinPicker = True
                    End If
                ElseIf strLocation <> CStr(flxSales.Item(row, COL_PREVPARTNO)) Then
                    AdjustPreviousLocationQty(row)
                    If mSystemVariables.PL_BinAllow Then
                        binIndex = listInvBinExt.FindIndex(Function(x) String.Equals(x.strLocName, strLocation, StringComparison.OrdinalIgnoreCase) AndAlso String.Equals(strPartNumber, x.strPartNumber) AndAlso x.bitDefault)
                        If binIndex < 0 Then
                            binIndex = listInvBinExt.FindIndex(Function(x) String.Equals(x.strLocName, strLocation, StringComparison.OrdinalIgnoreCase) AndAlso String.Equals(strPartNumber, x.strPartNumber))
                            If binIndex < 0 AndAlso listInvBinExt.Where(Function(x) String.Equals(x.strLocName, strLocation, StringComparison.OrdinalIgnoreCase) AndAlso String.Equals(strPartNumber, x.strPartNumber)).Count = 1 Then
                                binIndex = listInvBinExt.FindIndex(Function(x) String.Equals(x.strLocName, strLocation, StringComparison.OrdinalIgnoreCase))
                            End If
                        End If
                    Else
                        binIndex = listInvBinExt.FindIndex(Function(x) String.Equals(x.strLocName, strLocation, StringComparison.OrdinalIgnoreCase) AndAlso String.Equals(strPartNumber, x.strPartNumber) AndAlso x.bitDefault)
                        If binIndex < 0 Then
                            binIndex = listInvBinExt.FindIndex(Function(x) String.Equals(x.strLocName, strLocation, StringComparison.OrdinalIgnoreCase) AndAlso String.Equals(strPartNumber, x.strPartNumber))
                            If binIndex < 0 AndAlso listInvBinExt.Where(Function(x) String.Equals(x.strLocName, strLocation, StringComparison.OrdinalIgnoreCase) AndAlso String.Equals(strPartNumber, x.strPartNumber)).Count = 1 Then
                                binIndex = listInvBinExt.FindIndex(Function(x) String.Equals(x.strLocName, strLocation, StringComparison.OrdinalIgnoreCase))
                            End If
                        End If
                    End If
                    If binIndex > -1 Then
                        flxSales.Item(row, COL_BINCODE) = listInvBinExt(binIndex).strBinCode
                        flxSales.Item(row, COL_CONSOLIDATED) = listInvBinExt(binIndex).strBinCode
                        flxSales.Item(row, COL_BINID) = listInvBinExt(binIndex).lngBinId
                        ' Entries recorded under intRowId are removed before the new bin is
                        ' charged. UpdateBinQtyAssignList then adds a fresh entry for the new
                        ' location instead of netting against an old one.
                        listInvBinExtRowId.RemoveAll(Function(x) x.intRowId = intRowId)
                        UpdateBinQtyAssignList(row, strPartNumber, listInvBinExt(binIndex).strBinCode, decIssueQty, listInvBinExt(binIndex).lngBinId)
                        ' For a batch item whose quantity changed, a serial selection made for the
                        ' old quantity no longer fits. The serial column is reset unless
                        ' blnSerialNumberAssigned is set.
                        If CBool(flxSales.Item(row, COL_BATCHITEM)) And decIssueQty <> decPrevQty Then
                            If Not blnSerialNumberAssigned Then
                                flxSales.Item(row, COL_SERIALNO) = "Unassigned"
                            End If
                        End If
                    Else
                        ' This fallback ignores the part number and takes the location's default
                        ' bin, or else its first bin. The bin is only shown, and the picker still
                        ' opens.
                        binIndex = listInvBinExt.FindIndex(Function(x) String.Equals(x.strLocName, strLocation, StringComparison.OrdinalIgnoreCase) AndAlso x.bitDefault)
                        If binIndex < 0 Then
                            binIndex = listInvBinExt.FindIndex(Function(x) String.Equals(x.strLocName, strLocation, StringComparison.OrdinalIgnoreCase))
                            If binIndex < 0 AndAlso listInvBinExt.Where(Function(x) String.Equals(x.strLocName, strLocation, StringComparison.OrdinalIgnoreCase)).Count = 1 Then
                                binIndex = listInvBinExt.FindIndex(Function(x) String.Equals(x.strLocName, strLocation, StringComparison.OrdinalIgnoreCase))
                            End If
                        End If
                        If binIndex > -1 Then
                            flxSales.Item(row, COL_BINCODE) = listInvBinExt(binIndex).strBinCode
                            flxSales.Item(row, COL_CONSOLIDATED) = listInvBinExt(binIndex).strBinCode
                            flxSales.Item(row, COL_BINID) = listInvBinExt(binIndex).lngBinId
                        Else
                            flxSales.Item(row, COL_BINCODE) = String.Empty
                            flxSales.Item(row, COL_CONSOLIDATED) = String.Empty
                            flxSales.Item(row, COL_BINID) = 0
                        End If
                        blnOpenBinPicker = True
                    End If
                Else
                    ' The bin is only checked again automatically when exactly one assignment is
                    ' recorded for this row. A row split across bins A and B has two entries, and
                    ' a row with none has zero, so both go straight to the picker.
                    If listInvBinExtRowId.Where(Function(x) x.intRowId = intCurRowId).ToList.Count = 1 Then
                        If mSystemVariables.PL_BinAllow Then
                            ' This is an exact, case-sensitive match on location, part and the
                            ' current bin code. With PL_BinAllow the bin must also be flagged
                            ' default.
                            binIndex = listInvBinExt.FindIndex(Function(x) x.strLocName = strLocation AndAlso x.strPartNumber = strPartNumber AndAlso x.strBinCode = strBinCode AndAlso x.bitDefault)
                        Else
                            binIndex = listInvBinExt.FindIndex(Function(x) x.strLocName = strLocation AndAlso x.strPartNumber = strPartNumber AndAlso x.strBinCode = strBinCode)
                        End If
                        If binIndex > -1 Then
                            flxSales.Item(row, COL_BINCODE) = listInvBinExt(binIndex).strBinCode
                            flxSales.Item(row, COL_CONSOLIDATED) = listInvBinExt(binIndex).strBinCode
                            flxSales.Item(row, COL_BINID) = listInvBinExt(binIndex).lngBinId
                            ' The grid's current bin code and id are passed in. Because
                            ' UpdateBinQtyAssignList credits back the quantity already recorded,
                            ' only the change is charged: going from 3 to 5 against the same bin
                            ' takes 2 more from decAvail.
                            UpdateBinQtyAssignList(row, strPartNumber, strBinCode, decIssueQty, lngBinId)
                            If CBool(flxSales.Item(row, COL_BATCHITEM)) And decIssueQty <> decPrevQty Then
                                If Not blnSerialNumberAssigned Then
                                    flxSales.Item(row, COL_SERIALNO) = "Unassigned"
                                End If
                            End If
                        Else
                            binIndex = listInvBinExt.FindIndex(Function(x) x.strLocName = strLocation AndAlso x.strPartNumber = strPartNumber AndAlso x.bitDefault)
                            If binIndex < 0 Then
                                binIndex = listInvBinExt.FindIndex(Function(x) x.strLocName = strLocation AndAlso x.strPartNumber = strPartNumber)
                                If binIndex < 0 AndAlso listInvBinExt.Where(Function(x) x.strLocName = strLocation AndAlso x.strPartNumber = strPartNumber).Count = 1 Then
                                    binIndex = listInvBinExt.FindIndex(Function(x) x.strLocName = strLocation)
                                End If
                            End If
                            If binIndex > -1 Then
                                flxSales.Item(row, COL_BINCODE) = listInvBinExt(binIndex).strBinCode
                                flxSales.Item(row, COL_CONSOLIDATED) = listInvBinExt(binIndex).strBinCode
                                flxSales.Item(row, COL_BINID) = listInvBinExt(binIndex).lngBinId
                            Else
                                flxSales.Item(row, COL_BINCODE) = String.Empty
                                flxSales.Item(row, COL_CONSOLIDATED) = String.Empty
                                flxSales.Item(row, COL_BINID) = 0
                            End If
                            blnOpenBinPicker = True
                        End If
                    Else
                        blnOpenBinPicker = True
                    End If
                End If
                ' When the picker opens, the previous-value columns are written only if the user
                ' accepts it. Otherwise they are written here.
                If blnOpenBinPicker Then
                    openBinPicker(row)
                Else
                    flxSales.Item(row, COL_PREVQTY) = decIssueQty
                    flxSales.Item(row, COL_PREVPARTNO) = strLocation
                End If
            Else
                ' Rows without bin assignment only get their bin columns filled for display, and
                ' no quantity is charged here. Location is matched with =, so case matters.
                binIndex = listInvBinExt.FindIndex(Function(x) x.strLocName = strLocation AndAlso String.Equals(strPartNumber, x.strPartNumber) AndAlso x.bitDefault)
                If binIndex < 0 Then
                    binIndex = listInvBinExt.FindIndex(Function(x) x.strLocName = strLocation AndAlso String.Equals(strPartNumber, x.strPartNumber))
                    If binIndex < 0 AndAlso listInvBinExt.Where(Function(x) x.strLocName = strLocation AndAlso String.Equals(strPartNumber, x.strPartNumber)).Count = 1 Then
                        binIndex = listInvBinExt.FindIndex(Function(x) x.strLocName = strLocation)
                    End If
                End If
                If binIndex > -1 Then
                    flxSales.Item(row, COL_BINCODE) = listInvBinExt(binIndex).strBinCode
                    flxSales.Item(row, COL_CONSOLIDATED) = listInvBinExt(binIndex).strBinCode
                    flxSales.Item(row, COL_BINID) = listInvBinExt(binIndex).lngBinId
                Else
                    flxSales.Item(row, COL_BINCODE) = String.Empty
                    flxSales.Item(row, COL_CONSOLIDATED) = String.Empty
                    flxSales.Item(row, COL_BINID) = 0
                End If
            End If

        Catch ex As Exception
            ' After the error dialog the form closes, which discards any partial bin assignment.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Me.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Opens winInvLocBinPicker in MultipleIssueQty mode, passing the row's recorded assignments
    ''' and every bin listed for the part. If the user accepts, the row's assignments are rebuilt
    ''' from the picker's dtLocationBin table. If the user cancels, the quantity goes back to
    ''' COL_PREVQTY.
    ''' </summary>
    Private Sub openBinPicker(ByVal row As Integer)
        Try
            ' A row with no part number has nothing to pick, so the method returns without
            ' changing anything.
            If Len(CStr(flxSales.Item(row, COL_PARTNUMBER))) = 0 Then
                Exit Sub
            End If
            If CInt(flxSales.Item(row, COL_BINALLOW)) = 1 Then
                Dim strLocation As String = CStr(flxSales.Item(row, COL_LOCNAME))
                Dim strPartNumber As String = CStr(flxSales.Item(row, COL_PARTNUMBER))
                Dim decIssueQty As Decimal = CDec(flxSales.Item(row, COL_QTY))
                Dim strBinCode As String = String.Empty
                Dim strBinId As String = String.Empty
                ' Only entries with this row's COL_ROWID are handed over as existing assignments.
                ' The bin list is filtered by part only, so bins at every location are included.
                Dim binPicker As New winInvLocBinPicker(InvLocationBinPickerModuleType.MultipleIssueQty, strPartNumber, strLocation, CDec(flxSales.Item(row, COL_QTY)), (From x In listInvBinExtRowId Where x.intRowId = CInt(flxSales.Item(row, COL_ROWID))).ToList, (From x In listInvBinExt Where x.strPartNumber = strPartNumber).ToList, False, String.Empty, String.Empty, False, False, False, False, clCommonFunctions.CheckItemIsBOM(strPartNumber), False, Decimal.Zero)
                If binPicker.ShowDialog Then
                    ' If the location changed since it was last applied, the old location's
                    ' entries under intRowId are dropped before the picker's rows are charged.
                    If strLocation <> CStr(flxSales.Item(row, COL_PREVPARTNO)) Then
                        listInvBinExtRowId.RemoveAll(Function(x) x.intRowId = intRowId)
                    End If
                    ' Every picker row is charged, including rows with zero quantity. Charging
                    ' zero credits back an earlier issue: bin A with 4 recorded and now 0 gains 4
                    ' in decAvail, and its entry is then removed below.
                    For intBinLocationDTROWSCount As Integer = 0 To binPicker.dtLocationBin.Rows.Count - 1
                        UpdateBinQtyAssignList(row, strPartNumber, CStr(binPicker.dtLocationBin.Rows(intBinLocationDTROWSCount)("strBinCode")), CDec(binPicker.dtLocationBin.Rows(intBinLocationDTROWSCount)("decIssueQty")), CLng(binPicker.dtLocationBin.Rows(intBinLocationDTROWSCount)("lngBinId")))
                        If CDec(binPicker.dtLocationBin.Rows(intBinLocationDTROWSCount)("decIssueQty")) > 0 Then
                            ' Bins with a positive quantity are added with a leading comma, and
                            ' the surplus comma is trimmed afterwards. For A=2, B=0, C=3 the
                            ' string goes from ",A,C" to "A,C".
                            strBinCode = strBinCode & "," & CStr(binPicker.dtLocationBin.Rows(intBinLocationDTROWSCount)("strBinCode"))
                            strBinId = strBinId & "," & CStr(binPicker.dtLocationBin.Rows(intBinLocationDTROWSCount)("lngBinId"))
                        Else
                            Dim removeIndex As Integer = listInvBinExtRowId.FindIndex(Function(x) x.intRowId = CInt(flxSales.Item(row, COL_ROWID)) AndAlso x.strPartNumber = strPartNumber AndAlso x.strBinCode = CStr(binPicker.dtLocationBin.Rows(intBinLocationDTROWSCount)("strBinCode")))

                            If removeIndex > -1 Then listInvBinExtRowId.Remove(listInvBinExtRowId(removeIndex))
                        End If
                    Next
                    strBinCode = strBinCode.Trim(","c)
                    strBinId = strBinId.Trim(","c)
                    flxSales.Item(row, COL_BINCODE) = strBinCode
                    ' More than one bin shows "<Multiple>" in the consolidated column. One bin
                    ' shows its code, and none leaves it empty.
                    If strBinCode.Contains(",") Then
                        flxSales.Item(row, COL_CONSOLIDATED) = "<Multiple>"
                    Else
                        flxSales.Item(row, COL_CONSOLIDATED) = strBinCode
                    End If
                    ' When several bins are chosen, COL_BINID holds comma-joined ids such as
                    ' "12,15" rather than a single number.
                    flxSales.Item(row, COL_BINID) = strBinId
                    flxSales.Item(row, COL_PREVQTY) = decIssueQty
                    flxSales.Item(row, COL_PREVPARTNO) = strLocation
                    ' This removes every zero-quantity entry in the list, across all rows, not
                    ' only this one.
                    listInvBinExtRowId.RemoveAll(Function(x) x.decIssueQty = 0)
                    ' After a new bin split, a batch item with no assigned serials has its row
                    ' UserData cleared and is marked Unassigned, then RefreshSerialNumbers runs
                    ' for the row.
                    If CBool(flxSales.Item(row, COL_BATCHITEM)) Then
                        If Not blnSerialNumberAssigned Then
                            flxSales.Rows(row).UserData = Nothing
                            flxSales.Item(row, COL_SERIALNO) = "Unassigned"
                            RefreshSerialNumbers(row)
                        End If
                    End If

                Else
                    ' On cancel the quantity goes back to the last applied value, so the grid
                    ' stays consistent with what listInvBinExtRowId records.
                    flxSales.Item(row, COL_QTY) = flxSales.Item(row, COL_PREVQTY)
                End If
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Me.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Charges decQty against the matching bin's decAvail and records it in listInvBinExtRowId. If
    ''' an entry already exists for the same row, location, part and bin, its old quantity is credited
    ''' back first, so a re-issue nets only the difference. Example: decAvail 10, first issue 3
    ''' leaves 7; re-issuing 5 gives 7 - 5 + 3 = 5, and the entry now holds 5. If the bin is not in
    ''' listInvBinExt, nothing is charged or recorded.
    ''' </summary>
    Private Sub UpdateBinQtyAssignList(ByVal row As Integer, ByVal strPartNumber As String, ByVal strBinCode As String, ByVal decQty As Decimal, ByVal lngBinId As Long)
        Try
            ' The entry takes its row id and location from the grid, so COL_ROWID and COL_LOCNAME
            ' must be set before the call. It is added only if the bin exists in listInvBinExt.
            Dim invBinExt As New InvBinExt With {.intRowId = CInt(flxSales.Item(row, COL_ROWID)), .strPartNumber = strPartNumber, .strBinCode = strBinCode, .strLocName = CStr(flxSales.Item(row, COL_LOCNAME)), .decIssueQty = decQty, .lngBinId = lngBinId}
            Dim binIndex As Integer = listInvBinExt.FindIndex(Function(x) String.Equals(x.strLocName, CStr(flxSales.Item(row, COL_LOCNAME)), StringComparison.OrdinalIgnoreCase) AndAlso String.Equals(x.strPartNumber, strPartNumber, StringComparison.OrdinalIgnoreCase) AndAlso String.Equals(x.strBinCode, invBinExt.strBinCode, StringComparison.OrdinalIgnoreCase))
            If binIndex > -1 Then
                ' The new quantity is subtracted first. If the row already has an entry for this
                ' bin, its old quantity is added back next, which leaves a net change.
                listInvBinExt(binIndex).decAvail -= decQty
                ' This lookup matches on location, part and bin code with = rather than the
                ' case-insensitive comparison used for the bin above, and it also filters by
                ' row id.
                Dim rowIndex As Integer = listInvBinExtRowId.FindIndex(Function(x) x.intRowId = invBinExt.intRowId AndAlso x.strLocName = CStr(flxSales.Item(row, COL_LOCNAME)) AndAlso x.strPartNumber = strPartNumber AndAlso x.strBinCode = invBinExt.strBinCode)
                If rowIndex > -1 Then
                    listInvBinExt(binIndex).decAvail += listInvBinExtRowId(rowIndex).decIssueQty
                    listInvBinExtRowId(rowIndex).decIssueQty = decQty
                    ' The entry's decAvail copy is refreshed so it matches the bin's remaining
                    ' quantity after this issue.
                    listInvBinExtRowId(rowIndex).decAvail = listInvBinExt(binIndex).decAvail
                Else
                    invBinExt.decAvail = listInvBinExt(binIndex).decAvail
                    listInvBinExtRowId.Add(invBinExt)
                End If
            End If
            Dim newBinIndex As Integer = -1
            ' For rows with COL_BINALLOW not 1, the bin columns are reset to the default bin, or
            ' else the first bin for the location and part. This overwrites whatever bin the
            ' caller passed or wrote.
            If Not CInt(flxSales.Item(row, COL_BINALLOW)) = 1 Then
                newBinIndex = listInvBinExt.FindIndex(Function(x) String.Equals(x.strLocName, CStr(flxSales.Item(row, COL_LOCNAME)), StringComparison.OrdinalIgnoreCase) AndAlso String.Equals(x.strPartNumber, strPartNumber, StringComparison.OrdinalIgnoreCase) AndAlso x.bitDefault)
                If newBinIndex < 0 Then
                    newBinIndex = listInvBinExt.FindIndex(Function(x) String.Equals(x.strLocName, CStr(flxSales.Item(row, COL_LOCNAME)), StringComparison.OrdinalIgnoreCase) AndAlso String.Equals(x.strPartNumber, strPartNumber, StringComparison.OrdinalIgnoreCase))
                End If
                If newBinIndex > -1 Then
                    flxSales.Item(row, COL_BINCODE) = listInvBinExt(newBinIndex).strBinCode
                    flxSales.Item(row, COL_CONSOLIDATED) = listInvBinExt(newBinIndex).strBinCode
                    flxSales.Item(row, COL_BINID) = listInvBinExt(newBinIndex).lngBinId
                Else
                    flxSales.Item(row, COL_BINCODE) = String.Empty
                    flxSales.Item(row, COL_CONSOLIDATED) = String.Empty
                    flxSales.Item(row, COL_BINID) = 0
                End If
            End If
        Catch ex As Exception
            ' Unlike the two methods above, an error here leaves the form open.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub
#End Region
End Class
End Namespace
