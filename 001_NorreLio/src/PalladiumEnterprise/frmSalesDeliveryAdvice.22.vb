' Tracks which stock bins each sales delivery grid row draws from and keeps bin availability in
' step as rows are loaded, changed or deleted. The form-level lists carry this state:
' listInvBinExt holds availability per part and bin, listInvBinExtRowId holds each row's issued
' bin entries keyed by the RowId in column 60, and lstBOM with listInvBinExtRowIdBOM hold
' bill-of-materials component lines and their bins keyed by the parent row's RowId. Bin entries
' come either from the saved document, which copies availability, or from pick-ticket lines, which
' subtract from it. Row deletion and AdjustPreviousLocationQty add issued quantities back. The BOM
' lists are loaded from a stored document or computed from item quantities, then written out
' inside the caller's transaction.
Imports PDTControls
Imports PDTDAL
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports C1.Win.C1FlexGrid
Imports C1.C1Excel
Imports PalLinq
Imports Palladium.DAL
Imports Palladium.Views
Imports Palladium.Common
Imports Palladium.BusinessService

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesDeliveryAdvice
    Inherits System.Windows.Forms.Form

#Region "Bin Sections"
    'Property Document Bins
#End Region

    ''' <summary>
    ''' Gives a row's issued quantities back to bin availability. The row's entries, found by its
    ''' RowId (column 60), stay in place, so a second call for the same row adds the quantities
    ''' again.
    ''' </summary>
    Private Sub AdjustPreviousLocationQty(ByVal row As Integer)
        Try
            Dim intCurRowId As Integer = CInt(flxSales(row, 60))
            Dim strRowPartNumber As String = flxSales(row, 1)

            ' Both RowId and part number must match, so entries stored for this RowId under a
            ' different part number are left out and their quantities are not returned.
            Dim listBinPerRow = listInvBinExtRowId.Where(Function(x) x.intRowId = intCurRowId And x.strPartNumber = strRowPartNumber).ToList()

            If listBinPerRow IsNot Nothing Then
                For Each oBin In listBinPerRow
                    ' Availability is matched on part number and bin id only. Example: a bin at
                    ' decAvail 10 with 4 issued to this row becomes 14. Bins not present in
                    ' listInvBinExt are skipped.
                    Dim indexList = listInvBinExt.FindIndex(Function(x) x.strPartNumber = strRowPartNumber And x.lngBinId = oBin.lngBinId)
                    If indexList > -1 Then
                        listInvBinExt(indexList).decAvail += oBin.decIssueQty
                    End If
                Next
            End If
        Catch ex As Exception
            ' Any exception is reported in a dialog and the method returns, so bins already
            ' credited before the failure keep their added quantity.
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the per-row bin list from the saved document. A stored bin belongs to the row whose
    ''' RowId (column 60, which LoadDeliveryAdvice fills from the stored line) is its line number.
    ''' Availability is copied from listInvBinExt and not reduced, unlike the pick-ticket path.
    ''' </summary>
    Private Sub PrepareBinForAdjust()
        Try
            If dal Is Nothing Then dal = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)
            ' Clearing drops the bin entries of every row, including those built from pick
            ' tickets, before they are rebuilt from the stored document.
            listInvBinExtRowId.Clear()

            ' Loads the stored bin lines for the document number currently in the form.
            Dim listPartDocBin = dal.ListOrderDocDADTBin(txtDocNumber.Text)

            ' The loop starts at 1, skipping the grid's first row.
            For intRow = 1 To flxSales.Rows.Count - 1
                Dim listBinPerRow = listPartDocBin.Where(Function(x) x.intLineNo = CInt(flxSales(intRow, 60))).ToList()

                Dim deliveryInvBinExtRowId = New InvBinExt

                If listBinPerRow IsNot Nothing Then
                    For Each oBin In listBinPerRow
                        deliveryInvBinExtRowId = New InvBinExt

                        deliveryInvBinExtRowId.intRowId = flxSales(intRow, 60)
                        deliveryInvBinExtRowId.strPartNumber = flxSales(intRow, 1)
                        deliveryInvBinExtRowId.strLocName = flxSales(intRow, 3)
                        deliveryInvBinExtRowId.strBinCode = oBin.strBinCode
                        deliveryInvBinExtRowId.lngBinId = oBin.lngBinId
                        deliveryInvBinExtRowId.decIssueQty = oBin.decQty

                        ' When the bin is not found in listInvBinExt, decAvail keeps the new
                        ' object's default value.
                        Dim indexList = listInvBinExt.FindIndex(Function(x) x.strPartNumber = deliveryInvBinExtRowId.strPartNumber And x.lngBinId = deliveryInvBinExtRowId.lngBinId)
                        If indexList > -1 Then
                            deliveryInvBinExtRowId.decAvail = listInvBinExt(indexList).decAvail
                        End If

                        listInvBinExtRowId.Add(deliveryInvBinExtRowId)
                    Next
                End If
            Next
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' The row's bin entries and BOM lines are found by its RowId (column 60). Availability must be
    ''' restored before the RemoveAll calls below, because they discard the issue quantities it
    ''' reads.
    ''' </summary>
    Private Sub AdjustQtyOnRowDelete(ByVal row As Integer)
        Dim intCurRowId As Integer = CInt(flxSales(row, 60))
        ' Only the RowId is matched here, unlike AdjustPreviousLocationQty, so every entry for the
        ' row is credited back whatever its part number.
        Dim listInvBin As List(Of InvBinExt) = listInvBinExtRowId.Where(Function(x) x.intRowId = intCurRowId).ToList()

        If listInvBin IsNot Nothing Then
            For Each oBin In listInvBin
                Dim indexList = listInvBinExt.FindIndex(Function(x) x.strPartNumber = oBin.strPartNumber And x.lngBinId = oBin.lngBinId)
                If indexList > -1 Then
                    listInvBinExt(indexList).decAvail += oBin.decIssueQty
                End If
            Next
        End If

        ' After these removals the RowId has no bin or BOM entries, so a repeated call for the
        ' same row changes nothing.
        listInvBinExtRowId.RemoveAll(Function(x) x.intRowId = intCurRowId)
        listInvBinExtRowIdBOM.RemoveAll(Function(x) x.intMainRowId = intCurRowId)
        lstBOM.RemoveAll(Function(x) x.intMainLineNo = intCurRowId)
    End Sub

#Region "Bin Manipulation"
    ''' <summary>
    ''' Reads the bins and summed quantities issued on one pick-ticket line. It appends them to the
    ''' row's bin entries, subtracts them from availability, and writes the bin codes and ids into
    ''' the row's grid columns.
    ''' </summary>
    Private Sub PrepareBinForAdjustStockPick(ByVal strPkTkDocID As String, ByVal intLineNo As Integer, ByVal intRow As Integer)
        Dim blnBinPicking As Boolean
        Try
            blnBinPicking = False
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Quantities are summed per bin. The document id is expanded by a split function, so
            ' the IN clause also accepts a comma-separated list of ids.
            Dim getBinStock As String = "SELECT lngBinId,Sum(tblPickTicketsDTBin.decQty) AS decQty,strBinCode " & _
                                         "FROM tblPickTicketsDT INNER JOIN tblPickTicketsDTBin ON tblPickTicketsDT.strPkTkDocID = tblPickTicketsDTBin.strPkTkDocID AND tblPickTicketsDT.intLineNo = tblPickTicketsDTBin.intLineNo " & _
                                         "INNER JOIN tblInvLocBin ON tblInvLocBin.lngId=tblPickTicketsDTBin.lngBinId " & _
                                         "WHERE (tblPickTicketsDT.strPkTkDocID IN (SELECT Value From dbo.fnSplitStringAsTable(@SQDocNumber,','))) AND tblPickTicketsDT.intLineNo = @SQLineNo"

            ' If the row's location (column 3) has any active picking bin, only the pick-ticket
            ' bins flagged as picking bins are read.
            Dim cmdPallet As New SqlCommand("SELECT * FROM tblInvLocBin WHERE strLocName=@SQstrLocName AND bitPickingBin=1 AND bitInactive=0", cn)
            cmdPallet.Parameters.AddWithValue("@SQstrLocName", CStr(flxSales(intRow, 3)))
            Using dtrPallets As DataTableReader = Global.Palladium.Controls.JSqlCommand.ExecuteReader(cmdPallet)
                If dtrPallets.HasRows Then
                    getBinStock = getBinStock + " AND tblPickTicketsDTBin.bitPickingBin=1"
                    blnBinPicking = True
                End If
            End Using

            ' GROUP BY is appended only after the optional filter, so the WHERE clause stays
            ' complete.
            getBinStock = getBinStock + " GROUP BY lngBinId,strBinCode"

            Dim getBinStockCmd = New System.Data.SqlClient.SqlCommand(getBinStock, cn)
            ' Joining a one-element array yields the id unchanged.
            getBinStockCmd.Parameters.AddWithValue("@SQDocNumber", String.Join(",", New String() {strPkTkDocID}))
            getBinStockCmd.Parameters.AddWithValue("@SQLineNo", intLineNo)

            oSerialNumbers = New clSerialNumbers

            Dim listDocumentBinDT As List(Of InvDocDTBin) = New List(Of InvDocDTBin)
            Dim strBinCode As String = ""
            Dim strBinId As String = ""
            Using dtrBins As DataTableReader = Global.Palladium.Controls.JSqlCommand.ExecuteReader(getBinStockCmd)
                If dtrBins.HasRows Then
                    Do While dtrBins.Read
                        If listDocumentBinDT IsNot Nothing Then
                            Dim deliveryInvBinExtRowId = New InvBinExt
                            deliveryInvBinExtRowId.intRowId = flxSales(intRow, 60)
                            deliveryInvBinExtRowId.strPartNumber = flxSales(intRow, 1)
                            deliveryInvBinExtRowId.strLocName = flxSales(intRow, 3)
                            deliveryInvBinExtRowId.intRowId = flxSales(intRow, 60)
                            deliveryInvBinExtRowId.strPartNumber = flxSales(intRow, 1)
                            deliveryInvBinExtRowId.strLocName = flxSales(intRow, 3)

                            deliveryInvBinExtRowId.strBinCode = dtrBins("strBinCode")
                            deliveryInvBinExtRowId.lngBinId = dtrBins("lngBinId")
                            If blnBinPicking Then
                                deliveryInvBinExtRowId.decIssueQty = CDec(dtrBins("decQty"))
                            Else
                                deliveryInvBinExtRowId.decIssueQty = CDec(dtrBins("decQty"))
                            End If

                            ' Example: a bin at decAvail 20 with 5 issued ends at 15 in both
                            ' listInvBinExt and the new entry. Nothing is cleared first, so
                            ' running this twice for the same line adds entries twice and
                            ' subtracts twice.
                            Dim indexList = listInvBinExt.FindIndex(Function(x) x.strPartNumber = deliveryInvBinExtRowId.strPartNumber And x.lngBinId = deliveryInvBinExtRowId.lngBinId)
                            If indexList > -1 Then
                                listInvBinExt(indexList).decAvail = listInvBinExt(indexList).decAvail - deliveryInvBinExtRowId.decIssueQty
                                deliveryInvBinExtRowId.decAvail = listInvBinExt(indexList).decAvail
                            End If

                            listInvBinExtRowId.Add(deliveryInvBinExtRowId)

                            ' Builds comma-separated lists of codes and ids, and the trailing
                            ' comma is trimmed afterwards.
                            strBinCode = strBinCode + CStr(dtrBins("strBinCode")) + ","
                            strBinId = strBinId + CStr(dtrBins("lngBinId")) + ","
                        End If
                    Loop

                    ' The grid is written only when the query returned rows, so a line with no
                    ' bins leaves columns 63, 59 and 6 as they were. Example: bins A1 and B2 give
                    ' column 63 "A1,B2" and column 6 "<Multiple>", while a single bin A1 shows
                    ' "A1".
                    flxSales(intRow, 63) = strBinCode.Trim(","c)
                    flxSales(intRow, 59) = strBinId.Trim(","c)

                    If CStr(flxSales(intRow, 63)).Contains(",") Then
                        flxSales(intRow, 6) = "<Multiple>"
                    Else : flxSales(intRow, 6) = strBinCode.Trim(","c)
                    End If
                End If
                dtrBins.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' Closing runs in Finally so the shared connection does not stay open after an
                ' error, and any exception from the close itself is discarded.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
