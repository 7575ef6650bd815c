' Builds one new, unsaved sales document on this form from one or more existing orders or quotes
' whose IDs arrive as a comma-separated list. The first stage reads the first returned header and
' all open detail lines from the database and fills the sales grid row by row with prices, tax,
' cost basis, serial or lot data and dimension profiles. It then links BOM and bin records to grid
' rows and rebuilds each row's tax line. A second stage walks each non-quote source document
' through its pick tickets, comparing picked against ordered quantities, removing or resizing rows
' and assigning serials. It ends by giving the form a fresh document number and recalculating
' totals, with blnLoadingOrConverting and blnIsConvertingDoc lowered only on the error and cancel
' paths.
#Region "Imports"

Imports System.Drawing.Printing
Imports System.Xml.Serialization
Imports System.Windows.Forms.ListViewItem
Imports System.Math
Imports System.Reflection.MethodBase
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports C1.C1Excel
Imports C1.C1Pdf.PdfConstants
Imports C1.C1Report
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1List
Imports C1.Win.C1SpellChecker
Imports C1.Win.C1Command
Imports C1.Win.C1Chart
Imports C1.Win.C1SuperTooltip
Imports C1.Win.C1Ribbon
Imports C1.C1Report.BarCode
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.Compatibility
Imports System.IO
Imports System.Reflection.Assembly
Imports System.Net.Mail
Imports System.Text.RegularExpressions
Imports MimeKit
Imports OpenPop
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports DataDynamics.ActiveReports.Export.Pdf
Imports DataDynamics.ActiveReports.Export.Excel
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Keyboard
Imports DevExpress.XtraBars
Imports Microsoft.Office.Interop
Imports System.Threading
Imports Palladium.DAL
Imports Palladium.Controls
Imports NorreLio.Palladium.Common
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports Palladium.BusinessService
Imports NorreLio.Palladium.Common.Tax

Imports Palladium.ViewModels

Imports NorreLio.Palladium.Common.Settings
Imports DevExpress.Pdf
Imports System.IO.Packaging

#End Region

