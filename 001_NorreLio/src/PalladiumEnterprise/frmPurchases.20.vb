' Loads a saved purchase order or requisition into the purchase form as the starting point for a
' new document that takes a fresh number. The header row fills the form fields. Each order line
' with quantity still to buy becomes a grid row, and a discount-tax line sets the discount VAT
' field instead. Image counts, dimension profiles, serial/lot assignments, stock settings and tax
' lines are then gathered for each grid row. The form is unlocked for editing and totals are
' recalculated. The connection is opened at the start and closed in Finally, and totals
' calculation is held off until the grid is complete.
Imports System.Data.SqlClient
Imports C1.Win.C1Command
Imports Palladium.Common
Imports System.ComponentModel
Imports Palladium.Views
Imports Palladium.Controls
Imports Palladium.Common.Helpers
Imports System.Xml.XPath
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Friend Class frmPurchases
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works in two phases. Inside Try, everything is read from the database while
    ''' blnDontCalcTotals is True, and any exception shows the error, clears the form and leaves
    ''' before a number is assigned. After End Try, blnPosted and blnDontCalcTotals are cleared,
    ''' line edits are replayed and totals are calculated. PQApproval = True makes the reference
    ''' field take the source document number even when the stored reference is not empty.
    ''' </summary>
    Private Sub LoadDocumentForConversion(ByVal DocNumber As String, Optional ByVal PQApproval As Boolean = False)

        ' Set once a tax object fails to deserialize with one specific message. Later rows then
        ' skip deserialization, and every row's tax object is rebuilt at the end.
        Dim registeredServerErrorVal As Boolean = False
        ' True when the header's bitIsForeign is set; the F-suffixed amount columns are then read
        ' instead of the plain ones.
        Dim sqInvoice As Boolean

500:
        ' Raised by any grid line whose unit cost including tax is 0, and shown as a warning once
        ' loading has finished.
        Dim blnHasZeroCosts As Boolean = False

        ' Shared with other members: the queries below bind it, and grid column 54 and the
        ' reference field can take their value from it.
        strConvertingDocNumber = DocNumber
        strREName = ""

        Try

            ' The same connection serves every reader and command below, and the Finally block
            ' closes it, whether loading succeeds or fails.
            If (cn.State <> ConnectionState.Open) Then
                cn.Open()
            End If
            If lstPartNumbers.Count > 0 Then
                lstPartNumbers.Clear()
            End If

            Dim strTempSOStore As String = ""
            Dim strTempCustomerStore As String = ""

            ' Held True for the whole load so that the edits and grid changes below do not trigger
            ' total recalculation. It is cleared in the Catch or after End Try.
            blnDontCalcTotals = True

            ' Stays True until loading completes and is set back to False just before the second
            ' edit replay.
            blnPosted = True

            ' Leaves only the header row, so data rows start at index 1, which is what every grid
            ' loop below assumes.
            flxPurchases.Rows.Count = 1

            ' Clears any delivery location carried over from a previous document.
            cboDelLocations.SelectedIndex = -1

            'First lets find out which stage of orders voucher we are using
            Dim cmdSQOrderDOCP As New SqlCommand("SELECT tblOrderDocP.*, ISNULL(tblCustomers.strCustDesc,'') AS strCustDesc FROM tblOrderDocP LEFT JOIN tblOrderDocQ ON tblOrderDocP.strOrdFQDocID = tblOrderDocQ.strOrdDocID LEFT JOIN tblCustomers ON tblOrderDocQ.strCustName = tblCustomers.strCustName WHERE tblOrderDocP.strOrdPDocID = @SQDocNumber", cn)
            ' Only lines with buy quantity still remaining are loaded, in line number order. The
            ' INNER JOIN to tblInv drops any line whose part number no longer exists in inventory.
            Dim cmdSQOrderDOCPDT As New SqlCommand("SELECT tblOrderDocPDT.*, ISNULL(tblCustomers.strCustDesc,'') AS strCustDesc, ISNULL(tblOrderDocPDTPrj.strProjNumber,'') AS strProjNumber, tblInv.bitInvSerialType, ISNULL(tblInvSerialTypes.bitMethod,0) AS bitMethod, ISNULL(tblInv.strUnitOfMeasure,'') AS strUnitOfMeasure, tblInv.strDimProCode, ISNULL(tblInvSerialTypes.bitDimensionExist,0) AS bitDimensionExist FROM tblOrderDocPDT INNER JOIN tblInv ON tblOrderDocPDT.strPartNumber = tblInv.strPartNumber LEFT JOIN tblOrderDoc ON tblOrderDocPDT.strOrdSODocID = tblOrderDoc.strOrdDocID LEFT JOIN tblCustomers ON tblOrderDoc.strCustName = tblCustomers.strCustName LEFT JOIN tblOrderDocPDTPrj ON tblOrderDocPDT.strOrdPDocID = tblOrderDocPDTPrj.strOrdPDocID AND tblOrderDocPDT.intLineNo = tblOrderDocPDTPrj.intLineNo LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE tblOrderDocPDT.strOrdPDocID = @SQDocNumber AND tblOrderDocPDT.decBuyQtyRemain <> 0 ORDER BY tblOrderDocPDT.intLineNo", cn)
            cmdSQOrderDOCP.Parameters.AddWithValue("@SQDocNumber", strConvertingDocNumber)
            cmdSQOrderDOCPDT.Parameters.AddWithValue("@SQDocNumber", strConvertingDocNumber)


            ' The header reader must be closed before the detail reader runs, because both use the
            ' one connection.
            Using readerSQOrderDOCP As SqlDataReader = cmdSQOrderDOCP.ExecuteReader()

                ' The result of Read is not checked. When no header row exists, the first field
                ' access throws and the outer Catch clears the form.
                readerSQOrderDOCP.Read()

                ' Attached documents stored under the source document number are re-saved under
                ' strTempGuid with their ID set to an empty Long?, so the save receives them
                ' without their existing IDs.
                Dim DAL As New Global.Palladium.DAL.DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
                Dim oDocument As New Global.Palladium.DAL.Document()
                oDocument.strDocumentNumber = CType(readerSQOrderDOCP("strOrdPDocID"), String)
                Dim lstDocuments As List(Of Global.Palladium.DAL.Document) = DAL.Documents_Search(oDocument)
                For Each oFoundDocument As Global.Palladium.DAL.Document In lstDocuments
                    oFoundDocument.strDocumentNumber = strTempGuid
                    oFoundDocument.lngDocumentID = New Long?
                    DAL.Documents_Save(oFoundDocument)
                Next


                sqInvoice = CType(readerSQOrderDOCP("bitIsForeign"), Boolean)
                Try
                    ' Assigning a date outside the picker's MinDate to MaxDate range throws. The
                    ' Catch widens the range so the stored date fits. For example, a required date
                    ' above MaxDate first raises MaxDate to that date, then MinDate is set to it,
                    ' and the value then lies inside the range.
                    dtpReqDate.Value = CType(readerSQOrderDOCP("dteRequired"), Date)
                Catch oExceptionSQ As Exception
                    If dtpReqDate.MaxDate < CType(readerSQOrderDOCP("dteRequired"), Date) Then
                        dtpReqDate.MaxDate = CType(readerSQOrderDOCP("dteRequired"), Date)
                    End If
                    dtpReqDate.MinDate = CType(readerSQOrderDOCP("dteRequired"), Date)
                    dtpReqDate.Value = CType(readerSQOrderDOCP("dteRequired"), Date)
                End Try

                txtVendNumber.Text = CType(readerSQOrderDOCP("strVendName"), String)

                txtShipTo.Text = CType(readerSQOrderDOCP("strShipTo"), String)

                If sqInvoice = False Then
                    nudSubTotal.Value = CType(readerSQOrderDOCP("decSubTotal"), Decimal)
                    nudVAT.Value = CType(readerSQOrderDOCP("decVAT"), Decimal)
                    nudTotal.Value = CType(readerSQOrderDOCP("decTotal"), Decimal)
                Else
                    nudSubTotal.Value = CType(readerSQOrderDOCP("decSubTotalF"), Decimal)
                    nudVAT.Value = CType(readerSQOrderDOCP("decVATF"), Decimal)
                    nudTotal.Value = CType(readerSQOrderDOCP("decTotalF"), Decimal)
                End If

                txtNotes.Text = CType(readerSQOrderDOCP("strNotes"), String)


                txtVendorInfo.Text = CType(readerSQOrderDOCP("strBoughtFrom"), String)

                nudExchange.Value = CType(readerSQOrderDOCP("decExchange"), Decimal)

                ' FindStringExact returns -1 when no entry matches, so an unknown term leaves
                ' nothing selected. The cboField lookups below behave the same way.
                cboTerms.SelectedIndex = cboTerms.FindStringExact(CType(readerSQOrderDOCP("strTerm"), String))

                If Not IsDBNull(readerSQOrderDOCP("intDept")) Then
                    For iIndex As Integer = 1 To cboDepartment.Items.Count - 1
                        ' Each entry's text up to the first space must parse as an integer, or
                        ' CInt throws into the outer Catch. Item 0 is skipped here and is the
                        ' choice used when intDept is NULL. There is no Exit For, so the last
                        ' matching entry wins.
                        If CInt(Split(CType(cboDepartment.Items(iIndex), String), " ")(0)) = CType(readerSQOrderDOCP("intDept"), Integer) Then
                            cboDepartment.SelectedIndex = iIndex
                        End If
                    Next
                Else
                    cboDepartment.SelectedIndex = 0
                End If

                cboField1.SelectedIndex = cboField1.FindStringExact(CType(readerSQOrderDOCP("strField1"), String))
                cboField2.SelectedIndex = cboField2.FindStringExact(CType(readerSQOrderDOCP("strField2"), String))
                cboField3.SelectedIndex = cboField3.FindStringExact(CType(readerSQOrderDOCP("strField3"), String))
                cboField4.SelectedIndex = cboField4.FindStringExact(CType(readerSQOrderDOCP("strField4"), String))
                cboField5.SelectedIndex = cboField5.FindStringExact(CType(readerSQOrderDOCP("strField5"), String))
                cboField6.SelectedIndex = cboField6.FindStringExact(CType(readerSQOrderDOCP("strField6"), String))
                cboField7.SelectedIndex = cboField7.FindStringExact(CType(readerSQOrderDOCP("strField7"), String))
                cboField8.SelectedIndex = cboField8.FindStringExact(CType(readerSQOrderDOCP("strField8"), String))
                cboField9.SelectedIndex = cboField9.FindStringExact(CType(readerSQOrderDOCP("strField9"), String))
                cboField10.SelectedIndex = cboField10.FindStringExact(CType(readerSQOrderDOCP("strField10"), String))
                cboField11.SelectedIndex = cboField11.FindStringExact(CType(readerSQOrderDOCP("strField11"), String))
                cboField12.SelectedIndex = cboField12.FindStringExact(CType(readerSQOrderDOCP("strField12"), String))

                ' The flag is raised only while the percentage is assigned, so any handler on this
                ' control can tell a load from a user edit.
                blnIsDiscountSetOnVen = True
                nudDiscountPerc.Value = CType(readerSQOrderDOCP("decDiscPerc"), Decimal)
                blnIsDiscountSetOnVen = False
                ' The same stored percentage is also kept in decOverallDisc.
                decOverallDisc = CType(readerSQOrderDOCP("decDiscPerc"), Decimal)

                If sqInvoice = False Then
                    nudDiscount.Value = CType(readerSQOrderDOCP("decDiscAmt"), Decimal)
                Else
                    nudDiscount.Value = CType(readerSQOrderDOCP("decDiscAmtF"), Decimal)
                End If

                ' When the column is NULL, strSalesFQDocNumber keeps whatever value it already
                ' held, because it is not reset here.
                If Not IsDBNull(readerSQOrderDOCP("strOrdFQDocID")) Then
                    strSalesFQDocNumber = CType(readerSQOrderDOCP("strOrdFQDocID"), String)
                End If

                blnSalesOrderCopy = CType(readerSQOrderDOCP("bitSOCopy"), Boolean)
                blnSalesOrderCopyMulti = CType(readerSQOrderDOCP("bitSOCopyMulti"), Boolean)


                If Not IsDBNull(readerSQOrderDOCP("strStatusTypeCode")) Then
                    cboStatusType.SelectedValue = CType(readerSQOrderDOCP("strStatusTypeCode"), String)
                Else
                    cboStatusType.SelectedIndex = -1
                End If

                ' The header query wraps strCustDesc in ISNULL, so this holds an empty string
                ' rather than NULL when no customer matches.
                If Not IsDBNull(readerSQOrderDOCP("strCustDesc")) Then
                    strSalesFQCustName = CType(readerSQOrderDOCP("strCustDesc"), String)
                End If

                ' The AR fields are written in three stages, each overriding the one before. First
                ' the converted sales quotation, then "Copied From Many" for a multi-order copy,
                ' and after the lines are read, the last single sales order copied.
                If CType(readerSQOrderDOCP("bitFQConvert"), Boolean) = True Then
                    Me.txtARRef.Text = strSalesFQDocNumber
                    txtARCustNumber.Text = strSalesFQCustName
                End If

                If blnSalesOrderCopy = True And blnSalesOrderCopyMulti = True Then
                    txtARRef.Text = "Copied From Many"
                    txtARCustNumber.Text = "Copied From Many"
                End If

                chkBookmark.Checked = CType(readerSQOrderDOCP("bitBookmark"), Boolean)
                txtAddInfo.Text = CType(readerSQOrderDOCP("strAddInfo"), String)

                ' The stored reference is kept only when it is not empty and this is not a PQ
                ' approval. Otherwise the source document number is used.
                If CType(readerSQOrderDOCP("strReference"), String).Length > 0 And PQApproval = False Then
                    txtReference.Text = CType(readerSQOrderDOCP("strReference"), String)
                Else
                    txtReference.Text = strConvertingDocNumber
                End If

                nudWeightCL.Value = CType(readerSQOrderDOCP("decNetItemWeight"), Decimal)
                nudVolumetricCL.Value = CType(readerSQOrderDOCP("decNetVolumetricWeight"), Decimal)

                ' A NULL buyer selects entry 0. A name that is present but not in the list gives
                ' -1.
                If Not IsDBNull(readerSQOrderDOCP("strBuyerName")) Then
                    cboBuyer.SelectedIndex = cboBuyer.FindStringExact(CType(readerSQOrderDOCP("strBuyerName"), String))
                Else
                    cboBuyer.SelectedIndex = 0
                End If

                readerSQOrderDOCP.Close()
            End Using

            ' Grid painting stays off while rows are added. The Finally block turns it back on on
            ' every path.
            flxPurchases.Redraw = False


            Using readerSQOrderDOCPDT As SqlDataReader = cmdSQOrderDOCPDT.ExecuteReader()
                While readerSQOrderDOCPDT.Read
                    ' A discount-tax line produces no grid row; its tax amount goes to the
                    ' discount VAT field. Each normal line sets that field back to 0 further down,
                    ' so the value survives only if no normal line follows it in line order.
                    If CType(readerSQOrderDOCPDT("bitDiscountTax"), Boolean) = True Then
                        If sqInvoice = False Then
                            nudDiscountVAT.Value = CType(readerSQOrderDOCPDT("decLineTaxAmt"), Decimal)
                        Else
                            nudDiscountVAT.Value = CType(readerSQOrderDOCPDT("decLineTaxAmtF"), Decimal)
                        End If

                    Else
                        Dim NewRow As C1.Win.C1FlexGrid.Row = flxPurchases.Rows.Add()
                        With NewRow
                            ' The line number is stored twice. Column 0 is the key for the
                            ' dimension lookup, and column 60 is passed to getAllBinItems.
                            .Item(0) = CType(readerSQOrderDOCPDT("intLineNo"), Integer)
                            .Item(60) = CType(readerSQOrderDOCPDT("intLineNo"), Integer)
                            .Item(1) = CType(readerSQOrderDOCPDT("strPartNumber"), String)
                            .Item(3) = CType(readerSQOrderDOCPDT("strLocation"), String)
                            .Item(2) = CType(readerSQOrderDOCPDT("strPartDesc"), String)
                            'PO QUANTITY RECIVING TIME FROM SALES 
                            .Item(4) = CType(readerSQOrderDOCPDT("decBuyQtyRemain"), Decimal)
                            .Item(7) = CType((readerSQOrderDOCPDT.Item("strBuyUnit")), String)
                            .Item(8) = CType(readerSQOrderDOCPDT("decStockQtyRemain"), Decimal)
                            .Item(17) = CType(readerSQOrderDOCPDT("decStockQty"), Decimal)
                            .Item(18) = CType(readerSQOrderDOCPDT("decStockQtyRemain"), Decimal)
                            .Item(9) = CType(readerSQOrderDOCPDT("strStockUnit"), String)
                            .Item(22) = CType(readerSQOrderDOCPDT("intType"), Integer)
                            If sqInvoice = False Then
                                .Item(10) = CType(readerSQOrderDOCPDT("decEaIncTax"), Decimal)
                                ' An exact zero cost, in whichever currency set was read, raises
                                ' the warning flag. The grid value is still loaded as is.
                                If CType(readerSQOrderDOCPDT("decEaIncTax"), Decimal) = 0 Then
                                    blnHasZeroCosts = True
                                End If
                            Else
                                .Item(10) = CType(readerSQOrderDOCPDT("decEaIncTaxF"), Decimal)
                                If CType(readerSQOrderDOCPDT("decEaIncTaxF"), Decimal) = 0 Then
                                    blnHasZeroCosts = True
                                End If
                            End If

                            If Not IsDBNull(readerSQOrderDOCPDT.Item("strTaxCode")) Then
                                .Item(12) = CType((readerSQOrderDOCPDT.Item("strTaxCode")), String)
                            Else
                                .Item(12) = ""
                            End If
                            If sqInvoice = False Then
                                .Item(13) = CType(readerSQOrderDOCPDT("decLineTaxAmt"), Decimal)
                                .Item(14) = CType(readerSQOrderDOCPDT("decTotIncTax"), Decimal)
                            Else
                                .Item(13) = CType(readerSQOrderDOCPDT("decLineTaxAmtF"), Decimal)
                                .Item(14) = CType(readerSQOrderDOCPDT("decTotIncTaxF"), Decimal)
                            End If
                            ' After the known failure has been seen once, later rows do not try to
                            ' deserialize again, since all rows are rebuilt at the end.
                            If registeredServerErrorVal = False Then
                                If Not IsDBNull(readerSQOrderDOCPDT.Item("imgTaxObj")) Then
                                    Try
                                        ' A SerializationException is ignored and column 15 stays
                                        ' empty. Any other exception is ignored too, except the
                                        ' one with the exact message below, which raises the
                                        ' rebuild flag.
                                        .Item(15) = NorreLio.Palladium.Common.Tax.modTxFunctions.TaxObjectDeserialize(CType(readerSQOrderDOCPDT.Item("imgTaxObj"), [Byte]()))
                                    Catch oExceptionSQ As System.Runtime.Serialization.SerializationException
                                    Catch oExceptionSQ As Exception
                                        Dim strComparison As String = "Object of type 'System.Int32' cannot be converted to type 'System.String'."
                                        If oExceptionSQ.Message.Equals(strComparison) = True Then
                                            registeredServerErrorVal = True
                                        End If
                                    End Try
                                End If
                            End If

                            .Item(23) = CType(readerSQOrderDOCPDT("strInvField1"), String)
                            .Item(24) = CType(readerSQOrderDOCPDT("strInvField2"), String)
                            .Item(25) = CType(readerSQOrderDOCPDT("strInvField3"), String)
                            .Item(26) = CType(readerSQOrderDOCPDT("strInvField4"), String)
                            .Item(27) = CType(readerSQOrderDOCPDT("strInvField5"), String)
                            .Item(28) = CType(readerSQOrderDOCPDT("strInvField6"), String)
                            .Item(29) = CType(readerSQOrderDOCPDT("strLineField1"), String)
                            .Item(30) = CType(readerSQOrderDOCPDT("strLineField2"), String)
                            .Item(31) = CType(readerSQOrderDOCPDT("strLineField3"), String)
                            .Item(32) = CType(readerSQOrderDOCPDT("strLineField4"), String)
                            .Item(33) = CType(readerSQOrderDOCPDT("strLineField5"), String)
                            .Item(34) = CType(readerSQOrderDOCPDT("strLineField6"), String)
                            .Item(35) = CType(readerSQOrderDOCPDT("strLineField7"), String)
                            .Item(36) = CType(readerSQOrderDOCPDT("strLineField8"), String)
                            .Item(37) = CType(readerSQOrderDOCPDT("strLineField9"), String)
                            .Item(38) = CType(readerSQOrderDOCPDT("strLineField10"), String)
                            .Item(39) = CType(readerSQOrderDOCPDT("strLineField11"), String)
                            .Item(40) = CType(readerSQOrderDOCPDT("strLineField12"), String)

                            .Item(11) = CType(readerSQOrderDOCPDT("decLineDiscPerc"), Decimal)
                            If sqInvoice = False Then
                                .Item(42) = CType(readerSQOrderDOCPDT("decLineDiscAmt"), Decimal)
                            Else
                                .Item(42) = CType(readerSQOrderDOCPDT("decLineDiscAmtF"), Decimal)
                            End If

                            ' Column 43 starts False for every loaded line.
                            .Item(43) = False

                            If Not IsDBNull(readerSQOrderDOCPDT("strOrdSODocID")) Then
                                ' Only for a single sales-order copy: each line that carries a
                                ' sales order overwrites these two values, so the last such line
                                ' in line order fills the AR fields later.
                                If blnSalesOrderCopy = True And blnSalesOrderCopyMulti = False Then
                                    strTempSOStore = CType(readerSQOrderDOCPDT("strOrdSODocID"), String)
                                End If
                                .Item(44) = CType(readerSQOrderDOCPDT("strOrdSODocID"), String)
                            Else
                                .Item(44) = ""
                            End If


                            .Item(54) = strConvertingDocNumber

                            If Not IsDBNull(readerSQOrderDOCPDT("strCustDesc")) Then
                                If blnSalesOrderCopy = True And blnSalesOrderCopyMulti = False Then
                                    strTempCustomerStore = CType(readerSQOrderDOCPDT("strCustDesc"), String)
                                End If
                                .Item(45) = CType(readerSQOrderDOCPDT("strCustDesc"), String)
                            Else
                                .Item(45) = ""
                            End If

                            .Item(46) = CType(readerSQOrderDOCPDT("strProjNumber"), String)
                            ' A line becomes serial-tracked (column 48 True) only when the item is
                            ' serialized and its serial type's bitMethod is set. Only those lines
                            ' get "Unassigned" in column 47 and are visited by the serial loop
                            ' further down.
                            If CType(readerSQOrderDOCPDT("bitInvSerialType"), Boolean) = True And CType(readerSQOrderDOCPDT("bitMethod"), Boolean) = True Then
                                .Item(47) = "Unassigned"
                                .Item(48) = CType(readerSQOrderDOCPDT("bitInvSerialType"), Boolean)
                            Else
                                .Item(48) = False
                            End If
                            .Item(50) = CType(readerSQOrderDOCPDT("strPartExtendedDesc"), String)
                            ' Sets the discount VAT field back to 0 on every normal line, which is
                            ' why a discount-tax line only counts when it comes last.
                            nudDiscountVAT.Value = 0

                            ' Weights and unit of measure are stored as raw field values, so a
                            ' NULL stays DBNull in the grid.
                            .Item(51) = readerSQOrderDOCPDT("decItemWeight")
                            .Item(52) = readerSQOrderDOCPDT("decVolumetricWeight")
                            .Item(53) = readerSQOrderDOCPDT("strUnitOfMeasure")
                            ' This replaces the value written to column 54 earlier. It keeps the
                            ' source document ID only when that ID contains "PO" or "RQ", so
                            ' "PO1001" is kept and any other ID gives "".
                            If CType(readerSQOrderDOCPDT("strOrdPDocID"), String).Contains("PO") Or CType(readerSQOrderDOCPDT("strOrdPDocID"), String).Contains("RQ") Then
                                .Item(54) = CType(readerSQOrderDOCPDT("strOrdPDocID"), String)
                            Else
                                .Item(54) = ""
                            End If
                            .Item(55) = readerSQOrderDOCPDT("strDimProCode")
                            .Item(57) = CType(readerSQOrderDOCPDT("bitDimensionExist"), Boolean)
                            .Item(58) = readerSQOrderDOCPDT("uidTransactionFieldID").ToString
                            ' The sales order line number is copied only when the line is linked
                            ' to a sales order, and is empty text otherwise.
                            If Not IsDBNull(readerSQOrderDOCPDT("strOrdSODocID")) Then
                                .Item(66) = readerSQOrderDOCPDT("intSODocItemLineNo").ToString
                            Else
                                .Item(66) = ""
                            End If

                        End With

                    End If
                End While

                readerSQOrderDOCPDT.Close()
            End Using

            ' The dimension profiles are rebuilt from scratch for the loaded lines.
            DimensionsList.Clear()

            ' Each row issues its own queries. COUNT(*) always returns a number, so TryParse
            ' succeeds, and the View Images button ends up reflecting the last row only.
            For i As Integer = 1 To flxPurchases.Rows.Count - 1
                Dim sImages As String = "SELECT ISNULL(COUNT(*), 0) FROM tblInvImg WHERE strPartNumber = @SQPart"
                Dim cmdImages As New SqlCommand(sImages, cn)
                cmdImages.Parameters.AddWithValue("@SQPart", CStr(flxPurchases.Item(i, 1)))
                Dim oVal As Object = cmdImages.ExecuteScalar()
                Dim iVal As Integer = 0
                If Integer.TryParse(oVal.ToString, iVal) Then
                    flxPurchases.Item(i, 49) = iVal
                    btnViewImages.Enabled = iVal > 0
                End If

                Dim grpDimensions As New SqlCommand("SELECT intDimLineNo, intDimColNo, decValue, strDimColHeading, bitVisible, bitAllowEditing FROM tblInvoiceDocPDimensions WHERE strInvPDocID = @SQstrInvPDocID AND intDocLineNo = @SQintDocLineNo", cn)
                grpDimensions.Parameters.AddWithValue("@SQstrInvPDocID", DocNumber)
                ' The lookup uses the stored line number from column 0, not the grid row position.
                grpDimensions.Parameters.AddWithValue("@SQintDocLineNo", CInt(flxPurchases.Item(i, 0)))

                Using grpDimensionsReader As SqlDataReader = grpDimensions.ExecuteReader()
                    If grpDimensionsReader.HasRows Then
                        ' A new GUID in column 56 links this row to its profile in DimensionsList.
                        ' Rows without dimension data get neither a GUID nor a profile.
                        flxPurchases.Item(i, 56) = Guid.NewGuid
                        Dim oDimLine As New LineDimensionProfile()
                        oDimLine.DocGUID = flxPurchases.Item(i, 56)

                        Do While grpDimensionsReader.Read()
                            Dim Dimension As New Dimensions()
                            Dimension.LineNo = grpDimensionsReader.Item(0)
                            Dimension.ColNo = grpDimensionsReader.Item(1)
                            Dimension.Value = grpDimensionsReader.Item(2)
                            Dimension.ColHeading = grpDimensionsReader.Item(3)
                            Dimension.Visible = grpDimensionsReader.Item(4)
                            Dimension.AllowEditing = grpDimensionsReader.Item(5)

                            oDimLine.ProfileItems.Add(Dimension)

                        Loop

                        DimensionsList.Add(oDimLine)

                    End If
                End Using
            Next

            For i As Integer = 1 To flxPurchases.Rows.Count - 1
                If CBool(flxPurchases.Item(i, 48)) = True Then
                    Dim cmdSQOrderDOCPDTSerial As New SqlCommand("SELECT tblOrderDocPDTSerial.*, ISNULL((SELECT DISTINCT TYP.strInvSerialType FROM tblOrderDocPDTSerial SRL INNER JOIN tblOrderDocPDT DTL ON SRL.strOrdPDocID = DTL.strOrdPDocID AND SRL.intLineNo = DTL.intLineNo INNER JOIN tblInv INV ON DTL.strPartNumber = INV.strPartNumber INNER JOIN tblInvSerialTypes TYP ON INV.strInvSerialType = TYP.strInvSerialType WHERE SRL.strOrdPDocID = tblOrderDocPDTSerial.strOrdPDocID AND SRL.intLineNo = tblOrderDocPDTSerial.intLineNo),''), CASE WHEN tblOrderDocPDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.bitDimensionExist,0) ELSE 0 END, CASE WHEN tblOrderDocPDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.strDimension,'') ELSE '' END FROM tblOrderDocPDT INNER JOIN tblOrderDocPDTSerial ON tblOrderDocPDT.strOrdPDocID = tblOrderDocPDTSerial.strOrdPDocID AND tblOrderDocPDT.intLineNo = tblOrderDocPDTSerial.intLineNo LEFT JOIN tblInvSerialExt ON tblOrderDocPDT.strPartNumber = tblInvSerialExt.strPartNumber AND tblOrderDocPDTSerial.strSerialNumber = tblInvSerialExt.strSerialNumber WHERE tblOrderDocPDTSerial.strOrdPDocID = @SQDocNumber AND tblOrderDocPDTSerial.intLineNo = @SQLineNo ORDER BY tblOrderDocPDTSerial.lngID", cn)
                    cmdSQOrderDOCPDTSerial.Parameters.AddWithValue("@SQDocNumber", strConvertingDocNumber)
                    cmdSQOrderDOCPDTSerial.Parameters.AddWithValue("@SQLineNo", i)
                    ' Each serial-tracked row gets its own new collection, which is attached as
                    ' the row's UserData only if it ends up with at least one entry.
                    oSerialNumbers = New clSerialNumbers

                    Using readerSQOrderDOCPDTSerial As SqlDataReader = cmdSQOrderDOCPDTSerial.ExecuteReader()
                        While readerSQOrderDOCPDTSerial.Read
                            Dim clSerialNumber As New clSerialNumber
                            clSerialNumber.LineNumber = i
                            clSerialNumber.SerialNumber = CType(readerSQOrderDOCPDTSerial(2), String)
                            clSerialNumber.Location = CType(flxPurchases.Item(i, 3), String)
                            clSerialNumber.Quantity = CType(readerSQOrderDOCPDTSerial(3), Decimal)
                            clSerialNumber.Unit = CType(readerSQOrderDOCPDTSerial(4), String)
                            clSerialNumber.ExpiryDateExists = CType(readerSQOrderDOCPDTSerial(6), Boolean)
                            ' An expiry date is read only when the flag in field 6 is set, so a
                            ' NULL date on a line without expiry is never converted.
                            If CType(readerSQOrderDOCPDTSerial(6), Boolean) = True Then
                                clSerialNumber.ExpiryDate = CType(readerSQOrderDOCPDTSerial(7), Date)
                            End If
                            clSerialNumber.SerialLotType = CType(readerSQOrderDOCPDTSerial(8), Integer)
                            ' Indices 9 to 11 are the three computed columns that follow
                            ' tblOrderDocPDTSerial.* in the query. They stay correct only while
                            ' that table has exactly nine columns.
                            clSerialNumber.InvSerialType = CType(readerSQOrderDOCPDTSerial(9), String)

                            clSerialNumber.DimensionExists = CType(readerSQOrderDOCPDTSerial(10), Boolean)
                            clSerialNumber.Dimension = CType(readerSQOrderDOCPDTSerial(11), String)

                            oSerialNumbers.Add(clSerialNumber)

                        End While

                        readerSQOrderDOCPDTSerial.Close()
                    End Using

                    ' A row keeps "Unassigned" when no serials were stored for it. Only a row with
                    ' at least one serial shows "Assigned".
                    If oSerialNumbers.Count > 0 Then
                        flxPurchases.Rows(i).UserData = oSerialNumbers
                        flxPurchases.Item(i, 47) = "Assigned"
                    Else
                        If CBool(flxPurchases.Item(i, 48)) = True Then
                            flxPurchases.Item(i, 47) = "Unassigned"
                        End If
                    End If

                End If
            Next

            If blnSalesOrderCopy = True And blnSalesOrderCopyMulti = False Then
                txtARRef.Text = strTempSOStore
                txtARCustNumber.Text = strTempCustomerStore
            End If

            ' Runs after the grid is filled. The connection is then reopened in case it is no
            ' longer open.
            RetrieveVendorSettings(True)

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' The exchange rate is reloaded only for foreign documents, which were read from the
            ' F-suffixed columns.
            If sqInvoice = True Then
                LoadExchangeRate()
            End If

            'Reload the TaxObjects
            For i As Integer = 1 To flxPurchases.Rows.Count - 1
                ' First replay of an edit to column 4 on every row, made while totals are still
                ' held off and the document still counts as posted.
                FlxAfterEdit(4, i, True, False, False, False, False)
            Next

            blnSNLotCancelled = False
            ' The record is locked first, and the controls needed for conversion are unlocked only
            ' after the prefix check below.
            LockDownAfterRecord()

            'Enable the buttons which allow them to record or convert the current voucher (Which is a Quotation or Sales Order). The invoice / cash sale is not recorded as yet.
            If StrComp(Mid(strConvertingDocNumber, 1, 2), "PO", CompareMethod.Text) = 0 Then
                ' The comparison is case-insensitive on the first two characters, so "po123" also
                ' counts as a PO. Any other prefix clears the form and exits. Finally still runs,
                ' but no new number is assigned.
                blnConvertingPO = True
            ElseIf StrComp(Mid(strConvertingDocNumber, 1, 2), "RQ", CompareMethod.Text) = 0 Then
                blnConvertingRQ = True
            Else
                ClearForm(True, True)
                Exit Sub
            End If

            cboTerms.Enabled = True
            cboBuyer.Enabled = True
            ' Departments follow the system setting instead of always being enabled.
            cboDepartment.Enabled = PL_DepartmentsEnabled
            cboStatusType.Enabled = True
            cboApprovers.Enabled = True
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

            mnuNavPrevious.Enabled = False
            mnuNavNext.Enabled = False

            btnChangeDocInfo.Enabled = False
            btnAdditionalCosts.Enabled = False

            dtpDocDate.Enabled = True
            dtpReqDate.Enabled = True
            cboDelLocations.Enabled = True
            txtShipTo.ReadOnly = False
            btnAdjust.Enabled = False
            btnCredit.Enabled = False
            mnuFileRemove.Enabled = False
            btnCopySO.Enabled = True
            btnRecord.Enabled = True
            ' Only Record is offered; Save stays disabled for a converted document.
            btnSave.Enabled = False
            mnuPurchasesCenters.Enabled = False

            mnuAssetsReallocate.Enabled = False
            flxPurchases.AllowDelete = True
            flxPurchases.AllowEditing = True
            txtNotes.ReadOnly = False
            chkBookmark.Enabled = True
            txtReference.ReadOnly = False
            txtAddInfo.ReadOnly = False
            cboPayment.Enabled = blnPaymentsEnabled
            cmdPaymentAcct.Enabled = True
            cboPayment.Visible = True
            lblPayment.Visible = True
            txtSource.ReadOnly = False

            ' Payment account fields are shown only when a payment choice other than the first
            ' entry is selected.
            If cboPayment.SelectedIndex = 0 Then
                txtAcctNumber.Visible = False
                txtAcctDesc.Visible = False
                cmdPaymentAcct.Visible = False
            Else
                txtAcctNumber.Visible = True
                txtAcctDesc.Visible = True
                cmdPaymentAcct.Visible = True
            End If

            For intLine As Integer = 1 To flxPurchases.Rows.Count - 1
                ' Bin items are fetched only for purchase invoices and returns, and only for lines
                ' whose type in column 22 is not 5.
                If (Me.TransactionType = PurchaseType.PurchaseInvoice Or Me.TransactionType = PurchaseType.PurchaseReturns) AndAlso CInt(flxPurchases.Item(intLine, 22)) <> 5 Then
                    getAllBinItems(CStr(flxPurchases.Item(intLine, 1)), CStr(flxPurchases.Item(intLine, 3)), CInt(flxPurchases.Item(intLine, 60)), CStr(flxPurchases.Item(intLine, 54)))
                End If

                Dim cmdStock As New SqlCommand("SELECT decBuyToStock, decLastPPUnit, decCostOnPO, bitUseLPPOnPO FROM tblInv WHERE strPartNumber = @SQPart", cn)

                ' The part number is bound as NVarChar to match the lookup key.
                cmdStock.Parameters.AddWithValue("@SQPart", CStr(flxPurchases.Item(intLine, 1))).SqlDbType = SqlDbType.NVarChar

                Using rdrStock As SqlDataReader = cmdStock.ExecuteReader(CommandBehavior.SingleRow)

                    ' The result of Read is not checked, so HasRows decides between filling the
                    ' stock flags and throwing. The throw reaches the outer Catch, which clears
                    ' the whole form.
                    rdrStock.Read()
                    If rdrStock.HasRows Then
                        flxPurchases.Item(intLine, 16) = CDec(rdrStock(0))
                        flxPurchases.Item(intLine, 19) = CBool(rdrStock(1))
                        flxPurchases.Item(intLine, 20) = CBool(rdrStock(2))
                        flxPurchases.Item(intLine, 21) = CBool(rdrStock(3))
                    Else
                        Throw New NorreLio.Palladium.Common.Settings.InventoryNotFoundException("Item Not Found: " & CStr(flxPurchases.Item(intLine, 1)))
                    End If

                    rdrStock.Close()
                End Using

                'Populate the exemption collection on each line item.
                'Populate the the tax object in column 15
                If oTaxCodes.TaxNotSetup = False Then
                    ' Item exemptions come from tblInvEx and are combined with the vendor
                    ' exemptions and the tax codes in the line's tax object.
                    Dim clExemptionsV As New NorreLio.Palladium.Common.Tax.clTaxExemptions()

                    Dim cmdExemption As New SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                    cmdExemption.Parameters.AddWithValue("@SQPart", CStr(flxPurchases.Item(intLine, 1)))
                    Using rdrTax As SqlDataReader = cmdExemption.ExecuteReader()
                        While rdrTax.Read
                            clExemptionsV.Add(CStr(rdrTax(0)))
                        End While
                        rdrTax.Close()
                    End Using
                    Dim oLine As New NorreLio.Palladium.Common.Tax.clTaxLine(oTaxCodes, oVendorExemptions, clExemptionsV)

                    oLine.InputTaxCode = flxPurchases.Item(intLine, 12)
                    oLine.InputLineAmount = flxPurchases.Item(intLine, 14)
                    flxPurchases.Item(intLine, 15) = oLine
                    ' When the line has exactly one tax detail and a nonzero stored tax amount,
                    ' that amount is entered on the detail, so the stored figure wins over the
                    ' calculated one. For example, a stored 15.00 on a single-code line is put
                    ' into the detail, and column 13 then shows the line's total tax.
                    If oLine.Count = 1 And CDec(flxPurchases.Item(intLine, 13)) <> 0 Then
                        oLine.DetailLine(0).EnterTaxAmount = flxPurchases.Item(intLine, 13)
                        flxPurchases.Item(intLine, 13) = oLine.ReturnTotalTax
                    Else
                        flxPurchases.Item(intLine, 13) = oLine.ReturnTotalTax
                    End If
                Else
                    ' Without tax setup no tax object is built and the tax code is cleared.
                    flxPurchases.Item(intLine, 12) = ""
                End If
            Next

            If flxPurchases.Rows.Count > 1 Then
                ' Puts the cursor on the location cell of the first line.
                flxPurchases.Select(1, 3, True)
            End If

        Catch oException As Exception
            ' On any failure the totals hold is released, the error is shown, the form is cleared
            ' and revision details are reloaded. No new document number is assigned.
            blnDontCalcTotals = False
            ErrorDialog.Show(oException, Me, False)
            ClearForm(True, True)
            GetRevisionDetails()
            Exit Sub
        Finally
            Try
                ' Failure to close is ignored so that Redraw is still restored.
                If Not cn.State = ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch oException As Exception
            End Try

            flxPurchases.Redraw = True
        End Try

        'Assign the new purchase number
        txtDocNumber.Text = GetNextDocNumber(0)

        ' Payment terms are fetched only when the payment control was enabled above.
        If cboPayment.Enabled = True Then
            FetchPaymentTerms(txtVendNumber.Text)
        End If

        ' Both flags must be cleared before the second replay so that edits now count and
        ' recalculate.
        blnPosted = False
        blnDontCalcTotals = False

        For i As Integer = 1 To flxPurchases.Rows.Count - 1
            ' Second replay of the column 4 edit on every row, this time with the fifth argument
            ' set to True, unlike the first pass.
            FlxAfterEdit(4, i, True, False, True, False, False)
        Next

        blnSNLotCancelled = False

        ValidateGridAddNewIfNeeded(False)

        txtVendInvNo.ReadOnly = False

        CalcTotals()
        mnuViewConvDoc.Enabled = True
        flxPurchases.AutoSizeRows()
        ' The warning appears once, after the form is fully loaded, however many lines have zero
        ' cost.
        If blnHasZeroCosts Then
            MessageBox.Show("Warning: Some Items on this Document have a Zero Cost.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        ' Rebuilds the tax object for every row when the known deserialization failure was seen
        ' during loading.
        If registeredServerErrorVal = True Then
            For i As Integer = 1 To flxPurchases.Rows.Count - 1
                ReCalcuateTaxObject(i, 1, 12, 15, 14, 13)
            Next
        End If

        Me.SetBudgetInfo(False, False, False, 0, False, True, False)

        ' For invoices and returns the cursor goes to the quantity cell of the first line, but
        ' only when the grid has at least one line.
        If TransactionType = PurchaseType.PurchaseInvoice Or TransactionType = PurchaseType.PurchaseReturns Then
            If flxPurchases.Rows.Count - 1 > 0 Then
                flxPurchases.Focus()
                Me.flxPurchases.Select(1, 4, True)
            End If
        End If

        Try
            ' Errors while updating the attachments button are logged but not shown, so they never
            ' stop the load.
            Global.Palladium.Controls.General.SetExistingFiles(DocNumber, NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString, Me.btnFiles, My.Resources.Paperclip.ToBitmap(), My.Resources.PaperclipHot.ToBitmap())
        Catch ex As Exception
            Global.Palladium.Controls.InteropHelper.LogError(ex)
        End Try

    End Sub

End Class
End Namespace