#End Region

#Region "BOM"
    ''' <summary>
    ''' Replaces lstBOM with the component lines stored for the document and transaction type. Each
    ''' line gets its old and used quantities set to the stored quantity and a matching bin entry
    ''' appended.
    ''' </summary>
    Private Sub LoadBOMDoc(ByVal docID As String, ByVal transactionType As String)
        dal = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)
        lstBOM = dal.GetItemBOM(dtpDocDate.Value, "", "", docID, transactionType, 0, 0, 0, "")

        ' listInvBinExtRowIdBOM is not cleared here, so bin entries from earlier loads remain
        ' alongside the new ones.
        For intRow As Integer = 0 To lstBOM.Count - 1
            Dim oBom As InvBOM
            oBom = lstBOM(intRow)
            oBom.decOldQty = oBom.decQty
            oBom.decUsedQty = oBom.decQty
            oBom.strDocId = txtDocNumber.Text

            Dim objcltBin As New InvBinExt
            objcltBin.decIssueQty = oBom.decQty
            ' BOM bin entries are keyed by the parent row's RowId (intMainRowId) and the component
            ' line number, which is how AdjustQtyOnRowDelete and LoadBOM find them.
            objcltBin.intMainRowId = oBom.intMainLineNo
            objcltBin.intRowId = oBom.intLineNo
            objcltBin.lngBinId = oBom.lngBinId
            objcltBin.strBinCode = oBom.strBinCode
            objcltBin.strLocName = oBom.strLocName
            objcltBin.strPartNumber = oBom.strItemPartNumber
            listInvBinExtRowIdBOM.Add(objcltBin)
        Next
    End Sub

    ''' <summary>
    ''' With IsReset, the row's component lines are dropped and rebuilt from the item's BOM.
    ''' Otherwise the existing lines are rescaled to the row's new quantity and their bin entries
    ''' recreated.
    ''' </summary>
    Private Sub LoadBOM(ByVal row As Integer, Optional ByVal IsReset As Boolean = True)
        dal = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)

        If IsReset Then
            If lstBOM.FindIndex(Function(x) x.intMainLineNo = CInt(flxSales(row, 60))) >= 0 Then
                lstBOM.RemoveAll(Function(x) x.intMainLineNo = CInt(flxSales(row, 60)))
            End If

            If listInvBinExtRowIdBOM.FindIndex(Function(x) x.intMainRowId = CInt(flxSales(row, 60))) >= 0 Then
                listInvBinExtRowIdBOM.RemoveAll(Function(x) x.intMainRowId = CInt(flxSales(row, 60)))
            End If

            ' The item's BOM is fetched only when lstBOM holds no lines for any row after the
            ' removal. Part, location and quantity are read from the grid's current row
            ' (flxSales.Row), while the lines are keyed by the row argument.
            If lstBOM Is Nothing OrElse lstBOM.Count <= 0 Then
                Dim listBom As List(Of InvBOM) = New List(Of InvBOM)
                Dim intLine As Integer = 1
                listBom = dal.GetItemBOM(dtpDocDate.Value, flxSales(flxSales.Row, 1), flxSales(flxSales.Row, 3), "", "", 0, 0, 0, "")

                For Each oBom As InvBOM In listBom
                    ' The used quantity is the per-unit BOM quantity times the row quantity in
                    ' column 4. Example: 2 per unit × 3 = 6.
                    oBom.decUsedQty = oBom.decBOMQty * CDec(flxSales(flxSales.Row, 4))
                    oBom.decQty = oBom.decUsedQty
                    oBom.intMainLineNo = flxSales(row, 60)
                    ' Component lines are numbered from 1 within each parent row.
                    oBom.intLineNo = intLine
                    oBom.strDocId = txtDocNumber.Text
                    lstBOM.Add(oBom)

                    Dim objcltBin As New InvBinExt
                    objcltBin.decIssueQty = oBom.decBOMQty * CDec(flxSales(flxSales.Row, 4))
                    objcltBin.intMainRowId = flxSales(row, 60)
                    objcltBin.intRowId = intLine
                    objcltBin.lngBinId = oBom.lngBinId
                    objcltBin.strBinCode = oBom.strBinCode
                    objcltBin.strLocName = oBom.strLocName
                    objcltBin.strPartNumber = oBom.strItemPartNumber
                    objcltBin.strDocId = txtDocNumber.Text

                    listInvBinExtRowIdBOM.Add(objcltBin)
                    intLine += 1
                Next
            End If
        Else
            ' The row's bin entries are removed first because the loop below adds a fresh entry
            ' for every component line.
            If listInvBinExtRowIdBOM.FindIndex(Function(x) x.intMainRowId = CInt(flxSales(row, 60))) >= 0 Then
                listInvBinExtRowIdBOM.RemoveAll(Function(x) x.intMainRowId = CInt(flxSales(row, 60)))
            End If

            If lstBOM.FindIndex(Function(x) x.intMainLineNo = CInt(flxSales(row, 60))) >= 0 Then
                Dim listedItemWithBOM = (From lst In lstBOM
                                        Where lst.intMainLineNo = CInt(flxSales(row, 60)))

                For Each oBom As InvBOM In listedItemWithBOM
                    If oBom.decBOMQty = 0 Then
                        oBom.decUsedQty = oBom.decQty
                    Else
                        ' Rescales by the change between column 61 and column 4. Example: used 6,
                        ' per-unit 2, column 61 = 3, column 4 = 5 gives 6 − 6 + 10 = 10.
                        ' Components with a per-unit quantity of 0 keep their current quantity.
                        oBom.decUsedQty = oBom.decUsedQty - (oBom.decBOMQty * CDec(flxSales(row, 61))) + (oBom.decBOMQty * CDec(flxSales(row, 4)))
                    End If

                    oBom.decQty = oBom.decUsedQty
                    oBom.intMainLineNo = flxSales(row, 60)
                    oBom.strDocId = txtDocNumber.Text
                    oBom.decGLCalc = oBom.decGLCalc
                    Dim objcltBin As New InvBinExt
                    objcltBin.decIssueQty = oBom.decUsedQty
                    objcltBin.intMainRowId = flxSales(row, 60)
                    objcltBin.intRowId = oBom.intLineNo
                    objcltBin.lngBinId = oBom.lngBinId
                    objcltBin.strBinCode = oBom.strBinCode
                    objcltBin.strLocName = oBom.strLocName
                    objcltBin.strPartNumber = oBom.strItemPartNumber
                    objcltBin.strDocId = oBom.strDocId

                    listInvBinExtRowIdBOM.Add(objcltBin)
                Next
            End If
        End If
    End Sub

    Private Sub SaveBOMsByLine(ByVal cn As SqlConnection, ByVal Trans As SqlTransaction,
                         ByVal blnAdjust As Boolean, ByVal lstInvBom As List(Of InvBOM))
        ' Saves the form's whole lstBOM as "DA" lines inside the caller's transaction, and only
        ' when it holds lines.
        If lstBOM IsNot Nothing And lstBOM.Count > 0 Then
            If cn.State <> ConnectionState.Open Then cn.Open()
            dal.SaveSalesBOM(lstBOM, cn, Trans, "DA")
        End If
    End Sub

    Private Sub SaveBOMs(ByVal cn As SqlConnection, ByVal Trans As SqlTransaction,
                         ByVal blnAdjust As Boolean)
        dal = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)

        ' When adjusting an existing document, its stored BOM lines are deleted first, so the save
        ' replaces them rather than adding to them. Both steps use the caller's transaction, so a
        ' rollback undoes both.
        If blnAdjust Then
            If cn.State <> ConnectionState.Open Then cn.Open()
            dal.DeleteSalesBOM(txtDocNumber.Text, cn, Trans, "DA")
        End If

        If lstBOM IsNot Nothing And lstBOM.Count > 0 Then
            If cn.State <> ConnectionState.Open Then cn.Open()
            dal.SaveSalesBOM(lstBOM, cn, Trans, "DA")
        End If
    End Sub
#End Region

End Class
End Namespace
