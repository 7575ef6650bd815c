' Assigns bins to stock-pick grid rows, either by matching one automatically or through a picker
' dialog. It tracks how much of each bin every row issues, checks before posting that these
' amounts match the picked quantities, and loads BOM components for a line. The shared state is
' the flxSales grid row plus two lists: listInvBinExt holds candidate bins with their available
' quantity, and listInvBinExtRowId holds the quantities allocated per grid row (keyed by column
' 15). CheckQtyAvailableInBin tries an automatic match and falls back to OpenBinPicker, and both
' record allocations through UpdateBinQtyAssignList, which keeps decAvail in step.
' CheckBinQtyandRowIds later compares the summed allocations with column 6, and btnLoadBOM_Click
' rebuilds lstBOM for the selected line, splitting multi-bin components into one entry per bin.
Imports NorreLio.PalladiumEnterprise
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports System.Collections.Generic
Imports System.Linq
Imports Palladium.DAL
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmWHStockPick
    Inherits System.Windows.Forms.Form

#Region "Bin Location"
    ''' <summary>
    ''' Picks a bin for one grid row when the choice is unambiguous and otherwise opens the bin
    ''' picker. Column 16 then becomes the row's last accepted picked quantity.
    ''' </summary>
    Private Sub CheckQtyAvailableInBin(ByVal row As Integer)

        Try

            Dim strLocName As String = CType(flxSales(row, 3), String)
            Dim strPartNumber As String = CType(flxSales(row, 1), String)
            Dim decIssueQty As Decimal = CType(flxSales(row, 6), Decimal)
            Dim decAssignedQty As Decimal = CType(flxSales(row, 16), Decimal)
            Dim strBinCode As String = CType(flxSales(row, 17), String)
            Dim intRowId As Integer = CType(flxSales(row, 15), Integer)
            Dim binIndx As Integer = -1
            Dim blnfBin As Boolean = False
            Dim strBinLocation As String = CType(flxSales(row, 17), String)
            Dim strItemDesc As String = CType(flxSales(row, 14), String)
            ' rowItemBOM is computed here but not read again in this method.
            Dim rowItemBOM As Boolean = clCommonFunctions.CheckItemIsBOM(strPartNumber)
            ' Column 19 equal to 1 marks a stock item; any other value takes the service-item
            ' branch below, which records no quantities.
            If CType(flxSales(row, 19), Integer) = 1 Then

                ' With no bin yet, the search tries three steps in order: a bin whose code equals
                ' the part number, then a bin with an empty code, then the only coded bin if
                ' exactly one exists. If more than one coded bin exists, none is picked and the
                ' user chooses.
                If String.IsNullOrEmpty(strBinCode) Then
                    ' When PL_BinAllow is set, the location is ignored; otherwise each step also
                    ' has to match the row's location, or accept a bin with a blank location or
                    ' description.
                    If mSystemVariables.PL_BinAllow = True Then
                        binIndx = listInvBinExt.FindIndex(Function(x) x.strBinCode = strPartNumber)
                        If binIndx < 0 Then
                            'find only single non-location + description specific bin in the list
                            binIndx = listInvBinExt.FindIndex(Function(x) x.strBinCode = "")
                            If binIndx < 0 Then
                                If listInvBinExt.Where(Function(x) x.strBinCode <> "").Count = 1 Then
                                    binIndx = listInvBinExt.FindIndex(Function(x) x.strBinCode <> "")
                                End If
                            End If
                        End If
                    Else
                        binIndx = listInvBinExt.FindIndex(Function(x) (x.strBinCode = strPartNumber Or x.strBinCode = "") And x.strLocName = strLocName)
                        If binIndx < 0 Then
                            'find only single non-location + description specific bin in the list
                            binIndx = listInvBinExt.FindIndex(Function(x) (x.strBinCode = strPartNumber Or x.strBinCode = "") And (x.strLocName = "" Or x.strDescription = ""))
                            If binIndx < 0 Then
                                If listInvBinExt.Where(Function(x) (x.strBinCode <> "") And (x.strLocName <> "" Or x.strDescription <> "")).Count = 1 Then
                                    binIndx = listInvBinExt.FindIndex(Function(x) (x.strBinCode <> "") And (x.strLocName <> "" Or x.strDescription <> ""))
                                End If
                            End If
                        End If
                    End If
                    If binIndx > -1 Then
                        ' Column 17 keeps the real bin code, column 7 the displayed code and
                        ' column 14 the bin id; the later branches read these back.
                        flxSales(row, 17) = listInvBinExt(binIndx).strBinCode
                        flxSales(row, 7) = listInvBinExt(binIndx).strBinCode
                        flxSales(row, 14) = listInvBinExt(binIndx).lngBinId
                        UpdateBinQtyAssignList(row, strPartNumber, listInvBinExt(binIndx).strBinCode, decIssueQty, listInvBinExt(binIndx).lngBinId)
                    Else
                        blnfBin = True
                    End If
                Else
                    ' A comma in column 14 means OpenBinPicker already stored several bin ids, so
                    ' the single-bin re-check is skipped.
                    If Not CStr(IIf(String.IsNullOrEmpty(flxSales(row, 14)), 0, flxSales(row, 14))).Contains(",") Then
                        Dim binId As Long = CType(flxSales(row, 14), Long)
                        'Check in Item List Part Number and Row
                        If listInvBinExtRowId.Where(Function(x) (x.intRowId = intRowId And x.strPartNumber = strPartNumber)).ToList.Count = 1 Then


                            If mSystemVariables.PL_BinAllow = True Then
                                binIndx = listInvBinExt.FindIndex(Function(x) x.strBinCode = strBinCode)
                            Else
                                binIndx = listInvBinExt.FindIndex(Function(x) x.strBinCode = strBinCode And x.strLocName = strLocName)
                            End If
                            If binIndx > -1 Then
                                flxSales(row, 17) = listInvBinExt(binIndx).strBinCode
                                flxSales(row, 7) = listInvBinExt(binIndx).strBinCode
                                flxSales(row, 14) = listInvBinExt(binIndx).lngBinId
                                UpdateBinQtyAssignList(row, strPartNumber, strBinCode, decIssueQty, binId)
                                ' If the row has a batch flag in column 9 and its picked quantity
                                ' differs from the last accepted one, column 8 is reset so the
                                ' batch must be assigned again.
                                If CBool(flxSales(row, 9)) And CDec(flxSales(row, 6)) <> CDec(flxSales(row, 16)) Then
                                    'Ensure user cant post SO with batch is assigned
                                    flxSales(row, 8) = "Unassigned"
                                End If
                            Else
                                blnfBin = True
                            End If
                        Else
                            blnfBin = True
                        End If
                    ElseIf CDec(flxSales(row, 6)) <> CDec(flxSales(row, 16)) Then
                        blnfBin = True
                    End If
                End If
            Else
                'For Service Item
                binIndx = listInvBinExt.FindIndex(Function(x) (x.strBinCode = strPartNumber Or x.strBinCode = "") And x.strLocName = strLocName)
                If binIndx < 0 Then
                    'find only single non-location + description specific bin in the list
                    binIndx = listInvBinExt.FindIndex(Function(x) (x.strBinCode = strPartNumber Or x.strBinCode = "") And (x.strLocName = "" Or x.strDescription = ""))
                    If binIndx < 0 Then
                        If listInvBinExt.Where(Function(x) (x.strBinCode <> "") And (x.strLocName <> "" Or x.strDescription <> "")).Count = 1 Then
                            binIndx = listInvBinExt.FindIndex(Function(x) (x.strBinCode <> "") And (x.strLocName <> "" Or x.strDescription <> ""))
                        End If
                    End If
                End If
                If binIndx > -1 Then
                    flxSales(row, 7) = listInvBinExt(binIndx).strBinCode
                    flxSales(row, 7) = listInvBinExt(binIndx).strBinCode
                    flxSales(row, 14) = listInvBinExt(binIndx).lngBinId
                Else
                    flxSales(row, 7) = String.Empty
                    flxSales(row, 7) = String.Empty
                    flxSales(row, 14) = 0
                End If
            End If

            If blnfBin = True Then OpenBinPicker(row)
            ' This runs after the picker, so a cancelled picker, which restores column 6 from
            ' column 16, leaves both columns equal to the old value.
            flxSales(row, 16) = flxSales(row, 6)
        Catch ex As Exception
            ' Any failure shows the error and closes the whole form, not only this row's edit.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user split a row's picked quantity across bins, then writes the chosen codes and
    ''' ids back to the row as comma-joined text.
    ''' </summary>
    Private Sub OpenBinPicker(ByVal row As Integer)
        Try
            ' Rows without a part number are ignored.
            If Len(CStr(flxSales(row, 1))) = 0 Then Exit Sub
            Dim strLocName As String = CStr(flxSales(row, 3))
            Dim strPartNumber As String = CStr(flxSales(row, 1))
            Dim decPostQty As Decimal = CDec(flxSales(row, 6))
            Dim strBinCode As String = String.Empty
            Dim strBinId As String = String.Empty
            ' The picker receives only the bins and allocations whose row id matches this row's
            ' column 15.
            Dim frmLocBin As winInvLocBinPicker = New winInvLocBinPicker(InvLocationBinPickerModuleType.MultipleIssueQty, strPartNumber, strLocName, CType(flxSales(row, 6), Decimal), listInvBinExtRowId.Where(Function(x) (x.intRowId = CType(flxSales(row, 15), Integer))).ToList, listInvBinExt.Where(Function(x) (x.intRowId = CType(flxSales(row, 15), Integer))).ToList, False, "", "", False, True, False, False, clCommonFunctions.CheckItemIsBOM(strPartNumber), False, 0D)
            If frmLocBin.ShowDialog() Then
                With frmLocBin
                    For i As Integer = 0 To .dtLocationBin.Rows.Count - 1
                        ' Every returned bin is passed on, including those at zero, so a bin the
                        ' user cleared gets its earlier allocation released in
                        ' UpdateBinQtyAssignList.
                        UpdateBinQtyAssignList(row, strPartNumber, CStr(.dtLocationBin.Rows(i)("strBinCode")), CDec(.dtLocationBin.Rows(i)("decIssueQty")), CLng(.dtLocationBin.Rows(i)("lngBinId")))
                        ' Only bins with a positive quantity go into the joined text; for example
                        ' A=5, B=0, C=3 gives ",A,C", which the trims turn into "A,C".
                        If CDec(.dtLocationBin.Rows(i)("decIssueQty")) > 0 Then
                            strBinCode &= "," & CStr(.dtLocationBin.Rows(i)("strBinCode"))
                            strBinId &= "," & CStr(.dtLocationBin.Rows(i)("lngBinId"))
                        End If
                    Next

                End With
                strBinCode = strBinCode.Trim(",")
                strBinId = strBinId.Trim(",")
                flxSales(row, 17) = strBinCode
                ' More than one bin shows "<Multiple>" in column 7, while column 17 keeps the full
                ' list.
                If strBinCode.Contains(",") Then
                    flxSales(row, 7) = "<Multiple>"
                Else
                    flxSales(row, 7) = strBinCode
                End If
                flxSales(row, 14) = strBinId
                'Ensure user cant post SO with batch Is assigned
                If flxSales(row, 9) Then
                    CType(flxSales.Rows(row), C1.Win.C1FlexGrid.RowCol).UserData = Nothing
                    flxSales(row, 8) = "Unassigned"
                End If
            Else
                ' Rolls the picked quantity back to the last accepted one from column 16.
                flxSales(row, 6) = flxSales(row, 16)
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Me.Close()
        End Try
    End Sub

    'Used to Update Bins Assigned for Each Item
    Private Sub UpdateBinQtyAssignList(ByVal row As Integer, ByVal strPartNumber As String, ByVal strBinCode As String, ByVal decQty As Decimal, ByVal lngBinId As Long)
        'Add Qty Assigned to Bin to List, this will prevent user that same bin 
        Dim invBinList As New InvBinExt
        invBinList.intRowId = CInt(flxSales(row, 15))
        invBinList.strPartNumber = strPartNumber
        invBinList.strBinCode = strBinCode
        invBinList.strLocName = CType(flxSales(row, 3), String)
        invBinList.decIssueQty = decQty
        invBinList.lngBinId = lngBinId
        ' The match also needs the row id, so entries in listInvBinExt are kept per grid row.
        Dim invBinIndx As Integer = listInvBinExt.FindIndex(Function(x) (x.intRowId = invBinList.intRowId And x.strPartNumber = invBinList.strPartNumber And x.strBinCode = invBinList.strBinCode And x.strLocName = invBinList.strLocName))
        If invBinIndx > -1 Then
            ' The net change to decAvail is the new quantity minus any quantity already allocated.
            ' For example, a bin with 10 available and 4 allocated shows 6; setting 7 gives 6 - 7
            ' + 4 = 3, which is 10 - 7.
            listInvBinExt(invBinIndx).decAvail -= decQty
            Dim x As Integer = listInvBinExtRowId.FindIndex(Function(y) (y.intRowId = invBinList.intRowId And y.strPartNumber = invBinList.strPartNumber And y.strBinCode = invBinList.strBinCode And y.strLocName = invBinList.strLocName And y.lngBinId = invBinList.lngBinId))
            If x > -1 Then
                listInvBinExt(invBinIndx).decAvail += listInvBinExtRowId(x).decIssueQty
                ' An existing allocation is overwritten rather than added to, so calling again
                ' with the same quantity leaves availability unchanged.
                listInvBinExtRowId(x).decIssueQty = decQty
                listInvBinExtRowId(x).decAvail = listInvBinExt(invBinIndx).decAvail
            Else
                invBinList.decAvail = listInvBinExt(invBinIndx).decAvail
                ' The first allocation for this bin and row is added with a copy of the bin's
                ' current availability.
                listInvBinExtRowId.Add(invBinList)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns False when any stock-item row's allocations do not add up to its picked quantity, or
    ''' when an error is thrown; the warning names the line's column 15 id.
    ''' </summary>
    Private Function CheckBinQtyandRowIds() As Boolean

        Try
            'Check in Bin Bin Qty is Equal
            Dim decBinQty As Object
            With Me
                ' Starts at 1 to skip the grid's header row.
                For i As Integer = 1 To flxSales.Rows.Count - 1
                    'Check Items only
                    If CType(flxSales(i, 19), Integer) = 1 Then
                        ' Sum returns 0 when there are no allocations, so an item row with a
                        ' nonzero picked quantity and no bins fails.
                        decBinQty = listInvBinExtRowId.Where(Function(x) (x.intRowId = flxSales(i, 15) And x.decIssueQty <> 0)).Sum(Function(s) s.decIssueQty)
                        If CType(decBinQty, Decimal) <> CType(flxSales(i, 6), Decimal) Then
                            MessageBox.Show("Issued Qty (" & CStr(decBinQty) & ") is not equal to Picked Qty (" & CStr(flxSales(i, 6)) & ") on line item " & CStr(flxSales(i, 15)) & ".", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Return False
                        End If
                    End If
                Next


            End With

            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region
    ''' <summary>
    ''' Opens the BOM editor for the selected row and, when it succeeds, replaces that line's
    ''' components in lstBOM.
    ''' </summary>
    Private Sub btnLoadBOM_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLoadBOM.Click

        Dim childForm As New winSalesBOM(flxSales(flxSales.Row, 1), flxSales(flxSales.Row, 3), CDec(flxSales(flxSales.Row, 6)), frmSales.SalesType.StockPick, CInt(flxSales(flxSales.Row, 15)), Me.btnRecord.Enabled, lstBOM.Where(Function(x) x.intMainLineNo.Equals(flxSales(flxSales.Row, 15))).ToList, dtpDocDate.Value, strCustomerPricelist)
        childForm.ShowDialog()

        If childForm.blnResult Then

            ' Every component already stored for this main line is removed before the returned set
            ' is added.
            If lstBOM.FindIndex(Function(x) x.intMainLineNo = flxSales(flxSales.Row, 15)) >= 0 Then lstBOM.RemoveAll(Function(x) x.intMainLineNo = flxSales(flxSales.Row, 15))

            Dim line As Integer = 1
            For Each x As Global.Palladium.DAL.InvBOM In childForm.lstBOM
                If Not String.IsNullOrWhiteSpace(x.strItemPartNumber) Then
                    x.strDocId = txtPTNumber.Text
                    x.intLineNo = line
                    x.intMainLineNo = CType(flxSales(flxSales.Row, 15), Integer)
                    lstBOM.Add(x)
                    line += 1
                End If
            Next

            ' The editor's bin allocations replace the form's BOM allocation list as a whole.
            listInvBinExtRowIdBOM = childForm.listInvBinExtRowId

            Dim bomList As New List(Of Global.Palladium.DAL.InvBOM)
            If lstBOM IsNot Nothing And lstBOM.Count > 0 Then
                If cn.State <> ConnectionState.Open Then cn.Open()

                For Each bom In lstBOM
                    ' A comma in lngBinId means the component was split across bins; it becomes
                    ' one entry per allocation whose part and main line match.
                    If bom.lngBinId.Contains(",") Then
                        Dim lstBinData = listInvBinExtRowIdBOM.Where(Function(x) ((x.strPartNumber = bom.strItemPartNumber) And x.intRowId = bom.intMainLineNo)).ToList
                        For i As Integer = 0 To lstBinData.Count - 1
                            Dim bomObj As New Global.Palladium.DAL.InvBOM
                            ' Each split entry carries that bin's issued quantity, code and single
                            ' id, while decOldQty keeps the component's full quantity before the
                            ' split.
                            bomObj.decQty = lstBinData(i).decIssueQty
                            bomObj.intLineNo = bom.intLineNo
                            bomObj.intMainLineNo = bom.intMainLineNo
                            bomObj.strBinCode = bom.strBinCode
                            bomObj.strBinLocation = lstBinData(i).strBinCode
                            bomObj.lngBinId = CStr(lstBinData(i).lngBinId)
                            bomObj.strDocId = txtPTNumber.Text
                            bomObj.strItemPartNumber = bom.strItemPartNumber
                            bomObj.strDesc = bom.strDesc
                            bomObj.strItemPartNumberDesc = bom.strItemPartNumberDesc
                            bomObj.strUOM = bom.strUOM
                            bomObj.strLocName = bom.strLocName
                            bomObj.strPartNumber = bom.strPartNumber
                            bomObj.decBOMQty = bom.decBOMQty
                            bomObj.decUsedQty = bom.decUsedQty
                            bomObj.decOldQty = bom.decQty
                            bomObj.decGLCalc = bom.decGLCalc
                            bomObj.decSelling = bom.decSelling
                            bomObj.IsAutoBuildSameLoc = bom.IsAutoBuildSameLoc
                            bomList.Add(bomObj)
                        Next
                    Else
                        ' Components with a single bin are kept unchanged.
                        bomList.Add(bom)
                    End If

                Next

            End If
            ' lstBOM is rebuilt for every main line, not only the selected one, and becomes an
            ' empty list when there were no components.
            lstBOM = bomList

        End If
    End Sub



End Class
End Namespace
