' Lists active contract-billing records whose next invoice date is in a chosen range and, for each
' ticked row, fills and records a sales invoice on a frmSales form, prints or emails it and moves
' the contract's dates on. The Loaded handler creates dal and the master table dtInvoiceDocDT,
' which RefreshForm refills and binds to the grid. Tick handlers and the check-all button set its
' Selected column, writing back to dtInvoiceDocDT while a search shows a filtered copy.
' btnProcessInvoice_Click walks dtInvoiceDocDT rather than the grid, so ticked rows hidden by a
' search are still processed.
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Windows
Imports System.Windows.Forms.Application
Imports DevExpress.Xpf.Grid
Imports Palladium.DAL
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Settings.mSysVariables
Imports DevExpress.Xpf.Editors
Imports System.Collections.ObjectModel
Imports Palladium.Controls.General
Imports System.Windows.Controls

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The Loaded handler must run before any button or selection handler here, because it creates both
''' dal and dtInvoiceDocDT and every other method reads one or both of them. Most methods share the
''' connection cn: each opens it when it is not open and closes it in a Finally block, so a method
''' that calls another must expect the connection to be closed on return.
''' </summary>
Public Class winProcessContractBilling

#Region "VARIABLES DECALERATION"
    ''' <summary>
    ''' Passed as the owner to every ErrorDialog.Show call in this class.
    ''' </summary>
    Dim parentForm As Forms.Form
    Public blnFlag As Boolean = True
    Dim dal As Global.Palladium.DAL.DAL
    ''' <summary>
    ''' Set to True for the length of a processing run and put back to False in that run's Finally
    ''' block, so it is False again even when the run ends early on an error.
    ''' </summary>
    Dim blnSuspendRefresh As Boolean = False
    ''' <summary>
    ''' Keeps the ticked state per row Id for the grid's unbound Selected column. Ids are new Guids
    ''' on every load, so entries from an earlier load never match rows of the current one. The
    ''' processing loop reads the DataTable's Selected column, not this helper.
    ''' </summary>
    Private selectionHelper As New SelectionHelper(Of Guid)
    ''' <summary>
    ''' The Id of the row most recently ticked through the unbound column, or an empty Guid after an
    ''' untick. The check-all button also sets it to each row's Id in turn.
    ''' </summary>
    Private selectedRowGuid As New Guid
    ''' <summary>
    ''' True only while btnCheckAll_Click runs. The per-row Checked and Unchecked handlers leave at
    ''' once while it is set, so their messages and checks are not repeated for each row that
    ''' check-all changes.
    ''' </summary>
    Public blnFromCheckAll As Boolean
    ''' <summary>
    ''' Flipped on every check-all click. True means the last click ticked all rows that pass the
    ''' checks; False means it cleared every row.
    ''' </summary>
    Public blnCheckedAll As Boolean
    ''' <summary>
    ''' The master list the grid is built from. RefreshForm clears and refills it, the search
    ''' handlers bind filtered copies of it, and btnProcessInvoice_Click reads its Selected column
    ''' to decide which contracts to invoice.
    ''' </summary>
    Private dtInvoiceDocDT As DataTable
#End Region

#Region "Form Events"

#Region "Load Code"
    ''' <summary>
    ''' Builds the schema before anything can fill the table. Column positions matter: other methods
    ''' read rows by index, with 0 as Id, 1 as Name, 3 as NextInvoiceDate, 6 as intDelMethod and 7
    ''' as strContDocID, so new columns must be added after the existing ones.
    ''' </summary>
    Private Sub UserControl_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        dal = New Global.Palladium.DAL.DAL(PL_CurrentConnectionString)
        dtInvoiceDocDT = New DataTable
        dtInvoiceDocDT.Columns.Add("Id", GetType(Guid))
        dtInvoiceDocDT.Columns.Add("Name", GetType(String))
        dtInvoiceDocDT.Columns.Add("LastProcessedDate", GetType(DateTime))
        dtInvoiceDocDT.Columns.Add("NextInvoiceDate", GetType(DateTime))
        dtInvoiceDocDT.Columns.Add("CustName", GetType(String))
        dtInvoiceDocDT.Columns.Add("strPaidBy", GetType(String))
        ' Holds a text label, not the stored number: RefreshForm turns the number into Print,
        ' Email or Print & Email, and the processing loop compares that text to choose the
        ' delivery step.
        dtInvoiceDocDT.Columns.Add("intDelMethod", GetType(String))
        dtInvoiceDocDT.Columns.Add("strContDocID", GetType(String))
        dtInvoiceDocDT.Columns.Add("decTotal", GetType(Decimal))
        dtInvoiceDocDT.Columns.Add("strBillingFrequncy", GetType(String))
        dtInvoiceDocDT.Columns.Add("Selected", GetType(Boolean))
        dtInvoiceDocDT.Columns.Add("strReference", GetType(String))
        ' The default range runs from one month before the session date to the end of the current
        ' financial year. DateAdd clamps the day, so a session date on the 31st starts the range
        ' on the last day of a shorter previous month.
        dtpNextInvoiceDateFrom.Text = DateAdd(DateInterval.Month, -1, dteSessionDate)
        dtpNextInvoiceDateTo.Text = dteCurrentYearEnds
        tslCoName.Text = PL_CurrentCompanyName
        FillContractType()
        ' Attached only after the type list is filled, so loading the items cannot start a query
        ' before the user picks a type.
        AddHandler cboContratType.SelectionChanged, AddressOf cboContratType_SelectionChanged
    End Sub


#End Region
#End Region

#Region "Procedures And Functions"

    ''' <summary>
    ''' Refills dtInvoiceDocDT from the database and binds it to the grid. contractType is the
    ''' combo's SelectedIndex: 0 sends an empty pattern, so LIKE '%%' matches every type, and any
    ''' other index filters on the selected type code. Errors are not caught here; both callers show
    ''' them and close the connection.
    ''' </summary>
    Private Sub RefreshForm(ByVal contractType As Integer)
        If cn.State <> ConnectionState.Open Then cn.Open()
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        ' Joins each contract to its customer and its detail lines. decTotal takes decTotalF for
        ' foreign contracts and decTotal otherwise, with a missing value giving 0. The LIKE is a
        ' contains match, so a type code that is part of a longer code also matches it. GROUP BY
        ' folds identical detail lines together, but a contract whose lines differ in next invoice
        ' date or billing frequency still gives one grid row for each difference.
        cmd.CommandText = "Select tblContractBill.strCustName AS Name,tblContractBill.dteJournalDate,tblContractBill.dtpLastProcessDate AS LastProcessedDate,tblContractBillDT.dtpNextInvoiceDate AS NextInvoiceDate,(SELECT strCustDesc FROM tblCustomers WHERE strCustName = tblContractBill.strCustName) as CustName,tblContractBill.strPaidBy,tblCustomers.intDelMethod,tblContractBill.strContDocID, ISNULL( (SELECT CASE tblContractBill.bitIsForeign WHEN 0 THEN tblContractBill.decTotal ELSE tblContractBill.decTotalF END),0) AS decTotal,tblContractBillDT.strBillingFrequncy,tblContractBill.strReference FROM tblContractBill INNER JOIN tblCustomers ON tblContractBill.strCustName=tblCustomers.strCustName INNER JOIN tblContractBillDT ON tblContractBill.strContDocID=tblContractBillDT.strContDocID WHERE (tblContractBillDT.dtpNextInvoiceDate BETWEEN CONVERT(DATETIME,@SQStart,103) AND CONVERT(DATETIME,@SQEnd,103)) AND tblContractBill.bitInactive = 0 AND tblContractBill.strContBillType LIKE ('%' + @SQContractType + '%') Group by tblContractBill.strCustName ,tblContractBill.dtpLastProcessDate ,tblContractBillDT.dtpNextInvoiceDate ,tblContractBill.dteJournalDate,tblContractBill.dtpLastProcessDate,tblContractBill.strCustName,tblContractBill.strPaidBy,tblCustomers.intDelMethod,tblContractBill.strContDocID,tblContractBill.decTotal,tblContractBill.decTotalF,tblContractBill.bitIsForeign,tblContractBillDT.strBillingFrequncy,tblContractBill.strReference ORDER BY tblContractBill.strCustName"
        cmd.Parameters.AddWithValue("@SQStart", dtpNextInvoiceDateFrom.DateTime)
        cmd.Parameters.AddWithValue("@SQEnd", dtpNextInvoiceDateTo.DateTime)
        ' Index 0 is the first type in the list, and selecting it gives the same unfiltered list
        ' as no filter at all.
        If contractType = 0 Then
            cmd.Parameters.AddWithValue("@SQContractType", "")
        Else
            cmd.Parameters.AddWithValue("@SQContractType", cboContratType.SelectedValue.ToString())
        End If
        Dim dr As SqlDataReader = cmd.ExecuteReader

        ' Only the rows are cleared; the columns from the Loaded handler stay, and the grid keeps
        ' the same table object.
        dtInvoiceDocDT.Rows.Clear()

        While (dr.Read())
            Dim row As DataRow
            row = dtInvoiceDocDT.NewRow()
            ' A new Guid per row on each load ties the grid's selection helper and the search
            ' write-back to a row without relying on strContDocID, which can appear on more than
            ' one row.
            row("Id") = Guid.NewGuid
            row("Name") = dr.Item("Name")
            row("LastProcessedDate") = dr.Item("LastProcessedDate")
            row("NextInvoiceDate") = dr.Item("NextInvoiceDate")
            row("CustName") = dr.Item("CustName")
            row("strPaidBy") = dr.Item("strPaidBy")
            ' Position 6 of the select list is tblCustomers.intDelMethod. Any value outside the
            ' three known methods throws, which ends the load; the caller shows the error.
            Dim DeliveryMethod As PL_DelMethod = CType(dr.Item(6), PL_DelMethod)
            Select Case DeliveryMethod
                Case PL_DelMethod.PL_Print
                    ' These exact labels are what the processing loop compares against to choose
                    ' printing, email or both.
                    row("intDelMethod") = "Print"
                Case PL_DelMethod.PL_Email
                    row("intDelMethod") = "Email"
                Case PL_DelMethod.PL_PrintandEmail
                    row("intDelMethod") = "Print & Email"
                Case Else
                    Throw New ArgumentException("Uknown Delivery Method")
            End Select
            row("strContDocID") = dr.Item("strContDocID")
            row("decTotal") = dr.Item("decTotal")
            row("strBillingFrequncy") = dr.Item("strBillingFrequncy")
            ' Every load starts with nothing ticked, whatever was ticked before.
            row("Selected") = False
            row("strReference") = dr.Item("strReference")
            dtInvoiceDocDT.Rows.Add(row)
        End While
        ' The reader is closed only after the whole table is filled and bound, so an exception in
        ' the loop leaves it to be released with the connection closed by the caller.
        dgContractItems.ItemsSource = dtInvoiceDocDT
        dr.Close()
    End Sub

    ''' <summary>
    ''' Adds each active contract type code to cboContratType as a plain string, so RefreshForm's
    ''' SelectedValue.ToString() gives the code itself. Any error is swallowed, leaving the list
    ''' empty or part filled, and the connection is always closed afterwards.
    ''' </summary>
    Private Sub FillContractType()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As SqlCommand = New SqlCommand("SELECT [strContBillType] FROM tblContractBillTypes WHERE bitInactive = 0", cn)

            Using cdr As SqlDataReader = cmd.ExecuteReader
                While (cdr.Read())
                    cboContratType.Items.Add(CStr(cdr(0)))
                End While
            End Using

        Catch ex As Exception

        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        End Try

    End Sub

