' Shows one saved revision of a sales invoice or credit note in read-only form: the header fields,
' the line grid, a margin percentage for each line and an overall margin. LoadGridData reads the
' header row into the text boxes first, because the margin routines later parse the exchange rate
' back out of txtExchange. It then loads the revision's lines into a DataTable and rounds
' quantities through SetDecimal, one query per line. Next it binds the table, rebuilds each line's
' tax object, fills the margin column with GetLineMarginPercentage and finishes with
' CalcMarginTotals. Every query shares the form's connection cn, which is opened on demand and
' closed only in LoadGridData's Finally block.
Imports Palladium.BusinessService
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Tax
Imports C1.C1Excel
Imports Palladium.DataAccess.Repository
Imports System.ComponentModel
Imports DevExpress.Xpf.Docking
Imports DevExpress.Xpf.Grid
Imports DevExpress.Data
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Windows.Forms

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesInvoiceView
    Inherits System.Windows.Window

    'Load Data into Data Table and Bind to Grid
    Public Sub LoadGridData(ByVal DocNumber As String, ByVal RevisionNumber As Integer)
        ' Stays False when column 27 is null or no header row is read. It then decides which
        ' stored discount and total columns are shown further down.
        Dim blnDiscountInclusive As Boolean
        ' Any exception ends the load silently, and controls already filled keep their values. The
        ' Finally block still closes the connection.
        Try
            'loads Header Data
            Dim strType As Integer
            ' The module codes here are 1 for Sales Invoice and 7 for Credit Note. The header
            ' query filters on them through intModule.
            If transType = "Sales Invoice" Or transType = "Credit Note" Then
                If transType = "Sales Invoice" Then
                    strType = 1
                Else
                    strType = 7
                End If

                ' The connection stays open after the header read, so the per-line SetDecimal
                ' queries below reuse it; it is closed in Finally.
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim cmd As New SqlClient.SqlCommand("SELECT * FROM tblInvoiceDocREV WHERE strInvDocID = @SQDocNumber AND intRevisionNumber = @SQRevisionNumber AND intModule = @SQModule", cn)
                ' The department command runs only after the header reader is disposed, because a
                ' SqlConnection allows one open data reader at a time by default.
                Dim cmdstatus As New SqlClient.SqlCommand("select * from tblDepartments", cn)
                cmd.Parameters.AddWithValue("@SQDocNumber", DocNumber)
                cmd.Parameters.AddWithValue("@SQRevisionNumber", RevisionNumber)
                cmd.Parameters.AddWithValue("@SQModule", strType)
                Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                    ' If several header rows match, each one overwrites the controls and the last
                    ' row read wins. If none match, the controls keep whatever they held before.
                    Do While dr.Read = True
                        If dr.IsDBNull(27) = False Then
                            blnDiscountInclusive = dr(27)
                        End If
                        ' Fields are read by ordinal, so they depend on the column order of
                        ' tblInvoiceDocREV under SELECT *. Convert.ToString turns a DBNull into an
                        ' empty string.
                        txtReference.Text = Convert.ToString(dr(11))
                        txtField1.Text = Convert.ToString(dr(34))
                        txtField2.Text = Convert.ToString(dr(35))
                        txtField3.Text = Convert.ToString(dr(36))
                        txtField4.Text = Convert.ToString(dr(37))
                        txtField5.Text = Convert.ToString(dr(38))
                        txtField6.Text = Convert.ToString(dr(39))
                        txtField7.Text = Convert.ToString(dr(40))
                        txtField8.Text = Convert.ToString(dr(41))
                        txtField9.Text = Convert.ToString(dr(42))
                        txtField10.Text = Convert.ToString(dr(43))
                        txtField11.Text = Convert.ToString(dr(44))
                        txtField12.Text = Convert.ToString(dr(45))
                        ' A null date leaves the picker's current selection unchanged instead of
                        ' clearing it.
                        If Not dr.IsDBNull(49) Then
                            dtpField13.SelectedDate = CDate(dr(49))
                        End If
                        If Not dr.IsDBNull(50) Then
                            dtpField14.SelectedDate = CDate(dr(50))
                        End If

                        txtNotes.Text = Convert.ToString(dr(18))
                        ' A null terms value leaves the text box as it was; the following fields
                        ' clear their box to "" on null instead.
                        If Not dr.IsDBNull(32) Then
                            txtTerms.Text = dr(32)
                        End If
                        If Not dr.IsDBNull(31) Then
                            ' The rate is kept at full precision here, and the margin routines parse
                            ' it back from this text box. A null rate shows 1, so amounts stay unconverted.
                            txtExchange.Text = CDec(dr(31))
                        Else
                            txtExchange.Text = 1D
                        End If

                        ' Only the department code is stored here; the tblDepartments scan below
                        ' may replace it with code plus description.
                        If Not dr.IsDBNull(33) Then
                            txtDepartment.Text = dr(33)
                        Else
                            txtDepartment.Text = ""
                        End If

                        txtVATNo.Text = Convert.ToString(dr(62))

                        If Not dr.IsDBNull(57) Then
                            txtCNReason.Text = dr(57)
                        Else
                            txtCNReason.Text = ""
                        End If

                        If Not dr.IsDBNull(56) Then
                            txtStatusType.Text = dr(56)
                        Else
                            txtStatusType.Text = ""
                        End If

                        If Not dr.IsDBNull(23) Then
                            txtSalesPerson.Text = dr(23)
                        Else
                            txtSalesPerson.Text = ""
                        End If

                        txtAddInfo.Text = Convert.ToString(dr(24))


                        ' The function form of IsDBNull on the value gives the same test as
                        ' dr.IsDBNull(63).
                        If Not IsDBNull(dr(63)) Then
                            txtDelMethods.Text = dr(63)
                        Else
                            txtDelMethods.Text = ""
                        End If

                        ' The discount percentage is shown only when it is above zero, rounded to
                        ' two places; 12.345 becomes 12.34 because Math.Round on a Decimal rounds
                        ' a midpoint to even.
                        If Not dr.IsDBNull(51) Then
                            If CDec(dr(51)) > 0 Then
                                txtDiscountPerc.Text = Math.Round(CDec(dr(51)), 2)
                            End If
                        End If

                        If transType = "Sales Invoice" Or transType = "Credit Note" Then
                            ' An exclusive discount comes from column 52 and an inclusive one from
                            ' column 53. Both use invariant-culture "N" formatting, so 1234.567
                            ' shows as "1,234.57".
                            If Not blnDiscountInclusive Then
                                txtDiscount.Text = Math.Round(CDec(dr(52)), 2).ToString("N", System.Globalization.CultureInfo.InvariantCulture)
                            Else
                                txtDiscount.Text = Math.Round(CDec(dr(53)), 2).ToString("N", System.Globalization.CultureInfo.InvariantCulture)
                            End If
                            ' Exclusive documents show columns 12 to 14 as subtotal, VAT and
                            ' total, and inclusive documents show columns 28 to 30. These use
                            ' current-culture "N" formatting.
                            If Not blnDiscountInclusive Then
                                txtSubTotal.Text = Math.Round(CDec(dr(12)), 2).ToString("N")
                                txtVAT.Text = Math.Round(CDec(dr(13)), 2).ToString("N")
                                txtTotal.Text = Math.Round(CDec(dr(14)), 2).ToString("N")
                            Else
                                txtSubTotal.Text = Math.Round(CDec(dr(28)), 2).ToString("N")
                                txtVAT.Text = Math.Round(CDec(dr(29)), 2).ToString("N")
                                txtTotal.Text = Math.Round(CDec(dr(30)), 2).ToString("N")

                            End If
                        End If

                    Loop
                End Using

                'show the department code with its description
                Using drStatus As SqlClient.SqlDataReader = cmdstatus.ExecuteReader
                    ' A linear scan compares the stored code with each department's first column
                    ' and stops at the first match. For example "SAL" would become "SAL" plus a
                    ' space and the description; with no match the bare code stays.
                    Do While drStatus.Read = True
                        If txtDepartment.Text = CStr(drStatus(0)) Then
                            txtDepartment.Text = drStatus(0).ToString & " " & drStatus(1).ToString
                            Exit Do
                        End If
                    Loop
                End Using

                ' The schema is declared before Load so the reader's columns map into it by name.
                ' margin and TaxObject have no matching query column and start empty. Later code
                ' uses ordinals 3 decQty, 10 decLineTotInc, 11 intType, 14 TaxObject and 15
                ' decLastPPUnit, so column order here must not change.
                Dim daReg As DataTable
                daReg = New DataTable()
                daReg.Columns.Add("strPartNumber", GetType(String))
                daReg.Columns.Add("strLocation", GetType(String))
                daReg.Columns.Add("strPartDesc", GetType(String))
                daReg.Columns.Add("decQty", GetType(Decimal))
                daReg.Columns.Add("strUnit", GetType(String))
                daReg.Columns.Add("decPriceEaInc", GetType(Decimal))
                daReg.Columns.Add("decLineDiscPerc", GetType(Decimal))
                daReg.Columns.Add("margin", GetType(Decimal))
                daReg.Columns.Add("strTaxCode", GetType(String))
                daReg.Columns.Add("decLineTaxAmt", GetType(Decimal))
                daReg.Columns.Add("decLineTotInc", GetType(Decimal))
                daReg.Columns.Add("intType", GetType(Integer))
                ' Holds the serialized tax line as bytes; it is rebuilt into the TaxObject column
                ' after binding.
                daReg.Columns.Add("imgTaxObj", GetType(Byte()))
                daReg.Columns.Add("GPCalc", GetType(Decimal))
                daReg.Columns.Add("TaxObject", GetType(clTaxLine))
                daReg.Columns.Add("decLastPPUnit", GetType(Decimal))

                'for revision select all data
                Dim rcmdReg As New SqlClient.SqlCommand("SELECT tblInvoiceDocREVDT.strPartNumber,tblInvoiceDocREVDT.strLocation,tblInvoiceDocREVDT.strPartDesc	,tblInvoiceDocREVDT.decQty	,tblInvoiceDocREVDT.strUnit	,tblInvoiceDocREVDT.decPriceEaInc	,tblInvoiceDocREVDT.decLineDiscPerc	,tblInvoiceDocREVDT.strTaxCode	,tblInvoiceDocREVDT.decLineTaxAmt	,tblInvoiceDocREVDT.decLineTotInc	,tblInvoiceDocREVDT.intType	,tblInvoiceDocREVDT.imgTaxObj, tblInvoiceDocREVDT.decLastPPUnit	,CASE WHEN tblInv.intType = 4 THEN tblInv.decStandardCost ELSE" &
                                                    " CASE @SQGPCalcLPP WHEN 0 THEN " &
                                                    "tblInv.decLastPPUnit WHEN 1 THEN tblInv.decStandardCost" &
                                                    " WHEN 2 THEN " &
                                                    "CASE @SQGPCalcInvLevel WHEN 0 THEN" &
                                                    " CASE WHEN tblInv.decLastPPUnit > ISNULL(( SELECT " &
                                                    "CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END" &
                                                    " FROM tblInvExt EXT" &
                                                    " WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblInvoiceDocREVDT.strLocation )," &
                                                    " 0) THEN tblInv.decLastPPUnit" &
                                                    " ELSE CASE WHEN tblInv.decLastPPUnit < ISNULL(( SELECT " &
                                                    "CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END " &
                                                    "FROM tblInvExt EXT " &
                                                    "WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblInvoiceDocREVDT.strLocation ), 0) " &
                                                    "THEN ISNULL(( SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE " &
                                                    "EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT " &
                                                    "WHERE EXT.strPartNumber = tblInv.strPartNumber AND " &
                                                    "EXT.strLocName = tblInvoiceDocREVDT.strLocation ), 0) " &
                                                    "ELSE CASE WHEN ISNULL(( SELECT CASE EXT.decOnHand WHEN 0 THEN 0 " &
                                                    "ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE " &
                                                    "EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblInvoiceDocREVDT.strLocation ), 0) = 0 " &
                                                    "THEN tblInv.decLastPPUnit ELSE ISNULL(( SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE " &
                                                    "EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE" &
                                                    " EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblInvoiceDocREVDT.strLocation )," &
                                                    " 0) END END END WHEN 1 THEN CASE WHEN tblInv.decLastPPUnit > ISNULL(( CASE tblInv.decSumOnHand " &
                                                    "WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END )," &
                                                    " 0) THEN tblInv.decLastPPUnit" &
                                                    " ELSE CASE WHEN tblInv.decLastPPUnit < ISNULL(( CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE" &
                                                    " tblInv.decSumValue / tblInv.decSumOnHand END ), 0) " &
                                                    "THEN ISNULL(( CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE " &
                                                    "tblInv.decSumValue / tblInv.decSumOnHand END ), 0)" &
                                                    " ELSE CASE WHEN CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE" &
                                                    " tblInv.decSumValue / tblInv.decSumOnHand END = 0" &
                                                    " THEN tblInv.decLastPPUnit ELSE ISNULL(( CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE" &
                                                    " tblInv.decSumValue / tblInv.decSumOnHand END ), 0) END" &
                                                    " END END ELSE tblInv.decLastPPUnit END WHEN 3 THEN CASE @SQGPCalcInvLevel WHEN 0 " &
                                                    "THEN CASE WHEN ISNULL(( SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END" &
                                                    " FROM tblInvExt EXT" &
                                                    " WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblInvoiceDocREVDT.strLocation )," &
                                                    " 0) = 0 THEN tblInv.decLastPPUnit" &
                                                    " ELSE ISNULL(( SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END" &
                                                    " FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber " &
                                                    "AND EXT.strLocName = tblInvoiceDocREVDT.strLocation ), 0) END" &
                                                    " WHEN 1 THEN CASE WHEN CASE tblInv.decSumOnHand WHEN 0 THEN 0" &
                                                    " ELSE tblInv.decSumValue / tblInv.decSumOnHand END = 0 THEN" &
                                                    " tblInv.decLastPPUnit ELSE ISNULL(( CASE tblInv.decSumOnHand" &
                                                    " WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END ), 0) END" &
                                                    " ELSE tblInv.decLastPPUnit END ELSE tblInv.decLastPPUnit END END AS GPCalc" &
                                                    " FROM tblInvoiceDocREVDT" &
                                                    " INNER JOIN tblInv ON tblInvoiceDocREVDT.strPartNumber = tblInv.strPartNumber" &
                                                    " LEFT JOIN tblInvoiceDocDTPrj ON tblInvoiceDocREVDT.strInvDocID = tblInvoiceDocDTPrj.strInvDocID" &
                                                    " 	AND tblInvoiceDocREVDT.intLineNo = tblInvoiceDocDTPrj.intLineNo" &
                                                    " WHERE tblInvoiceDocREVDT.strInvDocID = @SQDocNumber " &
                                                    " and tblInvoiceDocREVDT.strPartNumber != '4240-0000'" &
                                                    " and tblInvoiceDocREVDT.lngEntID = (Select lngEntID from tblInvoiceDocREV where strInvDocID = @SQDocNumber and intRevisionNumber = @SQRevisionNumber)" &
                                                    " ORDER BY tblInvoiceDocREVDT.intLineNo  ", cn)
                ' GPCalc is the standard cost when tblInv.intType is 4. Otherwise the CASE
                ' selectors are the GP calc settings passed below. The INNER JOIN
                ' drops lines whose part has no tblInv row. The lngEntID subquery limits the lines
                ' to the selected revision, and ORDER BY intLineNo keeps the table rows in line
                ' order.
                rcmdReg.Parameters.AddWithValue("@SQDocNumber", DocNumber)
                ' The revision number reaches the line query only through the lngEntID subquery,
                ' which ties the lines to that revision's header row.
                rcmdReg.Parameters.AddWithValue("@SQRevisionNumber", RevisionNumber)
                '---------------- GP Calc Settings
                rcmdReg.Parameters.AddWithValue("@SQGPCalcInvLevel", GPCalcInvLevel)
                ' GPCalcLPP mode 0 yields the last purchase price and mode 1 the standard cost.
                ' Mode 2 yields the higher of last purchase price and average cost, for example 12
                ' when those are 10 and 12. Mode 3 yields the average cost, falling back to the
                ' last purchase price when the average is 0. GPCalcInvLevel 0 averages per
                ' location from tblInvExt, 1 across all locations from tblInv, and any other value
                ' yields the last purchase price. An average over zero on-hand counts as 0.
                rcmdReg.Parameters.AddWithValue("@SQGPCalcLPP", GPCalcLPP)

                Using rdr As SqlClient.SqlDataReader = rcmdReg.ExecuteReader
                    ' Load fills the predeclared columns by name, including the computed GPCalc
                    ' column.
                    daReg.Load(rdr)
                    rdr.Close()
                End Using

                'Loops through Datatable Assigning Decimals on Grid
                For row As Integer = 0 To daReg.Rows.Count - 1
                    ' Each line triggers its own query for the part's intDecimalQuantity, running
                    ' on the still-open connection.
                    Dim intDecimal As Integer = SetDecimal(daReg.Rows(row).Item("strPartNumber"))
                    ' The quantity is tested as a Boolean, so only a nonzero quantity is rounded.
                    ' With 2 decimals, 2.3456 becomes 2.35.
                    If daReg.Rows(row).Item("decQty") Then daReg.Rows(row).Item("decQty") = Math.Round(daReg.Rows(row).Item("decQty"), intDecimal)
                Next

                flxRevisionDetails.ItemsSource = daReg

                'Assign the Docs relevant row tax object
                Dim MyTable As DataTable = flxRevisionDetails.ItemsSource
                For row As Integer = 0 To MyTable.Rows.Count - 1
                    ' Every exception from deserialization is caught and ignored, leaving
                    ' TaxObject empty for that row; the margin routines then fall back to
                    ' decLineTotInc.
                    Try
                        MyTable.Rows(row).Item("TaxObject") = TaxObjectDeserialize(MyTable.Rows(row).Item("imgTaxObj"))
                    Catch x As System.Runtime.Serialization.SerializationException
                    Catch x As Exception
                        Dim t As String = ("Object of type 'System.Int32' cannot be converted to type 'System.String'.")
                        If x.Message.Equals(t) Then
                        End If
                    End Try

                    ' The margin is computed after TaxObject is set because
                    ' GetLineMarginPercentage reads column 14. It also needs txtExchange, filled
                    ' during the header read.
                    MyTable.Rows(row).Item("margin") = GetLineMarginPercentage(row, MyTable)

                Next

                ' Clearing and reassigning ItemsSource makes the grid bind the table afresh after
                ' the cell values were changed above.
                flxRevisionDetails.ItemsSource = ""
                flxRevisionDetails.ItemsSource = daReg

                ' Totals run after rebinding because CalcMarginTotals takes its row count from the
                ' grid's VisibleRowCount.
                CalcMarginTotals(MyTable)

            ElseIf transType = "Sales Order" Then

                ' The other transaction types go to LoadDocument with their own module codes (2,
                ' 3, 8, 12), passing the docnum field; RevisionNumber is not passed on.
                strType = 2
                LoadDocument(docnum, strType)

            ElseIf transType = "Sales Quote" Then
                strType = 3
                LoadDocument(docnum, strType)

            ElseIf transType = "Credit Request" Then
                strType = 8
                LoadDocument(docnum, strType)

            ElseIf transType = "Contract Billing" Then
                strType = 12

                LoadDocument(docnum, strType)

            End If
        Catch
        Finally
            Try
                ' ConnectionState.Closed is 0, so any other state counts as True and closes the
                ' connection. Errors while closing are ignored.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Totals the converted line values and the cost of the cost-bearing lines, then writes the
    ''' overall margin percentage to txtMarginTotal.
    ''' </summary>
    Private Sub CalcMarginTotals(ByVal dt As DataTable)
        Dim totalValue As Decimal = 0
        Dim totalCost As Decimal = 0
        Dim totalMargin As Decimal = 0
        ' The loop count comes from the grid, but rows are read from dt by the same index. This
        ' assumes the grid shows every table row in table order.
        For marginindex As Integer = 0 To flxRevisionDetails.VisibleRowCount - 1

            If dt.Rows(marginindex).Item(0) Is Nothing = False Then
                Dim lineGross As Decimal = 0
                ' When tax is set up and the row holds a clTaxLine, its ReturnSubTotal is used as
                ' the line value; otherwise decLineTotInc (column 10) is used.
                If (oTaxCodes.TaxNotSetup = False) And (TypeOf dt.Rows(marginindex).Item(14) Is clTaxLine) Then
                    lineGross = CType(dt.Rows(marginindex).Item(14), clTaxLine).ReturnSubTotal
                Else
                    lineGross = dt.Rows(marginindex).Item(10)
                End If

                ' The value is converted with the rate shown in txtExchange, which is 1 when the
                ' header had no rate. Text that cannot be parsed as Decimal throws.
                lineGross *= CType(txtExchange.Text, Decimal)
                ' Cost per unit comes from decLastPPUnit (column 15), not from the GPCalc column
                ' (13).
                Dim decCostPrice As Decimal = dt.Rows(marginindex).Item(15)

                ' Taking the absolute quantity keeps the cost positive when a line's quantity is
                ' negative.
                Dim qtyPrice As Decimal = Math.Abs(CDec(dt.Rows(marginindex).Item(3)))
                totalValue += lineGross

                ' TimeSheet, ItemNonStock and ItemService lines add cost, as in
                ' GetLineMarginPercentage. Every other line adds its value with no cost.
                If dt.Rows(marginindex).Item(11) = PL_InvItemType.TimeSheet Or dt.Rows(marginindex).Item(11) = PL_InvItemType.ItemNonStock Or dt.Rows(marginindex).Item(11) = PL_InvItemType.ItemService Then
                    totalCost += decCostPrice * qtyPrice
                End If

            End If
        Next
        ' With a total value of zero or less the margin stays 0. For example, a value of 200 and
        ' cost of 150 give ((200 - 150) / 200) * 100 = 25.
        If totalValue > 0 Then
            totalMargin = ((totalValue - totalCost) / totalValue) * 100
        End If

        ' The result is rounded to two places and always shows two decimals, so 25 displays as
        ' "25.00".
        txtMarginTotal.Text = Format(Math.Round(totalMargin, 2), "0.00")
    End Sub

    'Setup Decimal Check
    Public Function SetDecimal(ByVal strPartNumber As String) As Integer

        ' The shared connection is opened only if needed and is not closed here; LoadGridData
        ' closes it in its Finally block.
        If cn.State <> ConnectionState.Open Then cn.Open()

        Dim cmdDot As New SqlClient.SqlCommand("SELECT intDecimalQuantity FROM tblInv WHERE strPartNumber = @SQstrPartNumber", cn)
        cmdDot.Parameters.AddWithValue("@SQstrPartNumber", strPartNumber)
        ' The scalar is passed through CDec before Convert.ToInt32, so the count of quantity
        ' decimals comes back as an Integer.
        Dim intDecimal As Integer = Convert.ToInt32(CDec(cmdDot.ExecuteScalar()))

        Return intDecimal

    End Function
    ''' <summary>
    ''' Returns one line's margin percentage, rounded to two places, using the same value and cost
    ''' rules as CalcMarginTotals.
    ''' </summary>
    Friend Function GetLineMarginPercentage(Row As Integer, dt As DataTable) As Decimal
        ' Line types other than TimeSheet, ItemNonStock and ItemService carry no cost here and
        ' always report 100.
        If (dt.Rows(Row).Item(11) <> PL_InvItemType.TimeSheet And dt.Rows(Row).Item(11) <> PL_InvItemType.ItemNonStock And dt.Rows(Row).Item(11) <> PL_InvItemType.ItemService) Then
            Return 100
        Else
            Dim lineGross As Decimal = 0
            If (oTaxCodes.TaxNotSetup = False) And (TypeOf dt.Rows(Row).Item(14) Is clTaxLine) Then
                lineGross = CType(dt.Rows(Row).Item(14), clTaxLine).ReturnSubTotal
            Else
                lineGross = dt.Rows(Row).Item(10)
            End If

            ' The line value is converted with the exchange rate parsed from txtExchange, exactly
            ' as in CalcMarginTotals.
            lineGross *= CType(txtExchange.Text, Decimal)
            Dim decCostPrice As Decimal = dt.Rows(Row).Item(15)

            Dim qtyPrice As Decimal = Math.Abs(CDec(dt.Rows(Row).Item(3)))

            Dim marginpercent As Decimal = 0
            ' The margin stays 0 unless the converted value is positive. For example, a value of
            ' 100, unit cost 30 and quantity 2 give ((100 - 60) / 100) * 100 = 40.
            If lineGross > 0 Then marginpercent = ((lineGross - (decCostPrice * qtyPrice)) / lineGross) * 100

            Return Math.Round(marginpercent, 2)
        End If
    End Function

End Class
End Namespace
