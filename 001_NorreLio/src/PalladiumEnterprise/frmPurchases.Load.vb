Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Tax

Namespace NorreLio.PalladiumEnterprise
Partial Friend Class frmPurchases

    ''' <summary>
    ''' Readies the form as the bulk RFQ form readies itself: the data layer, bin lists and tax
    ''' codes, the purchase options of tblCoOpts (automatic notes, required-by days, department and
    ''' reference rules, process totals, vendor department), the delivery locations, departments,
    ''' document fields, buyers, terms and tender types, the picker's date range, then a cleared
    ''' form with its next number.
    ''' </summary>
    Private Sub LoadTheForm()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            If listInvBinExt Is Nothing Then listInvBinExt = New List(Of Global.Palladium.DAL.InvBinExt)
            If listInvBinExtRowId Is Nothing Then listInvBinExtRowId = New List(Of Global.Palladium.DAL.InvBinExt)
            oTaxCodes = New clTaxCodes(modTxFunctions.PL_TaxType.Purchases, cn)
            oVendorExemptions = New clTaxExemptions
            dtePickerStartDate = DateAdd(DateInterval.Month, -1, mSysVariables.dteSessionDate)
            dtePickerEndDate = mSysVariables.dteCurrentYearEnds
            btnRecord.Text = PL_NameRecord

            Using dr As SqlDataReader = New SqlCommand("SELECT ISNULL(strAutoPI,''), ISNULL(strAutoPO,''), ISNULL(strAutoRQ,''), ISNULL(intReqPay,0), ISNULL(intPDepartmentReq,0), ISNULL(intAPRefReq,0), ISNULL(bitAPAllowProcessTotal,0), ISNULL(bitAPDefDept,0) FROM tblCoOpts", cn).ExecuteReader
                If dr.Read Then
                    strAutoPI = CStr(dr(0))
                    strAutoPO = CStr(dr(1))
                    strAutoRQ = CStr(dr(2))
                    intReqDays = CInt(dr(3))
                    DepartmentRequired = CType(CInt(dr(4)), mEnums.PL_DepartmentReq)
                    ReferenceNumberRequired = CType(CInt(dr(5)), mEnums.PL_RefReq)
                    blnAPAllowProcessTotal = CBool(dr(6))
                    blnAPDefDept = CBool(dr(7))
                End If
            End Using

            cboDelLocations.Items.Clear()
            cboDelLocations.Items.Add("<< Default >>")
            Using dr As SqlDataReader = New SqlCommand("SELECT strLocName FROM tblCompanyLoc ORDER BY strLocName", cn).ExecuteReader
                While dr.Read
                    cboDelLocations.Items.Add(CStr(dr(0)))
                End While
            End Using

            cboDepartment.Items.Clear()
            cboDepartment.Items.Add("- None -")
            If PL_DepartmentsEnabled Then
                Using dr As SqlDataReader = New SqlCommand("SELECT intDept, strDesc FROM tblDepartments", cn).ExecuteReader
                    While dr.Read
                        cboDepartment.Items.Add(CStr(dr(0)) & " " & CStr(dr(1)))
                    End While
                End Using
            End If

            ' The document fields' captions (tblOptFields strPayDoc1-12, the purchase documents'
            ' fields) and, for each captioned field, whether Record requires it (bitPayDoc1-12),
            ' keyed by its box's name as FileRecord finds it, as the delivery advice reads its own.
            dicMandatoryFields = New Dictionary(Of String, Boolean)
            Dim strOptSql As String = "SELECT "
            For intField As Integer = 1 To 12
                strOptSql &= "ISNULL(strPayDoc" & intField & ",''), ISNULL(bitPayDoc" & intField & ",0)" & If(intField < 12, ", ", " FROM tblOptFields")
            Next
            Using dr As SqlDataReader = New SqlCommand(strOptSql, cn).ExecuteReader
                If dr.Read Then
                    For intField As Integer = 1 To 12
                        If Len(CStr(dr((intField - 1) * 2))) = 0 Then Continue For
                        Me.Controls.Find("lblField" & intField, True)(0).Text = CStr(dr((intField - 1) * 2)) & ":"
                        dicMandatoryFields.Add("cboField" & intField, CBool(dr((intField - 1) * 2 + 1)))
                    Next
                End If
            End Using

            ' The active buyers (tblBuyers), after an empty entry: a document without a buyer
            ' shows the first entry, one with a buyer finds it by name.
            cboBuyer.Items.Clear()
            cboBuyer.Items.Add("")
            Using dr As SqlDataReader = New SqlCommand("SELECT strBuyerName FROM tblBuyers WHERE bitInactive = 0 ORDER BY strBuyerName", cn).ExecuteReader
                While dr.Read
                    cboBuyer.Items.Add(CStr(dr(0)))
                End While
            End Using

            ' Terms allowed in purchases (intAllowedIn 1 payables, 2 both), as the vendor list reads them.
            cboTerms.Items.Clear()
            Using dr As SqlDataReader = New SqlCommand("SELECT DISTINCT strTerm FROM tblTerms WHERE (intAllowedIn = 1 OR intAllowedIn = 2)", cn).ExecuteReader
                While dr.Read
                    cboTerms.Items.Add(CStr(dr(0)))
                End While
            End Using

            ' The tender types; the account tender is the one a document goes on account with.
            cboPayment.Items.Clear()
            Using dr As SqlDataReader = New SqlCommand("SELECT strName, ISNULL(bitAccount,0) FROM tblTenderTypes ORDER BY strName", cn).ExecuteReader
                While dr.Read
                    cboPayment.Items.Add(CStr(dr(0)))
                    If CBool(dr(1)) AndAlso Len(strOnAccount) = 0 Then strOnAccount = CStr(dr(0))
                End While
            End Using
            blnPaymentsEnabled = cboPayment.Items.Count > 1

            LoadOptionalFieldsAutoComplete()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
        ClearForm(True)
    End Sub

    ''' <summary>
    ''' The delivery location (cboDelLocations), which no handler started, fills the ship-to address
    ''' as the bulk request for quotation's does: index 0 is the company's own address from
    ''' tblCompany, every other entry the named location from tblCompanyLoc.
    ''' </summary>
    Private Sub cboDelLocations_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboDelLocations.SelectedIndexChanged
        If cboDelLocations.SelectedIndex = -1 Then Exit Sub
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlCommand(If(cboDelLocations.SelectedIndex = 0, "SELECT strName, strStreet1, strStreet2, strCity, strProvince, strPostal, strCountry FROM tblCompany",
                                      "SELECT strLocName, strStreet1, strStreet2, strCity, strProvince, strPostal, strCountry FROM tblCompanyLoc WHERE strLocName = @SQLocName"), cn)
            cmd.Parameters.AddWithValue("@SQLocName", cboDelLocations.Text)
            Dim strShipTo As String = ""
            Using dr As SqlDataReader = cmd.ExecuteReader
                While dr.Read
                    If Len(CStr(dr(0))) > 0 Then strShipTo = CStr(dr(0)) & vbNewLine
                    If Len(CStr(dr(1))) > 0 Then strShipTo = strShipTo & CStr(dr(1)) & vbNewLine
                    If Len(CStr(dr(2))) > 0 Then strShipTo = strShipTo & CStr(dr(2)) & vbNewLine
                    If Len(CStr(dr(3))) > 0 Then strShipTo = strShipTo & CStr(dr(3)) & "  "
                    If Len(CStr(dr(4))) > 0 Then strShipTo = strShipTo & CStr(dr(4)) & "  "
                    If Len(CStr(dr(5))) > 0 Then strShipTo = strShipTo & CStr(dr(5))
                    If Len(CStr(dr(6))) > 0 Then strShipTo = strShipTo & vbNewLine & CStr(dr(6))
                End While
            End Using
            txtShipTo.Text = strShipTo
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' The vendor button (cmdVendLookup), which no handler started: the vendor picked in the
    ''' vendor picker becomes the document's vendor, its settings are read (terms, department,
    ''' currency, tax code, discount, tender) and the document opens for entry (status, ship-to,
    ''' lines), as the bulk request for quotation sets a vendor on the documents it makes;
    ''' ChangeVendor does the same for a document that already has lines.
    ''' </summary>
    Private Sub cmdVendLookup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdVendLookup.Click
        Using frmV As New frmVendorPickerNew(True, "", "", Date.MinValue, False, "", Nothing)
            If frmV.ShowDialog(Me) <> DialogResult.OK OrElse Len(frmV.strVendNumberPicked) = 0 Then Exit Sub
            txtVendNumber.Text = frmV.strVendNumberPicked
        End Using
        RetrieveVendorSettings(False)
        GetVendorDescription()
        cboStatusType.Enabled = True
        txtShipTo.ReadOnly = False
        flxPurchases.AllowEditing = True
        flxPurchases.AllowDelete = True
    End Sub

    ''' <summary>
    ''' The Order Form button and menu item, which no handler started: frmPurchasesOrder lists the
    ''' location's stock items and copies the lines given an order quantity onto this document,
    ''' at the vendor's own price when the vendor is foreign.
    ''' </summary>
    Private Sub mnuPurchaseOrderForm_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPurchaseOrderForm.Click, btnOrderForm.Click
        Using frm As New frmPurchasesOrder(Me, IsForeignDocument())
            frm.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>The vendor's name for the document's vendor number (vendorName).</summary>
    Private Sub GetVendorDescription()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlCommand("SELECT ISNULL(strVendDesc,'') FROM tblVendors WHERE strVendName = @SQVendName", cn)
            cmd.Parameters.AddWithValue("@SQVendName", txtVendNumber.Text)
            vendorName = CStr(If(cmd.ExecuteScalar(), ""))
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Whether the chosen tender goes on account (blnOnAccount); otherwise its ledger account is
    ''' shown as the paying account.
    ''' </summary>
    Private Sub GetPaymentMethodDetails()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            blnOnAccount = False
            Dim cmdTT As New SqlCommand("SELECT ISNULL(tblTenderTypes.bitAccount,0), ISNULL(tblTenderTypes.intGLNumber, 0), ISNULL(tblAccounts.strDesc,'') FROM tblTenderTypes LEFT OUTER JOIN tblAccounts ON tblTenderTypes.intGLNumber = tblAccounts.intGLNumber WHERE strName = @SQstrName", cn)
            cmdTT.Parameters.AddWithValue("@SQstrName", cboPayment.Text)
            Using drTT As SqlDataReader = cmdTT.ExecuteReader
                While drTT.Read
                    blnOnAccount = CBool(drTT(0))
                    If CInt(drTT(1)) <> 0 Then
                        txtAcctNumber.Text = CStr(drTT(1))
                        txtAcctDesc.Text = CStr(drTT(2))
                    End If
                End While
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>Selects the vendor's own payment terms.</summary>
    Private Sub FetchPaymentTerms(ByVal VendorNumber As String)
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlCommand("SELECT ISNULL(strTerm,'') FROM tblVendors WHERE strVendName = @SQVendName", cn)
            cmd.Parameters.AddWithValue("@SQVendName", VendorNumber)
            Dim strTerm As String = CStr(If(cmd.ExecuteScalar(), ""))
            If strTerm.Length > 0 Then cboTerms.SelectedIndex = cboTerms.FindStringExact(strTerm)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>The user who created the order being approved (tblOrderDocP.strUserName).</summary>
    Private ReadOnly Property CreatorUser As String
        Get
            Dim cmd As New SqlCommand("SELECT ISNULL(strUserName,'') FROM tblOrderDocP WHERE strOrdPDocID = @SQDocNumber", cn)
            cmd.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
            Return CStr(If(cmd.ExecuteScalar(), ""))
        End Get
    End Property

    ''' <summary>Loads one goods received voucher for conversion, as several are loaded.</summary>
    Private Sub LoadGRVForConversion(ByVal DocNumber As String)
        LoadMultipleGRVsForConversion(DocNumber)
    End Sub

    ''' <summary>
    ''' As the stock count asks before its allocations are edited: when the document's journal
    ''' holds accounts that no longer allow profit centres, the user may remove its allocations
    ''' (then True) or stop (False).
    ''' </summary>
    Private Function AllowProfitCenterAlloc(ByVal DocumentNumber As String) As Boolean
        Dim trn As SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            trn = cn.BeginTransaction
            Dim cmd As New SqlCommand("SELECT ISNULL(lngJourID,0) FROM tblInvoiceDocP WHERE strInvPDocID = @SQDocID", cn, trn)
            cmd.Parameters.AddWithValue("@SQDocID", DocumentNumber)
            Dim lngJournalID As Long = CLng(If(cmd.ExecuteScalar(), 0))
            Dim strList As String = ""
            cmd = New SqlCommand("SELECT DISTINCT a.intGLNumber, b.strDesc FROM tblCenterEnt as c INNER JOIN tblJournalEnt as a ON c.lngJourID = a.lngJourID AND c.intLineNum = a.intLineNum INNER JOIN tblAccounts as b ON a.intGLNumber = b.intGLNumber WHERE (c.lngJourID = @SQJournal) AND (a.intGLNumber IN (SELECT intGLNumber FROM tblAccounts WHERE bitAllowCenters = 0 AND intAccType <> 3))", cn, trn)
            cmd.Parameters.AddWithValue("@SQJournal", lngJournalID)
            Using dr As SqlDataReader = cmd.ExecuteReader
                While dr.Read
                    strList = strList & CStr(dr(0)) & " - " & CStr(dr(1)) & vbCrLf
                End While
            End Using
            If strList.Length > 0 Then
                If MessageBox.Show("Profit Center Allocations have been Deactivated for the following Accounts. If you proceed, all Profit Center Allocations will be removed from the Transaction, and need to be reassigned." & vbNewLine & vbNewLine & strList, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    trn.Rollback()
                    Return False
                End If
                cmd = New SqlCommand("DELETE FROM tblCenterEnt WHERE lngJourID = @SQJournal", cn, trn)
                cmd.Parameters.AddWithValue("@SQJournal", lngJournalID)
                cmd.ExecuteNonQuery()
            End If
            trn.Commit()
            Return True
        Catch ex As Exception
            Try
                If trn IsNot Nothing Then trn.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me, False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds a row's tax object from its tax code and line amount with the item's and vendor's
    ''' exemptions, as the warehouse receiving form does, and writes the row's tax.
    ''' </summary>
    Private Sub ReCalcuateTaxObject(ByVal row As Integer, ByVal colPartNumber As Integer, ByVal colTaxCode As Integer,
                                    ByVal colTaxObject As Integer, ByVal colLineAmount As Integer, ByVal colTax As Integer)
        Try
            If oTaxCodes Is Nothing OrElse oTaxCodes.TaxNotSetup Then Exit Sub
            Dim strTaxCode As String = CType(flxPurchases(row, colTaxCode), String)
            If oTaxCodes.CodeExists(strTaxCode) = False Then Exit Sub
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim oTaxExemptions As New clTaxExemptions
            Dim cmTaxExemptions As New SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
            cmTaxExemptions.Parameters.AddWithValue("@SQPart", CType(flxPurchases(row, colPartNumber), String))
            Using oDr As SqlDataReader = cmTaxExemptions.ExecuteReader
                While oDr.Read
                    oTaxExemptions.Add(CType(oDr(0), String))
                End While
            End Using
            Dim oNewTax As New clTaxLine(oTaxCodes, oVendorExemptions, oTaxExemptions)
            oNewTax.InputTaxCode = strTaxCode
            oNewTax.InputLineAmount = CType(flxPurchases(row, colLineAmount), Decimal)
            flxPurchases(row, colTaxObject) = oNewTax
            If oNewTax.Count = 1 And CType(flxPurchases(row, colTax), Decimal) <> 0 Then
                oNewTax.DetailLine(0).EnterTaxAmount = CType(flxPurchases(row, colTax), Decimal)
            End If
            flxPurchases(row, colTax) = oNewTax.ReturnTotalTax
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' A serial or lot row (column 57) of an invoice being adjusted may not change once one of its
    ''' numbers has moved on to a later document.
    ''' </summary>
    Private Function AllowSerialLotRowChange(ByVal intRow As Integer) As Boolean
        If CBool(flxPurchases.Item(intRow, 57)) = False OrElse blnAdjustingInv = False Then Return True
        Try
            Dim objSerialLotNumbers As clSerialNumbers = TryCast(flxPurchases.Rows(intRow).UserData, clSerialNumbers)
            If objSerialLotNumbers IsNot Nothing Then
                For intSerialsLots As Integer = 0 To objSerialLotNumbers.Count - 1
                    If objSerialLotNumbers(intSerialsLots).SerialLotType = 0 And objSerialLotNumbers(intSerialsLots).LastDoc.Length > 0 Then
                        Throw New InvalidUserOperationException("Can't Change Serial Item that Contain Subsequent Movement.")
                    End If
                Next
            End If
            Return True
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A serial or lot row whose item, quantity or location changed loses the numbers captured
    ''' for it and shows them as unassigned until they are captured again.
    ''' </summary>
    Private Sub RefreshSerialNumbers(ByVal Row As Integer)
        flxPurchases.Rows(Row).UserData = Nothing
        flxPurchases.Item(Row, 47) = If(CBool(flxPurchases.Item(Row, 57)), "Unassigned", "")
    End Sub

    ''' <summary>The header fields' earlier values (tblAutoComplete, purchases module) as their choices.</summary>
    Private Sub LoadOptionalFieldsAutoComplete()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim arrFields() As ComboBox = {cboField1, cboField2, cboField3, cboField4, cboField5, cboField6, cboField7, cboField8, cboField9, cboField10, cboField11, cboField12}
            For Each cboField As ComboBox In arrFields
                cboField.Items.Clear()
                cboField.ResetText()
            Next
            Dim cmd As New SqlCommand("SELECT intField, strValue FROM tblAutoComplete WHERE intModule = @SQModule ORDER BY strValue", cn)
            cmd.Parameters.AddWithValue("@SQModule", mEntEnums.PL_AutoCompleteModule.PURCHASES).SqlDbType = SqlDbType.TinyInt
            Using rdr As SqlDataReader = cmd.ExecuteReader
                Do While rdr.Read
                    Dim intField As Integer = CInt(rdr(0))
                    If intField >= 1 And intField <= 12 Then arrFields(intField - 1).Items.Add(CStr(rdr(1)))
                Loop
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' The requisition or order report's data for the document shown, as the invoice's is filled:
    ''' its header first, then its lines, its vendor and the company logo (shown when DisplayLogo).
    ''' </summary>
    Private Function uFillData(ByVal DisplayLogo As Boolean) As dsPurchases
        Dim oDS As New dsPurchases
        Dim oHdrCmd As New SqlCommand("SELECT * FROM tblOrderDocP WHERE strOrdPDocID = @SQDocNumber", cn)
        oHdrCmd.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
        Dim oDetCmd As New SqlCommand("SELECT * FROM tblOrderDocPDT WHERE strOrdPDocID = @SQDocNumber ORDER BY intLineNo", cn)
        oDetCmd.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
        Dim oVendCmd As New SqlCommand("SELECT * FROM tblVendors WHERE strVendName = @SQVendor", cn)
        oVendCmd.Parameters.AddWithValue("@SQVendor", txtVendNumber.Text)
        Dim oLogoCmd As New SqlCommand("SELECT imgLogo, @SQbitDisplayLogo AS bitDisplayLogo FROM tblCompany", cn)
        oLogoCmd.Parameters.AddWithValue("@SQbitDisplayLogo", DisplayLogo)
        Call New SqlDataAdapter(oHdrCmd).Fill(oDS, "tblOrderDocP")
        Call New SqlDataAdapter(oDetCmd).Fill(oDS, "tblOrderDocPDT")
        Call New SqlDataAdapter(oVendCmd).Fill(oDS, "tblVendors")
        Call New SqlDataAdapter(oLogoCmd).Fill(oDS, "tblCompany")
        Return oDS
    End Function

End Class
End Namespace