#End Region

#Region "Form Controls"

    ''' <summary>
    ''' Reloads the list for the current type index and date range. Any error, including an unknown
    ''' delivery method, is shown instead of thrown, and the connection is closed either way.
    ''' </summary>
    Private Sub btnGetData_Click(sender As Object, e As RoutedEventArgs) Handles btnGetData.Click
        Try
            RefreshForm(cboContratType.SelectedIndex)
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub


    ''' <summary>
    ''' Invoices each ticked contract in table order, which is customer name order. For each one it
    ''' opens a new frmSales, fills header, lines, costs and tax from the contract, records it and
    ''' waits for the recording to finish. When the record button ends up disabled, it prints or
    ''' emails the invoice, moves the contract's next invoice and last process dates on and closes
    ''' the sales form. The window closes only after every row has been walked.
    ''' </summary>
    Private Sub btnProcessInvoice_Click(sender As Object, e As EventArgs) Handles btnProcessInvoice.Click
        Dim s As String = String.Format("Selected rows (Total: {0})", selectionHelper.GetSelectionCount())
        Dim blnError As Boolean = False
        ' Shown once before the run starts, not once per contract.
        MessageBox.Show("Should an error occur during the invoicing process, you will be able to manually sort it on the sales screen. Once the item has been processed manually, the invoicing process will continue again.", Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Asterisk)
        Try
            blnSuspendRefresh = True
            ' Walks the master table, not the grid's source, so rows hidden by the current search
            ' but still ticked are processed as well.
            For i As Integer = 0 To dtInvoiceDocDT.Rows.Count - 1
                ' Held as Object, so the later reads by name and by position are late-bound;
                ' position 1 is Name and position 7 is strContDocID.
                Dim rowView As Object = dtInvoiceDocDT.Rows(i)
                If dtInvoiceDocDT.Rows(i).Item("Selected") Then


                    ' Both forms are created for every ticked contract, but frmDocItems is filled
                    ' and used only when an annual price increase applies.
                    Dim FrmLocal As New frmSales(frmSales.SalesType.Invoice, False, False, False, "", "")
                    Dim frmDocItems As New winContractBillingInvoices
                    ' A failure while filling the form is caught at 885 and ends the run. Failures
                    ' before the invoice is recorded fall to the Catch at the end of this Try, and
                    ' the run moves on to the next contract. A failure once it is recorded is
                    ' shown and ends the run, and this contract's dates may not have been moved.
                    Try
                        ' The due date is converted through its text form in the current culture.
                        ' It becomes the document date, the last process date saved on the
                        ' contract and the base from which the next invoice date is worked out.
                        Dim dteNextInvoiceDate As DateTime = rowView("NextInvoiceDate").ToString
                        Dim strOriginalContDocID As String = ""
                        Dim blnAllowAnnualIncrease As Boolean = False
                        Dim intContractPriceIncrease As Integer = 0
                        ' Assigning Nothing gives DateTime.MinValue. A contract that allows the
                        ' annual increase but has no start date keeps MinValue, so DateTime.Now is
                        ' always later and the increase is applied.
                        Dim dtpIncreaseStartDate As DateTime = Nothing
                        ' The contract's own discount percentage and amount are held here so they
                        ' can be put back after the form's totals are calculated.
                        Dim decSettledDiscPerc As Decimal
                        Dim decSettledDiscAmt As Decimal
                        Dim blnTaxInclusive As Boolean
                        Dim intLineNo As Integer = 0
                        Try
                            'First we prefill the form
                            With FrmLocal
                                strOriginalContDocID = ""
                                If cn.State <> ConnectionState.Open Then cn.Open()
                                ' The form is shown before filling, and blnLoadingInv stays set
                                ' until totals are done and the discounts are restored.
                                .Show()
                                .blnLoadingInv = True
                                'Now we import the header information from the original document
                                .dtpDocDate.Value = dteNextInvoiceDate
                                ' Name comes from tblContractBill.strCustName through RefreshForm.
                                ' The Catch below clears it again when filling fails.
                                FrmLocal.strREName = rowView(1).ToString
                                ' The invoice number is taken now, before recording, because the
                                ' attachment copies and the later POD update both use this same
                                ' number.
                                .txtDocNumber.Text = .GetNextDocNumber(0)

                                'Now we get the info on the actual contract
                                Dim CBcmd As SqlCommand = New SqlCommand("SELECT * FROM tblContractBill WHERE strContDocID = @SQContDocID", cn)
                                CBcmd.Parameters.AddWithValue("@SQContDocID", rowView(7).ToString)
                                cn.Open()
                                Using CBReader As SqlDataReader = CBcmd.ExecuteReader
                                    ' The result of Read is not checked; if no contract row
                                    ' exists, the first field read throws and the Catch below ends
                                    ' the run.
                                    CBReader.Read()
                                    blnAllowAnnualIncrease = CBReader("blnAllowAnnualIncrease")
                                    intContractPriceIncrease = CBReader("intContractPriceIncrease")
                                    ' A null start date leaves MinValue, which makes the annual
                                    ' increase test true whenever increases are allowed.
                                    If Not CBReader.IsDBNull(CBReader.GetOrdinal("dtpIncreaseStartDate")) Then
                                        dtpIncreaseStartDate = CBReader("dtpIncreaseStartDate")
                                    Else
                                        dtpIncreaseStartDate = Nothing
                                    End If

                                    .txtCustNumber.Text = CStr(CBReader("strCustName"))
                                    .txtCustomerInfo.Text = CStr(CBReader("strContractTo"))
                                    .txtShipTo.Text = CStr(CBReader("strShipTo"))
                                    .txtReference.Text = CBReader("strReference")
                                    ' Foreign contracts load the foreign-currency subtotal, VAT,
                                    ' total and discount; others load the local ones. The discount
                                    ' amount loaded here is also kept for restoring later.
                                    If CBool(CBReader("bitIsForeign")) Then
                                        .nudSubTotal.Value = CDec(CBReader("decSubTotalF"))
                                        .nudVAT.Value = CDec(CBReader("decVATF"))
                                        .nudTotal.Value = CDec(CBReader("decTotalF"))
                                        .nudDiscount.Value = CDec(CBReader("decDiscAmtF"))
                                        decSettledDiscAmt = CDec(CBReader("decDiscAmtF"))
                                    Else
                                        .nudSubTotal.Value = CDec(CBReader("decSubTotal"))
                                        .nudVAT.Value = CDec(CBReader("decVAT"))
                                        .nudTotal.Value = CDec(CBReader("decTotal"))
                                        .nudDiscount.Value = CDec(CBReader("decDiscAmt"))
                                        decSettledDiscAmt = CDec(CBReader("decDiscAmt"))
                                    End If
                                    .txtNotes.Text = CStr(CBReader("strNotes"))

                                    ' Despite its name, strOriginalContDocID holds the contract's
                                    ' strPaidBy value, which is later matched exactly against the
                                    ' payment method list.
                                    strOriginalContDocID = CStr(CBReader("strPaidBy"))

                                    ' FindString is a prefix match and returns -1 when no
                                    ' salesperson starts with the stored name, leaving no
                                    ' selection.
                                    If Not String.IsNullOrEmpty(CBReader("strSalesName")) Then
                                        .cboSalesPerson.SelectedIndex = .cboSalesPerson.FindString(CStr(CBReader("strSalesName")))
                                    Else
                                        .cboSalesPerson.SelectedIndex = -1
                                    End If
                                    .txtAddInfo.Text = CStr(CBReader("strAddInfo"))
                                    .nudDiscountPerc.Value = CDec(CBReader("decDiscPerc"))
                                    decSettledDiscPerc = CDec(CBReader("decDiscPerc"))
                                    .nudExchange.Value = CDec(CBReader("decExchange"))
                                    .nudDeliveryCost.Value = CDec(CBReader("decDeliveryCost"))
                                    .nudWeightCL.Value = CDec(CBReader("decTotalWeight"))
                                    .nudVolumetricCL.Value = CDec(CBReader("decTotalVolWeight"))
                                    ' blnTaxInclusive takes the contract's bitIsForeign flag, so
                                    ' foreign contracts price their delivery-cost lines from
                                    ' decEaIncTaxF and local ones from decPriceEaExc.
                                    blnTaxInclusive = CBool(CBReader("bitIsForeign"))
                                    ' A failed lookup or conversion of the delivery method code
                                    ' leaves no method selected instead of ending the fill.
                                    Try
                                        If Not String.IsNullOrEmpty(Convert.ToString(CBReader("strDelMethodCode"))) Then
                                            .cboDelMethods.SelectedIndex = .cboDelMethods.FindString(CStr(CBReader("strDelMethodCode")))
                                        Else
                                            .cboDelMethods.SelectedIndex = -1
                                        End If
                                    Catch ex As Exception
                                        .cboDelMethods.SelectedIndex = -1
                                    End Try
                                    CBReader.Close()
                                End Using

                                'Set the files
                                Dim dalDocuments As New Global.Palladium.DAL.DAL(PL_CurrentConnectionString)
                                ' Copies the contract's attachments to the new invoice: every
                                ' document found under the contract number is given the invoice
                                ' number and an emptied lngDocumentID before it is saved.
                                ' SetExistingFiles then sets the files button from the contract
                                ' number.
                                Dim doc As New Document
                                doc.strDocumentNumber = rowView(7).ToString
                                Dim lst As List(Of Document) = dalDocuments.Documents_Search(doc)
                                For Each d As Document In lst
                                    d.strDocumentNumber = .txtDocNumber.Text
                                    d.lngDocumentID = Nothing
                                    dalDocuments.Documents_Save(d)
                                Next
                                Global.Palladium.Controls.General.SetExistingFiles(rowView(7).ToString, PL_CurrentConnectionString, .btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)

                                'Set the payment method
                                .cboPayment.SelectedIndex = .cboPayment.FindStringExact(strOriginalContDocID)
                                'Set the GL account description
                                If .cboPayment.SelectedIndex <> .cboPayment.FindStringExact(.strOnAccount) Then
                                    ' The GL account description is looked up only when the
                                    ' selected payment method is not the on-account entry.
                                    Dim cmdGLDesc As New SqlCommand("SELECT strDesc FROM tblAccounts WHERE intGLNumber = @SQNumber", cn)
                                    cmdGLDesc.Parameters.AddWithValue("@SQNumber", mSysFunctions.GetAccountNumber(.txtAcctNumber.Text))
                                    .txtAcctDesc.Text = CStr(cmdGLDesc.ExecuteScalar)
                                End If
                                'Now that the header is set, lets add the data lines for this item
                                .flxSales.Redraw = False
                                ' Leaves only the header row, so data rows start at index 1, which
                                ' is why every later loop over the grid runs from 1 to Rows.Count
                                ' - 1.
                                .flxSales.Rows.Count = 1
                                ' Stays set while the lines are loaded and re-edited, and is
                                ' cleared once the bin numbers and after-edit pass are done.
                                .blnSalesCycleBilling = True
                                .dtDeliveryCosts.Rows.Clear()
                                ' Returns the contract's detail lines in intLineNo order with item
                                ' data and a cost figure, decGPCalc. Description items use
                                ' standard cost. Otherwise @SQGPCalcLPP picks: 0 last purchase
                                ' price, 1 standard cost, 2 the larger of last purchase price and
                                ' the average cost, 3 the average cost, with any other mode using
                                ' last purchase price. Average is value over on-hand at the line's
                                ' location when @SQGPCalcInvLevel is 0, or over the item totals
                                ' when 1, and counts as 0 when on-hand is 0. Example: last price
                                ' 10, average 12 gives 12 in modes 2 and 3; average 0 gives 10.
                                Dim cmd As New SqlCommand("SELECT tblContractBillDT.*, tblInv.strDimProCode, tblContractBill.strField1, tblContractBill.strField2, tblContractBill.strField3, tblContractBill.strField4, tblContractBill.strField5, tblContractBill.strField6, tblContractBill.strField7, tblContractBill.strField8, tblContractBill.strField9, tblContractBill.strField10, tblContractBill.strField11, tblContractBill.strField12, tblInv.bitInvSerialType,(select tce.bitIncluded from tbltaxcodes tc inner join tblTaxCodeExt tce on tc.strTaxCode = tce.strTaxCode where tc.strTaxCode=tblContractBillDT.strTaxCode) as TaxIncluded ,tblInv.bitInvSerialType, CASE WHEN tblInv.intType = 4 THEN tblInv.decStandardCost ELSE CASE @SQGPCalcLPP  WHEN 0 THEN tblInv.decLastPPUnit WHEN 1 THEN tblInv.decStandardCost WHEN 2 THEN CASE @SQGPCalcInvLevel WHEN 0 THEN CASE WHEN tblInv.decLastPPUnit > ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblContractBillDT.strLocation),0) THEN tblInv.decLastPPUnit ELSE CASE WHEN tblInv.decLastPPUnit < ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblContractBillDT.strLocation),0) THEN ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblContractBillDT.strLocation),0) ELSE CASE WHEN ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblContractBillDT.strLocation),0) = 0 THEN tblInv.decLastPPUnit ELSE ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblContractBillDT.strLocation),0) END END END WHEN 1 THEN CASE WHEN tblInv.decLastPPUnit > ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) THEN tblInv.decLastPPUnit ELSE CASE WHEN tblInv.decLastPPUnit < ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) THEN ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) ELSE CASE WHEN CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END = 0 THEN tblInv.decLastPPUnit ELSE ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) END END END ELSE tblInv.decLastPPUnit END WHEN 3 THEN CASE @SQGPCalcInvLevel WHEN 0 THEN CASE WHEN ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblContractBillDT.strLocation),0) = 0 THEN tblInv.decLastPPUnit ELSE ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblContractBillDT.strLocation),0) END WHEN 1 THEN CASE WHEN CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END = 0 THEN tblInv.decLastPPUnit ELSE ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) END ELSE tblInv.decLastPPUnit END ELSE tblInv.decLastPPUnit END END AS decGPCalc, tblInv.strDimProCode,tblInv.strUnitOfMeasure, ISNULL(tblInvSerialTypes.bitDimensionExist,0) AS bitDimensionExist, tblInv.bitAutoBuild, tblInv.bitAutoBuildSameLoc, CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT SUM(INV.decLastPPUnit ) FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber WHERE BOM.strPartNumber = tblInv.strPartNumber),0) END AS decAutoBuildLRC, CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT SUM(INV.decStandardCost) FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber WHERE BOM.strPartNumber = tblInv.strPartNumber),0) END AS decAutoBuildSC, CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT ISNULL(SUM(CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END),0) FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber INNER JOIN tblInvExt EXT ON INV.strPartNumber = EXT.strPartNumber WHERE BOM.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) END AS bitAutoBuildMALocDef, CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT ISNULL(SUM(CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END),0) FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber INNER JOIN tblInvExt EXT ON INV.strPartNumber = EXT.strPartNumber AND BOM.strLocName = EXT.strLocName WHERE BOM.strPartNumber = tblInv.strPartNumber),0) END AS decAutoBuildMALocation, CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT ISNULL(SUM(CASE INV.decSumOnHand WHEN 0 THEN 0 ELSE INV.decSumValue / INV.decSumOnHand END),0) FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber WHERE BOM.strPartNumber = tblInv.strPartNumber),0) END AS bitAutoBuildMAMain FROM tblContractBillDT INNER JOIN tblInv ON tblContractBillDT.strPartNumber = tblInv.strPartNumber INNER JOIN tblContractBill ON tblContractBillDT.strContDocID=tblContractBill.strContDocID LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE tblContractBill.strContDocID = @SQContDocID ORDER BY tblContractBillDT.intLineNo", cn)
                                cmd.Parameters.AddWithValue("@SQContDocID", rowView(7).ToString)
                                ' The sales form's cost settings feed the SQL CASE above; the
                                ' auto-build branch below reads the same two settings in code.
                                cmd.Parameters.AddWithValue("@SQGPCalcInvLevel", .GPCalcInvLevel)
                                cmd.Parameters.AddWithValue("@SQGPCalcLPP", .GPCalcLPP)
                                ' The default inventory location feeds bitAutoBuildMALocDef, the
                                ' sum of the BOM components' average costs at that location, while
                                ' decAutoBuildMALocation sums them at each BOM line's own
                                ' location.
                                cmd.Parameters.AddWithValue("@SQLocName", .strDefaultInvLocation)
                                Using cmdReader = cmd.ExecuteReader()
                                    While (cmdReader.Read())
                                        ' Lines flagged as delivery costs go into dtDeliveryCosts
                                        ' rather than the grid, so they take no line number and
                                        ' get no cost, image, tax or bin processing.
                                        If CBool(cmdReader("bitDelCost")) Then
                                            If Not blnTaxInclusive Then
                                                .dtDeliveryCosts.Rows.Add(New Object() {True, CStr(cmdReader("strPartNumber")), CStr(cmdReader("strPartDesc")), CDec(cmdReader("decPriceEaExc")), CStr(cmdReader("strTaxCode")), CStr(cmdReader("intBillingMethod"))})
                                            Else
                                                .dtDeliveryCosts.Rows.Add(New Object() {True, CStr(cmdReader("strPartNumber")), CStr(cmdReader("strPartDesc")), CDec(cmdReader("decEaIncTaxF")), CStr(cmdReader("strTaxCode")), CStr(cmdReader("intBillingMethod"))})
                                            End If

                                        Else
                                            ' The cell positions below are fixed grid columns of
                                            ' frmSales; the same positions are read back later by
                                            ' the image, tax and bin loops.
                                            Dim newrow As C1.Win.C1FlexGrid.Row = .flxSales.Rows.Add
                                            newrow(1) = CStr(cmdReader("strPartNumber"))
                                            newrow(3) = CStr(cmdReader("strLocation"))
                                            newrow(2) = CStr(cmdReader("strPartDesc"))
                                            newrow(4) = CDec(cmdReader("decQty")) 'Billing currency qty
                                            newrow(7) = CStr(cmdReader("strUnit"))
                                            intLineNo += 1
                                            ' Numbers only the grid lines, from 1 upwards, so
                                            ' delivery-cost lines leave no gaps.
                                            newrow(82) = intLineNo
                                            Dim decPrice As Decimal
                                            ' bitIsForeign is read from the contract header joined
                                            ' into every detail row, so all lines of one contract
                                            ' use the same price column.
                                            If CBool(cmdReader("bitIsForeign")) Then
                                                decPrice = CDec(cmdReader("decEaIncTaxf"))
                                            Else
                                                decPrice = CDec(cmdReader("decPriceEaInc"))
                                            End If
                                            ' When the increase applies, the price is raised by
                                            ' the whole-number percentage, and the date test uses
                                            ' today's date, not the invoice date. Example: a price
                                            ' of 200 with an increase of 5 gives 200 + 200 * 5 /
                                            ' 100 = 210.
                                            If blnAllowAnnualIncrease Then
                                                If DateTime.Now >= dtpIncreaseStartDate Then
                                                    Dim decInvPriceIncrease As Decimal = decPrice + ((decPrice * intContractPriceIncrease) / 100)
                                                    'Set the unit price in billing currency after the increase has been added.
                                                    newrow(8) = decInvPriceIncrease
                                                Else
                                                    'Set the unit price in billing currency
                                                    newrow(8) = decPrice
                                                End If
                                            Else
                                                'Set the unit price in billing currency
                                                newrow(8) = decPrice
                                            End If
                                            ' The tax code, tax amount and amount excluding tax
                                            ' come from the contract line as stored; the tax loop
                                            ' below recalculates tax from the amount excluding
                                            ' tax.
                                            newrow(11) = CStr(cmdReader("strTaxCode"))
                                            newrow(12) = CDec(cmdReader("decLineTaxAmt")) 'Local Tax
                                            newrow(13) = CDec(cmdReader("decLineTotExc")) 'Local ex Tax
                                            ' The item type copied from the contract line is
                                            ' replaced later from tblInv, and the missing-item
                                            ' check there ends the fill when the part no longer
                                            ' exists.
                                            newrow(15) = CInt(cmdReader("intType"))
                                            newrow(16) = False
                                            newrow(17) = 0D
                                            newrow(6) = 0D
                                            newrow(24) = CStr(cmdReader("strField1"))
                                            newrow(25) = CStr(cmdReader("strField2"))
                                            newrow(26) = CStr(cmdReader("strField3"))
                                            newrow(27) = CStr(cmdReader("strField4"))
                                            newrow(28) = CStr(cmdReader("strField5"))
                                            newrow(29) = CStr(cmdReader("strField6"))
                                            newrow(30) = CStr(cmdReader("strField7"))
                                            newrow(31) = CStr(cmdReader("strField8"))
                                            newrow(32) = CStr(cmdReader("strField9"))
                                            newrow(33) = CStr(cmdReader("strField10"))
                                            newrow(34) = CStr(cmdReader("strField11"))
                                            newrow(35) = CStr(cmdReader("strField12"))
                                            newrow(18) = ""
                                            newrow(19) = ""
                                            newrow(20) = ""
                                            newrow(21) = ""
                                            newrow(22) = ""
                                            newrow(23) = ""
                                            ' The line discount percentage and amount are copied
                                            ' as stored on the contract line; nothing here
                                            ' recalculates them.
                                            newrow(9) = CDec(cmdReader("decLineDiscPerc"))
                                            newrow(36) = CDec(cmdReader("decLineDiscAmt"))
                                            newrow(37) = False
                                            newrow(38) = ""
                                            newrow(39) = CDec(cmdReader("decStockQty"))
                                            newrow(40) = CStr(cmdReader("strStockUnit"))
                                            newrow(41) = 0D
                                            newrow(43) = CBool(cmdReader("bitInvSerialType"))
                                            newrow(46) = 0D
                                            newrow(47) = 0D
                                            If Not IsDBNull(cmdReader("strSalesName")) Then
                                                newrow(52) = CStr(cmdReader("strSalesName"))
                                            Else
                                                newrow(52) = ""
                                            End If
                                            newrow(10) = .GetLineMarginPercentage(newrow.Index, "", 0)
                                            If IsDBNull(cmdReader("strDimProCode")) Then
                                                newrow(55) = ""
                                            Else
                                                newrow(55) = CStr(cmdReader("strDimProCode"))
                                            End If
                                            newrow(60) = 0D
                                            newrow(61) = 0D
                                            'set the unit cost
                                            If cmdReader.Item("intType") = PL_InvItemType.PL_Desc Then
                                                newrow(48) = CDec(cmdReader.Item("decStandardCost"))
                                            Else
                                                'Default Unit Cost
                                                Dim decSetCost As Decimal = 0
                                                ' Items that are not auto-built take decGPCalc, the
                                                ' cost already chosen in SQL from the same cost
                                                ' settings.
                                                If Not CBool(cmdReader("bitAutoBuild")) Then
                                                    'Default Unit Cost
                                                    decSetCost = cmdReader.Item("decGPCalc")
                                                Else
                                                    ' Auto-built service items always use the
                                                    ' standard-cost sum of their components, whatever
                                                    ' the cost settings.
                                                    If cmdReader.Item("intType") = PL_InvItemType.PL_Service Then
                                                        'For service items calculated on standard cost.
                                                        decSetCost = CDec(cmdReader("decAutoBuildSC"))
                                                    Else
                                                        ' Other auto-built items choose among the component
                                                        ' sums by the cost mode. Latest price and standard
                                                        ' cost take their sums directly. Moving average
                                                        ' takes the larger of the latest-price sum and the
                                                        ' average sum, falling back to the latest-price sum
                                                        ' when the average is 0. FIFO takes the average sum
                                                        ' unless it is 0. Example: latest-price sum 30 and
                                                        ' average sum 25 gives 30 under moving average and
                                                        ' 25 under FIFO.
                                                        Select Case .GPCalcLPP
                                                            Case PL_GPCalcLPP.PL_LatestPP
                                                                decSetCost = cmdReader("decAutoBuildLRC")
                                                            Case PL_GPCalcLPP.PL_StdCost
                                                                decSetCost = cmdReader("decAutoBuildSC")
                                                            Case PL_GPCalcLPP.PL_MovingAverageCost
                                                                Select Case .GPCalcInvLevel
                                                                    Case PL_GPCalcInvLevel.PL_Location
                                                                        ' When components are not built at the same
                                                                        ' location, the average sum at the default location
                                                                        ' is used; otherwise the sum at each BOM line's own
                                                                        ' location is used.
                                                                        If Not cmdReader("bitAutoBuildSameLoc") Then
                                                                            If cmdReader("decAutoBuildLRC") > cmdReader("bitAutoBuildMALocDef") Then
                                                                                decSetCost = cmdReader("decAutoBuildLRC")
                                                                            ElseIf cmdReader("decAutoBuildLRC") < cmdReader("bitAutoBuildMALocDef") Then
                                                                                decSetCost = cmdReader("bitAutoBuildMALocDef")
                                                                            Else
                                                                                If cmdReader("bitAutoBuildMALocDef") = 0 Then
                                                                                    decSetCost = cmdReader("decAutoBuildLRC")
                                                                                Else
                                                                                    decSetCost = cmdReader("bitAutoBuildMALocDef")
                                                                                End If
                                                                            End If
                                                                        Else
                                                                            If cmdReader("decAutoBuildLRC") > cmdReader("decAutoBuildMALocation") Then
                                                                                decSetCost = cmdReader("decAutoBuildLRC")
                                                                            ElseIf cmdReader("decAutoBuildLRC") < cmdReader("decAutoBuildMALocation") Then
                                                                                decSetCost = cmdReader("decAutoBuildMALocation")
                                                                            Else
                                                                                If cmdReader("decAutoBuildMALocation") = 0 Then
                                                                                    decSetCost = cmdReader("decAutoBuildLRC")
                                                                                Else
                                                                                    decSetCost = cmdReader("decAutoBuildMALocation")
                                                                                End If
                                                                            End If
                                                                        End If
                                                                    Case PL_GPCalcInvLevel.PL_Main
                                                                        If cmdReader("decAutoBuildLRC") > cmdReader("bitAutoBuildMAMain") Then
                                                                            decSetCost = cmdReader("decAutoBuildLRC")
                                                                        ElseIf cmdReader("decAutoBuildLRC") < cmdReader("bitAutoBuildMAMain") Then
                                                                            decSetCost = cmdReader("bitAutoBuildMAMain")
                                                                        Else
                                                                            If cmdReader("bitAutoBuildMAMain") = 0 Then
                                                                                decSetCost = cmdReader("decAutoBuildLRC")
                                                                            Else
                                                                                decSetCost = cmdReader("bitAutoBuildMAMain")
                                                                            End If
                                                                        End If
                                                                    Case Else
                                                                        decSetCost = cmdReader("decAutoBuildLRC")
                                                                End Select
                                                            ' FIFO uses the same averaged component sums as
                                                            ' moving average but without comparing against the
                                                            ' latest-price sum.
                                                            Case PL_GPCalcLPP.PL_FifoCost
                                                                Select Case .GPCalcInvLevel
                                                                    Case PL_GPCalcInvLevel.PL_Location
                                                                        If Not cmdReader("bitAutoBuildSameLoc") Then
                                                                            If cmdReader("bitAutoBuildMALocDef") = 0 Then
                                                                                decSetCost = cmdReader("decAutoBuildLRC")
                                                                            Else
                                                                                decSetCost = cmdReader("bitAutoBuildMALocDef")
                                                                            End If
                                                                        Else
                                                                            If cmdReader("decAutoBuildMALocation") = 0 Then
                                                                                decSetCost = cmdReader("decAutoBuildLRC")
                                                                            Else
                                                                                decSetCost = cmdReader("decAutoBuildMALocation")
                                                                            End If
                                                                        End If
                                                                    Case PL_GPCalcInvLevel.PL_Main
                                                                        If cmdReader("bitAutoBuildMAMain") = 0 Then
                                                                            decSetCost = cmdReader("decAutoBuildLRC")
                                                                        Else
                                                                            decSetCost = cmdReader("bitAutoBuildMAMain")
                                                                        End If
                                                                    Case Else
                                                                        decSetCost = cmdReader("decAutoBuildLRC")
                                                                End Select
                                                            Case Else
                                                                decSetCost = cmdReader("decAutoBuildLRC")
                                                        End Select
                                                    End If
                                                End If
                                                newrow(48) = decSetCost
                                            End If

                                            newrow(70) = CDec(cmdReader("decMass"))
                                            newrow(71) = CDec(cmdReader("decVolumetricWeight"))
                                        End If
                                    End While
                                    cmdReader.Close()
                                End Using

                                'Get the images for the parts if any
                                .DimensionsList.Clear()
                                ' Runs one count query per grid line. btnViewImages is set on
                                ' every line, so its final state reflects the last line's count
                                ' only.
                                For i2 As Integer = 1 To .flxSales.Rows.Count - 1
                                    Dim cmdImages As New SqlCommand("SELECT ISNULL(COUNT(*), 0) FROM tblInvImg WHERE strPartNumber = @SQPart", cn)
                                    cmdImages.Parameters.AddWithValue("@SQPart", CStr(.flxSales(i2, 1)))
                                    Dim pic As Object = cmdImages.ExecuteScalar
                                    Dim intNumberOfImages As Integer = 0
                                    ' COUNT always returns a number, so the parse fails only on an
                                    ' unexpected scalar, in which case the cell and button are
                                    ' left unchanged.
                                    If Int32.TryParse(pic.ToString(), intNumberOfImages) Then
                                        .flxSales(i2, 51) = intNumberOfImages
                                        .btnViewImages.Enabled = If(intNumberOfImages > 0, True, False)
                                    End If
                                Next
                                'Calc the margins for each row for initial load
                                .CalcMarginTotals()

                                ' Customer settings are applied after the lines are loaded and
                                ' before department and terms are set from the contract.
                                .RetrieveCustomerSettings(False, False)
                                Dim cmdTerms As New SqlCommand("SELECT strDepartment, strTerm FROM tblContractBill WHERE strContDocID = @SQContDocID", cn)
                                cmdTerms.Parameters.AddWithValue("@SQContDocID", rowView(7).ToString)
                                cn.Open()
                                Using cReader As SqlDataReader = CBcmd.ExecuteReader
                                    cReader.Read()
                                    If Not IsDBNull(cReader.Item("strDepartment")) Then
                                        If Not String.IsNullOrEmpty(CStr(cReader.Item("strDepartment"))) Then
                                            ' Each department entry from index 1 on has its first
                                            ' four characters read as an integer and compared with
                                            ' the stored department. Example: an entry starting
                                            ' 0012 matches 12. The loop does not stop, so the last
                                            ' matching entry wins; a non-numeric prefix throws and
                                            ' ends the fill.
                                            For i3 As Integer = 1 To .cboDepartment.Items.Count - 1
                                                If CInt(Mid(.cboDepartment.Items(i3), 1, 4)) = CStr(cReader.Item("strDepartment")) Then
                                                    .cboDepartment.SelectedIndex = i3
                                                End If
                                            Next
                                        Else
                                            .cboDepartment.SelectedIndex = 0
                                        End If
                                    Else
                                        .cboDepartment.SelectedIndex = 0
                                    End If

                                    ' FindString is a prefix match, giving -1 and no terms when
                                    ' none starts with the stored term.
                                    .cboTerms.SelectedIndex = .cboTerms.FindString(cReader.Item("strTerm"))

                                    cReader.Close()
                                End Using

                                'Set the form's VAT number
                                .SetVATNumber(False)
                                'Check to see if this part is a serialised item
                                If cn.State <> ConnectionState.Open Then cn.Open()
                                ' Refreshes each line's item type, price-change flag and
                                ' sell-from-stock figure from tblInv. A part that no longer exists
                                ' throws InventoryNotFoundException, which the Catch below turns
                                ' into an error that ends the run.
                                For i4 As Integer = 1 To .flxSales.Rows.Count - 1
                                    Dim cmdType As New SqlCommand("SELECT intType,bitAllowPriceChg,decSellFromStock FROM tblInv WHERE strPartNumber = @SQPart", cn)
                                    cmdType.Parameters.AddWithValue("@SQPart", CStr(.flxSales(i4, 1))).SqlDbType = SqlDbType.NVarChar
                                    Using rdInv As SqlDataReader = cmdType.ExecuteReader(CommandBehavior.SingleRow)
                                        rdInv.Read()
                                        If rdInv.HasRows Then
                                            .flxSales(i4, 15) = CInt(rdInv("intType"))
                                            .flxSales(i4, 16) = CBool(rdInv("bitAllowPriceChg"))
                                            .flxSales(i4, 46) = CDec(rdInv("decSellFromStock"))
                                        Else
                                            Throw New InventoryNotFoundException("Item Not Found: " & CStr(.flxSales(i4, 1)))
                                        End If
                                        rdInv.Close()
                                    End Using
                                    'Set the tax code total (TaxNotSetup will set itself in this function and return if set up or not)
                                    .oTaxCodes = New Tax.clTaxCodes(Tax.modTxFunctions.PL_TaxType.PL_Tx_Sales, cn)
                                    ' With tax set up, each line gets a tax object built from the
                                    ' sales tax codes, the customer's exemptions and the item's
                                    ' exemptions from tblInvEx, fed with the stored amount
                                    ' excluding tax. When the line has exactly one tax detail and
                                    ' a non-zero stored tax, that stored amount is entered on the
                                    ' detail so the invoice keeps the contract's tax; otherwise
                                    ' the tax is recalculated. Without tax set up, the tax code is
                                    ' cleared.
                                    If Not .oTaxCodes.TaxNotSetup Then
                                        Dim oCustExe As New Tax.clTaxExemptions
                                        Dim cmdTaxExe As New SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                                        cmdTaxExe.Parameters.AddWithValue("@SQPart", CStr(.flxSales(i4, 1)))
                                        Using dr As SqlDataReader = cmdTaxExe.ExecuteReader
                                            While dr.Read
                                                oCustExe.Add(CStr(dr.Item("strTaxName")))
                                            End While
                                            dr.Close()
                                        End Using
                                        Dim MyLine As Tax.clTaxLine = New Tax.clTaxLine(.oTaxCodes, .oCustomerExemptions, oCustExe)
                                        MyLine.InputTaxCode = CStr(.flxSales(i4, 11))
                                        MyLine.InputLineAmount = CDec(.flxSales(i4, 13)) 'Set the amount from the document

                                        .flxSales(i4, 14) = MyLine

                                        ' And evaluates both sides, so the stored tax is converted
                                        ' even when the count test fails.
                                        If MyLine.Count = 1 And CDec(.flxSales(i4, 12)) <> 0 Then
                                            MyLine.DetailLine(0).EnterTaxAmount = CDec(.flxSales(i4, 12))
                                            .flxSales(i4, 12) = MyLine.ReturnTotalTax
                                        Else
                                            .flxSales(i4, 12) = MyLine.ReturnTotalTax
                                        End If
                                    Else
                                        .flxSales(i4, 11) = ""
                                    End If

                                Next
                                'get the bin number populated.
                                For intRowp As Integer = 1 To .flxSales.Rows.Count - 1
                                    ' Fills the bin numbers for each line and then runs
                                    ' FlxAfterEdit on column 4, the quantity, while
                                    ' blnSalesCycleBilling is still set. An error raised there,
                                    ' such as quantity above stock on hand, ends the fill.
                                    .getAllBinItems(.flxSales(intRowp, 1), .flxSales(intRowp, 3), intRowp, .flxSales(intRowp, 15), "")
                                    .FlxAfterEdit(4, intRowp, False, False, False, False, False, False, False, False, 1D, False, False, False)
                                Next
                                ' after the grid is populated 
                                .blnSalesCycleBilling = False
                                'Check if this invoice contains containers and add the recovery button.
                                Dim blnContainers As Boolean = False
                                ' Stops at the first grid line whose part is in tblInvContainers.
                                ' Any error counts as no containers, and the connection is closed
                                ' afterwards whatever happens.
                                Try
                                    If cn.State <> ConnectionState.Open Then cn.Open()
                                    For intRowC As Integer = 1 To .flxSales.Rows.Count - 1
                                        Dim strPartCont As String = CStr(.flxSales(intRowC, 1))
                                        Dim cmdCont As New SqlCommand("SELECT COUNT(strPartNumber) FROM tblInvContainers WHERE strPartNumber = @SQstrPartNumber", cn)
                                        cmdCont.Parameters.AddWithValue("@SQstrPartNumber", strPartCont)
                                        Dim lngContainers As Long = CLng(cmdCont.ExecuteScalar)
                                        If lngContainers > 0 Then
                                            blnContainers = True
                                            Exit For
                                        End If
                                    Next
                                Catch
                                    blnContainers = False
                                Finally
                                    Try
                                        If cn.State <> ConnectionState.Closed Then cn.Close()
                                    Catch
                                    End Try
                                End Try

                                If blnContainers = True Then
                                    ' Only called when at least one line holds a container part.
                                    .CheckContainersBtn(False, False, 0, True)
                                End If


                                .flxSales.AllowEditing = True

                                .flxSales.AllowDelete = True

                                ' Run after editing is enabled and before totals, so any row it
                                ' adds takes part in CalcTotals.
                                .ValidateGridAddNewIfNeeded(False, False, False, False)

                                .CalcTotals(False)

                                .flxSales.Select(.flxSales.Rows.Count - 1, 1, True)
                                ' The contract's settled discount percentage and amount are
                                ' written after CalcTotals, so they are the values left on the
                                ' form when the invoice is recorded.
                                .blnLoadingInv = False
                                .nudDiscountPerc.Value = decSettledDiscPerc
                                .nudDiscount.Value = decSettledDiscAmt
                                .GetPaymentMethodDetails()
                            End With
                            ' The same test as the price raise on the lines: increases allowed and
                            ' today on or after the start date. Otherwise frmDocItems stays empty
                            ' and its record step is skipped later.
                            If blnAllowAnnualIncrease AndAlso DateTime.Now >= dtpIncreaseStartDate Then
                                'Now we prefill the DocItems form.
                                With frmDocItems
                                    ' The window is kept out of the taskbar and is not activated,
                                    ' and its Loaded event is raised by hand so its load code runs
                                    ' before LoadInv fills it from the contract.
                                    .ShowInTaskbar = False
                                    .ShowActivated = False
                                    frmDocItems.RaiseEvent(New RoutedEventArgs(FrameworkElement.LoadedEvent))
                                    .LoadInv(rowView(7).ToString)
                                    ' The items grid is bound to an ObservableCollection of
                                    ' TestObject; when it is empty or not bound, only the start
                                    ' date and adjusting flag below are set.
                                    Dim source As ObservableCollection(Of TestObject) = CType(.dgDocItems.ItemsSource, ObservableCollection(Of TestObject))
                                    If source IsNot Nothing AndAlso source.Count > 0 Then

                                        ' For each item row with a part number, the price is
                                        ' raised by the contract percentage, the quantity is
                                        ' rewritten as a Decimal, and amount, tax and totals are
                                        ' recalculated. Rows with a blank part number are left as
                                        ' loaded.
                                        For index = 0 To source.Count - 1
                                            If Not String.IsNullOrWhiteSpace(source(index).strNumbers) Then
                                                If blnAllowAnnualIncrease AndAlso DateTime.Now >= dtpIncreaseStartDate Then
                                                    Dim decReverse As Decimal = .dgDocItems.GetCellValue(index, .dgDocItems.Columns("strPrice"))
                                                    Dim decInvPriceIncrease As Decimal = decReverse + ((decReverse * intContractPriceIncrease) / 100)
                                                    'Set the unit price after the increase has been added.
                                                    .dgDocItems.SetCellValue(index, .dgDocItems.Columns("strPrice"), decInvPriceIncrease)
                                                    .tableView1.CommitEditing()
                                                    Dim strSerials As String = CStr(.dgDocItems.GetCellValue(index, .dgDocItems.Columns("strQty")))
                                                    Dim strPartNumber As String = CStr(.dgDocItems.GetCellValue(index, .dgDocItems.Columns("strNumbers")))
                                                    Dim strQty As Decimal = CDec(strSerials)
                                                    .dgDocItems.SetCellValue(index, .dgDocItems.Columns("strQty"), strQty)
                                                    .tableView1.CommitEditing()
                                                    'Set the amount
                                                    Dim decUnitCost As Decimal =
                                                        .dgDocItems.GetCellValue(index, .dgDocItems.Columns("strPrice"))

                                                    Dim decDiscAmt As Decimal = 0
                                                    Dim decOrigDiscAmt As Decimal = 0
                                                    Dim decTmpAmount As Decimal = 0
                                                    Dim decFinalAmt As Decimal = 0
                                                    ' The gross line amount is price times quantity
                                                    ' rounded to cents. Example: a price of 100 raised
                                                    ' by 10 gives 110, and a quantity of 2 gives 220.00.
                                                    decTmpAmount = CDec(Math.Round((decUnitCost * CDec(strQty)), 2))
                                                    Dim strDisc As String = CStr(.dgDocItems.GetCellValue(index, .dgDocItems.Columns("strDiscount")))

                                                    ' Clamps the discount: 100 or more removes the whole
                                                    ' gross amount, below 0 gives no discount, and
                                                    ' anything else is that percentage of the gross,
                                                    ' rounded and negated. Example: 5 on 220.00 gives
                                                    ' -11.00.
                                                    Select Case CDec(strDisc)
                                                        Case Is >= 100
                                                            strDisc = 100
                                                            decDiscAmt = -decTmpAmount
                                                        Case Is < 0
                                                            strDisc = 0
                                                            decDiscAmt = 0
                                                        Case Else
                                                            decDiscAmt = Math.Round(decTmpAmount * (CDec(strDisc) / 100), 2) * -1
                                                    End Select


                                                    ' The final amount adds the negative discount to the
                                                    ' unrounded gross. In the example, 220 - 11.00 =
                                                    ' 209.00.
                                                    Dim decFinalLineAmount As Decimal = Math.Round((decUnitCost * CDec(strQty)) + decDiscAmt, 2)

                                                    Dim decAmount As String =
                                                       .dgDocItems.GetCellValue(index, .dgDocItems.Columns("strAmount"))


                                                    decAmount = Math.Round(decFinalLineAmount, 4)
                                                    .dgDocItems.SetCellValue(index, .dgDocItems.Columns("strAmount"), decAmount)
                                                    .tableView1.CommitEditing()
                                                    'set the tax
                                                    Dim TaxCodes As String = .dgDocItems.GetCellValue(index, .dgDocItems.Columns("strTaxCodes"))
                                                    Dim strTaxPerc As Decimal

                                                    ' Reads every tblTaxCodeExt row for the line's tax
                                                    ' code, each one overwriting the tax cell. When the
                                                    ' amount cell has text, the tax is the amount times
                                                    ' the row's fourth column divided by 100, rounded to
                                                    ' four places; for example 209.00 with 15 gives
                                                    ' 31.35. Errors are swallowed, and the connection is
                                                    ' closed either way.
                                                    Try
                                                        If cn.State <> ConnectionState.Open Then
                                                            cn.Open()
                                                        End If

                                                        Dim val = New SqlCommand("SELECT * FROM tblTaxCodeExt WHERE strTaxCode = @SQTaxCode", cn)
                                                        val.Parameters.AddWithValue("@SQTaxCode", If(TaxCodes, ""))
                                                        Using myreader As SqlDataReader = val.ExecuteReader()

                                                            While (myreader.Read())
                                                                .dgDocItems.SetCellValue(index, .dgDocItems.Columns("strTaxs"),
                                                                                         CDec(Math.Round(
                                                                                             ((CDec(.dgDocItems.GetCellValue(index, .dgDocItems.Columns("strPrice"))) *
                                                                                                CDec((.dgDocItems.GetCellValue(index, .dgDocItems.Columns("strPrice"))))) * CDec(myreader(3))) / 100, 4)))
                                                                ' A non-zero text length converts to True, so the
                                                                ' amount-based tax is written only when the amount
                                                                ' cell holds text.
                                                                If CStr((.dgDocItems.GetCellValue(index, .dgDocItems.Columns("strAmount")))).Length() Then
                                                                    .dgDocItems.SetCellValue(index, .dgDocItems.Columns("strTaxs"),
                                                                                         CDec(Math.Round(
                                                                                             (CDec(.dgDocItems.GetCellValue(index, .dgDocItems.Columns("strAmount"))) *
                                                                                                CDec(myreader(3))) / 100, 4)))

                                                                End If

                                                            End While
                                                            myreader.Close()
                                                        End Using
                                                        .tableView1.CommitEditing()
                                                    Catch ex As Exception

                                                    Finally
                                                        If cn.State <> ConnectionState.Closed Then
                                                            cn.Close()
                                                        End If
                                                    End Try

                                                    ' Closing and then reopening leaves a freshly opened
                                                    ' connection for the exemption query that follows.
                                                    If cn.State <> ConnectionState.Closed Then
                                                        cn.Close()
                                                    End If
                                                    If cn.State <> ConnectionState.Open Then
                                                        cn.Open()
                                                    End If


                                                    ' Builds a tax object for the item from the sales
                                                    ' tax codes, the customer's exemptions and the
                                                    ' item's exemptions in tblInvEx, and stores it in
                                                    ' the row. Without tax set up, the row's tax codes
                                                    ' are cleared instead. Errors in this block are
                                                    ' swallowed.
                                                    Try
                                                        If Not .oTaxCodes.TaxNotSetup Then
                                                            Dim oCustExe As New Tax.clTaxExemptions
                                                            Dim cmd = New SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                                                            cmd.Parameters.AddWithValue("@SQPart", .dgDocItems.GetCellValue(index, .dgDocItems.Columns("strNumbers")))
                                                            Using dr As SqlDataReader = cmd.ExecuteReader
                                                                While dr.Read
                                                                    oCustExe.Add(CStr(dr("strTaxName")))
                                                                End While
                                                                dr.Close()
                                                            End Using
                                                            Dim TaxCode = CStr(.dgDocItems.GetCellValue(index, .dgDocItems.Columns("strTaxCodes")))
                                                            Dim MyLine As Tax.clTaxLine = New Tax.clTaxLine(.oTaxCodes, .oCustomerExemptions, oCustExe)

                                                            MyLine.InputTaxCode = TaxCode

                                                            .dgDocItems.SetCellValue(index, .dgDocItems.Columns("strTaxObject"), MyLine)
                                                        Else
                                                            .dgDocItems.SetCellValue(index, .dgDocItems.Columns("strTaxCodes"), "")
                                                        End If
                                                        .tableView1.CommitEditing()
                                                    Catch ex As Exception

                                                    End Try
                                                    ' Feeds the tax object the new amount and tax code.
                                                    ' An invalid line keeps the tax written above; a
                                                    ' valid one replaces it with the object's total tax.
                                                    ' Errors here are rethrown, ending the fill.
                                                    If Not .oTaxCodes.TaxNotSetup Then
                                                        Try
                                                            Dim txFromFunc As Tax.clTaxLine = CType(.dgDocItems.GetCellValue(index, .dgDocItems.Columns("strTaxObject")), Tax.clTaxLine)
                                                            txFromFunc.InputLineAmount =
                                                                .dgDocItems.GetCellValue(index, .dgDocItems.Columns("strAmount"))


                                                            txFromFunc.InputTaxCode =
                                                                CStr(.dgDocItems.GetCellValue(index, .dgDocItems.Columns("strTaxCodes")))

                                                            ' Exit Try leaves the tax already in the cell from
                                                            ' the percentage step.
                                                            If txFromFunc.LineNotValid Then
                                                                Exit Try
                                                            Else
                                                                .dgDocItems.SetCellValue(index, .dgDocItems.Columns("strTaxs"),
                                                                                         txFromFunc.ReturnTotalTax())
                                                                .tableView1.CommitEditing()
                                                            End If

                                                        Catch ex As Exception
                                                            Throw ex
                                                        End Try
                                                    End If


                                                    'with all the lines added we now calculate the entire grid again.

                                                    Dim total As Decimal = 0
                                                    ' After every changed row, the totals are rebuilt
                                                    ' from all item rows, not just the changed one, so
                                                    ' the last pass leaves totals that cover every row.
                                                    Dim Tax As Decimal = 0

                                                    Dim source1 As ObservableCollection(Of TestObject) =
                                                            CType(.dgDocItems.ItemsSource, ObservableCollection(Of TestObject))
                                                    If source1 IsNot Nothing AndAlso source1.Count > 0 Then

                                                        ' Only rows with a part number and a non-blank
                                                        ' amount count. Their tax is added only when tax is
                                                        ' set up and the row has a tax code.
                                                        For i5 As Integer = 0 To source1.Count - 1
                                                            If Not String.IsNullOrWhiteSpace(source1(i5).strNumbers) Then
                                                                'sum for subtotal
                                                                If Not String.IsNullOrWhiteSpace(CStr(.dgDocItems.GetCellValue(i5, .dgDocItems.Columns("strNumbers")))) Then
                                                                    If CStr(.dgDocItems.GetCellValue(i5, .dgDocItems.Columns("strAmount"))).Length <> 0 Then
                                                                        total +=
                                                                            IIf(
                                                                                Not String.IsNullOrWhiteSpace(CStr(.dgDocItems.GetCellValue(i5, .dgDocItems.Columns("strAmount")))),
                                                                                CDec(.dgDocItems.GetCellValue(i5, .dgDocItems.Columns("strAmount"))), 0)


                                                                        'sum for tax
                                                                        If Not .oTaxCodes.TaxNotSetup Then
                                                                            If Len(CStr(.dgDocItems.GetCellValue(i5, .dgDocItems.Columns("strTaxCodes")))) = 0 Then
                                                                                Tax += 0
                                                                            Else
                                                                                Tax +=
                                                                                    IIf(
                                                                                        Not String.IsNullOrWhiteSpace(CStr(.dgDocItems.GetCellValue(i5, .dgDocItems.Columns("strTaxs")))),
                                                                                        CDec(.dgDocItems.GetCellValue(i5, .dgDocItems.Columns("strTaxs"))), 0)
                                                                            End If
                                                                        Else
                                                                            Tax += 0
                                                                        End If

                                                                    End If

                                                                End If


                                                            End If
                                                        Next
                                                    End If

                                                    ' Subtotal and tax are rounded to four places and
                                                    ' the total is subtotal plus tax minus discount.
                                                    ' Example: 209.00 + 31.35 - 0 = 240.35.
                                                    .nudSubTotal.Value = Math.Round(total, 4)
                                                    .nudTax.Value = Math.Round(Tax, 4)
                                                    .nudSubTotal.Value = IIf(.nudSubTotal.Value = 0, 0, .nudSubTotal.Value)
                                                    .nudTax.Value = IIf(.nudTax.Value = 0, 0, .nudTax.Value)

                                                    .nudDiscount.Value = IIf(.nudDiscount.Value = 0, 0, .nudDiscount.Value)

                                                    Dim amt As Decimal = Math.Round(.nudSubTotal.Value + .nudTax.Value - .nudDiscount.Value, 4)

                                                    .nudTotal.Value = amt
                                                End If
                                            End If
                                        Next
                                        .tableView1.CommitEditing()
                                    End If

                                    ' The start date is moved one year on from the contract's
                                    ' stored date, not from today, and is set as text in the
                                    ' current culture.
                                    .dtpIncreaseStartDate.Text = dtpIncreaseStartDate.AddYears(1)
                                    .blnAdjustingInv = True

                                    'The DocItems form will now automatically replace selected lines rather than identifying them as duplicated lines to be checked.


                                End With
                            End If
                        Catch ex As Exception
                            ' A fill failure shows the error, clears the sales form and leaves the
                            ' whole Sub, so later ticked contracts are not processed and the
                            ' window stays open. The Finally blocks still close the connection,
                            ' restore grid drawing and reset blnSuspendRefresh.
                            FrmLocal.strREName = ""
                            ErrorDialog.Show(ex, parentForm, False)
                            FrmLocal.ClearForm(True, True)
                            Exit Sub
                        Finally
                            Try
                                If cn.State <> ConnectionState.Closed Then cn.Close()
                            Catch

                            End Try
                            ' Grid drawing is turned back on whether the fill succeeded or failed.
                            FrmLocal.flxSales.Redraw = True
                        End Try
                        If blnError = False Then
                            ' Required-field checks are skipped only for this automatic record
                            ' click and are switched back on once the click's follow-up is done.
                            FrmLocal.blnSkipRequiredFields = True
                            FrmLocal.btnRecord.PerformClick()

                            ' DoEvents keeps the message loop running until the sales form sets
                            ' JobDone, so recording finishes before the price-increase, POD and
                            ' delivery steps start.
                            Do Until FrmLocal.JobDone = True
                                System.Windows.Forms.Application.DoEvents()

                            Loop
                            ' This keys on a non-zero percentage alone, not on
                            ' blnAllowAnnualIncrease. The record click on frmDocItems also needs
                            ' blnAllowAnnualIncrease and the start date reached, as frmDocItems is
                            ' filled only then. The invoice gets bitNoPODRequired = 1 and
                            ' its POD controls turned off for every contract with a percentage.
                            If intContractPriceIncrease <> 0 Then
                                If blnAllowAnnualIncrease AndAlso DateTime.Now >= dtpIncreaseStartDate Then
                                    'Force a recalculations afterwards...
                                    frmDocItems.btnRecord.RaiseEvent(New RoutedEventArgs(Windows.Controls.Primitives.ButtonBase.ClickEvent))
                                End If
                                ' Keyed on the invoice number that was generated while filling the
                                ' form.
                                Dim oCmdUpdateINV As New SqlCommand("UPDATE tblInvoiceDoc SET bitNoPODRequired = 1 WHERE strInvDocID = @SQDocID", cn)
                                oCmdUpdateINV.Parameters.AddWithValue("@SQDocID", FrmLocal.txtDocNumber.Text)
                                oCmdUpdateINV.ExecuteNonQuery()
                                FrmLocal.btnPOD.Enabled = False
                                FrmLocal.chkPODRequired.Checked = False
                            End If
                        End If
                        ' A disabled record button is taken as the sign that the invoice was
                        ' recorded. Only then is it delivered and the contract's dates moved on;
                        ' otherwise the sales form stays open and the contract keeps its dates for
                        ' a later run.
                        FrmLocal.BringToFront()
                        FrmLocal.blnSkipRequiredFields = False
                        If Not FrmLocal.btnRecord.Enabled Then
                            ' Compares the delivery label from the master row, ignoring case and
                            ' outer spaces: Print prints, Email emails, and any other label, such
                            ' as Print & Email, does both.
                            If StrComp(CStr(dtInvoiceDocDT.Rows(i).Item("intDelMethod")).Trim, "Print", CompareMethod.Text) = 0 Then
                                FrmLocal.bmnuPrint.PerformClick()
                            ElseIf StrComp(CStr(dtInvoiceDocDT.Rows(i).Item("intDelMethod")).Trim, "Email", CompareMethod.Text) = 0 Then
                                FrmLocal.bmnuEmail.PerformClick()
                            Else
                                FrmLocal.bmnuPrint.PerformClick()
                                FrmLocal.bmnuEmail.PerformClick()
                            End If

                            'Now that we have processed the current row item we update the next invoice date
                            Dim dteNewNextInvoiceDate As DateTime = New DateTime()
                            ' The next date is worked out from the date just invoiced, not from
                            ' today, so a run that is late still keeps the contract on its
                            ' schedule.
                            dteNewNextInvoiceDate = Me.getNextInvoiceDate(rowView(7).ToString, dteNextInvoiceDate)
                            'Update the next invoice date in tblContractBillDT
                            If cn.State <> ConnectionState.Open Then cn.Open()
                            ' Every detail row of the contract gets the same new date, written to
                            ' both dtpNextInvoiceDate and dtpNextBillDate.
                            Dim cmdUpdateNextInv As New SqlCommand("UPDATE tblContractBillDT SET dtpNextInvoiceDate = @dtpNextInvoiceDate, dtpNextBillDate = @dtpNextInvoiceDate WHERE strContDocID = @strContDocID", cn)
                            cmdUpdateNextInv.Parameters.AddWithValue("@strContDocID", rowView(7).ToString)
                            cmdUpdateNextInv.Parameters.AddWithValue("@dtpNextInvoiceDate", dteNewNextInvoiceDate)
                            cmdUpdateNextInv.ExecuteNonQuery()
                            'With the next Invoice updated we update the LastProcessedDate and the TotalProcessCount for this invoiced document
                            Dim intProcessCount As Integer = dal.ContractBillInvoice_GetTotalProcessCount(rowView(7).ToString)
                            ' The last process date is the due date that was just invoiced, and
                            ' the count is one more than the count the data layer returns.
                            Dim cmdProcess As New SqlCommand("UPDATE tblContractBill SET dtpLastProcessDate = @dtpLastProcessDate, intTotalProcessCount = @intTotalProcessCount WHERE strContDocID = @strContDocID", cn)
                            cmdProcess.Parameters.AddWithValue("@strContDocID", rowView(7).ToString)
                            cmdProcess.Parameters.AddWithValue("@dtpLastProcessDate", dteNextInvoiceDate)
                            cmdProcess.Parameters.AddWithValue("@intTotalProcessCount", intProcessCount + 1)
                            cmdProcess.ExecuteNonQuery()
                            If cn.State <> ConnectionState.Closed Then cn.Close()
                            ' The sales form is closed only after delivery and both updates
                            ' succeed, which leaves nothing open before the next ticked contract.
                            FrmLocal.Close()
                        End If
                        'Catches the error thrown by flxsalesafteredit when the qty is > stock on hand.
                    Catch ex As Exception
                        If Not FrmLocal.btnRecord.Enabled Then
                            ErrorDialog.Show(ex, parentForm, False)
                            Exit Sub
                        End If
                    End Try
                End If
            Next
            ' Reached only when every row was walked without leaving the Sub early.
            Close()
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        Finally
            blnSuspendRefresh = False
        End Try
    End Sub

    ''' <summary>
    ''' Sets the label to Attach Files, or to Attach Files followed by the count in brackets when
    ''' the prGetDocumentCount stored procedure reports documents for the number; for example 3
    ''' gives Attach Files (3). The connection is left open afterwards.
    ''' </summary>
    Private Function changeAttachFilelabel(ByVal lblAttchFile As Forms.Label, ByVal strTempGuid As String)
        If cn.State <> ConnectionState.Open Then cn.Open()
        Dim cmdAttach As New SqlCommand("prGetDocumentCount", cn)
        cmdAttach.CommandType = CommandType.StoredProcedure
        cmdAttach.Parameters.AddWithValue("strDocumentNumber", strTempGuid)
        Dim intCount As Integer = CInt(cmdAttach.ExecuteScalar)
        If intCount = 0 Then
            lblAttchFile.Text = "Attach Files"
        Else
            lblAttchFile.Text = String.Format("Attach Files ({0})", intCount)
        End If
    End Function
    ''' <summary>
    ''' This works out the next billing date from the date just billed and the contract type's
    ''' intChargeonFreqType. Type 1 adds a week, 2 bills monthly on intChargeonDay, 3 adds three
    ''' months, 4 six months and 5 a year. Type 0, any other value or no matching row throws, and
    ''' any error is passed on to the caller. When several detail lines match, the last row read
    ''' decides.
    ''' </summary>
    Function getNextInvoiceDate(ByVal strContDocID As String, ByVal dteProcessDate As DateTime) As DateTime
        Dim dteNextDate As DateTime
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' The type is taken from each detail line's own strContBillType, so detail lines of
            ' one contract can carry different types.
            Dim cmdNext As New SqlCommand("select tblContractBillTypes.lngID, tblContractBillTypes.strContBillType, tblContractBillTypes.strContBillTypeDesc, tblContractBillTypes.intChargeonFreq, tblContractBillTypes.intChargeonFreqType, tblContractBillTypes.intChargeonDay, tblContractBillTypes.bitChargeImmediate, tblContractBillTypes.bitLimitOccourance, tblContractBillTypes.intLimitOccouranceTimes, tblContractBillTypes.dteSystemDate, tblContractBillTypes.bitInactive from tblContractBillDT inner join tblContractBillTypes on tblContractBillDT.strContBillType = tblContractBillTypes.strContBillType where strContDocID =  @SQContDocID", cn)
            cmdNext.Parameters.AddWithValue("@SQContDocID", strContDocID)

            Using drNext As SqlDataReader = cmdNext.ExecuteReader
                Dim NextInvoiceDate As DateTime
                While drNext.Read
                    ' The time of day is dropped, so every result falls at midnight.
                    Dim LastProcessedDate As DateTime = dteProcessDate.Date

                    If Convert.ToInt32(drNext("intChargeonFreqType")) = 0 Then

                    ElseIf Convert.ToInt32(drNext("intChargeonFreqType")) = 1 Then
                        ' On the invariant Gregorian calendar, one week is seven days; a billed
                        ' date on the 28th of a 31-day month gives the 4th of the next.
                        dteNextDate = CultureInfo.InvariantCulture.Calendar.AddWeeks(LastProcessedDate, 1).Date



                    ElseIf Convert.ToInt32(drNext("intChargeonFreqType")) = 2 Then
                        ' Only the charge day and the billed date decide the monthly result;
                        ' intChargeonFreq is not read.
                        Dim ChargeDay As Integer = Convert.ToInt32(drNext("intChargeonDay"))
                        Dim LastProcessedDay As Integer = LastProcessedDate.Day
                        Dim LastProcessedMonth As Integer = LastProcessedDate.Month
                        Dim LastProcessedYear As Integer = LastProcessedDate.Year

                        ' For monthly billing, a charge day still to come in the billed month
                        ' gives that day this month; an earlier or equal day gives that day next
                        ' month. E.g. billed on the 20th, charge day 25 gives the 25th of the same
                        ' month and charge day 15 gives the 15th of the next. AddMonths clamps, so
                        ' a 31st moves to the last day of a shorter next month. A day the billed
                        ' month lacks, such as 31 in a 30-day month, makes the constructor throw,
                        ' and the error is passed on to the caller.
                        If ChargeDay <> 29 Then
                            If ChargeDay <= LastProcessedDay Then
                                NextInvoiceDate = (New DateTime(LastProcessedYear, LastProcessedMonth, ChargeDay)).AddMonths(1).Date
                            Else
                                NextInvoiceDate = (New DateTime(LastProcessedYear, LastProcessedMonth, ChargeDay)).Date
                            End If
                        Else
                            ' A charge day of 29 always bills on the last day of the month after
                            ' the billed one, whatever day was billed. Example: billed on the 3rd
                            ' or the 30th of January gives the last day of February, the 28th or
                            ' the 29th.
                            Dim dtProcessDate As New DateTime(LastProcessedYear, LastProcessedMonth, 1)
                            dtProcessDate = dtProcessDate.AddMonths(1)
                            NextInvoiceDate = New DateTime(dtProcessDate.Year, dtProcessDate.Month, DateTime.DaysInMonth(dtProcessDate.Year, dtProcessDate.Month))
                        End If

                        dteNextDate = NextInvoiceDate.Date

                        'months


                    ElseIf Convert.ToInt32(drNext("intChargeonFreqType")) = 3 Then
                        ' AddMonths clamps to the target month's length, so the 31st plus three
                        ' months into a 30-day month gives the 30th; AddYears turns the 29th of
                        ' February into the 28th.
                        dteNextDate = LastProcessedDate.AddMonths(3).Date

                    ElseIf Convert.ToInt32(drNext("intChargeonFreqType")) = 4 Then
                        dteNextDate = LastProcessedDate.AddMonths(6).Date

                    ElseIf Convert.ToInt32(drNext("intChargeonFreqType")) = 5 Then
                        dteNextDate = LastProcessedDate.AddYears(1).Date

                    End If
                End While

                drNext.Close()

            End Using
        Catch
            ' Rethrows unchanged, so the caller sees the original error and the Finally still
            ' closes the connection.
            Throw
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        If dteNextDate = DateTime.MinValue Then Throw New InvalidOperationException("No next invoice date could be worked out for contract " & strContDocID & ".")
        Return dteNextDate
    End Function
#End Region

#Region "Grid Controls"

#Region "Grid Load"

    ''' <summary>
    ''' A change in the select-all column is committed at once, so the bound value is updated
    ''' without the user leaving the cell.
    ''' </summary>
    Private Sub view_CellValueChanging(sender As Object, e As CellValueChangedEventArgs)
        If e.Column.Equals(dgContractItems.Columns(SelectAllColumn.ColumnFieldName)) Then
            tableView1.CommitEditing()
        End If
    End Sub

    Private Sub tableView1_CellValueChanged_1(sender As Object, e As CellValueChangedEventArgs)
        If e.Column.FieldName = "strSelect" Then
            If e.Value <> e.OldValue And e.OldValue <> Nothing And e.Value <> "" Then
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Commits every cell edit as it happens, so a tick reaches the bound row before the Checked
    ''' and Unchecked handlers read its Selected value.
    ''' </summary>
    Private Sub tableView1_CellValueChanging_1(sender As Object, e As CellValueChangedEventArgs)
        Dim view As TableView = CType(sender, TableView)
        view.CommitEditing()

    End Sub

    ''' <summary>
    ''' Backs the unbound Selected column with selectionHelper, keyed by each row's Id. A read asks
    ''' the helper; a write stores the new state and sets selectedRowGuid to that Id, or to an empty
    ''' Guid on an untick.
    ''' </summary>
    Private Sub grid_CustomUnboundColumnData(ByVal sender As Object, ByVal e As GridColumnDataEventArgs)
        If e.Column.FieldName = "Selected" Then
            Dim currentId As Guid = CType(e.GetListSourceFieldValue("Id"), Guid)
            If e.IsGetData Then
                Dim isSelected As Boolean = selectionHelper.GetIsSelected(currentId)
                e.Value = isSelected
            End If
            If e.IsSetData Then
                selectionHelper.SetIsSelected(currentId, CBool(e.Value))
                If CBool(e.Value) Then
                    selectedRowGuid = currentId
                Else
                    selectedRowGuid = New Guid
                End If
            End If
        End If
    End Sub

    Private Sub btnHome_Click(sender As Object, e As RoutedEventArgs) Handles btnHome.Click
        clCommon.BackToHome(Me)
    End Sub

    ''' <summary>
    ''' Runs on each tick of a focused row and undoes it in two cases: a next invoice date after the
    ''' current year end, or a contract type whose occurrence limit has been reached. Both checks
    ''' run even when the first has already unticked the row. It then copies the tick back to
    ''' dtInvoiceDocDT when a search is active.
    ''' </summary>
    Private Sub chkSelected_Checked(sender As Object, e As RoutedEventArgs)
        Dim intFocused As Integer = tableView1.FocusedRowHandle
        If intFocused >= 0 Then
            If blnFromCheckAll Then Exit Sub
            Dim source As DataTable = dgContractItems.ItemsSource
            ' The Id text is matched against the Guid column of whatever table the grid currently
            ' shows, which is either dtInvoiceDocDT or a search copy.
            Dim _select As DataRow() = source.[Select](Convert.ToString("Id = '") & CType(tableView1.FocusedRow, DataRowView).Row.ItemArray.GetValue(0).ToString() & "'")
            If _select IsNot Nothing AndAlso _select.Length = 1 Then
                ' Position 3 is NextInvoiceDate; the comparison with the year-end setting is
                ' late-bound.
                If _select(0).ItemArray.GetValue(3) > dteCurrentYearEnds Then
                    Try
                        ' BeginInvoke queues the message to show after the check event finishes,
                        ' rather than inside it.
                        Me.Dispatcher.BeginInvoke(New Action(Sub() MessageBox.Show("Processing in future financial years isn't allowed.", Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)))
                    Catch ex As Exception
                    End Try
                    CType(sender, DevExpress.Xpf.Editors.CheckEdit).IsChecked = New Boolean?(False)
                    source.Rows(source.Rows.IndexOf(_select(0)))("Selected") = False
                    dgContractItems.RefreshData()
                End If
                
                ' Position 7 is strContDocID, the contract number used for the invoice and count
                ' lookups.
                Dim strContDocID As String = _select(0).ItemArray.GetValue(7)
                Dim cbi As New ContractBillInvoice
                cbi.strContDocID = strContDocID
                Dim lstCBI As List(Of ContractBillInvoice) = dal.ContractBillInvoice_Search(cbi)
                If lstCBI.Count > 0 Then 'Just in case one is run before ever being billed
                    Dim intTotalProcessCount As Integer = dal.ContractBillInvoice_GetTotalProcessCount(strContDocID)
                    ' The type, and so its limit, is taken from the first returned invoice record.
                    ' Example: a limit of 12 with 12 processes already counted unticks the row.
                    Dim cbt As ContractBillType = dal.ContractBillType_Select(lstCBI(0).strContBillType)
                    If cbt IsNot Nothing AndAlso cbt.bitLimitOccourance.GetValueOrDefault Then
                        If intTotalProcessCount >= cbt.intLimitOccouranceTimes Then
                            MessageBox.Show(Convert.ToString("The Contract Billing Occurrence Limit has been reached for ") & strContDocID & ".", Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                            CType(sender, DevExpress.Xpf.Editors.CheckEdit).IsChecked = New Boolean?(False)
                            source.Rows(source.Rows.IndexOf(_select(0)))("Selected") = False
                            dgContractItems.RefreshData()
                        End If
                    End If
                End If

                If txtSearch.Text.Length <> 0 And source.Rows(source.Rows.IndexOf(_select(0))).Item("Selected") = True Then
                    ' During a search the grid shows a copy made by CopyToDataTable, so a tick
                    ' changes only the copy. This writes it back to dtInvoiceDocDT, which the
                    ' processing loop reads. The row changed is the master row with the same
                    ' Id.
                    Dim tmpSearch As DataRow() = dtInvoiceDocDT.[Select](Convert.ToString("Id = '") & _select(0).ItemArray.GetValue(0).ToString() & "'")
                    tmpSearch(0)("Selected") = True
                End If

            End If
        End If
        
    End Sub

    ''' <summary>
    ''' Unticking needs no checks, so this only copies the untick back to the master row when a
    ''' search is active.
    ''' </summary>
    Private Sub chkSelected_Unchecked(sender As Object, e As RoutedEventArgs)
        Dim intFocused As Integer = tableView1.FocusedRowHandle
        If intFocused >= 0 Then
            If blnFromCheckAll Then Exit Sub
            Dim source As DataTable = dgContractItems.ItemsSource
            Dim _select As DataRow() = source.[Select](Convert.ToString("Id = '") & CType(tableView1.FocusedRow, DataRowView).Row.ItemArray.GetValue(0).ToString() & "'")

            If _select IsNot Nothing AndAlso _select.Length = 1 Then
                ' And evaluates both sides; the write-back runs only when the search box has text
                ' and the row now reads unticked.
                If txtSearch.Text.Length <> 0 And source.Rows(source.Rows.IndexOf(_select(0))).Item("Selected") = False Then
                    Dim tmpSearch As DataRow() = dtInvoiceDocDT.[Select](Convert.ToString("Id = '") & _select(0).ItemArray.GetValue(0).ToString() & "'")
                    tmpSearch(0)("Selected") = False
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' The search text is cleared because RefreshForm binds the full master table, and the search
    ''' box should not suggest a filter that is no longer applied.
    ''' </summary>
    Private Sub cboContratType_SelectionChanged(sender As Object, e As Windows.Controls.SelectionChangedEventArgs)
        txtSearch.Text = ""
        If cboContratType.SelectedIndex >= 0 Then
            Try
                RefreshForm(cboContratType.SelectedIndex)
            Catch ex As Exception
                ErrorDialog.Show(ex, parentForm, False)
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Toggles all rows of dtInvoiceDocDT. When ticking, each row goes through the same year-end
    ''' and occurrence-limit checks as a single tick, but rows that fail are unticked silently. The
    ''' current search is then applied again and the result bound to the grid.
    ''' </summary>
    Private Sub btnCheckAll_Click(sender As Object, e As RoutedEventArgs)
        Try
            blnFromCheckAll = True
            Dim source As DataTable = dtInvoiceDocDT
            ' The first click ticks, the second clears, and so on, whatever the rows' current
            ' state.
            blnCheckedAll = Not blnCheckedAll
            For i As Integer = 0 To source.Rows.Count - 1
                ' Clearing needs no checks, so every row is simply set to unticked.
                If Not blnCheckedAll Then
                    source.Rows(i)("Selected") = False
                Else
                    source.Rows(i)("Selected") = True
                    selectedRowGuid = CType(source.Rows.Item(i)("Id"), Guid)
                    ' Looks up the same row again by its Id in the master table, so the checks
                    ' read the row just ticked.
                    Dim _select As DataRow() = source.[Select](Convert.ToString("Id = '") & selectedRowGuid.ToString() & "'")
                    If _select IsNot Nothing AndAlso _select.Length = 1 Then
                        ' Checks run after the row is ticked and only untick it, so a row failing
                        ' both checks is simply set to False twice.
                        If _select(0).ItemArray.GetValue(3) > dteCurrentYearEnds Then source.Rows(i)("Selected") = False
                        Dim strContDocID As String = _select(0).ItemArray.GetValue(7)
                        Dim cbi As New ContractBillInvoice
                        cbi.strContDocID = strContDocID
                        Dim lstCBI As List(Of ContractBillInvoice) = dal.ContractBillInvoice_Search(cbi)
                        If lstCBI.Count > 0 Then 'Just in case one is run before ever being billed
                            Dim intTotalProcessCount As Integer = dal.ContractBillInvoice_GetTotalProcessCount(strContDocID)
                            Dim cbt As ContractBillType = dal.ContractBillType_Select(lstCBI(0).strContBillType)
                            If cbt IsNot Nothing AndAlso cbt.bitLimitOccourance.GetValueOrDefault Then
                                If intTotalProcessCount >= cbt.intLimitOccouranceTimes Then source.Rows(i)("Selected") = False
                            End If
                        End If
                    End If

                End If

            Next
            
            ' Reapplies the same contains-filter as the search box, so a tick of all rows keeps
            ' the grid filtered while the master table holds every tick.
            If source IsNot Nothing AndAlso Len(txtSearch.Text) > 2 Then

                ' Single quotes are doubled to escape them in the DataTable filter expression; for
                ' example O'Neil becomes O''Neil.
                Dim strSearch As String = txtSearch.Text.Replace("'", "''")
                ' Matches rows whose contract number or name contains the text. CopyToDataTable
                ' throws when there are no rows, which is why the count is tested first and an
                ' empty, columnless table is bound instead.
                If source.Select(Convert.ToString("strContDocID LIKE '%") & strSearch + Convert.ToString("%' OR Name LIKE '%") & strSearch & "%' OR Name LIKE '%" & strSearch & "%'").Length <> 0 Then
                    source = source.[Select](Convert.ToString("strContDocID LIKE '%") & strSearch + Convert.ToString("%' OR Name LIKE '%") & strSearch & "%' OR Name LIKE '%" & strSearch & "%'").CopyToDataTable()
                Else
                    source = New DataTable()
                End If

            End If
            ' A filtered copy is a separate table, which is why the tick handlers write changes
            ' back to dtInvoiceDocDT.
            dgContractItems.ItemsSource = source
            dgContractItems.RefreshData()

        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        Finally
            blnFromCheckAll = False
        End Try

    End Sub

    ''' <summary>
    ''' Shows the whole master table until the search holds at least three characters, then a
    ''' filtered copy of it. Example: ab shows every row, while abc shows only rows whose contract
    ''' number or name contains abc.
    ''' </summary>
    Private Sub txtSearch_EditValueChanged(sender As Object, e As EditValueChangedEventArgs)


        Dim source As DataTable = dtInvoiceDocDT

        ' Fewer than three characters binds dtInvoiceDocDT itself, so ticks made then go straight
        ' to the master rows.
        If source IsNot Nothing AndAlso Len(txtSearch.Text) > 2 Then

            Dim strSearch As String = txtSearch.Text.Replace("'", "''")
            If source.Select(Convert.ToString("strContDocID LIKE '%") & strSearch + Convert.ToString("%' OR Name LIKE '%") & strSearch & "%' OR Name LIKE '%" & strSearch & "%'").Length <> 0 Then
                source = source.[Select](Convert.ToString("strContDocID LIKE '%") & strSearch + Convert.ToString("%' OR Name LIKE '%") & strSearch & "%' OR Name LIKE '%" & strSearch & "%'").CopyToDataTable()
            Else
                source = New DataTable()
            End If

        End If
        dgContractItems.ItemsSource = source
        dgContractItems.RefreshData()

    End Sub

    ''' <summary>
    ''' Clears the focused row on each wheel step; any error from doing so is ignored.
    ''' </summary>
    Private Sub tableView1_PreviewMouseWheel(sender As Object, e As Input.MouseWheelEventArgs)
        Try
            tableView1.FocusedRow = Nothing
        Catch ex As Exception
        End Try
    End Sub

    Private Sub tableView1_MouseWheel(sender As Object, e As Input.MouseWheelEventArgs)
        Try
            System.Diagnostics.Debugger.Break()
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class

End Namespace
