' Fills in cost, stock and tax figures for lines of the contract billing invoice grid dgDocItems,
' reading SQL Server through the shared connection mSystemVariables.cn. FetchLocationChange finds
' an item by part number or barcode, writes a buyout cost chosen by the GPCalcLPP and
' GPCalcInvLevel settings, then recalculates margins. GetWarehouseDetails shows one location's
' stock figures in lblWHInfo. TaxCode lets the user pick a tax code, recomputes the focused line's
' tax and then calls CalcSubtotal. The three data methods open the connection when needed and
' close it in Finally, but GetWarehouseDetails only closes a connection it opened itself.
Imports C1.WPF.Grid
Imports DevExpress.Xpf.Grid
Imports DevExpress.Xpf.LayoutControl
Imports NorreLio.Palladium.BusinessService
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings.mEntEnums
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.DAL
Imports System.Windows
Imports System.Windows.Controls
Imports NorreLio.Palladium.ViewModels

Namespace NorreLio.PalladiumEnterprise
Partial Public Class winContractBillingInvoices
	Inherits System.Windows.Window

	''' <summary>
	''' Sets decBuyoutCost for row intRow. The part comes from the strNumbers cell and is matched
	''' only against active items with bitOtherCmp = 0; if nothing matches, the cell keeps its
	''' value. CalcMarginTotals runs after the Try, so margins are recalculated even when the lookup
	''' fails or finds nothing.
	''' </summary>
	Public Sub FetchLocationChange(ByVal intRow As Integer)
		Try
			' Finally closes the shared connection whether or not it was open before this call, so
			' a caller that was holding it open will find it closed afterwards.
			If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
			' The reader is indexed by position, so column order matters: 0 standard cost, 1
			' GPCalc, 2 bitAutoBuild, 3 bitAutoBuildSameLoc, 4 summed component last purchase
			' prices, 5 summed component standard costs, 6 summed component averages at the
			' default location, 7 summed component averages at each BOM line's own location, 8
			' summed component overall averages. An average is value divided by on-hand, and zero
			' on hand counts as 0.
			Dim SQApartnumber As New SqlClient.SqlCommand("SELECT " +
														   "ISNULL(tblInv.decStandardCost,0), " +
														   "CASE WHEN tblInv.intType = 4 THEN " +
														   "tblInv.decStandardCost ELSE " +
														   "CASE @SQGPCalcLPP " +
														   "WHEN 0 THEN " +
														   "tblInv.decLastPPUnit " +
														   "WHEN 1 THEN " +
														   "tblInv.decStandardCost " +
														   "WHEN 2 THEN " +
														   "CASE @SQGPCalcInvLevel " +
														   "WHEN 0 THEN " +
														   "CASE WHEN tblInv.decLastPPUnit > ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) THEN " +
														   "tblInv.decLastPPUnit ELSE " +
														   "CASE WHEN tblInv.decLastPPUnit < ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) THEN " +
														   "ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) ELSE " +
														   "CASE WHEN ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) = 0 THEN " +
														   "tblInv.decLastPPUnit ELSE " +
														   "ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) END END END " +
														   "WHEN 1 THEN " +
														   "CASE WHEN tblInv.decLastPPUnit > ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) THEN " +
														   "tblInv.decLastPPUnit ELSE " +
														   "CASE WHEN tblInv.decLastPPUnit < ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) THEN " +
														   "ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) ELSE " +
														   "CASE WHEN CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END = 0 THEN " +
														   "tblInv.decLastPPUnit ELSE " +
														   "ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) END END END ELSE " +
														   "tblInv.decLastPPUnit END " +
														   "WHEN 3 THEN " +
														   "CASE @SQGPCalcInvLevel " +
														   "WHEN 0 THEN " +
														   "CASE WHEN ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) = 0 THEN " +
														   "tblInv.decLastPPUnit ELSE " +
														   "ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) END " +
														   "WHEN 1 THEN " +
														   "CASE WHEN CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand " +
														   "END = 0 THEN " +
														   "tblInv.decLastPPUnit ELSE " +
														   "ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) END ELSE " +
														   "tblInv.decLastPPUnit END ELSE " +
														   "tblInv.decLastPPUnit END " +
														   "END " +
														   "AS GPCalc, " +
														   "tblInv.bitAutoBuild, " +
														   "tblInv.bitAutoBuildSameLoc, " +
														   "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE " +
														   "ISNULL((SELECT SUM(INV.decLastPPUnit ) " +
														   "FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber " +
														   "WHERE BOM.strPartNumber = tblInv.strPartNumber),0) END AS decAutoBuildLRC, " +
														   "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE " +
														   "ISNULL((SELECT SUM(INV.decStandardCost) " +
														   "FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber " +
														   "WHERE BOM.strPartNumber = tblInv.strPartNumber),0) END AS decAutoBuildSC, " +
														   "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE " +
														   "ISNULL((SELECT ISNULL(SUM(CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END),0) FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber INNER JOIN tblInvExt EXT ON INV.strPartNumber = EXT.strPartNumber WHERE BOM.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) END AS bitAutoBuildMALocDef, " +
														   "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE " +
														   "ISNULL((SELECT ISNULL(SUM(CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END),0) FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber INNER JOIN tblInvExt EXT ON INV.strPartNumber = EXT.strPartNumber AND BOM.strLocName = EXT.strLocName WHERE BOM.strPartNumber = tblInv.strPartNumber),0) END AS decAutoBuildMALocation, " +
														   "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE " +
														   "ISNULL((SELECT ISNULL(SUM(CASE INV.decSumOnHand WHEN 0 THEN 0 ELSE INV.decSumValue / INV.decSumOnHand END),0) FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber WHERE BOM.strPartNumber = tblInv.strPartNumber),0) END AS bitAutoBuildMAMain " +
														   "FROM tblInv " +
														   "WHERE " +
														   "(tblInv.strPartNumber = @SQPart OR tblInv.strBarCode = @SQBarCode OR tblInv.strBarCode2 = @SQBarCode) " +
														   "AND (tblInv.bitInactive = 0) AND tblInv.bitOtherCmp = 0", mSystemVariables.cn)
			' The same strNumbers value is bound to both the part number and the barcode
			' parameters, so a scanned barcode in that cell also finds the item.
			SQApartnumber.Parameters.AddWithValue("@SQPart", CStr(dgDocItems.GetCellValue(intRow, dgDocItems.Columns("strNumbers")))).SqlDbType = SqlDbType.NVarChar
			SQApartnumber.Parameters.AddWithValue("@SQBarCode", CStr(dgDocItems.GetCellValue(intRow, dgDocItems.Columns("strNumbers")))).SqlDbType = SqlDbType.NVarChar
			' GPCalcInvLevel and GPCalcLPP feed both the SQL GPCalc column and the Select Case
			' blocks below, so plain and auto-build items follow the same costing setting.
			SQApartnumber.Parameters.AddWithValue("@SQGPCalcInvLevel", GPCalcInvLevel).SqlDbType = SqlDbType.Int
			SQApartnumber.Parameters.AddWithValue("@SQGPCalcLPP", GPCalcLPP).SqlDbType = SqlDbType.Int
			' strDefaultInvLocation scopes the location averages inside GPCalc and column 6.
			' Column 7 uses each BOM line's own location instead.
			SQApartnumber.Parameters.AddWithValue("@SQLocName", strDefaultInvLocation).SqlDbType = SqlDbType.NVarChar
			Using Sqreader As SqlClient.SqlDataReader = SQApartnumber.ExecuteReader
				If Sqreader.HasRows = True Then
					' Only the first matching row is read. If the part number matches one item and
					' a barcode matches another, the server's row order decides which one is used.
					Sqreader.Read()
					' Type 11 lines take the plain standard cost and skip both the auto-build and
					' the GPCalc selection.
					If CInt(dgDocItems.GetCellValue(intRow, dgDocItems.Columns("strInvType"))) = 11 Then
						dgDocItems.SetCellValue(intRow, "decBuyoutCost", CDec(Sqreader(0)))
					Else
						Dim LastPPunit As Decimal = 0D
						' Items that are not auto-built use the GPCalc value computed on the
						' server. Auto-built items are costed from their summed BOM components in
						' the branches below.
						If Not CBool(Sqreader(2)) Then
							' In GPCalc, type 4 items get their standard cost. Otherwise setting 0
							' gives the last purchase price and 1 the standard cost. Setting 2
							' gives the larger of the last purchase price and the average (the
							' location average when InvLevel is 0, the overall average when it is
							' 1). Setting 3 gives the average unless it is zero. Any other value
							' gives the last purchase price.
							LastPPunit = CDec(Sqreader(1))
						Else
							' Auto-built type 4 lines always take the summed component standard
							' cost, whatever GPCalcLPP is.
							If CInt(dgDocItems.GetCellValue(intRow, dgDocItems.Columns("strInvType"))) = 4 Then
								LastPPunit = CDec(Sqreader(5))
							Else
								Select Case GPCalcLPP
									Case 0
										LastPPunit = CDec(Sqreader(4))
									Case 1
										LastPPunit = CDec(Sqreader(5))
									Case 2
										Select Case GPCalcInvLevel
											Case 0
												If Not CBool(Sqreader(3)) Then
													' The net effect is the larger of the component last
													' purchase total (col 4) and the default-location
													' average (col 6). When the two are equal, either
													' gives the same value. Example: col 4 = 12.50 and
													' col 6 = 14.00 gives 14.00; col 6 = 0 gives 12.50.
													If CDec(Sqreader(4)) > CDec(Sqreader(6)) Then LastPPunit = CDec(Sqreader(4)) Else If CDec(Sqreader(4)) < CDec(Sqreader(6)) Then LastPPunit = CDec(Sqreader(6)) Else If CDec(Sqreader(6)) = 0 Then LastPPunit = CDec(Sqreader(4)) Else LastPPunit = CDec(Sqreader(6))
												Else
													' The same rule as above, but it compares with col
													' 7, the averages at each BOM line's own location.
													' This branch is taken when bitAutoBuildSameLoc is
													' set.
													If CDec(Sqreader(4)) > CDec(Sqreader(7)) Then LastPPunit = CDec(Sqreader(4)) Else If CDec(Sqreader(4)) < CDec(Sqreader(7)) Then LastPPunit = CDec(Sqreader(7)) Else If CDec(Sqreader(7)) = 0 Then LastPPunit = CDec(Sqreader(4)) Else LastPPunit = CDec(Sqreader(7))
												End If
											Case 1
												' This branch compares with col 8, the component
												' averages taken across all locations.
												If CDec(Sqreader(4)) > CDec(Sqreader(8)) Then LastPPunit = CDec(Sqreader(4)) Else If CDec(Sqreader(4)) < CDec(Sqreader(8)) Then LastPPunit = CDec(Sqreader(8)) Else If CDec(Sqreader(8)) = 0 Then LastPPunit = CDec(Sqreader(4)) Else LastPPunit = CDec(Sqreader(8))
											Case Else
												' Any InvLevel other than 0 or 1 falls back to the
												' component last purchase total.
												LastPPunit = CDec(Sqreader(4))
										End Select
									Case 3
										Select Case GPCalcInvLevel
											Case 0
												If Not CBool(Sqreader(3)) Then
													' Setting 3 prefers the average even when it is
													' lower, and falls back to col 4 only when the
													' average is zero. Example: col 6 = 9.80 and col 4 =
													' 12.50 gives 9.80; col 6 = 0 gives 12.50.
													If CDec(Sqreader(6)) = 0 Then LastPPunit = CDec(Sqreader(4)) Else LastPPunit = CDec(Sqreader(6))
												Else
													If CDec(Sqreader(7)) = 0 Then LastPPunit = CDec(Sqreader(4)) Else LastPPunit = CDec(Sqreader(7))
												End If
											Case 1
												If CDec(Sqreader(8)) = 0 Then LastPPunit = CDec(Sqreader(4)) Else LastPPunit = CDec(Sqreader(8))
											Case Else
												LastPPunit = CDec(Sqreader(4))
										End Select
									Case Else
										LastPPunit = CDec(Sqreader(4))
								End Select
							End If
						End If
						dgDocItems.SetCellValue(intRow, "decBuyoutCost", LastPPunit)
					End If
				End If
				Sqreader.Close()
			End Using
		Catch ex As Exception
			' A new Windows Forms Form serves as the owner of the error dialog. After the error is
			' shown, it is not rethrown.
			Dim frmX As New Form
			mSystemVariables.ErrorDialog.StartPosition = FormStartPosition.CenterScreen
			mSystemVariables.ErrorDialog.Show(ex, frmX, False)
		Finally
			Try
				If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
			Catch
			End Try
		End Try
		CalcMarginTotals()
	End Sub

	''' <summary>
	''' Shows the focused row's stock at its strLocations warehouse. The label is cleared first, so
	''' it stays blank when the location or part is empty, when no stock row exists, or when the
	''' query fails.
	''' </summary>
	Private Sub GetWarehouseDetails()

		lblWHInfo.Content = String.Empty
		If dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strLocations")) Is Nothing OrElse dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strLocations")).ToString.Length = 0 Then
		Else
			Dim strpart As String = dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strNumbers")).ToString
			Dim strlocation As String = dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strLocations")).ToString
			If strpart.Length >= 1 Then
				' Isclose records whether this method opened the connection. If a caller already
				' had it open, Finally leaves it open for that caller.
				Dim Isclose As Boolean = True
				Try
					If mSystemVariables.cn.State <> ConnectionState.Open Then
						mSystemVariables.cn.Open()
					Else
						Isclose = False
					End If
					' Transfer Orders nets the remaining quantities on uncleared transfer orders:
					' negative for orders out of this location, positive for orders into it. GIT
					' does the same for uncleared warehouse transfers. Every inner SUM is wrapped
					' in ISNULL, so both columns are always numeric. The LEFT JOIN to tblInvLocSec
					' can return one row per security entry, but the tblInvExt figures repeat on
					' each row.
					Dim SQApartnumber As New SqlClient.SqlCommand("SELECT " +
																  "tblInvExt.strLocName  " +
																  ",tblInvExt.decAvail  " +
																  ",tblInvExt.decOnHand  " +
																  ",tblInvLoc.intType  " +
																  ",ISNULL(( SELECT  COUNT(tblInvLocSec.strLocName)  " +
																  "          FROM   tblInvLocSec  " +
																  "          WHERE  tblInvLocSec.strLocName = tblInvLoc.strLocName), 0)  " +
																  ",ISNULL(tblInvLocSec.strUserName, '')  " +
																  ",tblInvExt.decAlloc  " +
																  ",tblInvExt.decOnOrder  " +
																  ",tblInvExt.decManuf  " +
																  ",( SELECT  SUM(QTY)  " +
																  "   FROM    ( SELECT  ( ISNULL(SUM(DT.decQtyRemaining),  " +
																  "                              0) * -1 ) AS QTY  " +
																  "             FROM    tblInvTrfOrdDoc DOC  " +
																  "                     INNER JOIN tblInvTrfOrdDocDT DT ON DOC.strInvTrfOrdDocID = DT.strInvTrfOrdDocID  " +
																  "             WHERE   DOC.bitCleared = 0  " +
																  "                     AND DOC.strLocName = @SQstrLocName  " +
																  "                     AND DT.strPartNumber = @SQstrPartNumber  " +
																  "             UNION ALL  " +
																  "             SELECT  ISNULL(SUM(DT.decQtyRemaining), 0) AS QTY  " +
																  "             FROM    tblInvTrfOrdDoc DOC  " +
																  "                     INNER JOIN tblInvTrfOrdDocDT DT ON DOC.strInvTrfOrdDocID = DT.strInvTrfOrdDocID  " +
																  "             WHERE   DOC.bitCleared = 0  " +
																  "                     AND DOC.strToLocName = @SQstrLocName  " +
																  "                     AND DT.strPartNumber = @SQstrPartNumber  " +
																  "           ) AS Result1  " +
																  "         ) AS [Transfer Orders]  " +
																  ",( SELECT  SUM(QTY)  " +
																  "   FROM  ( SELECT  ( ISNULL(SUM(DT.decQty), 0) * -1 ) AS QTY  " +
																  "           FROM    tblInvTrfDoc DOC  " +
																  "                   INNER JOIN tblInvTrfDocDT DT ON DOC.strTrfDocID = DT.strTrfDocID  " +
																  "           WHERE   bitWarehouseTrf = 1  " +
																  "                   AND bitCleared = 0  " +
																  "                   AND strFromLoc = @SQstrLocName  " +
																  "                   AND DT.strPartNumber = @SQstrPartNumber  " +
																  "           UNION ALL  " +
																  "           SELECT  ISNULL(SUM(DT.decQty), 0) AS QTY  " +
																  "           FROM    tblInvTrfDoc DOC  " +
																  "                   INNER JOIN tblInvTrfDocDT DT ON DOC.strTrfDocID = DT.strTrfDocID  " +
																  "           WHERE   bitWarehouseTrf = 1  " +
																  "                   AND bitCleared = 0  " +
																  "                   AND strToLoc = @SQstrLocName  " +
																  "                   AND DT.strPartNumber = @SQstrPartNumber  " +
																  "         ) AS Result2  " +
																  "       ) AS [GIT]  " +
																  "FROM   tblInvExt  " +
																  "       INNER JOIN tblInvLoc ON tblInvExt.strLocName = tblInvLoc.strLocName  " +
																  "       LEFT JOIN tblInvLocSec ON tblInvLoc.strLocName = tblInvLocSec.strLocName  " +
																  "WHERE  ( tblInvExt.strPartNumber = @SQstrPartNumber  " +
																  "       ) AND tblInvExt.strLocName = @SQstrLocName", mSystemVariables.cn)

					SQApartnumber.Parameters.AddWithValue("@SQstrPartNumber", strpart)
					SQApartnumber.Parameters.AddWithValue("@SQstrLocName", strlocation)
					Dim decAvail As Decimal = 0
					Dim decSO As Decimal = 0
					Dim decOH As Decimal = 0
					Dim decPO As Decimal = 0
					Dim decMfg As Decimal = 0
					Dim decTO As Decimal = 0
					Dim decGIT As Decimal = 0
					Dim isitem As Boolean = False
					Using Sqreader As SqlClient.SqlDataReader = SQApartnumber.ExecuteReader
						If Sqreader.HasRows = True Then
							Sqreader.Read()
							' isitem is always true here because HasRows was already checked. It
							' only gates the label update below.
							isitem = Sqreader.HasRows
							' Positional reads: 1 is available, 6 is decAlloc (shown as Sales
							' Order), 2 is on hand, 7 is on order (shown as Purchase Order), and 8
							' is manufacture.
							decAvail = CDec(Sqreader(1))
							decSO = CDec(Sqreader(6))
							decOH = CDec(Sqreader(2))
							decPO = CDec(Sqreader(7))
							decMfg = CDec(Sqreader(8))
							decTO = CDec(Sqreader("Transfer Orders"))
							decGIT = CDec(Sqreader("GIT"))
							Sqreader.Close()
						End If
					End Using
					If isitem = True Then
						' Net incoming transfers are taken off purchase orders: PO 20 with TO 5
						' gives 15. Net outgoing transfers reduce the sales figure: SO 10 with TO
						' -3 gives 7. decTO itself is displayed unchanged.
						If decTO > 0 Then
							decPO = decPO - decTO
						End If
						If decTO < 0 Then
							decSO = decSO + decTO
						End If
						' A negative goods-in-transit total (net outbound) is shown as zero.
						If decGIT < 0 Then
							decGIT = 0
						End If

						' The placeholders are not in argument order: {5} is manufacture and {3}
						' is on hand, to match the argument list.
						lblWHInfo.Content = String.Format("Warehouse:  {0} - Available: {1:N2}  Sales Order: {2:N2}  Manufacture: {5:N2}  On Hand: {3:N2}  Purchase Order: {4:N2} Transfer Order: {6:N2} Goods In Transit: {7:N2}", strlocation, decAvail, decSO, decOH, decPO, decMfg, decTO, decGIT)
					Else
						lblWHInfo.Content = String.Empty

					End If

				Catch ex As Exception
					Dim frmX As New Form
					mSystemVariables.ErrorDialog.StartPosition = FormStartPosition.CenterScreen
					mSystemVariables.ErrorDialog.Show(ex, frmX, False)
				Finally
					Try
						If mSystemVariables.cn.State <> ConnectionState.Closed And Isclose = True Then mSystemVariables.cn.Close()
					Catch
					End Try
				End Try
			End If

		End If

	End Sub

	''' <summary>
	''' Cancel leaves the row untouched. On OK, the chosen code goes into strTaxCodes and tax is
	''' computed from the rate in tblTaxCodeExt. If tax is set up, clTaxLine may then override that
	''' result, and CalcSubtotal runs last.
	''' </summary>
	Private Sub TaxCode()
		Dim frm As New frmTaxCodePicker
		Dim IntNew As Integer = oTaxCodes.Count - 1
		For x As Integer = 0 To IntNew
			Dim strTaxCode As New clTaxCodeDefinition
			' Each code becomes a list item with its description as a sub-item. The item text is
			' what gets written back to the grid.
			frm.lvwTaxCode.Items.Add(oTaxCodes.Code(x).Code).SubItems.Add(oTaxCodes.Code(x).Description)
		Next
		If frm.ShowDialog = Windows.Forms.DialogResult.OK Then

			Dim CaptionCol As Integer
			CaptionCol = dgDocItems.CurrentColumn.VisibleIndex
			' SelectedItems(0) expects a selection. An exception here is outside the inner Try
			' blocks and reaches btnTaxCode_Click.
			dgDocItems.SetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strTaxCodes"), frm.lvwTaxCode.SelectedItems(0).Text)
			' The edit is committed so that the grid holds the new code before clTaxLine reads
			' strTaxCodes below.
			tableView1.CommitEditing()
			Try
				If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
				Dim SQtax As New SqlClient.SqlCommand("SELECT * FROM tblTaxCodeExt WHERE strTaxCode=@SQstrTaxCode", mSystemVariables.cn)
				SQtax.Parameters.AddWithValue("@SQstrTaxCode", frm.lvwTaxCode.SelectedItems(0).Text)
				Using Sqreader As SqlClient.SqlDataReader = SQtax.ExecuteReader

					While Sqreader.Read
						' Column 3 is used as a percentage rate: price 10 × qty 3 × 15 / 100 =
						' 4.5, rounded to 4 decimals. A non-empty strAmount replaces this with
						' amount × rate / 100, so 28.50 at 15 gives 4.275. If the code has several
						' rows, the last row read wins.
						dgDocItems.SetFocusedRowCellValue("strTaxs", Math.Round(CDec(dgDocItems.GetFocusedRowCellValue("strPrice")) * CDec(dgDocItems.GetFocusedRowCellValue("strQty")) * CDec(Sqreader(3)) / 100, 4))
						If CStr(dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strAmount"))).Length <> 0 Then
							dgDocItems.SetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strTaxs"), Math.Round((CDec(dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strAmount"))) * CDec(Sqreader(3))) / 100, 4))
						End If
					End While
					Sqreader.Close()
				End Using
			Catch ex As Exception
				' A line without an item has no price, quantity or amount yet, so its failed
				' lookup is not reported.
				If Not String.IsNullOrWhiteSpace(CStr(dgDocItems.GetFocusedRowCellValue("strNumbers"))) Then
					Dim frmX As New Form
					mSystemVariables.ErrorDialog.StartPosition = FormStartPosition.CenterScreen
					mSystemVariables.ErrorDialog.Show(ex, frmX, False)
				End If
			Finally
				' The connection is closed here whether or not it was open before TaxCode ran.
				If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
			End Try
			' When tax is set up, the clTaxLine held in strTaxObject recomputes from the line
			' amount and the code. Its total overwrites the rate-based tax unless LineNotValid is
			' set.
			If Not oTaxCodes.TaxNotSetup Then
				Try
					Dim taxline As clTaxLine = CType(dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strTaxObject")), clTaxLine)
					taxline.InputLineAmount = CDec(dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strAmount")))
					taxline.InputTaxCode = CStr(dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strTaxCodes")))
					If Not taxline.LineNotValid Then
						dgDocItems.SetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strTaxs"), taxline.ReturnTotalTax())
					End If
				Catch ex As Exception
					' The error is shown and CalcSubtotal still runs below. A line without an item
					' has no tax object, so that case is not reported.
					If Not String.IsNullOrWhiteSpace(CStr(dgDocItems.GetFocusedRowCellValue("strNumbers"))) Then
						Dim frmX As New Form
						mSystemVariables.ErrorDialog.StartPosition = FormStartPosition.CenterScreen
						mSystemVariables.ErrorDialog.Show(ex, frmX, False)
					End If
				Finally
				End Try
			End If
			' This runs whether or not the tax steps above succeeded, so the subtotal always
			' reflects whatever strTaxs now holds.
			CalcSubtotal()
		End If
	End Sub

	''' <summary>
	''' Any exception that escapes TaxCode is discarded here without a message.
	''' </summary>
	Private Sub btnTaxCode_Click(sender As Object, e As RoutedEventArgs)
		Try
			TaxCode()

		Catch ex As Exception

		Finally

		End Try
	End Sub

End Class
End Namespace
