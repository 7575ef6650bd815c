' Manages bill-of-materials components for auto-build kit lines on the delivery advice grid, and
' checks bin issue quantities. Moving to a grid row looks the part up in inventory and enables the
' Load BOM button only for auto-build items when the current user has ARSoftBOMConfiguration. The
' button opens winSalesBOM and, on a confirmed result, replaces the form-level lstBOM and
' listInvBinExtRowIdBOM entries for that line, keyed by the line number in column 60. It then
' splits multi-bin components and may reprice the parent line. The shared connection cn is opened
' on demand and left open.
Imports DevExpress.XtraPrinting
Imports NorreLio.Palladium.Common.Settings
Imports System.Data.SqlClient
Imports Palladium.DAL
Imports System.Runtime.Serialization.Formatters.Binary
Imports NorreLio.Palladium.BusinessService
Imports Palladium.Common
Imports GrapeCity.ActiveReports.Extensibility

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesDeliveryAdvice
    Inherits System.Windows.Forms.Form

    Private Sub btnLoadBOM_Click(sender As Object, e As EventArgs) Handles btnLoadBOM.Click
        ' The dialog receives the part (column 1), location (column 3), quantity (column 4) and
        ' line number (column 60) of the current row. It is editable according to
        ' btnRecord.Enabled and is seeded with the lstBOM entries whose intMainLineNo equals the
        ' grid row index.
        Dim whs As New winSalesBOM(CStr(flxSales.Item(flxSales.Row, 1)),
                                  CStr(flxSales.Item(flxSales.Row, 3)),
                                  CDec(flxSales.Item(flxSales.Row, 4)),
                                  frmSales.SalesType.DeliveryAdvice,
                                  CInt(flxSales.Item(flxSales.Row, 60)),
                                  btnRecord.Enabled,
                                  lstBOM.Where(Function(x)
                                                   Return x.intMainLineNo.Equals(flxSales.Row)
                                               End Function).ToList, dtpDocDate.Value, strCustomerPricelist)
        whs.ShowDialog()
        If whs.blnResult Then

            ' Entries for this line are cleared before the dialog's lines are added, so reloading
            ' a line never duplicates its components.
            If lstBOM.FindIndex(Function(x)
                                    Return x.intMainLineNo = flxSales.Item(flxSales.Row, 60)
                                End Function) >= 0 Then
                lstBOM.RemoveAll(Function(x)
                                     Return x.intMainLineNo = flxSales.Item(flxSales.Row, 60)
                                 End Function)
            End If

            ' Rows with a blank part number are skipped and do not use up a number. For example,
            ' dialog rows A, blank, B become line numbers 1 and 2.
            Dim decLineNo As Integer = 1
            For Each byd In whs.lstBOM
                If Not String.IsNullOrWhiteSpace(byd.strItemPartNumber) Then
                    byd.strDocId = txtDocNumber.Text
                    byd.intLineNo = decLineNo
                    byd.intMainLineNo = CInt(flxSales.Item(flxSales.Row, 60))
                    lstBOM.Add(byd)
                    decLineNo += 1
                End If
            Next

            ' Bin rows get the same replace-by-line treatment, keyed by intMainRowId instead of
            ' intMainLineNo.
            If listInvBinExtRowIdBOM.FindIndex(Function(x)
                                                   Return x.intMainRowId = Convert.ToInt32(flxSales.Item(flxSales.Row, 60))
                                               End Function) >= 0 Then
                listInvBinExtRowIdBOM.RemoveAll(Function(x)
                                                    Return x.intMainRowId = Convert.ToInt32(flxSales.Item(flxSales.Row, 60))
                                                End Function)
            End If

            Dim decLineNo1 As Integer = 1
            For Each byd In whs.listInvBinExtRowId
                If Not String.IsNullOrWhiteSpace(byd.strPartNumber) Then
                    byd.strDocId = txtDocNumber.Text
                    byd.intMainRowId = CInt(flxSales.Item(flxSales.Row, 60))
                    listInvBinExtRowIdBOM.Add(byd)
                    decLineNo1 += 1
                End If
            Next

            ' lstBOM is rebuilt for all lines, not just the current one, into this list. When
            ' lstBOM is empty, lstBOM ends up as an empty list.
            Dim currentBOMList As New List(Of InvBOM)
            Dim dblTotalAmount As Decimal = 0


            If lstBOM IsNot Nothing And lstBOM.Count > 0 Then
                If cn.State <> ConnectionState.Open Then cn.Open()

                Dim decLineNo3 As Integer = 1
                For Each byd In lstBOM
                    byd.strDocId = txtDocNumber.Text
                    decLineNo3 += 1

                    ' A comma in lngBinId means the component draws from several bins. It is
                    ' replaced by one InvBOM per bin row matching its line, part and location. The
                    ' original quantity is kept in decOldQty.
                    If byd.lngBinId.Contains(",") Then
                        Dim arrBinIds = byd.lngBinId.Split(",")
                        Dim arrBinLocations = byd.strBinLocation.Split(",")

                        Dim lstBins = listInvBinExtRowIdBOM.Where(Function(x)
                                                                      Return x.intMainRowId = byd.intMainLineNo AndAlso
                                                                              x.strPartNumber = byd.strItemPartNumber AndAlso
                                                                              x.strLocName = byd.strLocName
                                                                  End Function).ToList

                        For i = 0 To lstBins.Count - 1


                            Dim bydA As New InvBOM
                            bydA.decQty = lstBins(i).decIssueQty
                            bydA.intLineNo = byd.intLineNo
                            bydA.intMainLineNo = byd.intMainLineNo
                            bydA.strBinCode = byd.strBinCode
                            bydA.strBinLocation = lstBins(i).strBinCode
                            bydA.lngBinId = CStr(lstBins(i).lngBinId)
                            bydA.strDocId = txtDocNumber.Text
                            bydA.strItemPartNumber = byd.strItemPartNumber
                            bydA.strDesc = byd.strDesc
                            bydA.strItemPartNumberDesc = byd.strItemPartNumberDesc
                            bydA.strUOM = byd.strUOM
                            bydA.strLocName = byd.strLocName
                            bydA.strPartNumber = byd.strPartNumber
                            bydA.decBOMQty = byd.decBOMQty
                            bydA.decUsedQty = byd.decUsedQty
                            bydA.decOldQty = byd.decQty
                            bydA.decGLCalc = byd.decGLCalc
                            bydA.decSelling = byd.decSelling
                            bydA.IsAutoBuildSameLoc = byd.IsAutoBuildSameLoc
                            ' For example, bin rows issuing 3 and 2 at a selling price of 10 with
                            ' intDecPlaces 2 give two lines with amounts 30.00 and 20.00.
                            bydA.decAmount = Math.Round(bydA.decQty.Value * bydA.decSelling.Value, intDecPlaces)
                            currentBOMList.Add(bydA)

                        Next

                    Else
                        currentBOMList.Add(byd)
                    End If

                    ' The total uses the decAmount of the unsplit entry from lstBOM, not the
                    ' recomputed per-bin amounts.
                    If byd.intMainLineNo = flxSales.Item(flxSales.Row, 60) Then
                        dblTotalAmount += byd.decAmount
                    End If

                Next

            End If

            lstBOM = currentBOMList

            If cn.State = ConnectionState.Closed Then cn.Open()

            ' When no auto-build, sum-components row exists for the part, ExecuteScalar returns
            ' Nothing, which CBool turns into False and leaves the price untouched.
            Dim cmd As New SqlCommand("SELECT bitSumComp FROM tblInv (NOLOCK) WHERE strPartNumber=@SQPartNumber AND bitAutoBuild=1 AND bitSumComp=1", cn)
            cmd.Parameters.AddWithValue("@SQPartNumber", CStr(flxSales.Item(flxSales.Row, 1)))

            Dim blnSumComp As Boolean = CBool(cmd.ExecuteScalar)

            If blnSumComp Then
                ' The parent's unit price becomes the component total divided by the line
                ' quantity. For example, a total of 120 over a quantity of 4 sets column 10 to 30.
                ' FlxAfterEdit is then run for column 10 so the dependent cells follow.
                flxSales.Item(flxSales.Row, 10) = dblTotalAmount / CDec(flxSales.Item(flxSales.Row, 4))
                FlxAfterEdit(10, flxSales.Row, False, False)
            End If

        End If
    End Sub

    Private Sub flxSales_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles flxSales.RowColChange
        Dim lngRowCount = flxSales.Rows.Count
        ' Row 0 is the header, so at least two rows means a data row is selected.
        If lngRowCount > 1 Then
            'disable the load BOM button if it's not an AB kit parent
            If CInt(flxSales.Item(flxSales.Row, 19)) = PL_InvItemType.Service Then
                btnLoadBOM.Enabled = False
            ElseIf Not String.IsNullOrWhiteSpace(CStr(flxSales.Item(flxSales.Row, 1))) Then

                If cn.State <> ConnectionState.Open Then cn.Open()

                ' Column 3 supplies the location. A row with a NULL location also matches, and
                ' only the first returned row is read.
                Dim cm As New SqlCommand("SELECT intType, bitAutoBuild, ISNULL(intGLRevenue,0), bitAutoBuildSameLoc, bitAllowAdjustKitCompOnDoc FROM fnTblInvForLocJoin() tblInv LEFT JOIN tblInvExt (NOLOCK) ON tblInv.strPartNumber = tblInvExt.strPartNumber AND tblInv.strLocName = tblInvExt.strLocName LEFT JOIN tblAccountSets (NOLOCK) ON  tblInvExt.strAcctSet = tblAccountSets.strAcctSet WHERE tblInv.strPartNumber = @SQPartNumber AND (tblInv.strLocName = @SQstrLocName OR tblInv.strLocName IS NULL)", cn)
                cm.Parameters.AddWithValue("@SQPartNumber", flxSales.Item(flxSales.Row, 1))
                cm.Parameters.AddWithValue("@SQstrLocName", flxSales.Item(flxSales.Row, 3))
                Using dr = cm.ExecuteReader
                    ' An unknown part raises InventoryNotFoundException out of the event handler
                    ' rather than just disabling the button.
                    If Not dr.HasRows Then Throw New InventoryNotFoundException("Part: " & flxSales.Item(flxSales.Row, 1))
                    dr.Read()
                    If dr.Item("bitAutoBuild") Then
                        ' Both the item's bitAutoBuild flag and the user's ARSoftBOMConfiguration
                        ' setting must be true for the button to be enabled.
                        btnLoadBOM.Enabled = Not IsNothing(flxSales.Item(flxSales.Row, 1)) And PL_oCurrentUser.ARSoftBOMConfiguration
                    Else
                        btnLoadBOM.Enabled = False
                    End If
                    dr.Close()
                End Using
            End If
        End If

    End Sub

    ''' <summary>
    ''' For each type 1 line, the issue quantities in listInvBinExtRowId, matched on column 0, must
    ''' add up to the quantity sold in column 4. A line with no bin rows sums to 0. The first
    ''' mismatch shows a warning, and any exception shows its message and also returns False.
    ''' </summary>
    Private Function CheckBinQtyandRowIds() As Boolean
        Try
            Dim lngRows = flxSales.Rows.Count
            ' Row 0 is the header row, so checking starts at 1.
            For l As Integer = 1 To lngRows - 1
                If CInt(flxSales.Item(l, 19)) = 1 Then
                    ' Bin rows are matched to the grid through column 0, not column 60. For
                    ' example, a line selling 5 with bin rows of 3 and 2 passes, while rows of 3
                    ' alone show "Issues Quantity (3) is not equal to Sales Quantity (5)".
                    Dim dblBinQty As Object = listInvBinExtRowId.Where(Function(s)
                                                                           Return s.intRowId = flxSales.Item(l, 0)
                                                                       End Function).Sum(Function(s)
                                                                                             Return s.decIssueQty
                                                                                         End Function)
                    If CDec(dblBinQty) <> CDec(flxSales.Item(l, 4)) Then
                        ' The message names the line by its column 60 number, the one users see.
                        MessageBox.Show("Issues Quantity (" & CStr(dblBinQty) & ") is not equal to Sales Quantity (" & CStr(flxSales.Item(l, 4)) & ") on line item " & CStr(flxSales.Item(l, 60)) & ".", Application.ProductName,
                   MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Return False
                    End If

                End If
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, Application.ProductName,
                   MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Holds part, location, stock quantity, COGS and line numbers for an item as plain fields with
    ''' no behaviour. No code in this file reads or writes it.
    ''' </summary>
    Friend Class clInvRevItem
        Friend PartNumber As String
        Friend Location As String
        Friend StockQty As Decimal
        Friend COGS As Decimal
        Friend LineNo As Integer
        Friend MainLineNo As Integer
    End Class

End Class
End Namespace