Namespace NorreLio.PalladiumEnterprise
    Partial Public Class frmSales
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' DocNumber may carry single quotes, and these are stripped wherever the list is split or
        ''' sent to SQL. myFormSalesDocPicker must be supplied: its grid is read when TransType
        ''' equals the form's TransactionType, and its blnMultipleSelection flag is read for every
        ''' detail row without a null check. When multiple selection is on, only lines ticked in the
        ''' picker are loaded.
        ''' </summary>
        Private Sub LoadMultipleSOSQsForConversion(ByVal DocNumber As String, Optional ByVal myFormSalesDocPicker As frmSalesDocPicker = Nothing, Optional ByVal TransType As SalesType = SalesType.Invoice)
            Dim blnIsForeignCurr As Boolean = False

            Dim arrExistingSOSQNumbers() As String

            Dim cm As SqlCommand

            Dim blnMultiTax As Boolean = False
            ' The source document's term and delivery method are held here. They are applied to
            ' their combos only near the end, after RetrieveCustomerSettings and
            ' PopulateCboDelMethods have run, so these later assignments replace whatever those
            ' calls selected.
            Dim strCurrInvTerm As Object = ""
            Dim strCurrDelMethod As Object = ""

            ' The full list, quotes included, becomes the form-wide current document reference.
            ' The pick-ticket stage later points it at one document at a time and restores the
            ' full list when it leaves the loop normally.
            strExistingSOSQNumber = DocNumber
            blnLoadingOrConverting = True
            blnIsConvertingDoc = True
            strREName = ""

            Try
                ' Each entry is keyed by its picker grid row and holds the source document ID,
                ' line number and quantity the user chose. Detail rows are later matched to
                ' entries by document ID and line number together.
                Dim oOrderDocSalesDocPickers As New Dictionary(Of Integer, OrderDocSalesDocPicker)

                If TransType = TransactionType Then
                    For iRow As Integer = 1 To myFormSalesDocPicker.flxSalesDoc.Rows.Count - 1
                        ' Picker columns used: 3 is the tick box, 1 the source document ID, 10 the
                        ' chosen quantity and 11 the source line number. Row 0 is the header row
                        ' and is skipped.
                        If CBool(myFormSalesDocPicker.flxSalesDoc(iRow, 3)) Then
                            Dim oOrderDocSalesDocPicker As New OrderDocSalesDocPicker
                            oOrderDocSalesDocPicker.LineNo = CInt(myFormSalesDocPicker.flxSalesDoc(iRow, 11))
                            oOrderDocSalesDocPicker.Qty = CDec(myFormSalesDocPicker.flxSalesDoc(iRow, 10))
                            oOrderDocSalesDocPicker.strOrdDocID = CStr(myFormSalesDocPicker.flxSalesDoc(iRow, 1))
                            oOrderDocSalesDocPickers.Add(iRow, oOrderDocSalesDocPicker)
                        End If
                    Next
                End If

                ' The shared connection stays open for the whole grid load. The Finally block
                ' below closes it, and each later stage reopens it as needed.
                If cn.State <> ConnectionState.Open Then cn.Open()

                ' Stays True through the grid load and the pick-ticket stage. It is set back to
                ' False just before the final FlxAfterEdit pass and CalcTotals, or in the Catch
                ' when loading fails.
                blnDontCalcTotals = True

                'First things first... we need to ensure we are dealing with a posted SQ
                blnPosted = True

                'Next we need to clear the sales grid to avoid duplicates
                flxSales.Rows.Count = 1
                ' Clearing both delivery combos here means the saved delivery method can be
                ' applied cleanly once PopulateCboDelMethods rebuilds the list at the end.
                cboDelLocations.SelectedIndex = -1
                cboDelMethods.SelectedIndex = -1

                'Now we can comfortably go ahead with a 'normal' SQ load
                Dim ds2 As New DataSet

                ' The document IDs go in as one comma-joined parameter split on the server by
                ' fnSplitStringAsTable, so quotes are removed first. The query has no ORDER BY, so
                ' which source document's header becomes row 0 below is whatever row the server
                ' returns first.
                cm = New SqlCommand("SELECT * FROM tblOrderDoc WHERE strOrdDocID IN (SELECT * FROM fnSplitStringAsTable(@SQDocNumbers, ','))", cn)
                cm.Parameters.AddWithValue("@SQDocNumbers", strExistingSOSQNumber.Replace("'", ""))

                'NEW STUFF HERE.
                Dim cmd As New SqlCommand("SELECT tblOrderDocDT.*, ISNULL(tblOrderDocDTPrj.strProjNumber,'') AS strProjNumber, tblInv.bitInvSerialType, " & _
                    "CASE WHEN tblInv.intType = 4 THEN tblInv.decStandardCost ELSE " & _
                    "CASE @SQGPCalcLPP WHEN 0 THEN tblInv.decLastPPUnit WHEN 1 THEN tblInv.decStandardCost WHEN 2 THEN " & _
                    "CASE @SQGPCalcInvLevel WHEN 0 THEN CASE WHEN tblInv.decLastPPUnit > ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END " & _
                    "FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblOrderDocDT.strLocation),0) " & _
                    "THEN tblInv.decLastPPUnit " & _
                    "ELSE CASE WHEN tblInv.decLastPPUnit < ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END " & _
                    "FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblOrderDocDT.strLocation),0) " & _
                    "THEN ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber " & _
                    "AND EXT.strLocName = tblOrderDocDT.strLocation),0) ELSE CASE WHEN ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT " & _
                    "WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblOrderDocDT.strLocation),0) = 0 THEN tblInv.decLastPPUnit ELSE ISNULL((SELECT CASE EXT.decOnHand " & _
                    "WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber " & _
                    "AND EXT.strLocName = tblOrderDocDT.strLocation),0) END END END " & _
                    "WHEN 1 THEN CASE WHEN tblInv.decLastPPUnit > ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) THEN tblInv.decLastPPUnit ELSE " & _
                    "CASE WHEN tblInv.decLastPPUnit < ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) THEN ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 " & _
                    "ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) ELSE CASE WHEN CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END = 0 THEN " & _
                    "tblInv.decLastPPUnit ELSE ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) END END END " & _
                    "ELSE tblInv.decLastPPUnit END " & _
                    "WHEN 3 THEN " & _
                    "CASE @SQGPCalcInvLevel WHEN 0 THEN " & _
                    "CASE WHEN ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblOrderDocDT.strLocation),0) = 0 THEN " & _
                    "tblInv.decLastPPUnit " & _
                    "ELSE " & _
                    "ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblOrderDocDT.strLocation),0) " & _
                    "END " & _
                    "WHEN 1 THEN " & _
                    "CASE WHEN CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END = 0 THEN " & _
                    "tblInv.decLastPPUnit " & _
                    "ELSE " & _
                    "ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) " & _
                    "END " & _
                    "ELSE " & _
                    "tblInv.decLastPPUnit " & _
                    "END " & _
                    "ELSE " & _
                    "tblInv.decLastPPUnit END END AS decGPCalc, " & _
                    "ISNULL(tblInv.strUnitOfMeasure,'') AS strUnitOfMeasure, tblInv.strDimProCode, ISNULL(tblInvSerialTypes.bitDimensionExist,0) AS bitDimensionExist, " & _
                    "tblInv.bitAutoBuild, tblInv.bitAutoBuildSameLoc, " & _
                    "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE " & _
                    "ISNULL((SELECT SUM(INV.decLastPPUnit ) FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber WHERE BOM.strPartNumber = tblInv.strPartNumber),0) END AS decAutoBuildLRC, " & _
                    "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE " & _
                    "ISNULL((SELECT SUM(INV.decStandardCost) FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber WHERE BOM.strPartNumber = tblInv.strPartNumber),0) END AS decAutoBuildSC, " & _
                    "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE " & _
                    "ISNULL((SELECT ISNULL(SUM(CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END),0) FROM tblInvBOM BOM " & _
                    "INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber " & _
                    "INNER JOIN tblInvExt EXT ON INV.strPartNumber = EXT.strPartNumber WHERE BOM.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) END AS bitAutoBuildMALocDef, " & _
                    "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE " & _
                    "ISNULL((SELECT ISNULL(SUM(CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END),0) FROM tblInvBOM BOM " & _
                    "INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber " & _
                    "INNER JOIN tblInvExt EXT ON INV.strPartNumber = EXT.strPartNumber AND BOM.strLocName = EXT.strLocName WHERE BOM.strPartNumber = tblInv.strPartNumber),0) END AS decAutoBuildMALocation, " & _
                    "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE " & _
                    "ISNULL((SELECT ISNULL(SUM(CASE INV.decSumOnHand WHEN 0 THEN 0 ELSE INV.decSumValue / INV.decSumOnHand END),0) FROM tblInvBOM BOM " & _
                    "INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber WHERE BOM.strPartNumber = tblInv.strPartNumber),0) END AS bitAutoBuildMAMain " & _
                    "FROM tblOrderDocDT INNER JOIN tblInv ON tblOrderDocDT.strPartNumber = tblInv.strPartNumber " & _
                    "LEFT JOIN tblOrderDocDTPrj ON tblOrderDocDT.strOrdDocID = tblOrderDocDTPrj.strOrdDocID AND tblOrderDocDT.intLineNo = tblOrderDocDTPrj.intLineNo " & _
                    "LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " & _
                    "WHERE tblOrderDocDT.strOrdDocID IN (SELECT * FROM fnSplitStringAsTable(@SQDocNumbers, ',')) AND tblOrderDocDT.decStockQtyRemain <> 0 AND tblOrderDocDT.bitDiscountTax = 0 " & _
                    "ORDER BY tblOrderDocDT.strOrdDocID, tblOrderDocDT.intLineNo", cn)
                ' decGPCalc is the cost basis used for margins. Type 4 items always use standard
                ' cost. Otherwise @SQGPCalcLPP picks the basis: 0 gives last purchase price and 1
                ' gives standard cost. With 2, the result is the higher of last purchase price and
                ' the average value per unit, where the average comes from the line's location
                ' (@SQGPCalcInvLevel 0) or from the item totals (1); for example, LPP 10 and
                ' average 12 give 12. With 3, the average is used unless it is 0, in which case
                ' LPP is used. Any other value gives LPP.
                cmd.Parameters.AddWithValue("@SQGPCalcInvLevel", GPCalcInvLevel)
                ' An average is value divided by on-hand quantity. It becomes 0 when on-hand is 0
                ' or the location row is missing, and that 0 is why every branch falls back to
                ' last purchase price.
                cmd.Parameters.AddWithValue("@SQGPCalcLPP", GPCalcLPP)
                ' For auto-build items, five extra columns sum component unit values over
                ' tblInvBOM: last purchase prices, standard costs, averages at this default
                ' location (bitAutoBuildMALocDef), averages at each BOM row's own location
                ' (decAutoBuildMALocation), and item-level averages (bitAutoBuildMAMain).
                ' Non-auto-build items get 0 in all five.
                cmd.Parameters.AddWithValue("@SQLocName", strDefaultInvLocation)
                ' The detail query keeps only lines with remaining stock quantity and excludes
                ' discount-tax lines. Rows are ordered by document ID then line number, and that
                ' order decides which delivery-cost line survives and the new line numbering.
                cmd.Parameters.AddWithValue("@SQDocNumbers", strExistingSOSQNumber.Replace("'", ""))

                Dim da As New SqlDataAdapter
                da.SelectCommand = cm
                ' Header rows go into the "Header" table and lines into "Detail" of the same
                ' DataSet. If no header is found, Rows(0) below throws and the whole load ends in
                ' the Catch.
                da.Fill(ds2, "Header")
                Dim da4 As New SqlDataAdapter
                da4.SelectCommand = cmd
                da4.Fill(ds2, "Detail")

                'Exchange Rate
                Dim dr As DataRow = ds2.Tables("Header").Rows(0)

                'Attached documents
                arrExistingSOSQNumbers = strExistingSOSQNumber.Replace("'", "").Split(","c)
                ' Attachments from every source document are re-saved under strTempGuid, with
                ' their ID cleared before each save, so the new document being built starts with
                ' the source documents' files.
                Dim oDAL As New Global.Palladium.DAL.DAL(PL_CurrentConnectionString)
                For intDoc As Integer = 0 To arrExistingSOSQNumbers.Count - 1
                    Dim oDocSearch As New Global.Palladium.DAL.Document
                    oDocSearch.strDocumentNumber = arrExistingSOSQNumbers(intDoc)
                    Dim lstDocuments As List(Of Global.Palladium.DAL.Document) = oDAL.Documents_Search(oDocSearch)
                    For Each oDocument As Global.Palladium.DAL.Document In lstDocuments
                        oDocument.strDocumentNumber = strTempGuid
                        oDocument.lngDocumentID = Nothing
                        oDAL.Documents_Save(oDocument)
                    Next
                Next

                ' Every money value from the header and detail rows is chosen by this flag: the
                ' F-suffixed columns hold foreign-currency amounts and the plain columns hold
                ' local amounts.
                blnIsForeignCurr = CBool(dr("bitIsForeign"))

                'load customer
                txtCustNumber.Text = dr("strCustName")
                txtCustomerInfo.Text = dr("strSoldTo")

                'get values of overalls
                txtShipTo.Text = dr("strShipTo")
                txtReference.Text = dr("strReference")

                If Not blnIsForeignCurr Then
                    nudSubTotal.Value = dr("decSubTotal")
                    nudVAT.Value = dr("decVAT")
                    nudTotal.Value = dr("decTotal")
                Else
                    nudSubTotal.Value = dr("decSubTotalF")
                    nudVAT.Value = dr("decVATF")
                    nudTotal.Value = dr("decTotalF")
                End If

                txtNotes.Text = dr("strNotes")

                'Set the sales person from the table if it is not null
                If Not IsDBNull(dr("strSalesName")) Then
                    ' FindString matches by prefix, unlike the exact matches used for the
                    ' user-defined fields. An unmatched name gives -1, which leaves no salesperson
                    ' selected.
                    cboSalesPerson.SelectedIndex = cboSalesPerson.FindString(CStr(dr("strSalesName")))
                Else
                    cboSalesPerson.SelectedIndex = -1
                End If

                txtAddInfo.Text = dr("strAddInfo")

                ' The exchange rate is copied from the header here. For foreign documents,
                ' LoadExchangeRate runs again after customer settings are loaded.
                nudExchange.Value = dr("decExchange")

                strCurrInvTerm = CStr(dr("strTerm"))

                If Not IsDBNull(dr("intDept")) Then
                    For i As Integer = 1 To cboDepartment.Items.Count - 1
                        ' Department items start with a numeric code and a space. Item 0 is
                        ' skipped, and the loop does not stop at a match, so the last matching
                        ' item wins. If the code is not numeric, the conversion throws.
                        If CInt(Microsoft.VisualBasic.Split(CStr(cboDepartment.Items(i)), " ")(0)) = CInt(dr("intDept")) Then
                            cboDepartment.SelectedIndex = i
                        End If
                    Next i
                Else
                    cboDepartment.SelectedIndex = 0
                End If

                'Load the user defined fields
                cboField1.SelectedIndex = cboField1.FindStringExact(CStr(dr("strField1")))
                ' These lookups and the cboField1 lookup above use FindStringExact, so a stored
                ' value not present in a combo's list leaves that combo with no selection (-1)
                ' instead of failing.
                cboField2.SelectedIndex = cboField2.FindStringExact(CStr(dr("strField2")))
                cboField3.SelectedIndex = cboField3.FindStringExact(CStr(dr("strField3")))
                cboField4.SelectedIndex = cboField4.FindStringExact(CStr(dr("strField4")))
                cboField5.SelectedIndex = cboField5.FindStringExact(CStr(dr("strField5")))
                cboField6.SelectedIndex = cboField6.FindStringExact(CStr(dr("strField6")))
                cboField7.SelectedIndex = cboField7.FindStringExact(CStr(dr("strField7")))
                cboField8.SelectedIndex = cboField8.FindStringExact(CStr(dr("strField8")))
                cboField9.SelectedIndex = cboField9.FindStringExact(CStr(dr("strField9")))
                cboField10.SelectedIndex = cboField10.FindStringExact(CStr(dr("strField10")))
                cboField11.SelectedIndex = cboField11.FindStringExact(CStr(dr("strField11")))
                cboField12.SelectedIndex = cboField12.FindStringExact(CStr(dr("strField12")))
                ' CDate on these two date fields throws if the header holds DBNull, and that
                ' failure sends the load to the Catch.
                dtpField13.Value = CDate(dr("dteField13"))
                dtpField14.Value = CDate(dr("dteField14"))

                'Overall Discount Percent
                If CDec(dr("decDiscPerc")) > 0 Then
                    ' The flag is True only while the percentage control is set, so code that
                    ' reacts to that control can tell the value comes from this load. A zero
                    ' percentage is not written to the control at all.
                    blnIsDiscountSetOnCust = True
                    nudDiscountPerc.Value = CDec(dr("decDiscPerc"))
                    blnIsDiscountSetOnCust = False
                End If

                ' The overall discount percentage is copied to the form field even when it is 0,
                ' unlike the control above.
                decOverallDisc = CDec(dr("decDiscPerc"))

                'Overall Discount Amount
                If Not blnIsForeignCurr Then
                    nudDiscount.Value = CDec(dr("decDiscAmt"))
                Else
                    nudDiscount.Value = CDec(dr("decDiscAmtF"))
                End If

                'Load Quote Document Number to the global variable
                If Not IsDBNull(dr("strOrdFQDocID")) Then
                    strSalesFQDocNumber = CStr(dr("strOrdFQDocID"))
                End If

                'Load Order Document Status Type Code
                If Not IsDBNull(dr("strStatusTypeCode")) Then
                    ' Selection is by value here, so the combo is expected to be bound with status
                    ' type codes as its values.
                    cboStatusType.SelectedValue = CStr(dr("strStatusTypeCode"))
                Else
                    cboStatusType.SelectedIndex = -1
                End If

                chkBookmark.Checked = CBool(dr("bitBookmark"))

                'Set the delivery method from the table if it is not null
                If Not IsDBNull(dr("strDelMethodCode")) Then
                    strCurrDelMethod = CStr(dr("strDelMethodCode"))
                End If

                If Not blnIsForeignCurr Then
                    nudDeliveryCost.Value = CDec(dr("decDeliveryCost"))
                Else
                    nudDeliveryCost.Value = CDec(dr("decDeliveryCostF"))
                End If

                ' Dimension profiles from any previous load are dropped. Each loaded line that has
                ' dimensions adds one profile below, tied to the line by a new GUID.
                DimensionsList.Clear()

                'Flxsales
                flxSales.Redraw = False

                ' intLineNo counts only rows actually added, giving the new document's line
                ' numbers 1, 2, 3 and so on. blnForDel records that a delivery-cost line has
                ' already been taken.
                Dim intLineNo As Integer = 0
                Dim blnForDel As Boolean = False

                'Begin Revision Date 6 Feb 2018
                Dim blnExistInOrderDocDimensionProfile As Boolean = False
                'End Revision Date 6 Feb 2018
                For Each pkrow As DataRow In ds2.Tables("Detail").Rows

                    ' Despite its name, the flag only means this detail line is among the rows
                    ' ticked in the picker. It is reset for every line.
                    blnExistInOrderDocDimensionProfile = False

                    If oOrderDocSalesDocPickers.Values.Count > 0 Then
                        ' SingleOrDefault returns Nothing when the line was not ticked, and throws
                        ' if two picker rows carry the same document and line number.
                        Dim strDocLineUniq = oOrderDocSalesDocPickers.Values.Where(
                            Function(s) s.strOrdDocID = CStr(pkrow("strOrdDocID")) _
                            AndAlso s.LineNo = CInt(pkrow("intLineNo"))).Select(Function(s) s.strOrdDocID).SingleOrDefault

                        If Not strDocLineUniq Is Nothing Then
                            blnExistInOrderDocDimensionProfile = True
                        End If
                    End If

                    ' A line is loaded when the picker is in single-selection mode, or when it is
                    ' in multiple-selection mode and the line was ticked. Only the first
                    ' delivery-cost line is kept: with two orders that each carry a delivery
                    ' charge, only the charge from the earlier document ID is added.
                    If (Not myFormSalesDocPicker.blnMultipleSelection Or (myFormSalesDocPicker.blnMultipleSelection And blnExistInOrderDocDimensionProfile)) _
                    AndAlso (Not CBool(pkrow("bitDelCost")) Or CBool(pkrow("bitDelCost")) And Not blnForDel) Then
                        Dim dr1 As C1.Win.C1FlexGrid.Row
                        dr1 = flxSales.Rows.Add
                        intLineNo = intLineNo + 1
                        ' Column 0 keeps the source line number, which the pick-ticket stage
                        ' matches against. Column 82 holds the new sequential number, and column
                        ' 85 keeps a copy of the original location.
                        dr1(0) = CInt(pkrow("intLineNo"))
                        dr1(82) = intLineNo
                        dr1(1) = CStr(pkrow("strPartNumber"))
                        dr1(3) = CStr(pkrow("strLocation"))
                        dr1(85) = CStr(pkrow("strLocation"))
                        dr1(2) = CStr(pkrow("strPartDesc"))

                        If oOrderDocSalesDocPickers.Values.Count > 0 Then
                            ' Columns 4 and 83 both hold the quantity taken from the picker. In
                            ' single-selection mode, a line that was not ticked still loads, but
                            ' SingleOrDefault yields 0, so its quantity is 0.
                            dr1(4) = oOrderDocSalesDocPickers.Values.Where(
                                Function(s) s.strOrdDocID = CStr(pkrow("strOrdDocID")) _
                                AndAlso s.LineNo = CInt(pkrow("intLineNo"))).Select(Function(s) s.Qty).SingleOrDefault

                            dr1(83) = oOrderDocSalesDocPickers.Values.Where(
                                Function(s) s.strOrdDocID = CStr(pkrow("strOrdDocID")) _
                                AndAlso s.LineNo = CInt(pkrow("intLineNo"))).Select(Function(s) s.Qty).SingleOrDefault

                        Else
                            ' With no picker entries, the full remaining quantity of the source
                            ' line is used for both columns.
                            dr1(4) = CDec(pkrow("decQtyRemaining"))
                            dr1(83) = CDec(pkrow("decQtyRemaining"))
                        End If

                        dr1(7) = CStr(pkrow("strUnit"))
                        ' Columns 39 and 47 both start as the remaining stock quantity, and column
                        ' 41 holds the full stock quantity of the source line.
                        dr1(39) = CDec(pkrow("decStockQtyRemain"))
                        dr1(41) = CDec(pkrow("decStockQty"))
                        dr1(47) = CDec(pkrow("decStockQtyRemain"))
                        dr1(40) = CStr(pkrow("strStockUnit"))
                        dr1(15) = CInt(pkrow("intType"))
                        If Not IsDBNull(pkrow("strSalesName")) Then
                            dr1(52) = CStr(pkrow("strSalesName"))
                        End If
                        If Not blnIsForeignCurr Then
                            dr1(8) = CDec(pkrow("decPriceEaInc"))
                        Else
                            dr1(8) = CDec(pkrow("decEaIncTaxF"))
                        End If
                        If Not IsDBNull(pkrow("strTaxCode")) Then
                            dr1(11) = CStr(pkrow("strTaxCode"))
                        Else
                            dr1(11) = ""
                        End If
                        If Not blnIsForeignCurr Then
                            dr1(12) = CDec(pkrow("decLineTaxAmt"))
                            dr1(13) = CDec(pkrow("decLineTotInc"))
                        Else
                            dr1(12) = CDec(pkrow("decLineTaxAmtF"))
                            dr1(13) = CDec(pkrow("decTotIncTaxF"))
                        End If

                        ' Once one line's stored tax object fails with this specific message,
                        ' blnMultiTax is set, no further lines are deserialized, and every row's
                        ' tax object is recalculated at the end. A SerializationException is
                        ' ignored and leaves column 14 empty; for rows where tax is set up, that
                        ' column is rebuilt later anyway.
                        If Not blnMultiTax Then
                            If Not IsDBNull(pkrow("imgTaxObj")) Then
                                Try
                                    'NOT SURE IF THIS WORK
                                    dr1(14) = modTxFunctions.TaxObjectDeserialize(pkrow("imgTaxObj"))
                                Catch sx As System.Runtime.Serialization.SerializationException

                                Catch y As Exception

                                    ' '' Brings in multitax from previous Palladium version

                                    Dim tmpstr As String = "Object of type 'System.Int32' cannot be converted to type 'System.String'."

                                    ' The match is on the exact exception message text, so any
                                    ' other failure is also ignored without setting the flag.
                                    If y.Message.Equals(tmpstr) Then

                                        blnMultiTax = True

                                    End If

                                End Try
                            End If
                        End If

                        dr1(18) = CStr(pkrow("strInvField1"))
                        dr1(19) = CStr(pkrow("strInvField2"))
                        dr1(20) = CStr(pkrow("strInvField3"))
                        dr1(21) = CStr(pkrow("strInvField4"))
                        dr1(22) = CStr(pkrow("strInvField5"))
                        dr1(23) = CStr(pkrow("strInvField6"))

                        dr1(24) = CStr(pkrow("strLineField1"))
                        dr1(25) = CStr(pkrow("strLineField2"))
                        dr1(26) = CStr(pkrow("strLineField3"))
                        dr1(27) = CStr(pkrow("strLineField4"))
                        dr1(28) = CStr(pkrow("strLineField5"))
                        dr1(29) = CStr(pkrow("strLineField6"))
                        dr1(30) = CStr(pkrow("strLineField7"))
                        dr1(31) = CStr(pkrow("strLineField8"))
                        dr1(32) = CStr(pkrow("strLineField9"))
                        dr1(33) = CStr(pkrow("strLineField10"))
                        dr1(34) = CStr(pkrow("strLineField11"))
                        dr1(35) = CStr(pkrow("strLineField12"))

                        'Line discount percent
                        dr1(9) = CDec(pkrow("decLineDiscPerc"))

                        'line discount amount
                        If Not blnIsForeignCurr Then
                            dr1(36) = CDec(pkrow("decLineDiscAmt"))
                        Else
                            dr1(36) = CDec(pkrow("decLineDiscAmtF"))
                        End If

                        dr1(37) = False

                        'Show the dr1(38) = CStr(pkrow("strProjNumber")).  This is the flxSales column for the project number that must be displayed.
                        dr1(38) = CStr(pkrow("strProjNumber"))
                        dr1(89) = CBool(pkrow("bitAutoBuild"))

                        'SERIAL TEST
                        If CBool(pkrow("bitInvSerialType")) Then
                            dr1(43) = CBool(pkrow("bitInvSerialType"))
                        Else
                            dr1(43) = False
                        End If

                        'Set consignment price on flex when does not have permission.
                        'dr1(44) = Allow Build
                        'dr1(45) = Allow Consignment
                        'dr1(46) = Old consignment price
                        If CInt(dr1(15)) = PL_InvItemType.Build Then 'when build only
                            dr1(48) = CDec(pkrow("decBuyoutCost"))
                        ElseIf CInt(dr1(15)) = PL_InvItemType.ConsignmentItem Then 'when consignment only
                            dr1(48) = CDec(pkrow("decStandardCost"))
                        Else
                            ' Column 48 holds the cost used for margins. Build items use the
                            ' buyout cost, consignment items use standard cost, and other items
                            ' use decGPCalc from the query unless they are auto-build, in which
                            ' case the BOM sums chosen below apply.
                            Dim dec As Decimal = 0D

                            'GP Margin'
                            If CBool(pkrow("bitAutoBuild")) = False Then
                                dec = CDec(pkrow("decGPCalc"))

                            Else 'If the item is autobuild
                                If CInt(dr1(15)) = PL_InvItemType.LabourItem Then 'the item will not have MA for autobuild labour, uses SC
                                    dec = CDec(pkrow("decAutoBuildSC"))

                                Else 'Utilize the system level config for GM calculation for all other autobuild item products
                                    ' This block repeats the query's decGPCalc rules in code,
                                    ' using the BOM-summed columns instead. Any setting not listed
                                    ' falls back to the summed last purchase prices.
                                    Select Case GPCalcLPP
                                        Case PL_GPCalcLPP.LastReceiptCost
                                            dec = CDec(pkrow("decAutoBuildLRC"))
                                        Case PL_GPCalcLPP.StandardCost
                                            dec = CDec(pkrow("decAutoBuildSC"))
                                        ' Moving average takes the higher of the summed last
                                        ' purchase prices and the chosen average, falling back to
                                        ' last purchase price when both are equal and the average
                                        ' is 0. For example, LRC 8 and average 11 give 11.
                                        Case PL_GPCalcLPP.MovingAverage
                                            Select Case GPCalcInvLevel
                                                Case PL_GPCalcInvLevel.ByLocation
                                                    ' When the item is not built at the same location,
                                                    ' averages are taken at the default inventory
                                                    ' location passed as @SQLocName. Otherwise the
                                                    ' averages at each BOM row's own location are used.
                                                    If Not CBool(pkrow("bitAutoBuildSameLoc")) Then 'Log Bug 3808
                                                        If CDec(pkrow("decAutoBuildLRC")) > CDec(pkrow("bitAutoBuildMALocDef")) Then
                                                            dec = CDec(pkrow("decAutoBuildLRC"))
                                                        ElseIf CDec(pkrow("decAutoBuildLRC")) < CDec(pkrow("bitAutoBuildMALocDef")) Then
                                                            dec = CDec(pkrow("bitAutoBuildMALocDef"))
                                                        Else
                                                            If CDec(pkrow("bitAutoBuildMALocDef")) = 0D Then
                                                                dec = CDec(pkrow("decAutoBuildLRC"))
                                                            Else
                                                                dec = CDec(pkrow("bitAutoBuildMALocDef"))
                                                            End If
                                                        End If
                                                    Else 'bitAutoBuildSameLoc
                                                        If CDec(pkrow("decAutoBuildLRC")) > CDec(pkrow("decAutoBuildMALocation")) Then
                                                            dec = CDec(pkrow("decAutoBuildLRC"))
                                                        ElseIf CDec(pkrow("decAutoBuildLRC")) < CDec(pkrow("decAutoBuildMALocation")) Then
                                                            dec = CDec(pkrow("decAutoBuildMALocation"))
                                                        Else
                                                            If CDec(pkrow("decAutoBuildMALocation")) = 0D Then
                                                                dec = CDec(pkrow("decAutoBuildLRC"))
                                                            Else
                                                                dec = CDec(pkrow("decAutoBuildMALocation"))
                                                            End If
                                                        End If
                                                    End If
                                                Case PL_GPCalcInvLevel.ByMain
                                                    If CDec(pkrow("decAutoBuildLRC")) > CDec(pkrow("bitAutoBuildMAMain")) Then
                                                        dec = CDec(pkrow("decAutoBuildLRC"))
                                                    ElseIf CDec(pkrow("decAutoBuildLRC")) < CDec(pkrow("bitAutoBuildMAMain")) Then
                                                        dec = CDec(pkrow("bitAutoBuildMAMain"))
                                                    Else
                                                        If CDec(pkrow("bitAutoBuildMAMain")) = 0D Then
                                                            dec = CDec(pkrow("decAutoBuildLRC"))
                                                        Else
                                                            dec = CDec(pkrow("bitAutoBuildMAMain"))
                                                        End If
                                                    End If
                                                Case Else 'Used for remainder of MA based senarios
                                                    dec = CDec(pkrow("decAutoBuildLRC"))
                                            End Select
                                        ' Weighted average uses the chosen average alone and falls
                                        ' back to the summed last purchase prices only when that
                                        ' average is 0. For example, average 0 and LRC 8 give 8.
                                        Case PL_GPCalcLPP.WeightedAverage
                                            Select Case GPCalcInvLevel
                                                Case PL_GPCalcInvLevel.ByLocation
                                                    If Not CBool(pkrow("bitAutoBuildSameLoc")) Then 'Log Bug 3808
                                                        If CDec(pkrow("bitAutoBuildMALocDef")) = 0D Then
                                                            dec = CDec(pkrow("decAutoBuildLRC"))
                                                        Else
                                                            dec = CDec(pkrow("bitAutoBuildMALocDef"))
                                                        End If
                                                    Else 'bitAutoBuildSameLoc
                                                        If CDec(pkrow("decAutoBuildMALocation")) = 0D Then
                                                            dec = CDec(pkrow("decAutoBuildLRC"))
                                                        Else
                                                            dec = CDec(pkrow("decAutoBuildMALocation"))
                                                        End If
                                                    End If
                                                Case PL_GPCalcInvLevel.ByMain
                                                    If CDec(pkrow("bitAutoBuildMAMain")) = 0D Then
                                                        dec = CDec(pkrow("decAutoBuildLRC"))
                                                    Else
                                                        dec = CDec(pkrow("bitAutoBuildMAMain"))
                                                    End If
                                                Case Else 'Used for remainder of MA based senarios
                                                    dec = CDec(pkrow("decAutoBuildLRC"))
                                            End Select
                                        Case Else
                                            dec = CDec(pkrow("decAutoBuildLRC"))
                                    End Select
                                End If
                            End If

                            dr1(48) = dec
                        End If

                        'Line Dim Code
                        dr1(55) = CStr(pkrow("strDimProCode"))

                        'Load Long Description
                        dr1(62) = CStr(pkrow("strPartExtendedDesc"))

                        'Cater For When Quick Done SO From Quote
                        If CStr(pkrow("strOrdDocID")).Contains("SO") Or CStr(pkrow("strOrdDocID")).Contains("LB") Or CStr(pkrow("strOrdDocID")).Contains("CR") Then
                            ' Documents whose ID contains "SO", "LB" or "CR" are flagged in column
                            ' 64 and keep their ID in column 66; all others are flagged in column
                            ' 65 with the ID in column 67. Column 66 is what the BOM linking and
                            ' the pick-ticket stage later match on.
                            dr1(64) = True
                            dr1(65) = False
                            dr1(66) = CStr(pkrow("strOrdDocID"))
                            dr1(67) = ""
                        Else
                            dr1(64) = False
                            dr1(65) = True
                            dr1(66) = ""
                            dr1(67) = CStr(pkrow("strOrdDocID"))
                        End If

                        'Cater for Advance Payments
                        dr1(91) = False
                        dr1(92) = ""
                        dr1(93) = 0
                        dr1(94) = 0

                        'Margin 08 AUG 2018
                        dr1(10) = GetLineMarginPercentage(intLineNo, CStr(pkrow("strOrdDocID")), 0)

                        'See Weight Details
                        dr1(70) = CDec(pkrow("decItemWeight"))
                        ' Weight, volumetric weight and unit of measure come straight from the
                        ' detail query. Columns 74 and 75 always start False for converted lines.
                        dr1(71) = CDec(pkrow("decVolumetricWeight"))
                        dr1(72) = CStr(pkrow("strUnitOfMeasure"))
                        dr1(73) = CBool(pkrow("bitContainerItem"))
                        dr1(74) = False
                        dr1(75) = False
                        dr1(76) = CBool(pkrow("bitDelCost"))
                        '78, 79, 80 are Dim and Serial col
                        dr1(78) = CBool(pkrow("bitDimensionExist"))
                        ' The source line's transaction field GUID is kept when present, so values
                        ' tied to it follow the line; otherwise the row gets a new GUID.
                        If Not IsDBNull(pkrow("uidTransactionFieldID")) Then
                            dr1(79) = Guid.Parse(pkrow("uidTransactionFieldID").ToString)
                        Else
                            dr1(79) = Guid.NewGuid
                        End If

                        If Not IsDBNull(pkrow("uidContainerItem")) Then
                            dr1(80) = pkrow("uidContainerItem")
                        End If

                        ' Setting the flag after the row is added means only later delivery-cost
                        ' lines are refused by the condition above.
                        If CBool(pkrow("bitDelCost")) And Not blnForDel Then
                            blnForDel = True
                        End If

                        ''''''''''SERIAL BIT HERE'''''''''''''''''''
                        If CBool(dr1(43)) = True Then
                            ' Serial or lot records are loaded for serial-tracked lines using the
                            ' source document ID and the original line number. In the reader,
                            ' index 8 is the serial/lot type, 9 is the status character followed
                            ' by the document ID that last touched the serial, and 10 and 11 are
                            ' the dimension flag and value.
                            Dim intSerialLineNo As Integer = CInt(pkrow("intLineNo"))
                            Dim cmSerial As New SqlCommand("SELECT tblOrderDocDTSerial.*, " & _
                                "CASE WHEN tblOrderDocDTSerial.intSerialLotType = 0 THEN " & _
                                "ISNULL(CAST(tblInvSerialExt.intStatus AS CHAR(1)) + tblInvSerialExt.strDocID,'') " & _
                                "ELSE '' END, " & _
                                "CASE WHEN tblOrderDocDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.bitDimensionExist,0) ELSE 0 END, " & _
                                "CASE WHEN tblOrderDocDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.strDimension,'') ELSE '' END " & _
                                "FROM tblOrderDocDT INNER JOIN tblOrderDocDTSerial ON tblOrderDocDT.strOrdDocID = tblOrderDocDTSerial.strOrdDocID " & _
                                "AND tblOrderDocDT.intLineNo = tblOrderDocDTSerial.intLineNo " & _
                                "LEFT JOIN tblInvSerialExt ON tblOrderDocDT.strPartNumber = tblInvSerialExt.strPartNumber " & _
                                "AND tblOrderDocDTSerial.strSerialNumber = tblInvSerialExt.strSerialNumber " & _
                                "WHERE tblOrderDocDT.strOrdDocID = @SQDocNumber AND tblOrderDocDT.intLineNo = @SQLineNo ORDER BY lngID", cn)
                            cmSerial.Parameters.AddWithValue("@SQDocNumber", CStr(pkrow("strOrdDocID")))
                            cmSerial.Parameters.AddWithValue("@SQLineNo", intSerialLineNo)

                            ' oSerialNumbers is a form field that gets a fresh collection for
                            ' every serial line. That collection is stored in the row's UserData
                            ' below, so rows never share one.
                            oSerialNumbers = New clSerialNumbers

                            Using oRDR2 As DataTableReader = JSqlCommand.ExecuteReader(cmSerial)
                                Dim strAmt, strDoc As String
                                While oRDR2.Read
                                    Dim oSerial As New clSerialNumber
                                    ' For a serial with a status string, the first character is
                                    ' the status, and the text after it is the document ID. For
                                    ' example, "1SO0042" gives status 1, document "SO0042" and
                                    ' LastDoc "SO". LastDoc is set unless the serial is allocated
                                    ' to this same line's document. A status string shorter than
                                    ' three characters throws in Substring and ends the load.
                                    If CInt(oRDR2(8)) = 0 And CStr(oRDR2(9)).Length > 0 Then
                                        strAmt = (CStr(oRDR2(9)).Substring(0, 3))
                                        strDoc = (CStr(oRDR2(9)).Substring(1))
                                        Dim intStatus As Integer = CInt(strAmt.Substring(0, 1))
                                        If strAmt.Length > 0 Then
                                            Dim intAlloc As Integer = PL_SerialNumberStatus.Allocated
                                            If intStatus <> intAlloc Or (StrComp(strDoc, CStr(pkrow(0)), vbTextCompare) <> 0) Then
                                                oSerial.LastDoc = CStr(strAmt.Substring(1, 2))
                                            End If
                                        End If
                                        oSerial.LastStatus = intStatus
                                    End If
                                    oSerial.LineNumber = intSerialLineNo
                                    oSerial.SerialNumber = CStr(oRDR2(2))
                                    oSerial.Quantity = CDec(oRDR2(3))
                                    oSerial.Unit = CStr(oRDR2(4))
                                    oSerial.ExpiryDateExists = CBool(oRDR2(6))
                                    If CBool(oRDR2(6)) Then
                                        oSerial.ExpiryDate = CDate(oRDR2(7))
                                    End If
                                    oSerial.SerialLotType = CInt(oRDR2(8))
                                    oSerial.DimensionExists = CBool(oRDR2(10))
                                    oSerial.Dimension = CStr(oRDR2(11))
                                    oSerialNumbers.Add(oSerial)
                                End While
                                oRDR2.Close()
                            End Using
                            ' A row with serial records becomes "Assigned" and carries them in
                            ' UserData. A serial-tracked row with none becomes "Unassigned".
                            If oSerialNumbers.Count > 0 Then
                                dr1.UserData = oSerialNumbers
                                dr1(42) = "Assigned" 'Assigned
                            ElseIf CBool(dr1(43)) = True Then
                                dr1(42) = "Unassigned" 'unassigned
                            End If
                        End If
                        ''''''''''SERIAL BIT HERE ENDS'''''''''''''''''''

                        ''''''''DIM PROFILE BIT HERE'''''''''''''''''''
                        Dim cmDim As New SqlCommand("SELECT intDimLineNo, intDimColNo, decValue, strDimColHeading, bitVisible, bitAllowEditing " & _
                            "FROM tblInvoiceDocDimensions " & _
                            "WHERE strInvDocID = @SQstrInvDocID AND intDocLineNo = @SQintDocLineNo", cn)
                        ' Dimension values are looked up in tblInvoiceDocDimensions using the
                        ' order document ID and the original line number.
                        cmDim.Parameters.AddWithValue("@SQstrInvDocID", CStr(pkrow("strOrdDocID")))
                        cmDim.Parameters.AddWithValue("@SQintDocLineNo", CInt(pkrow("intLineNo")))

                        Using rdr2 As SqlDataReader = cmDim.ExecuteReader
                            If rdr2.HasRows Then
                                ' The GUID in column 69 is the only link between the grid row and
                                ' its LineDimensionProfile in DimensionsList, and it is only
                                ' created when dimension rows exist.
                                dr1(69) = Guid.NewGuid
                                Dim aDimCol As New LineDimensionProfile
                                aDimCol.DocGUID = CType(dr1(69), Guid)

                                While rdr2.Read
                                    Dim aDimension As New Dimensions
                                    aDimension.LineNo = CInt(rdr2.Item(0))
                                    aDimension.ColNo = CInt(rdr2.Item(1))
                                    aDimension.Value = CDec(rdr2.Item(2))
                                    aDimension.ColHeading = CStr(rdr2.Item(3))
                                    aDimension.Visible = CBool(rdr2.Item(4))
                                    aDimension.AllowEditing = CBool(rdr2.Item(5))
                                    aDimCol.ProfileItems.Add(aDimension)
                                End While

                                DimensionsList.Add(aDimCol)
                            End If
                        End Using
                        ''''''''DIM PROFILE BIT HERE ENDS'''''''''''''
                    End If

                Next

                'End of new stuff

                ''***************************************************************************''
                ''To ensure that the linked BOM items have their intMainLineNo property
                ''populated with the right flxSales row number.
                ''***************************************************************************''

                'Load the bom if it exists'
                For i As Integer = 1 To flxSales.Rows.Count - 1
                    ' LoadBOM runs only for rows that have a part number. BOM entries it creates
                    ' are not yet tied to a grid row, which the reverse pass below fixes.
                    If Len(CStr(flxSales(i, 1))) > 0 Then
                        LoadBOM(i, True)
                    End If
                Next

                'now the linked bom, with the row id of the main item
                For i As Integer = flxSales.Rows.Count - 1 To 1 Step -1
                    ' The rows are walked bottom-up, and only entries whose main line is still 0
                    ' are claimed. So the last grid row carrying a given document ID claims every
                    ' unclaimed BOM and bin entry for that document. A column 66 holding an empty
                    ' string still takes this first branch.
                    If lstBOM IsNot Nothing Then
                        If flxSales(i, 66) IsNot Nothing Then
                            Dim oRes = From oBOM As InvBOM In lstBOM
                                       Where oBOM.intMainLineNo = 0 _
                                       AndAlso oBOM.strDocId = CStr(flxSales(i, 66)) _
                                       Select oBOM

                            For Each oBOM In oRes
                                oBOM.intMainLineNo = i
                            Next

                            If listInvBinExtRowIdBOM IsNot Nothing Then

                                Dim oResInvBinExt = From oInvBinExt As InvBinExt In listInvBinExtRowIdBOM
                                                    Where oInvBinExt.intMainRowId = 0 _
                                                    AndAlso oInvBinExt.strDocId = CStr(flxSales(i, 66)) _
                                                    Select oInvBinExt

                                For Each oInvBinExt In oResInvBinExt
                                    oInvBinExt.intMainRowId = i
                                Next

                            End If

                        ElseIf flxSales(i, 67) IsNot Nothing Then

                            Dim oRes = From oBOM As InvBOM In lstBOM
                                       Where oBOM.intMainLineNo = 0 _
                                       AndAlso oBOM.strDocId = CStr(flxSales(i, 67)) _
                                       Select oBOM

                            For Each oBOM In oRes
                                oBOM.intMainLineNo = i
                            Next

                            If listInvBinExtRowIdBOM IsNot Nothing Then

                                Dim oResInvBinExt = From oInvBinExt As InvBinExt In listInvBinExtRowIdBOM
                                                    Where oInvBinExt.intMainRowId = 0 _
                                                    AndAlso oInvBinExt.strDocId = CStr(flxSales(i, 67)) _
                                                    Select oInvBinExt

                                For Each oInvBinExt In oResInvBinExt
                                    oInvBinExt.intMainRowId = i
                                Next

                            End If

                        End If
                    End If

                Next

                ' Margin totals are calculated once every row has its cost in column 48 and its
                ' BOM links, while blnDontCalcTotals still holds back the main totals.
                CalcMarginTotals()

                'ADDED FOR IMAGING
                For r As Integer = 1 To flxSales.Rows.Count - 1
                    ' Each row's image count goes into column 51. The button's enabled state is
                    ' overwritten for every row, so it ends up reflecting the last row only.
                    Dim scr As New SqlCommand("SELECT ISNULL(COUNT(*), 0) FROM tblInvImg WHERE strPartNumber = @SQPart", cn)
                    scr.Parameters.AddWithValue("@SQPart", CStr(flxSales(r, 1)))
                    Dim oImgCnt As Object = scr.ExecuteScalar
                    Dim intImgCnt As Integer = 0
                    If Integer.TryParse(oImgCnt.ToString, intImgCnt) Then
                        flxSales(r, 51) = intImgCnt
                        btnViewImages.Enabled = (intImgCnt > 0)
                    End If
                Next

                ' DISCOUNTS FROM CUSTOMER.
                RetrieveCustomerSettings(True)

                ' The saved term is applied after RetrieveCustomerSettings so that it replaces any
                ' term those settings selected. An unmatched term leaves no selection.
                cboTerms.SelectedIndex = cboTerms.FindStringExact(CStr(strCurrInvTerm))

                'FOREX STUFF
                If cn.State <> ConnectionState.Open Then cn.Open()

                ' The connection is reopened if closed, so the exchange rate load and the per-row
                ' queries that follow have an open connection.
                If blnIsForeignCurr Then
                    LoadExchangeRate()
                End If

                'ADDED FOR LINE DISCOUNTS
                For b As Integer = 1 To flxSales.Rows.Count - 1
                    ' Running the price-each-inclusive edit handler for every row recomputes line
                    ' discounts and totals from the loaded prices. It runs again at the end once
                    ' blnDontCalcTotals is lowered.
                    FlxAfterEdit(PL_FlexColumns.PriceEaInc, b, True)
                Next

                'LOCK EXISTING RECORD LINES
                LockDownAfterRecord()

                ' When salespeople are kept per line and the header combo sits on its first entry,
                ' the default salesperson name is written into the combo text.
                If blnSPLineLevel Then
                    If cboSalesPerson.Items.Count > 0 Then
                        If cboSalesPerson.SelectedIndex = 0 Then
                            cboSalesPerson.Text = strDefaultSalesPerson
                        End If
                    End If
                End If

                cboSalesPerson.Enabled = True
                ' The new document is editable and can be recorded but not saved, removed,
                ' adjusted or credited. Navigation is off, and the terms and delivery method
                ' combos follow the current user's permissions.
                cboTerms.Enabled = PL_oCurrentUser.ARCreditControl
                cboDepartment.Enabled = PL_DepartmentsEnabled
                cboStatusType.Enabled = True
                nudExchange.Enabled = True
                cmdExchange.Enabled = True
                cboField1.Enabled = True
                cboField2.Enabled = True
                cboField3.Enabled = True
                cboField4.Enabled = True
                cboField5.Enabled = True
                cboField6.Enabled = True
                cboField7.Enabled = True
                cboField8.Enabled = True
                cboField9.Enabled = True
                cboField10.Enabled = True
                cboField11.Enabled = True
                cboField12.Enabled = True
                dtpField13.Enabled = True
                dtpField14.Enabled = True
                chkBookmark.Enabled = True
                mnuNavPrevious.Enabled = False
                mnuNavNext.Enabled = False
                btnChangeDocInfo.Enabled = False
                dtpDocDate.Enabled = True
                dtpReqDate.Enabled = True
                cboDelLocations.Enabled = True
                txtShipTo.ReadOnly = False
                cboDelMethods.Enabled = PL_oCurrentUser.AREditDeliveryMethod
                btnAdjust.Enabled = False
                btnCredit.Enabled = False
                mnuFileRemove.Enabled = False
                btnRemove.Enabled = False
                btnRecord.Enabled = True
                btnSave.Enabled = False
                mnuSalesCenters.Enabled = False
                flxSales.AllowDelete = True
                flxSales.AllowEditing = True
                txtNotes.ReadOnly = False
                cboPayment.Enabled = blnReceiptsEnabled
                cmdReceiptAcct.Enabled = True
                cboPayment.Visible = True
                lblPayment.Visible = True
                txtAddInfo.ReadOnly = False
                txtReference.ReadOnly = False

                'Added for AR Payment Terms
                If cboPayment.SelectedIndex = 0 Then
                    ' The receipt account controls are shown only when a payment option other than
                    ' the first entry is chosen.
                    txtAcctNumber.Visible = False
                    txtAcctDesc.Visible = False
                    cmdReceiptAcct.Visible = False
                Else
                    txtAcctNumber.Visible = True
                    txtAcctDesc.Visible = True
                    cmdReceiptAcct.Visible = True
                End If

                For rowcounter As Integer = 1 To flxSales.Rows.Count - 1

                    If CInt(flxSales(rowcounter, 15)) <> PL_InvItemType.ConsignmentItem Then
                        ' Bins are gathered for every non-consignment row using its part,
                        ' location, new line number, item type and source document ID from column
                        ' 66.
                        getAllBinItems(CStr(flxSales(rowcounter, 1)), CStr(flxSales(rowcounter, 3)), CInt(flxSales(rowcounter, 82)), CInt(flxSales(rowcounter, 15)), CStr(flxSales(rowcounter, 66)))
                    End If
                    ' Item type, the allow-price-change flag and the sell-from-stock factor are
                    ' refreshed from inventory for every row. The factor in column 46 is later
                    ' used to convert picked serial quantities, and a part missing from inventory
                    ' throws InventoryNotFoundException, ending the load in the Catch.
                    Dim cmGetTypeBit As New SqlCommand("SELECT intType,bitAllowPriceChg,decSellFromStock FROM tblInv WHERE strPartNumber = @SQPart", cn)
                    cmGetTypeBit.Parameters.AddWithValue("@SQPart", CStr(flxSales(rowcounter, 1))).SqlDbType = SqlDbType.NVarChar

                    Using dr4 = cmGetTypeBit.ExecuteReader(CommandBehavior.SingleRow)
                        dr4.Read()
                        If dr4.HasRows Then
                            flxSales(rowcounter, 15) = CInt(dr4(0))
                            flxSales(rowcounter, 16) = CBool(dr4(1))
                            flxSales(rowcounter, 46) = CDec(dr4(2))
                        Else
                            Throw New InventoryNotFoundException("Item Not Found: " & CStr(flxSales(rowcounter, 1)))
                        End If
                        dr4.Close()
                    End Using

                    If Not oTaxCodes.TaxNotSetup Then

                        ' The tax line is rebuilt from the form's tax codes, customer exemptions
                        ' and this item's own exemptions in tblInvEx. The inclusive line total in
                        ' column 13 is the amount that gets taxed.
                        Dim oTaxExemptionsTemp As New Tax.clTaxExemptions

                        Dim cmdGetItemExemptions As SqlCommand
                        cmdGetItemExemptions = New SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                        cmdGetItemExemptions.Parameters.AddWithValue("@SQPart", CStr(flxSales(rowcounter, 1)))

                        Using rdr4 = cmdGetItemExemptions.ExecuteReader
                            While rdr4.Read()
                                oTaxExemptionsTemp.Add(CStr(rdr4(0)))
                            End While
                            rdr4.Close()
                        End Using

                        Dim oTaxLineTemp As New Tax.clTaxLine(oTaxCodes, oCustomerExemptions, oTaxExemptionsTemp)

                        oTaxLineTemp.InputTaxCode = CStr(flxSales(rowcounter, 11))
                        oTaxLineTemp.InputLineAmount = CDec(flxSales(rowcounter, 13))

                        flxSales(rowcounter, 14) = oTaxLineTemp

                        ' With a single tax detail and a nonzero stored tax, the stored amount is
                        ' forced into that detail, so the row's tax stays equal to what the source
                        ' line recorded. In every other case the tax is recomputed by the new
                        ' object.
                        If oTaxLineTemp.Count = 1 And CDec(flxSales(rowcounter, 12)) <> 0D Then
                            'Bug 2010 has to be resolved with a lookup of the tax object, the decTax input value and the taxvalues on the object. This if statement will fix it for simple coding.
                            oTaxLineTemp.DetailLine(0).EnterTaxAmount = CDec(flxSales(rowcounter, 12))
                            flxSales(rowcounter, 12) = oTaxLineTemp.ReturnTotalTax()
                        Else
                            flxSales(rowcounter, 12) = oTaxLineTemp.ReturnTotalTax()
                        End If

                    Else
                        ' Without tax setup the tax code is blanked, and columns 12 and 14 keep
                        ' the values loaded from the source line.
                        flxSales(rowcounter, 11) = ""
                    End If
                Next

                ' The selection lands on row 1, column 3 only when at least one line was loaded.
                If flxSales.Rows.Count > 1 Then flxSales.Select(1, 3, True)

            Catch ex As Exception

                ' In release builds a failure clears the form, resets the conversion flags and
                ' leaves the method. In debug builds only the error is shown, and execution
                ' carries on into the pick-ticket stage.
                blnDontCalcTotals = False
                'redisplay energy
                mSystemVariables.ErrorDialog.Show(ex, Me)

#If Not DEBUG Then
                ClearForm()
                GetRevisionDetails()
                blnLoadingOrConverting = False
                blnIsConvertingDoc = False

                Exit Sub
#End If

            Finally

                Try
                    ' cn.State converts to Boolean, so any state other than Closed triggers the
                    ' close. Errors raised while closing are ignored.
                    If cn.State Then cn.Close()
                Catch ex As Exception

                End Try
                flxSales.Redraw = True
            End Try

            'NOW FOR THE PROCESS'
            Dim strTempDoc As String = ""
            ' The loop visits each source document once, narrowing strExistingSOSQNumber to that
            ' one ID so the pick-ticket queries below work per document. arrStrTempDoc is filled
            ' on the first pass only.
            Dim intTempCount As Integer = -1
            Dim arrStrTempDoc As New List(Of String)

            While True 'One time only
                'Below code modified as we are allowing multiple orders to convert in a invoice
                If arrStrTempDoc.Count = 0 Then
                    arrStrTempDoc.AddRange(strExistingSOSQNumber.Replace("'", "").Split(","c))
                    strTempDoc = strExistingSOSQNumber
                End If

                'Start here'

                'STOCKTAKE THINGYS'
                intTempCount += 1

                ' When every document has been visited, the saved full list is restored and the
                ' loop ends.
                If intTempCount = arrStrTempDoc.Count Then
                    strExistingSOSQNumber = strTempDoc
                    Exit While
                End If

                strExistingSOSQNumber = arrStrTempDoc(intTempCount)

                ' Documents whose ID contains "QU" have no pick tickets processed and go straight
                ' to the next document.
                If Not strExistingSOSQNumber.Contains("QU") Then
                    Dim frmP As frmSalesPickTickets = Nothing
                    Dim blnShowWarning As Boolean = False

                    Try
                        If cn.State <> ConnectionState.Open Then cn.Open()
                        ' Only tickets that are not cleared and not flagged DA are listed. When
                        ' any exist, the pick-ticket form is built and the first branch below
                        ' runs; when none exist, frmP stays Nothing and the else branch handles
                        ' already-picked tickets.
                        Dim cmd3 = New SqlCommand("SELECT strPkTkDocID,dteJournalDate,dtePicked,bitPicked " & _
                            "FROM tblPickTickets " & _
                            "WHERE strOrdDocID = @SQDocID AND bitCleared = 0 AND bitDA = 0", cn)
                        cmd3.Parameters.AddWithValue("@SQDocID", strExistingSOSQNumber)

                        Using rdr = cmd3.ExecuteReader
                            If rdr.HasRows Then
                                frmP = New frmSalesPickTickets
                                Do While rdr.Read
                                    Dim lvi As ListViewItem = frmP.lvwPickTickets.Items.Add(CStr(rdr(0)))
                                    ' Dates are formatted as short dates, and a missing picked
                                    ' date shows "--". Any unpicked ticket raises the warning
                                    ' below.
                                    lvi.SubItems.Add(Format(CStr(rdr(1)), "SHORT DATE"))
                                    If Not rdr.IsDBNull(2) Then
                                        lvi.SubItems.Add(Format(CStr(rdr(2)), "SHORT DATE"))
                                    Else
                                        lvi.SubItems.Add("--")
                                    End If
                                    If CBool(rdr(3)) Then
                                        lvi.SubItems.Add("Yes")
                                    Else
                                        lvi.SubItems.Add("No")
                                        blnShowWarning = True
                                    End If
                                Loop
                            Else
                                'No pick tickets need to show here
                                frmP = Nothing
                            End If
                            rdr.Close()
                        End Using

                    Catch ex As Exception
                        'redisplay energy
                        mSystemVariables.ErrorDialog.Show(ex, Me)
                        ' A failure here clears the form, resets the conversion flags and abandons
                        ' the whole conversion, including any documents not yet visited.
                        ClearForm(True)
                        blnLoadingOrConverting = False
                        blnIsConvertingDoc = False
                        Exit Sub
                    Finally
                        Try
                            If cn.State Then
                                cn.Close()
                            End If
                        Catch ex As Exception

                        End Try
                    End Try

                    ' Choosing Cancel on the unpicked-ticket warning clears the form and ends the
                    ' conversion for all documents.
                    If blnShowWarning Then
                        If MessageBox.Show("This sales order (" & strExistingSOSQNumber & ") has pick tickets associated with it that have not been picked yet. If you continue, the picking tickets associated with this order will not be completed properly. Any picking ticket that has not been picked will not be considered when the comparison is done." & ControlChars.NewLine & ControlChars.NewLine & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = DialogResult.Cancel Then
                            ClearForm(True)
                            blnLoadingOrConverting = False
                            blnIsConvertingDoc = False
                            Exit Sub
                        End If
                    End If

                    If Not frmP Is Nothing Then
                        ' Only an OK result runs the comparison. The trimming and serial
                        ' assignment below run whatever the dialog returns.
                        Dim dlgResult As DialogResult = frmP.ShowDialog(Me)
                        If dlgResult = DialogResult.OK Then
                            'Full Sale of Cleared Picking Tickets - Compare
                            Dim oWarehouseOrders As New clWHOrders
                            Try
                                If cn.State <> ConnectionState.Open Then cn.Open()

                                ' Picked quantities are summed per part across the order's
                                ' uncleared, picked tickets. FormatNumber rounds each total to
                                ' four decimals before conversion.
                                Dim cm4 As New SqlCommand("SELECT strPartNumber, SUM(decQtyPicked) FROM tblPickTicketsDT " & _
                                    "WHERE strPkTkDocID IN (SELECT strPkTkDocID FROM tblPickTickets WHERE strOrdDocID = @SQDocID AND bitCleared = 0 AND bitPicked = 1 AND bitDA = 0) GROUP BY strPartNumber ORDER BY strPartNumber", cn)
                                cm4.Parameters.AddWithValue("@SQDocID", strExistingSOSQNumber)
                                Using dtr3 As DataTableReader = JSqlCommand.ExecuteReader(cm4)
                                    While dtr3.Read
                                        Dim oWHOrder As New clWHOrder
                                        oWHOrder.PartNumber = CStr(dtr3(0))
                                        oWHOrder.TotalQuantity = CDec(FormatNumber(dtr3(1), 4))
                                        oWarehouseOrders.Add(oWHOrder)
                                    End While
                                    dtr3.Close()
                                End Using
                            Catch ex As Exception
                                mSystemVariables.ErrorDialog.Show(ex, Me)
                                blnLoadingOrConverting = False
                                blnIsConvertingDoc = False
                                Exit Sub
                            Finally
                                Try
                                    If cn.State Then
                                        cn.Close()
                                    End If
                                Catch ex As Exception

                                End Try
                            End Try

                            Try
                                'Compare oWarehouseOrders to Sales From
                                For irow As Integer = 1 To flxSales.Rows.Count - 1
                                    Dim strPartNum As String = CStr(flxSales(irow, 1))
                                    If Len(strPartNum) > 0 Then
                                        Dim oWarehouseOrder As clWHOrder
                                        For Each oWarehouseOrder In oWarehouseOrders
                                            ' Parts are matched without regard to case. The jump
                                            ' skips the block that adds parts nobody picked, so
                                            ' each grid part is counted into exactly one entry.
                                            If StrComp(oWarehouseOrder.PartNumber, strPartNum, vbTextCompare) = 0 Then
                                                oWarehouseOrder.QuantityOnDocument += CDec(FormatNumber(flxSales(irow, 4), 4))
                                                GoTo FoundPart
                                            End If
                                        Next
                                        'Part Wasn't Delivered At All
                                        Dim oWarehouseOrderNew As New clWHOrder
                                        ' A part on the document that no ticket picked gets a
                                        ' total of 0 and its document quantity, so it shows as not
                                        ' delivered in the comparison.
                                        oWarehouseOrderNew.PartNumber = strPartNum
                                        oWarehouseOrderNew.TotalQuantity = 0D
                                        oWarehouseOrderNew.QuantityOnDocument += CDec(FormatNumber(flxSales(irow, 4), 4))
                                        oWarehouseOrders.Add(oWarehouseOrderNew)
FoundPart:
                                    End If
                                Next

                                'We now have the comparison data (Warehouse Orders with Sales FROM information on them)
                                Dim oWHCompare As New frmWHCompare
                                Dim oWarehouseOrderItem As clWHOrder
                                For Each oWarehouseOrderItem In oWarehouseOrders
                                    ' The list image shows the outcome: 0 when picked equals
                                    ' ordered, 2 when nothing was picked for a part on the
                                    ' document, and 1 otherwise, with the last column showing
                                    ' picked minus ordered. For example, 5 picked against 8
                                    ' ordered shows -3.
                                    If oWarehouseOrderItem.TotalQuantity = oWarehouseOrderItem.QuantityOnDocument Then
                                        Dim lvi As ListViewItem = oWHCompare.lvwCompare.Items.Add(oWarehouseOrderItem.PartNumber, 0)
                                        lvi.SubItems.Add(FormatNumber(oWarehouseOrderItem.TotalQuantity, 4))
                                        lvi.SubItems.Add(Format(oWarehouseOrderItem.QuantityOnDocument, "General Number"))
                                        lvi.SubItems.Add(Format("0", "General Number"))
                                    ElseIf Not CBool(oWarehouseOrderItem.QuantityOnDocument = 0D) And CBool(oWarehouseOrderItem.TotalQuantity = 0D) Then
                                        Dim lvi As ListViewItem = oWHCompare.lvwCompare.Items.Add(oWarehouseOrderItem.PartNumber, 2)
                                        lvi.SubItems.Add(Format(oWarehouseOrderItem.TotalQuantity, "General Number"))
                                        lvi.SubItems.Add(Format(oWarehouseOrderItem.QuantityOnDocument, "General Number"))
                                        lvi.SubItems.Add(Format(oWarehouseOrderItem.QuantityOnDocument, "General Number"))
                                    Else
                                        Dim lvi As ListViewItem = oWHCompare.lvwCompare.Items.Add(oWarehouseOrderItem.PartNumber, 1)
                                        lvi.SubItems.Add(Format(oWarehouseOrderItem.TotalQuantity, "General Number"))
                                        lvi.SubItems.Add(Format(oWarehouseOrderItem.QuantityOnDocument, "General Number"))
                                        lvi.SubItems.Add(Format(oWarehouseOrderItem.TotalQuantity - oWarehouseOrderItem.QuantityOnDocument, "General Number"))
                                    End If
                                Next
                                oWHCompare.ShowDialog(Me)
                            Catch ex As Exception
                                mSystemVariables.ErrorDialog.Show(ex, Me)
                            End Try
                        End If

                        'Dictionary that stores Tuples(Line No, Item Part Number, Quantity, Pick Ticket Doc Number)
                        Dim cotPicks As New Dictionary(Of String, Decimal)
                        Try
                            If cn.State <> ConnectionState.Open Then cn.Open()
                            ' Each pick is keyed as "line|part|ticket", with the picked quantity
                            ' as its value. Dictionary.Add throws on a repeated key, and the Catch
                            ' then abandons the conversion.
                            Dim cmPicks As New SqlCommand("SELECT intLineNo, strPartNumber, decQtyPicked, strPkTkDocID " & _
                                "FROM tblPickTicketsDT " & _
                                "WHERE strPkTkDocID IN (SELECT strPkTkDocID FROM tblPickTickets WHERE strOrdDocID = @SQDocID AND bitCleared = 0 AND bitPicked = 1 AND bitDA = 0) ORDER BY strPartNumber", cn)
                            cmPicks.Parameters.AddWithValue("@SQDocID", strExistingSOSQNumber)
                            Using dtr As DataTableReader = JSqlCommand.ExecuteReader(cmPicks)
                                While dtr.Read
                                    cotPicks.Add(String.Format("{0}|{1}|{2}", CStr(dtr(0)), CStr(dtr(1)), CStr(dtr(3))), CDec(dtr(2)))
                                End While
                                dtr.Close()
                            End Using
                        Catch ex As Exception
                            mSystemVariables.ErrorDialog.Show(ex, Me)
                            blnLoadingOrConverting = False
                            blnIsConvertingDoc = False
                            Exit Sub
                        Finally
                            Try
                                If cn.State Then cn.Close()
                            Catch ex As Exception

                            End Try
                        End Try

                        'SPILT OUT THE CLEARED PICKTICKETS PROCESS REVISED STOCKTAKE
                        For Each cotPick In cotPicks
                            ' The key is split back into the source line number, part number and
                            ' ticket ID to find the matching grid row.
                            Dim strLineNo As String = cotPick.Key.Split("|"c)(0)
                            Dim strItemNum As String = cotPick.Key.Split("|"c)(1)
                            Dim strDocID As String = cotPick.Key.Split("|"c)(2)
                            For irow As Integer = 1 To flxSales.Rows.Count - 1
                                ' A row matches only when its original line number and part agree,
                                ' column 64 marks it as an order-type line, and its source
                                ' document in column 66 is the current one. Each pick rescans from
                                ' row 1, so row shifts after a deletion do not matter.
                                If (Not flxSales(irow, 0) Is Nothing AndAlso Len(CStr(flxSales(irow, 0))) > 0) And CBool(flxSales(irow, 64)) Then
                                    If strLineNo = CStr(flxSales(irow, 0)) And strItemNum = CStr(flxSales(irow, 1)) _
                                     And StrComp(strExistingSOSQNumber, CStr(flxSales(irow, 66)), vbTextCompare) = 0 Then
                                        ' A pick of 0 removes the matching row through the same
                                        ' handler as the Delete Row menu item. The Exit For then
                                        ' skips the quantity update below.
                                        If CBool(cotPick.Value = 0D) Then
                                            flxSales.Select(irow, 1, True)
                                            DeleteRowToolStripMenuItem_Click(Nothing, EventArgs.Empty)
                                            Exit For
                                        Else
                                            ' Bins for the row are prepared from the ticket and
                                            ' its original line number before any serials are
                                            ' assigned.
                                            PrepareBinForAdjustStockPick(strDocID, CInt(strLineNo), irow)

                                            'Serial or Lot is assigned automatically through the pick ticket
                                            If CBool(flxSales(irow, 43)) Then
                                                Try
                                                    If cn.State <> ConnectionState.Open Then cn.Open()
                                                    Dim dblCurrAverage As Decimal = 0D
                                                    ' In this reader, index 9 is the ticket's bin ID, 10
                                                    ' is the quantity currently available for that
                                                    ' serial or lot at the row's location, and 11 is the
                                                    ' bin code. Only serials whose picked quantity fits
                                                    ' within what is available are taken.
                                                    Dim cmd As New SqlCommand("SELECT tblPickTicketsDTSerial.*, CASE WHEN tblPickTicketsDTSerial.intSerialLotType = 1 THEN " & _
                                                        "ISNULL((SELECT SUM(tblInvLotExt.decQty) FROM tblInvLotExt WHERE tblInvLotExt.strPartNumber = @SQPartNumber AND tblInvLotExt.strLotNumber = tblPickTicketsDTSerial.strSerialNumber AND tblInvLotExt.strLocName = @SQLocation),0) " & _
                                                        "ELSE " & _
                                                        "ISNULL((SELECT SUM(tblInvSerialExt.decQty) FROM tblInvSerialExt WHERE tblInvSerialExt.strPartNumber = @SQPartNumber AND tblInvSerialExt.strSerialNumber = tblPickTicketsDTSerial.strSerialNumber AND tblInvSerialExt.strLocName = @SQLocation),0) END," & _
                                                        "(Select strBinCode From tblInvLocBin Where lngID=tblPickTicketsDTSerial.lngBinID) As BinCode " & _
                                                        "FROM tblPickTicketsDTSerial WHERE strPkTkDocID = @SQDocNumber AND intLineNo = @SQLineNo ORDER BY lngID", cn)

                                                    cmd.Parameters.AddWithValue("@SQDocNumber", strDocID)
                                                    cmd.Parameters.AddWithValue("@SQPartNumber", CStr(flxSales(irow, 1)))
                                                    cmd.Parameters.AddWithValue("@SQLocation", CStr(flxSales(irow, 3)))
                                                    cmd.Parameters.AddWithValue("@SQLineNo", CInt(strLineNo))

                                                    oSerialNumbers = New clSerialNumbers
                                                    Using dtr2 = JSqlCommand.ExecuteReader(cmd)
                                                        While dtr2.Read
                                                            If CDec(dtr2(3)) <= CDec(dtr2(10)) Then
                                                                Dim oSerial As New clSerialNumber
                                                                oSerial.LineNumber = irow
                                                                oSerial.SerialNumber = CStr(dtr2(2))

                                                                oSerial.Location = CStr(flxSales(irow, 3))
                                                                oSerial.Quantity = CDec(dtr2(3))
                                                                oSerial.Unit = CStr(dtr2(4))
                                                                oSerial.ExpiryDateExists = CBool(dtr2(6))
                                                                If CBool(dtr2(6)) Then
                                                                    oSerial.ExpiryDate = CDate(dtr2(7))
                                                                End If
                                                                oSerial.SerialLotType = CInt(dtr2(8))
                                                                'Bin candidate.'
                                                                If CStr(flxSales(irow, 5)) <> "<Multiple>" Then
                                                                    ' A row with a single bin gives every serial that
                                                                    ' bin. A row showing "<Multiple>" uses the bin
                                                                    ' recorded on the ticket for each serial instead.
                                                                    oSerial.BinID = CLng(flxSales(irow, 84))
                                                                    oSerial.Bin = CStr(flxSales(irow, 5))
                                                                Else
                                                                    oSerial.BinID = CLng(dtr2(9))
                                                                    oSerial.Bin = CStr(dtr2(11))
                                                                End If
                                                                oSerialNumbers.Add(oSerial)
                                                                dblCurrAverage += CDec(dtr2(3))
                                                            End If
                                                        End While
                                                        dtr2.Close()
                                                    End Using
                                                    ' The summed serial quantities are divided by the
                                                    ' sell-from-stock factor in column 46 and rounded to
                                                    ' intDecPlaces before being compared with the picked
                                                    ' quantity. For example, 12 units with factor 12
                                                    ' gives 1, which is "Assigned" if 1 was picked. A
                                                    ' zero factor throws and ends the method through the
                                                    ' Catch.
                                                    If CBool(cotPick.Value = Round(dblCurrAverage / CDec(flxSales(irow, 46)), intDecPlaces)) Then
                                                        flxSales.Rows(irow).UserData = oSerialNumbers
                                                        flxSales(irow, 42) = "Assigned" 'Assigned
                                                    Else
                                                        If oSerialNumbers.Count > 0 Then
                                                            flxSales.Rows(irow).UserData = oSerialNumbers
                                                        End If
                                                        flxSales(irow, 42) = "Unassigned" 'Unassigned
                                                    End If
                                                Catch ex As Exception
                                                    mSystemVariables.ErrorDialog.Show(ex, Me)
                                                    blnLoadingOrConverting = False
                                                    blnIsConvertingDoc = False
                                                    Exit Sub
                                                Finally
                                                    Try
                                                        If cn.State Then cn.Close()
                                                    Catch ex As Exception

                                                    End Try
                                                End Try
                                            End If
                                        End If
                                        ' Both outcomes leave the row loop. Only the first
                                        ' matching row takes the pick, and its quantity becomes
                                        ' the picked quantity.
                                        If CDec(flxSales(irow, 4)) = cotPick.Value Then
                                            Exit For
                                        Else
                                            flxSales(irow, 4) = cotPick.Value
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next
                        Next
                    Else
                        ' With no uncleared tickets, picked tickets are read without the cleared
                        ' filter and grouped by line and part, summing picked quantities. This
                        ' query runs outside any Try.
                        If cn.State <> ConnectionState.Open Then cn.Open()
                        Dim cotPicks As New Dictionary(Of String, Decimal)
                        ' STUFF with FOR XML PATH builds a comma-joined ticket ID list for each
                        ' line and part, and STUFF drops the leading comma. That list becomes the
                        ' third part of the dictionary key.
                        Dim cmPicks As New SqlCommand("SELECT intLineNo, strPartNumber, SUM(decQtyPicked), " & _
                                    "STUFF((SELECT ',' + A.strPkTkDocID FROM (SELECT intLineNo, strPartNumber, strPkTkDocID FROM tblPickTickets WHERE strOrdDocID = @SQDocID AND bitPicked = 1 AND bitDA = 0) A " & _
                                    "WHERE A.intLineNo = B.intLineNo AND A.strPartNumber = B.strPartNumber FOR XML PATH('')),1,1,'') AS strPkTkDocID " & _
                                    "FROM tblPickTicketsDT B " & _
                                    "WHERE strPkTkDocID IN (SELECT strPkTkDocID FROM tblPickTickets WHERE strOrdDocID = @SQDocID AND bitPicked = 1 AND bitDA = 0) " & _
                                    "GROUP BY intLineNo, strPartNumber", cn)
                        cmPicks.Parameters.AddWithValue("@SQDocID", strExistingSOSQNumber)
                        Using dtr As DataTableReader = JSqlCommand.ExecuteReader(cmPicks)
                            While dtr.Read
                                cotPicks.Add(String.Format("{0}|{1}|{2}", CStr(dtr(0)), CStr(dtr(1)), CStr(dtr(3))), CDec(dtr(2)))
                            End While
                            dtr.Close()
                        End Using

                        For Each cotPick In cotPicks
                            Dim strLineNo As String = cotPick.Key.Split("|"c)(0)
                            Dim strItemNum As String = cotPick.Key.Split("|"c)(1)
                            Dim strDocID As String = cotPick.Key.Split("|"c)(2)
                            For irow As Integer = 1 To flxSales.Rows.Count - 1
                                If (Not flxSales(irow, 0) Is Nothing AndAlso Len(CStr(flxSales(irow, 0))) > 0) And CBool(flxSales(irow, 64)) Then
                                    If strLineNo = CStr(flxSales(irow, 0)) And strItemNum = CStr(flxSales(irow, 1)) _
                                     And StrComp(strExistingSOSQNumber, CStr(flxSales(irow, 66)), vbTextCompare) = 0 Then
                                        ' Here rows are neither removed for zero picks nor resized
                                        ' to the picked quantity. Only bins and serials are
                                        ' prepared.
                                        PrepareBinForAdjustStockPick(strDocID, CInt(strLineNo), irow)
                                        'Serial or Lot is assigned automatically through the pick ticket
                                        If CBool(flxSales(irow, 43)) Then
                                            Try
                                                If cn.State <> ConnectionState.Open Then cn.Open()
                                                Dim dblCurrAverage As Decimal = 0D
                                                Dim cmd As SqlCommand
                                                ' The ticket IDs from the key are split again on the
                                                ' server, so serials from every ticket for the line
                                                ' are read. Index 11 is the serial type's method
                                                ' flag, 12 and 13 carry dimension data, and 14 is
                                                ' the bin code.
                                                cmd = New SqlCommand("SELECT tblPickTicketsDTSerial.*, CASE WHEN tblPickTicketsDTSerial.intSerialLotType = 1 THEN " & _
                                                    "ISNULL((SELECT SUM(tblInvLotExt.decQty) FROM tblInvLotExt WHERE tblInvLotExt.strPartNumber = @SQPartNumber AND tblInvLotExt.strLotNumber = tblPickTicketsDTSerial.strSerialNumber AND tblInvLotExt.strLocName = @SQLocation),0) " & _
                                                    "ELSE " & _
                                                    "ISNULL((SELECT SUM(tblInvSerialExt.decQty) FROM tblInvSerialExt WHERE tblInvSerialExt.strPartNumber = @SQPartNumber AND tblInvSerialExt.strSerialNumber = tblPickTicketsDTSerial.strSerialNumber AND tblInvSerialExt.strLocName = @SQLocation),0) END, " & _
                                                    "ISNULL((SELECT tblInvSerialTypes.bitMethod FROM tblInv INNER JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE tblInv.strPartNumber = @SQPartNumber),0), " & _
                                                    "CASE WHEN tblPickTicketsDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.bitDimensionExist,0) ELSE 0 END, " & _
                                                    "CASE WHEN tblPickTicketsDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.strDimension,'') ELSE '' END," & _
                                                    "(Select strBinCode From tblInvLocBin Where lngID=tblPickTicketsDTSerial.lngBinID) As BinCode " & _
                                                    "FROM tblPickTicketsDT INNER JOIN tblPickTicketsDTSerial ON tblPickTicketsDT.strPkTkDocID = tblPickTicketsDTSerial.strPkTkDocID " & _
                                                    "AND tblPickTicketsDT.intLineNo = tblPickTicketsDTSerial.intLineNo " & _
                                                    "LEFT JOIN tblInvSerialExt ON tblPickTicketsDT.strPartNumber = tblInvSerialExt.strPartNumber AND " & _
                                                    "tblPickTicketsDTSerial.strSerialNumber = tblInvSerialExt.strSerialNumber " & _
                                                    "WHERE (tblPickTicketsDTSerial.strPkTkDocID IN (SELECT * FROM fnSplitStringAsTable(@SQDocNumber, ','))) AND tblPickTicketsDTSerial.intLineNo = @SQLineNo ORDER BY tblPickTicketsDTSerial.lngID", cn)

                                                cmd.Parameters.AddWithValue("@SQDocNumber", String.Join(",", {strDocID}))
                                                cmd.Parameters.AddWithValue("@SQPartNumber", CStr(flxSales(irow, 1)))
                                                cmd.Parameters.AddWithValue("@SQLocation", CStr(flxSales(irow, 3)))
                                                cmd.Parameters.AddWithValue("@SQLineNo", CInt(strLineNo))

                                                oSerialNumbers = New clSerialNumbers
                                                Using dtr2 = JSqlCommand.ExecuteReader(cmd)
                                                    While dtr2.Read
                                                        ' A serial is taken when its picked quantity fits
                                                        ' within what is available, or whenever the serial
                                                        ' type's method flag is off. A lot takes the row's
                                                        ' whole grid quantity, while a serial takes its
                                                        ' picked quantity.
                                                        If CDec(dtr2(3)) <= CDec(dtr2(10)) Or CBool(dtr2(11)) = False Then
                                                            Dim oSerial As New clSerialNumber
                                                            oSerial.LineNumber = irow
                                                            oSerial.SerialNumber = CStr(dtr2(2))

                                                            oSerial.Location = CStr(flxSales(irow, 3))
                                                            If CInt(dtr2(8)) = PL_SerialLotType.Lot Then
                                                                oSerial.Quantity = CDec(flxSales(irow, 4))
                                                                dblCurrAverage += CDec(flxSales(irow, 4))
                                                            Else
                                                                oSerial.Quantity = CDec(dtr2(3))
                                                                dblCurrAverage += CDec(dtr2(3))

                                                            End If

                                                            oSerial.Unit = CStr(dtr2(4))
                                                            oSerial.ExpiryDateExists = CBool(dtr2(6))
                                                            If CBool(dtr2(6)) Then
                                                                oSerial.ExpiryDate = CDate(dtr2(7))
                                                            End If
                                                            oSerial.SerialLotType = CInt(dtr2(8))
                                                            oSerial.DimensionExists = CBool(dtr2(12))
                                                            oSerial.Dimension = CStr(dtr2(13))
                                                            'Bin candidate.'
                                                            If CStr(flxSales(irow, 5)) <> "<Multiple>" Then
                                                                oSerial.BinID = CLng(flxSales(irow, 84))
                                                                oSerial.Bin = CStr(flxSales(irow, 5))
                                                            Else
                                                                oSerial.BinID = CLng(dtr2(9))
                                                                oSerial.Bin = CStr(dtr2(14))
                                                            End If
                                                            oSerialNumbers.Add(oSerial)
                                                        End If
                                                    End While
                                                    dtr2.Close()
                                                End Using
                                                ' Decimal settings for the row are applied before
                                                ' the picked-quantity comparison, which uses the
                                                ' sell-from-stock factor in the same way as the
                                                ' other branch.
                                                SetDecimal(irow)  '5.4.0.13
                                                If CBool(cotPick.Value = Round(dblCurrAverage / CDec(flxSales(irow, 46)), intDecPlaces)) Then
                                                    flxSales.Rows(irow).UserData = oSerialNumbers
                                                    flxSales(irow, 42) = "Assigned" 'Assigned
                                                Else
                                                    If oSerialNumbers.Count > 0 Then
                                                        flxSales.Rows(irow).UserData = oSerialNumbers
                                                    End If
                                                    flxSales(irow, 42) = "Unassigned" 'Unassigned
                                                End If
                                            Catch ex As Exception
                                                mSystemVariables.ErrorDialog.Show(ex, Me)
                                                blnLoadingOrConverting = False
                                                blnIsConvertingDoc = False
                                                Exit Sub
                                            Finally
                                                Try
                                                    If cn.State Then cn.Close()
                                                Catch ex As Exception

                                                End Try
                                            End Try
                                        End If
                                    End If
                                End If
                            Next
                        Next
                    End If
                    ' With a single source document the loop ends here, leaving
                    ' strExistingSOSQNumber as the quote-stripped ID instead of the saved original
                    ' list.
                    If arrStrTempDoc.Count <= 1 Then Exit While
                End If
            End While

            'END PROCESS
            blnSNLotCancelled = False

            'Below lines to handle multiple conversion.
            txtDocNumber.Text = GetNextDocNumber()
            ' The new document number comes from GetNextDocNumber. Payment terms are fetched for
            ' the customer only when the payment combo is enabled.
            If cboPayment.Enabled = True Then
                FetchPaymentTerms(txtCustNumber.Text)
            End If

            ' The delivery methods are rebuilt before the saved code is applied, and only when the
            ' combo is visible. An unmatched code leaves no selection.
            PopulateCboDelMethods()
            If cboDelMethods.Visible Then
                cboDelMethods.SelectedIndex = cboDelMethods.FindStringExact(CStr(strCurrDelMethod))
            End If

            'Back to Normal Stuff
            blnPosted = False

            ' With blnDontCalcTotals lowered, the per-row edit handler below now updates totals.
            ' Rows without an original line number, such as the blank new row, are skipped.
            blnDontCalcTotals = False

            For i As Integer = 1 To flxSales.Rows.Count - 1
                If Not flxSales(i, 0) Is Nothing AndAlso Len(CStr(flxSales(i, 0))) > 0 Then
                    FlxAfterEdit(PL_FlexColumns.PriceEaInc, i, True)
                End If
            Next

            ' The trailing blank row is added only now, after the pick-ticket stage, so it never
            ' matches a pick.
            ValidateGridAddNewIfNeeded()

            ' An IS term locks the grid against edits and deletes. Otherwise the grid's editing
            ' settings are left as they are.
            If IsISTermSelected() Then
                blnIsISTerm = True
                flxSales.AllowDelete = False
                flxSales.AllowEditing = False
            Else
                blnIsISTerm = False
                'Do not set allow delete/allow editing to False - it affects the GP function
            End If

            ' Totals are calculated once after all rows are final. Tax objects are rebuilt after
            ' that only if an older multi-tax object was met during loading.
            CalcTotals()

            mnuViewConvDoc.Enabled = True

            If blnMultiTax Then
                For i As Integer = 1 To flxSales.Rows.Count - 1
                    ReCalcuateTaxObject(i, PL_FlexColumns.Code, PL_FlexColumns.TaxObject, PL_FlexColumns.TaxAmount, PL_FlexColumns.LineTotalExc, PL_FlexColumns.LineTaxAmount)
                Next
            End If

            ' Focus goes to the part number of row 1 whenever the grid has at least one row below
            ' the header.
            If flxSales.Rows.Count - 1 > 0 Then
                flxSales.Focus()
                flxSales.Select(1, PL_FlexColumns.PartNumber, True)
            End If

            ' The paperclip button is updated from files stored under the quote-stripped original
            ' list. A failure here is only logged, so the loaded document stays on screen.
            Try
                '.NET 4.5 Upgrade - Added the try
                Global.Palladium.Controls.General.SetExistingFiles(DocNumber.Replace("'", ""), PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
            Catch y As Exception
                InteropHelper.LogError(y)
            End Try

        End Sub

    End Class
End Namespace
