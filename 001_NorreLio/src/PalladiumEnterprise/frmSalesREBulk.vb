' Lists the saved RE entries from tblSalesRE and lets the user search them, check them and turn
' each checked one into a recorded invoice on the linked sales form. RefreshForm fills the list.
' It joins each entry to its customer and, unless MainForm is in BP tools mode, keeps only
' customer categories that are open to every user or to the current user. btnProcessInvoices_Click
' loads each remaining entry into SalesForm: the header, the grid lines, dimensions, the customer
' address and tax objects. It then presses SalesForm's record button and finally prints or e-mails
' according to the delivery-method column. Both routines use the shared connection cn, open it on
' demand and close it in their Finally blocks, and blnSuspendRefresh keeps RefreshForm idle while
' a bulk run is iterating the list.
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Namespace NorreLio.PalladiumEnterprise
Public Class frmSalesREBulk

    ''' <summary>
    ''' Sales screen that every bulk load, record, print and e-mail action is driven through;
    ''' Timer1_Tick and btnProcessInvoices_Click close this form when it is Nothing.
    ''' </summary>
    Friend SalesForm As frmSales
    ''' <summary>
    ''' Set to True for the duration of btnProcessInvoices_Click, so a call to the Public
    ''' RefreshForm during the run leaves the list, which is being consumed item by item, untouched.
    ''' </summary>
    Dim blnSuspendRefresh As Boolean = False

    ''' <summary>
    ''' Only keeps the reference to the sales form; nothing is loaded until the Load event runs
    ''' RefreshForm.
    ''' </summary>
    Public Sub New(ByRef LinkedSalesForm As frmSales)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        SalesForm = LinkedSalesForm

    End Sub

    Private Sub frmSalesREBulk_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    ''' <summary>
    ''' Restores MainForm first when it is minimized, so that BringToFront raises a visible window
    ''' rather than an icon.
    ''' </summary>
    Private Sub btnHome_Click(sender As Object, e As EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()
    End Sub

    Private Sub frmSalesREBulk_Load(sender As Object, e As EventArgs) Handles Me.Load
        'Set Default Settings
        tslCoName.Text = Settings.mSysVariables.PL_CurrentCompanyName
        ' Relabels ColumnHeader3 with the configured customer term before the list is filled.
        ColumnHeader3.Text = PL_NameCustomer

        RefreshForm()
    End Sub

    ''' <summary>
    ''' Rebuilds lvwREEntries from the database. Each item's text is the entry name, and SubItems 1
    ''' to 4 are the last processed date, customer, paid-by and delivery-method text. DoSearch reads
    ''' SubItems(2) and btnProcessInvoices_Click reads SubItems(4), so this column order must be
    ''' kept.
    ''' </summary>
    Public Sub RefreshForm()
        'Only refresh if we are not instructed to suspend
        If Not blnSuspendRefresh Then
            Try
                'Ensure that the connection is open
                If cn.State <> ConnectionState.Open Then cn.Open()

                ' EndUpdate is called in the Finally block, so the list resumes painting even when
                ' the query or the delivery-method mapping throws.
                lvwREEntries.BeginUpdate()
                lvwREEntries.Items.Clear()

                'Retrieve all entries from the table
                Dim cmd As New SqlClient.SqlCommand With {
                    .Connection = cn
                }
                'adapted 10/01/2018
                Dim strSQL As String = ""
                ' The INNER JOIN drops any entry whose strCustName has no matching row in
                ' tblCustomers.
                strSQL = "SELECT tblSalesRE.strREName, tblSalesRE.dteLastProcDate, tblSalesRE.strCustName, tblSalesRE.strPaidBy, tblCustomers.intDelMethod" & _
                    " FROM tblCustomers INNER JOIN tblSalesRE ON tblCustomers.strCustName = tblSalesRE.strCustName"
                ' The security condition is appended to the JOIN's ON clause. A customer category
                ' qualifies when it has no rows in tblCustomerCatSec, so it is open to all, or
                ' when one of its rows names the current user. Example: a category with no
                ' security rows is listed for everyone, and one with rows only for user X is
                ' listed only for X.
                If MainForm.blnBPToolsMode = False Then 'partial value classes only remain for BP mode since invoices may not be filtered by customer
                    strSQL = strSQL & " AND (tblCustomers.strCustCategory IN (SELECT tblCustomerCat.strCustCategory" & _
                            " FROM tblCustomerCat LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory" & _
                            " WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0" & _
                            " OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0" & _
                            " AND tblCustomerCatSec.strUserName = @SQUserName)))"
                    ' The parameter is added only when the filtered SQL that references it is
                    ' used.
                    cmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                End If
                ' Sorting by entry name fixes both the order DoSearch scans in and the order
                ' btnProcessInvoices_Click processes items in.
                strSQL = strSQL & " ORDER BY tblSalesRE.strREName"
                cmd.CommandText = strSQL

                'Data object storing the result from the query
                Using rdr As SqlClient.SqlDataReader = cmd.ExecuteReader()

                    'Loop until all data have been read
                    Do While rdr.Read

                        Dim itmREEntry As ListViewItem = lvwREEntries.Items.Add(CStr(rdr(0)))

                        ' A NULL last processed date is shown as " --- "; otherwise the date is
                        ' formatted with the "GENERAL DATE" named format.
                        If rdr.IsDBNull(1) Then
                            itmREEntry.SubItems().Add(" --- ")
                        Else
                            itmREEntry.SubItems().Add(Format(CDate(rdr(1)), "GENERAL DATE"))
                        End If

                        itmREEntry.SubItems().Add(CStr(rdr(2)))
                        itmREEntry.SubItems().Add(CStr(rdr(3)))
                        ' These exact texts are compared case-insensitively in
                        ' btnProcessInvoices_Click to decide on printing and e-mailing, so
                        ' changing them changes processing. Any other intDelMethod value throws,
                        ' which is caught below and leaves the list only partly filled.
                        Select Case CType(rdr(4), mEnums.PL_DelMethod)
                            Case mEnums.PL_DelMethod.Print
                                itmREEntry.SubItems().Add("Print")
                            Case mEnums.PL_DelMethod.Email
                                itmREEntry.SubItems().Add("Email")
                            Case mEnums.PL_DelMethod.PrintAndEmail
                                itmREEntry.SubItems().Add("Print & Email")
                            Case Else
                                Throw New ArgumentException("Uknown Delivery Method")
                        End Select
                    Loop

                    'Close the Reader
                    rdr.Close()
                End Using

                ' Selects the first entry when the list is not empty; an empty result leaves
                ' nothing selected.
                If lvwREEntries.Items.Count > 0 Then
                    lvwREEntries.Items.Item(0).Selected = True
                End If

            Catch ex As Exception
                ' Any failure, including a conversion of a NULL customer or paid-by value, ends
                ' the refresh here with an error dialog.
                ErrorDialog.Show(ex, Me, False)
            Finally
                'Close the database connection
                lvwREEntries.EndUpdate()
                ' Errors while closing are swallowed, so they cannot replace the error already
                ' reported above.
                Try
                    If cn.State Then
                        cn.Close()
                    End If
                Catch
                End Try
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the tax object for one grid row of the given sales form. It uses the row's part
    ''' number, tax code and line amount plus the part's exemptions from tblInvEx, and writes the
    ''' object and the resulting tax total back. Column indexes are passed in;
    ''' btnProcessInvoices_Click passes 1, 11, 14, 13 and 12. Nothing changes when tax is not set up
    ''' or the row's code is unknown to oTaxCodes.
    ''' </summary>
    Private Sub ReCalcuateTaxObject(ByRef salesForm As frmSales, ByVal row As Integer, ByVal colPartNumber As Integer, ByVal colTaxCode As Integer, _
                                    ByVal colTaxObject As Integer, ByVal colLineAmount As Integer, ByVal colTax As Integer)
        Try
            With salesForm
                If Not .oTaxCodes.TaxNotSetup Then
                    Dim strTaxCode As String = CType(.flxSales.Item(row, colTaxCode), String)
                    If .oTaxCodes.CodeExists(strTaxCode) Then
                        If cn.State <> ConnectionState.Open Then cn.Open()
                        Dim oTxExemptions As New Tax.clTaxExemptions ' Tax Exemption oject for current line ie. tax codes that are not to be applied to the specific item
                        Dim cmd As New SqlClient.SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                        cmd.Parameters.AddWithValue("@SQPart", CType(.flxSales.Item(row, colPartNumber), String))
                        Using reader As SqlClient.SqlDataReader = cmd.ExecuteReader()
                            Do While reader.Read
                                oTxExemptions.Add(CType(reader(0), String))
                            Loop
                            reader.Close()
                        End Using
                        ' Combines the form's tax codes, the customer's exemptions and this item's
                        ' exemptions into one line calculation.
                        Dim oTxLine As New Tax.clTaxLine(.oTaxCodes, .oCustomerExemptions, oTxExemptions)
                        oTxLine.InputTaxCode = strTaxCode
                        oTxLine.InputLineAmount = CDec(.flxSales.Item(row, colLineAmount))
                        .flxSales.Item(row, colTaxObject) = oTxLine
                        ' With exactly one tax detail line and a non-zero stored tax, the stored
                        ' amount is entered into that detail line so the total keeps it; otherwise
                        ' the total is computed from code and amount. Example: one code and a
                        ' stored tax of 15.00 gives EnterTaxAmount 15.00. Because And evaluates
                        ' both sides, the tax cell must convert to Decimal even when Count is not
                        ' 1.
                        If oTxLine.Count = 1 And CDec(.flxSales.Item(row, colTax)) <> 0 Then
                            oTxLine.DetailLine(0).EnterTaxAmount = CDec(.flxSales.Item(row, colTax))
                            .flxSales.Item(row, colTax) = oTxLine.ReturnTotalTax
                        Else
                            .flxSales.Item(row, colTax) = oTxLine.ReturnTotalTax
                        End If

                    End If
                End If
            End With
        Catch ex As Exception
            ' An error is reported per row; the caller's loop continues with the next row.
            ErrorDialog.Show(ex, Me, False)
        Finally
            'Close the database connection
            If cn.State Then
                Try
                    cn.Close()
                Catch
                End Try
            End If
        End Try
    End Sub

    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        DoSearch()
    End Sub

    ''' <summary>
    ''' The search runs on every keystroke as well as on the button.
    ''' </summary>
    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
        DoSearch()
    End Sub

    ''' <summary>
    ''' Selects the first list item, in list order, whose name or customer begins with the search
    ''' text, ignoring case. Example: "ac" matches "Acme Ltd" in either column. An empty search box
    ''' does nothing.
    ''' </summary>
    Private Sub DoSearch()
        'Search for entry if needed
        If Len(txtSearch.Text) <> 0 Then
            Try
                Dim count As Integer
                For count = 0 To lvwREEntries.Items.Count - 1
                    With lvwREEntries.Items.Item(count)
                        'Substring match on first column
                        If StrComp(txtSearch.Text, Mid(.Text, 1, Len(txtSearch.Text)), CompareMethod.Text) = 0 Then
                            .Selected = True
                            'Make sure the last item is visible, so we can see the newly selected one
                            lvwREEntries.EnsureVisible(lvwREEntries.Items.Count - 1)
                            .EnsureVisible()
                            Exit For
                        End If

                        'Substring match on customer column
                        If StrComp(txtSearch.Text, Mid(.SubItems(2).Text, 1, Len(txtSearch.Text)), CompareMethod.Text) = 0 Then
                            .Selected = True
                            'Make sure the last item is visible, so we can see the newly selected one
                            lvwREEntries.EnsureVisible(lvwREEntries.Items.Count - 1)
                            .EnsureVisible()
                            Exit For
                        End If
                    End With
                Next
            Catch
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Keeps the linked sales screen shown while this form is open, and closes this form when the
    ''' sales screen is Nothing or has been disposed.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If SalesForm Is Nothing Then Me.Close()
        Try
            'If the sales screen should not be visible, make it visible (This is always the case and it thus brings the form to the front)
            If Not SalesForm.Visible Then
                SalesForm.Visible = True
            End If
        Catch ex As ObjectDisposedException
            Me.Close()
        Catch 'Suppress any other error
        End Try
    End Sub

    ''' <summary>
    ''' Checks every listed entry, so that processing keeps all of them.
    ''' </summary>
    Private Sub btnCheckAll_Click(sender As Object, e As EventArgs) Handles btnCheckAll.Click
        Try
            For Each itmREEntry As ListViewItem In lvwREEntries.Items
                itmREEntry.Checked = True
            Next
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Bulk-processes the checked entries one at a time on SalesForm: clear the form, load the
    ''' entry, rebuild taxes, record, then print and/or e-mail. If loading fails, the entry is
    ''' removed and the whole run stops. If recording leaves btnRecord enabled, the run also stops,
    ''' leaving later entries in the list.
    ''' </summary>
    Private Sub btnProcessInvoices_Click(sender As Object, e As EventArgs) Handles btnProcessInvoices.Click
        'Integrating a Sales Order should not require user interaction. If currency conversion is linked to payment terms in the future, this VARIABLE may be used.
        Dim blnRequireUserInteraction As Boolean = False

        If SalesForm Is Nothing Then
            Me.Close()
            Return
        End If

        MessageBox.Show("Invoices will be processed in chronological order. Should an error occur during the invoicing process, the item will be removed from the list and must be sorted manually on the sales screen. Once the item has been processed manually, you may return here and begin processing again.",
                        Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)

        Try
            ' Reset in the outer Finally, so refreshing resumes however the run ends, including
            ' through Exit Sub.
            blnSuspendRefresh = True
            'Remove Unchecked Elements in List
            For Each itmREEntry As ListViewItem In lvwREEntries.Items
                If Not itmREEntry.Checked Then
                    lvwREEntries.Items.Remove(itmREEntry)
                End If
            Next

            ' Items are handled in list order, which RefreshForm sorted by entry name.
            For Each itmREEntry As ListViewItem In lvwREEntries.Items

                'New Calculation engine not backwards compatible
                Dim blnCalcOverride As Boolean = False

                'Clear the form
500:            SalesForm.ClearForm(True, True)

                Try
                    Dim strPayMeth As String = ""
                    Dim strAcctNumber As String = ""

                    'Ensure that the connection is open
                    If cn.State <> ConnectionState.Open Then cn.Open()

                    With SalesForm

                        ' Set while the grid and header are being filled and cleared again once
                        ' the load has completed.
                        .blnLoadingInv = True

                        'Retrieve RE Document ID
                        .strREName = itmREEntry.Text

                        'Read Header Details
                        Dim cmdHdr As New SqlClient.SqlCommand("SELECT * FROM tblSalesRE WHERE strREName = @SQDocID", cn)
                        ' The same entry name also keys the detail query and the dimension lookup
                        ' below.
                        cmdHdr.Parameters.AddWithValue("@SQDocID", itmREEntry.Text)

                        ' Header fields are read by ordinal from SELECT *, so they depend on
                        ' tblSalesRE's column order: 2 is the customer, 4 ship-to, 5 reference, 6
                        ' to 8 the totals, 9 notes, 11 bank account, 12 salesperson, 13 additional
                        ' info, 14 and 15 discount, and 16 payment method. The result of Read is
                        ' not checked, so a missing row fails on the first field and is handled by
                        ' the Catch below.
                        Using reader As SqlClient.SqlDataReader = cmdHdr.ExecuteReader
                            reader.Read()

                            .txtCustNumber.Text = CStr(reader(2))
                            .txtShipTo.Text = CStr(reader(4))
                            .txtReference.Text = CStr(reader(5))

                            .nudSubTotal.Value = CDec(reader(6))
                            .nudVAT.Value = CDec(reader(7))
                            .nudTotal.Value = CDec(reader(8))

                            .txtNotes.Text = CStr(reader(9))

                            strPayMeth = CStr(reader(16)) 'payment method

                            If Not reader.IsDBNull(11) Then strAcctNumber = CStr(reader(11)) 'bank account

                            If Not reader.IsDBNull(12) Then
                                ' FindString is a prefix match and returns -1 when nothing
                                ' matches, which clears the selection just as a NULL salesperson
                                ' does.
                                .cboSalesPerson.SelectedIndex = .cboSalesPerson.FindString(CStr(reader(12)))       ' Selsman
                            Else
                                .cboSalesPerson.SelectedIndex = -1
                            End If
                            .txtAddInfo.Text = CStr(reader(13))            'Add Info

                            .nudDiscountPerc.Value = CDec(reader(14))
                            .nudDiscount.Value = CDec(reader(15))

                            reader.Close()
                        End Using

                        'First Set intPaymethod as KEYS not INDEXES MUST BE IN KEY= LISTNUM ORDER
                        .cboPayment.SelectedIndex = .cboPayment.FindStringExact(strPayMeth)

                        ' The account number is written only when the entry stored one; otherwise
                        ' the value from ClearForm stays.
                        If Len(strAcctNumber) > 0 Then
                            .txtAcctNumber.Text = strAcctNumber
                        End If

                        'get Account description
                        If .cboPayment.SelectedIndex <> .cboPayment.FindStringExact(.strOnAccount) Then
                            ' The account description is looked up only when the payment method is
                            ' not the on-account one; GetAccountNumber turns the account text into
                            ' the GL number used as key.
                            Dim cmdAc As New SqlClient.SqlCommand("SELECT strDesc FROM tblAccounts WHERE intGLNumber = @SQNumber", cn)
                            cmdAc.Parameters.AddWithValue("@SQNumber", GetAccountNumber(.txtAcctNumber.Text))
                            .txtAcctDesc.Text = CType(cmdAc.ExecuteScalar(), String)
                        End If

                        'Stop drawing cycle
                        .flxSales.Redraw = False

                        'Start with a clean slate
                        .flxSales.Rows.Count = 1

                        ' Line counter; the grid keeps only its header row, so i always equals the
                        ' grid row index of the line just added.
                        Dim i As Integer = 0

                        'Read Detail Information
                        Dim cmdDet As New SqlClient.SqlCommand("SELECT tblSalesREDT.*, tblInv.strDimProCode, tblInv.bitInvSerialType, tblInv.strUnitOfMeasure, tblInv.decMass, tblInv.decVolumetricWeight, ISNULL(tblInvSerialTypes.bitDimensionExist,0) " &
                                                               "FROM tblSalesREDT INNER JOIN tblInv ON tblSalesREDT.strPartNumber = tblInv.strPartNumber LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE strREName = @SQDocID ORDER BY intLineNo", cn)
                        cmdDet.Parameters.AddWithValue("@SQDocID", itmREEntry.Text)

                        ' Detail ordinals come from tblSalesREDT.* followed by the joined
                        ' inventory columns, so they depend on that table's column count and
                        ' order.
                        Using reader As SqlClient.SqlDataReader = cmdDet.ExecuteReader

                            Dim rwSales As C1.Win.C1FlexGrid.Row

                            Do While reader.Read

                                rwSales = .flxSales.Rows.Add
                                i = i + 1
                                rwSales(0) = i
                                rwSales(1) = CStr(reader(2)) 'Part Number
                                rwSales(3) = CStr(reader(3)) 'Desc1
                                rwSales(85) = CStr(reader(3)) 'Desc1 as Enter (screen input)
                                rwSales(2) = CStr(reader(4)) 'Desc2
                                ' Serialized lines keep only the sign of the stored quantity.
                                ' Example: -3 becomes -1, and 5 or 0 becomes 1.
                                If CBool(reader(43)) Then                                       ' If serialized, qty is +/- 1
                                    If CDec(reader(5)) < 0 Then rwSales(4) = -1D Else rwSales(4) = 1D
                                Else : rwSales(4) = CDec(reader(5)) 'qty
                                End If
                                rwSales(7) = CStr(reader(6)) ' Unit of measure
                                rwSales(8) = CDec(reader(7)) ' unit price
                                rwSales(11) = CStr(reader(8)) 'Tax Code
                                rwSales(12) = CDec(reader(9)) 'Tax  Amount
                                rwSales(13) = CDec(reader(10)) 'line amount
                                ' On a SerializationException the user is told and column 14 stays
                                ' empty. Only the specific Int32-to-String message sets
                                ' blnCalcOverride; any other exception is ignored and also leaves
                                ' the cell empty.
                                If Not blnCalcOverride AndAlso Not reader.IsDBNull(11) Then 'reads tax object
                                    Try
                                        rwSales(14) = Tax.modTxFunctions.TaxObjectDeserialize(DirectCast(reader(11), Byte()))
                                    Catch ex As Runtime.Serialization.SerializationException
                                        MessageBox.Show("This transaction was saved in a previous version of Palladium and cannot be recalled in bulk. Please save the transaction again in the current version.", _
                                                        Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Catch ex As Exception
                                        'Catch calculation engine version override
                                        Dim errCalcVersionOverride As String = "Object of type 'System.Int32' cannot be converted to type 'System.String'."
                                        If ex.Message.Equals(errCalcVersionOverride) = True Then
                                            blnCalcOverride = True
                                        End If
                                    End Try
                                End If
                                rwSales(15) = CInt(reader(12)) 'Tax Exempt
                                rwSales(16) = CBool(reader(13)) 'price changes allowed
                                rwSales(17) = 0D 'was actual cost) new tax target object
                                rwSales(6) = 0D 'average discount
                                rwSales(18) = CStr(reader(14)) 'dimension environment code
                                rwSales(19) = CStr(reader(15)) 'dimension profile code (1)
                                rwSales(20) = CStr(reader(16)) 'tax profile code (2)
                                rwSales(21) = CStr(reader(17)) 'item class code (3)
                                rwSales(22) = CStr(reader(18)) 'delivery address profile code (4)
                                rwSales(23) = CStr(reader(19)) 'price profile code (5)
                                rwSales(24) = CStr(reader(20)) 'expense account profile code (6)
                                rwSales(25) = CStr(reader(21)) 'batch serial profile code (7)
                                rwSales(26) = CStr(reader(22)) 'product profile code (8)
                                rwSales(27) = CStr(reader(23)) 'dim 1 column 1 value
                                rwSales(28) = CStr(reader(24)) 'dim 1 column 2 value
                                rwSales(29) = CStr(reader(25)) 'dim 1 column 3 value
                                rwSales(30) = CStr(reader(26)) 'dim 1 column 4 value
                                rwSales(31) = CStr(reader(27)) 'dim 1 column 5 value
                                rwSales(32) = CStr(reader(28)) 'dim 2value
                                rwSales(33) = CStr(reader(29)) 'dim 3value
                                rwSales(34) = CStr(reader(30)) 'tax profile id
                                rwSales(35) = CStr(reader(31)) 'act inv guid
                                rwSales(9) = CDec(reader(32)) 'price factor
                                rwSales(36) = CDec(reader(33)) 'act inv qty
                                rwSales(37) = False 'serialized
                                rwSales(38) = "" 'batch serial guid
                                rwSales(39) = CDec(reader(34)) 'line margin  orig quote
                                rwSales(40) = CStr(reader(35)) 'SO reference 1
                                rwSales(41) = 0D 'SO linked Ref (not used)
                                rwSales(43) = CBool(reader(39)) 'serial type for old documents = TRUE and as such must be done after dimensions
                                ' Lines whose reader(39) flag is set get "Unassigned" in column
                                ' 42; other lines leave it as added.
                                If CBool(reader(39)) Then rwSales(42) = "Unassigned"
                                rwSales(46) = CStr(reader(36)) ' GL account
                                rwSales(47) = 0D
                                If Not reader.IsDBNull(37) Then          'store document pricing codes now reading pricing codes from SO doc
                                    rwSales(52) = CStr(reader(37))      'SO Invoice Pricing code
                                Else : rwSales(52) = ""                 'unit of measure price list
                                End If
                                ' Computed after the price, quantity and amount columns are
                                ' filled, since it reads this row by rwSales.Index.
                                rwSales(10) = SalesForm.GetLineMarginPercentage(rwSales.Index, "", 0)
                                rwSales(55) = CStr(reader(38)) 'profit center id
                                rwSales(60) = 0D 'Landing Cost Factor (not used on sales)
                                rwSales(61) = 0D 'Total Landed cost
                                rwSales(70) = CDbl(reader(41)) 'Longitude
                                rwSales(71) = CDbl(reader(42)) 'Latitude
                                rwSales(72) = CStr(reader(40)) 'Address line 2
                                rwSales(78) = CBool(reader(43)) 'Serial (new)
                                ' A fresh GUID is generated on every load, so a line's GUID is not
                                ' the same across recalls.
                                rwSales(79) = Guid.NewGuid 'Document Line GUID
                                rwSales(82) = i 'Line Number (original)

                                'Get all bin items
                                SalesForm.getAllBinItems(CStr(rwSales(1)), CStr(rwSales(3)), i, CInt(rwSales(15)), "")

                            Loop
                            reader.Close()
                        End Using

                        'load dimensions
                        .DimensionsList.Clear()
                        'rolled into reader above
                        For lngRow As Integer = 1 To .flxSales.Rows.Count - 1
                            'What amount of line images
                            Dim cmdIMD As New SqlClient.SqlCommand("SELECT ISNULL(COUNT(*), 0) FROM tblInvImg WHERE strPartNumber = @SQPart", cn)
                            ' The image count per part is stored in column 51.
                            cmdIMD.Parameters.AddWithValue("@SQPart", CStr(.flxSales.Item(lngRow, 1)))
                            Dim retImgCount As Object = cmdIMD.ExecuteScalar
                            Dim imgCounter As Int32 = 0
                            If Int32.TryParse(retImgCount.ToString, imgCounter) Then
                                .flxSales.Item(lngRow, 51) = imgCounter
                                ' Each row overwrites the button state, so after the loop it
                                ' reflects only the last grid row's image count.
                                .btnViewImages.Enabled = imgCounter > 0
                            End If
                            Dim cmdDIM As New SqlClient.SqlCommand("SELECT intDimLineNo, intDimColNo, decValue, strDimColHeading, bitVisible, bitAllowEditing FROM tblInvoiceDocDimensions WHERE strInvDocID = @SQstrInvDocID AND intDocLineNo = @SQintDocLineNo", cn)
                            cmdDIM.Parameters.AddWithValue("@SQstrInvDocID", itmREEntry.Text)
                            ' Dimensions are matched by grid row number, so this relies on the
                            ' stored intDocLineNo values running 1, 2, 3 in the same order as
                            ' intLineNo.
                            cmdDIM.Parameters.AddWithValue("@SQintDocLineNo", lngRow)

                            Using sdr As SqlClient.SqlDataReader = cmdDIM.ExecuteReader
                                If sdr.HasRows Then
                                    ' A new GUID in column 69 links this grid row to the
                                    ' LineDimensionProfile added to DimensionsList; rows without
                                    ' dimension records get no GUID and no profile.
                                    .flxSales.Item(lngRow, 69) = Guid.NewGuid
                                    Dim lineProfile As New LineDimensionProfile With {.DocGUID = DirectCast(SalesForm.flxSales.Item(lngRow, 69), Guid)}
                                    Dim dimProfile As Dimensions
                                    Do While sdr.Read
                                        dimProfile = New Dimensions With {
                                            .LineNo = CInt(sdr(0)),
                                            .ColNo = CInt(sdr(1)),
                                            .Value = CDec(sdr(2)),
                                            .ColHeading = CStr(sdr(3)),
                                            .Visible = CBool(sdr(4)),
                                            .AllowEditing = CBool(sdr(5))
                                        }
                                        lineProfile.ProfileItems.Add(dimProfile)
                                    Loop
                                    .DimensionsList.Add(lineProfile)
                                End If
                            End Using ' reader is nothing after this point
                        Next 'next row

                        'START original LoadInvoiceWithAccount code ******
                        'Load Tax
                        'Goes straight to the tax account
                        .RetrieveCustomerSettings(False, False)
                        ' Customer settings and the VAT number are set before the per-line tax
                        ' pass below, which builds each line with .oCustomerExemptions.
                        .SetVATNumber(False)

                        'LOAD CUSTOMER INFO ON INVOICE
                        'set customer address
                        If cn.State <> ConnectionState.Open Then cn.Open()
                        ' Only the suburb column is checked for NULL, so the other address columns
                        ' must be non-NULL or CStr throws and the entry is abandoned.
                        Dim strAddress As String = ""

                        Dim CustomerCmd As New SqlClient.SqlCommand("SELECT strCustDesc, strStreet1, strStreet2, strSuburb, strCity, strProvince, strPostal, strCountry FROM tblCustomers WHERE strCustName = @SQCustID", cn)
                        CustomerCmd.Parameters.AddWithValue("@SQCustID", .txtCustNumber.Text)
                        Using Custreader As SqlClient.SqlDataReader = CustomerCmd.ExecuteReader()


                            ' Each non-empty value among the description, street lines and suburb
                            ' goes on its own line, the city and province follow on one line
                            ' separated by two spaces, and the postal code and country each start
                            ' a new line. Example: "Town", "Prov" and "1234" give "Town  Prov  "
                            ' then a line "1234".
                            Do While Custreader.Read
                                If Len(CStr(Custreader(0))) > 0 Then strAddress = CStr(Custreader(0)) & vbNewLine
                                If Len(CStr(Custreader(1))) > 0 Then strAddress = strAddress & CStr(Custreader(1)) & vbNewLine
                                If Len(CStr(Custreader(2))) > 0 Then strAddress = strAddress & CStr(Custreader(2)) & vbNewLine
                                If Not IsDBNull(Custreader(3)) Then
                                    If Len(CStr(Custreader(3))) > 0 Then strAddress = strAddress & CStr(Custreader(3)) & vbNewLine
                                End If
                                If Len(CStr(Custreader(4))) > 0 Then strAddress = strAddress & CStr(Custreader(4)) & "  "
                                If Len(CStr(Custreader(5))) > 0 Then strAddress = strAddress & CStr(Custreader(5)) & "  "
                                If Len(CStr(Custreader(6))) > 0 Then strAddress = strAddress & vbNewLine & CStr(Custreader(6))
                                If Len(CStr(Custreader(7))) > 0 Then strAddress = strAddress & vbNewLine & CStr(Custreader(7))
                            Loop
                            Custreader.Close()

                        End Using

                        'Display the address to the user
                        .txtCustomerInfo.Text = strAddress
                        'END LOAD CUSTOMER INFO
                        'END Original LoadInvoiceWithAccount code ******

                        'Read through all lines. Get item type, price change flag and cost
                        For lngRow As Integer = 1 To .flxSales.Rows.Count - 1

                            Dim cmd As New SqlClient.SqlCommand("SELECT intType,bitAllowPriceChg,decSellFromStock FROM tblInv WHERE strPartNumber = @SQPart", cn)
                            ' Overwrites the type, price-change flag and column 46 with the
                            ' current inventory values; a part no longer in tblInv throws
                            ' InventoryNotFoundException and abandons this entry.
                            cmd.Parameters.AddWithValue("@SQPart", CStr(.flxSales.Item(lngRow, 1))).SqlDbType = SqlDbType.NVarChar

                            Using sdr As SqlClient.SqlDataReader = cmd.ExecuteReader(CommandBehavior.SingleRow)

                                sdr.Read()
                                If sdr.HasRows Then
                                    .flxSales.Item(lngRow, 15) = CInt(sdr(0))
                                    .flxSales.Item(lngRow, 16) = CBool(sdr(1))
                                    .flxSales.Item(lngRow, 46) = CDec(sdr(2))
                                Else
                                    Throw New InventoryNotFoundException("Item Not Found: " & CType(.flxSales.Item(lngRow, 1), String))
                                End If
                                sdr.Close()
                            End Using
                            ' The same calculation as ReCalcuateTaxObject for columns 1, 11, 14,
                            ' 13 and 12, applied to every row. It replaces any tax object
                            ' deserialized into column 14 above; with tax not set up, the row's
                            ' tax code is blanked instead.
                            If Not .oTaxCodes.TaxNotSetup Then
                                Dim oTxExemptions As New Tax.clTaxExemptions ' Tax Exemption oject for current line ie. tax codes that are not to be applied to the specific item
                                Dim cmdTX As New SqlClient.SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                                cmdTX.Parameters.AddWithValue("@SQPart", CStr(.flxSales.Item(lngRow, 1)))
                                Using reader As SqlClient.SqlDataReader = cmdTX.ExecuteReader()
                                    Do While reader.Read
                                        oTxExemptions.Add(CType(reader(0), String))
                                    Loop
                                    reader.Close()
                                End Using
                                Dim oTxLine As New Tax.clTaxLine(.oTaxCodes, .oCustomerExemptions, oTxExemptions)
                                oTxLine.InputTaxCode = CStr(.flxSales.Item(lngRow, 11))
                                oTxLine.InputLineAmount = CDec(.flxSales.Item(lngRow, 13))
                                .flxSales.Item(lngRow, 14) = oTxLine
                                If oTxLine.Count = 1 And CDec(.flxSales.Item(lngRow, 12)) <> 0 Then
                                    oTxLine.DetailLine(0).EnterTaxAmount = CDec(.flxSales.Item(lngRow, 12))
                                    .flxSales.Item(lngRow, 12) = oTxLine.ReturnTotalTax
                                Else
                                    .flxSales.Item(lngRow, 12) = oTxLine.ReturnTotalTax
                                End If
                            Else
                                .flxSales.Item(lngRow, 11) = ""
                            End If
                        Next

                        For lngRow As Integer = 1 To .flxSales.Rows.Count - 1
                            ' Replays the after-edit handling for column 4, the quantity, on every
                            ' row, so each line is processed as if it had just been edited.
                            .FlxAfterEdit(4, lngRow, False, False, False, False, False, False, False, False, 1, False, False, False)
                        Next

                        'Enable editing once recall is completed
                        .flxSales.AllowEditing = True
                        .flxSales.AllowDelete = True
                        ' The grid is validated and the totals are recalculated only after every
                        ' row has been replayed.
                        .ValidateGridAddNewIfNeeded(False, False, False, False)
                        .CalcTotals(False)


                        'Position on last row (for viewing purposes)
                        .flxSales.Select(.flxSales.Rows.Count - 1, 1, True)

                        ' Cleared only on success; the Catch path leaves it as set and relies on
                        ' ClearForm.
                        .blnLoadingInv = False

                    End With


                Catch ex As Exception
                    ' On any load failure the entry is reported, the sales form is cleared and the
                    ' item removed, and Exit Sub ends the whole run. The inner Finally still
                    ' closes the connection and turns redraw back on, and the outer Finally clears
                    ' blnSuspendRefresh.
                    SalesForm.strREName = ""
                    ErrorDialog.Show(ex, Me, False)
                    SalesForm.ClearForm(True, True)
                    lvwREEntries.Items.Remove(itmREEntry)
                    Exit Sub
                Finally
                    'Close the database connection
                    If cn.State Then
                        Try
                            cn.Close()
                        Catch
                        End Try
                    End If
                    'Resume Drawing
                    SalesForm.flxSales.Redraw = True
                End Try

                ' Runs after the connection was closed in Finally; ReCalcuateTaxObject opens and
                ' closes it again for each row.
                If blnCalcOverride Then
                    'Recalculate tax objects at their destination
                    For lngRow As Integer = 1 To SalesForm.flxSales.Rows.Count - 1
                        ReCalcuateTaxObject(SalesForm, lngRow, 1, 11, 14, 13, 12)
                    Next
                End If

                If Not blnRequireUserInteraction Then
                    ' blnRequireUserInteraction is False here, so recording is always started by a
                    ' simulated click.
                    SalesForm.btnRecord.PerformClick()
                End If

                ' The item is removed whether or not the record succeeded, and DoEvents lets
                ' pending UI messages run before btnRecord's state is checked.
                lvwREEntries.Items.Remove(itmREEntry)
                Me.BringToFront()
                Application.DoEvents()

                'Exit as soon as a save could not be fully completed
                'This means that only one invoice is loaded at a time with the banner invoice window
                If SalesForm.btnRecord.Enabled Then
                    Exit Sub
                End If

                ' "Print" only prints, "Email" only e-mails, and "Print & Email" does both.
                If StrComp(itmREEntry.SubItems(4).Text, "Email", CompareMethod.Text) <> 0 Then
                    SalesForm.bmnuPrint.PerformClick()
                End If
                If StrComp(itmREEntry.SubItems(4).Text, "Print", CompareMethod.Text) <> 0 Then
                    SalesForm.bmnuEmail.PerformClick()
                End If

            Next
            ' Reached only when every remaining entry was loaded and recorded.
            Me.Close()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            blnSuspendRefresh = False
        End Try
    End Sub
End Class
End Namespace
