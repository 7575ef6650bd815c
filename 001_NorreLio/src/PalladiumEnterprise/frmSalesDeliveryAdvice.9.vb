' Runs the sales delivery advice form: keyboard movement in the item grid, resetting and locking
' the form, reading customer settings, and working out document totals. ClearForm reads the next
' delivery advice number into lngNextDANumber before it calls GetNextDocNumber, which formats that
' shared counter, so the query has to come first. Each database step opens the shared
' mSystemVariables.cn connection only when it is not already open, and closes it in a Finally
' block. CalcTotals adds up the grid's hidden columns, and LockDownAfterRecord sets the flags that
' make CalcTotals stop once a document is posted.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Collections.Generic
Imports System.Threading.Thread
Imports C1.Win.C1FlexGrid
Imports C1.C1Excel
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Export
Imports GrapeCity.ActiveReports.Export.Excel.Section
Imports GrapeCity.ActiveReports.Export.Pdf.Section
Imports Palladium.DAL
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.Common.Tax
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.DAL
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports Palladium.Common.Compressors
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesDeliveryAdvice
    Inherits System.Windows.Forms.Form


#Region "Grid Lock Down"

    ''' <summary>
    ''' Saves the last key pressed so that flxSales_BeforeRowColChange can tell which way a keyboard
    ''' move is heading.
    ''' </summary>
    Private Sub flxSales_KeyDown(sender As Object, e As KeyEventArgs) Handles flxSales.KeyDown

        _lastKeys = e.KeyCode 'Check which key was clicked in the front end

        ' Shift+Tab arrives as Tab with the Shift modifier, so it is saved as Left and the column
        ' skip then moves backwards.
        If e.Modifiers = Keys.Shift And e.KeyCode = Keys.Tab Then
            _lastKeys = Keys.Left
        End If

    End Sub

    ''' <summary>
    ''' When bins are not allowed, stops keyboard moves inside a row from landing on column 6. Left
    ''' goes to column 5, while Tab or Right goes to column 7.
    ''' </summary>
    Private Sub flxSales_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles flxSales.BeforeRowColChange
        If PL_BinAllow = False Then
            If e.NewRange.c1 = 6 Then
                ' Acts only when the last key saved was Tab, Right or Left and the row stays the
                ' same, so moves between rows into column 6 are left alone.
                If (_lastKeys = Keys.Tab Or _lastKeys = Keys.Right Or _lastKeys = Keys.Left) And e.OldRange.r1 = e.NewRange.r1 Then
                    ' If column 6 were the last column, the cursor wraps to the first scrollable
                    ' column of the next row. From the last row it goes back to the first
                    ' non-fixed row.
                    If e.NewRange.c1 = flxSales.Cols.Count - 1 Then
                        flxSales.Row = CInt(IIf(flxSales.Row = flxSales.Rows.Count - 1, flxSales.Rows.Fixed, flxSales.Row + 1))
                        flxSales.Col = flxSales.Cols.Fixed
                    Else
                        If _lastKeys = Keys.Left Then
                            flxSales.Col = 5
                        Else
                            flxSales.Col = 7
                        End If
                        ' The cursor has already been moved by setting Col, so the pending move to
                        ' column 6 is cancelled; without this the grid would finish on column 6.
                        e.Cancel = True
                    End If
                End If
            End If
        End If
    End Sub
#End Region

    Private Sub txtNotes_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNotes.KeyDown
        ' Swallows Enter so the key is not passed on to the notes box.
        If e.KeyCode = Keys.Enter Then e.SuppressKeyPress = True
    End Sub

    ''' <summary>
    ''' Resets the form for a new delivery advice. It returns False when the user keeps the current
    ''' work or the dimension profile query fails, and True otherwise. ForceClear skips the discard
    ''' prompt, which is used after errors.
    ''' </summary>
    Private Function ClearForm(ByVal ForceClear As Boolean) As Boolean
        If Not blnPosted And Not ForceClear Then
            ' Row 0 is the header. The prompt appears once, for the first row with text in column
            ' 1, and only while the document is unposted.
            For intRow As Integer = 1 To flxSales.Rows.Count - 1
                If Len(CStr(flxSales(intRow, 1))) > 0 Then
                    If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                        Return False
                    End If
                    Exit For
                End If
            Next
        End If

        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If
            ' The next number is the highest stored number plus one. ISNULL makes an empty table
            ' give 1, and a stored maximum of 41 gives 42.
            Dim cmd As New SqlCommand("SELECT ISNULL(MAX(lngDANumber), 0) + 1 FROM tblLastIDs", mSystemVariables.cn)
            Using dr As SqlDataReader = cmd.ExecuteReader()
                dr.Read()
                lngNextDANumber = CLng(dr(0))
                dr.Close()
            End Using
        Catch ex As Exception
            ' If the lookup fails, the error is shown and the form is asked to close.
            ' lngNextDANumber then keeps its earlier value.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Close()
        Finally
            ' Errors while closing are ignored, so a failed close cannot hide the earlier error or
            ' stop the reset.
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch ex As Exception
            End Try
        End Try

        blnRecordInProgress = False
        btnRecord.Tag = ""
        strStoreNumber = ""
        strEDI = ""
        TabControl1.SelectedTab = tpgItems
        blnPosted = False
        blnIsISTerm = False
        blnAdjusting = False
        blnDontCalcTotals = False
        txtSONumber.Clear()
        txtReference.Clear()
        txtAddInfo.Clear()
        chkPrint.Checked = True
        txtReference.ReadOnly = False
        txtAddInfo.ReadOnly = False
        chkPrint.Enabled = True
        nudDiscountPerc.Value = 0
        nudDiscount.Value = 0
        nudDiscountVAT.Value = 0
        nudSubTotal.Value = 0
        nudVAT.Value = 0
        nudTotal.Value = 0
        nudWeightCL.Value = 0
        nudVolumetricCL.Value = 0
        decExchangeRate = 1
        strDocumentTerms = ""
        intDocumentDepartment = 0
        strOrdFQDocID = ""
        strStatusTypeCode = ""
        strSalesName = ""
        blnBookmark = False
        blnCancellBackOrder = False
        blnOpenDA = False
        blnCreditHold = True
        blnTaxCodeChanged = False
        ResetDateCombo()
        ' Both bounds are set before Value, because a DateTimePicker rejects a Value outside
        ' MinDate to MaxDate.
        dtpDocDate.MinDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteEarliestAllowed
        dtpDocDate.MaxDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteMaximumAllowed
        dtpDocDate.Value = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate
        dtpRequested.Value = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate
        txtShipTo.Clear()
        txtNotes.Clear()
        dtpDocDate.Enabled = True
        dtpRequested.Enabled = True
        txtNotes.ReadOnly = False
        btnRecord.Enabled = True
        btnAdjust.Enabled = False
        btnConvert.Enabled = True
        mnuFileRemove.Enabled = False
        btnRemove.Enabled = False
        txtCustNumber.Clear()
        strCustCurrencyCode = ""
        intDeliveryMethod = Nothing
        PartialBackorders = Nothing
        strTaxCode = ""
        txtCustomerInfo.Clear()
        ' Setting the count to 1 removes every data row and keeps the header; setting it to 2 adds
        ' one blank row, so no old cell values carry over.
        flxSales.Rows.Count = 1
        flxSales.Rows.Count = 2
        flxSales.Select(1, 1, True)
        ' Column 4 is the quantity column that CalcTotals adds up. It is marked editable here, but
        ' the grid as a whole stays read-only until other code turns editing on.
        flxSales.Cols(4).AllowEditing = True
        flxSales.AllowEditing = False
        flxSales.AllowDelete = False
        mnuNavPrevious.Enabled = False
        mnuNavNext.Enabled = False
        btnProject.Enabled = False
        mnuReceivingProjects.Enabled = False
        ' This relies on lngNextDANumber, which was just read above.
        txtDocNumber.Text = GetNextDocNumber()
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
        strCustomerPricelist = ""
        lstBOM = New List(Of Global.Palladium.DAL.InvBOM)
        listInvBinExtRowIdBOM = New List(Of Global.Palladium.DAL.InvBinExt)
        blnIsSOGRVtoDAConv = False
        strSODocNumberGRV = String.Empty
        strGRVDocNumber = String.Empty
        cboDelMethods.SelectedIndex = -1

        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If
            ' When active dimension profiles exist, column 4 gets the "|..." combo list, which in
            ' C1FlexGrid shows an ellipsis button next to the editable text. With no profiles it
            ' is a plain cell.
            Dim intCount As Integer = CInt(New SqlCommand("SELECT COUNT(strDimProCode) FROM tblDimensionProfiles WHERE bitInactive = 0", mSystemVariables.cn).ExecuteScalar())
            flxSales.Cols(4).ComboList = CStr(IIf(intCount = 0, "", "|..."))
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ' If this step fails, the lists, GUIDs and delivery cost table below are not reset.
            Return False
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch ex As Exception
            End Try
        End Try

        DimensionsList.Clear()
        If lstPartNumbers.Count > 0 Then
            lstPartNumbers.Clear()
        End If
        oSerialNumbersAdjusts = New clSerialNumbersAdjusts()
        listInvBinExt.Clear()
        listInvBinExtRowId.Clear()
        listInvBinExtTemp.Clear()
        ' Each new document gets new identifiers, so temporary data from an earlier document is
        ' not reused.
        strTempGuid = Guid.NewGuid().ToString()
        strPODGuid = Guid.NewGuid().ToString()

        Try
            ' The delivery cost table is rebuilt empty. Columns added by name alone are string
            ' columns, so numeric values such as decDeliveryCost are stored as text.
            dtDeliveryCosts = New DataTable()
            dtDeliveryCosts.Columns.Add("strPartNumber")
            dtDeliveryCosts.Columns.Add("strLocation")
            dtDeliveryCosts.Columns.Add("strPartDescription")
            dtDeliveryCosts.Columns.Add("strUnit")
            dtDeliveryCosts.Columns.Add("strStockUnit")
            dtDeliveryCosts.Columns.Add("decDeliveryCost")
            dtDeliveryCosts.Columns.Add("strTaxCode")
            dtDeliveryCosts.Columns.Add("intType")
            dtDeliveryCosts.Columns.Add("intBillingMethod")
        Catch ex As Exception
        End Try

        LoadOptionalFieldsAutoComplete()
        oAuthorizeTracking = New clAuthorizeTracking()
        Return True
    End Function

    ''' <summary>
    ''' Makes a recorded document read-only. Setting blnPosted and blnDontCalcTotals makes
    ''' CalcTotals skip its work, so the stored totals stay as they are. Adjust and navigation are
    ''' turned on, and Remove depends on the current user's permission.
    ''' </summary>
    Private Sub LockDownAfterRecord()
        blnPosted = True
        blnDontCalcTotals = True
        cboField1.Enabled = False
        cboField2.Enabled = False
        cboField3.Enabled = False
        cboField4.Enabled = False
        cboField5.Enabled = False
        cboField6.Enabled = False
        cboField7.Enabled = False
        cboField8.Enabled = False
        cboField9.Enabled = False
        cboField10.Enabled = False
        cboField11.Enabled = False
        cboField12.Enabled = False
        dtpField13.Enabled = False
        dtpField14.Enabled = False
        dtpDocDate.Enabled = False
        dtpRequested.Enabled = False
        flxSales.AllowEditing = False
        flxSales.AllowDelete = False
        txtNotes.ReadOnly = True
        btnAdjust.Enabled = True
        If Not blnRevAdjust Then
            blnRevAdjust = False
        End If
        btnRecord.Enabled = False
        txtReference.ReadOnly = True
        txtAddInfo.ReadOnly = True
        chkPrint.Enabled = False
        mnuNavPrevious.Enabled = True
        mnuNavNext.Enabled = True
        mnuFileRemove.Enabled = mSystemVariables.PL_oCurrentUser.ARDeliveryAdviceRemove
        btnRemove.Enabled = mSystemVariables.PL_oCurrentUser.ARDeliveryAdviceRemove
    End Sub

    ''' <summary>
    ''' Builds the document number from lngNextDANumber. AddIncrement is added to the field itself,
    ''' so the increase remains for later calls.
    ''' </summary>
    Private Function GetNextDocNumber(Optional ByVal AddIncrement As Long = 0) As String
        Dim strZeros As String
        lngNextDANumber += AddIncrement
        strZeros = ""
        ' Pads to nine digits. For 42 the loop adds seven zeros; a number with nine or more digits
        ' gets none, because the loop's upper bound is below 1.
        For intIndex As Integer = 1 To 9 - Len(CStr(lngNextDANumber))
            strZeros &= "0"
        Next
        If Len(mSystemVariables.PL_oCurrentUser.DANumber) > 0 Then
            ' A user prefix goes between "DA-" and the zeros. With prefix X and number 42 the
            ' result is "DA-X-000000042"; with no prefix it is "DA-000000042".
            strZeros = mSystemVariables.PL_oCurrentUser.DANumber & "-" & strZeros
        End If
        Return "DA-" & strZeros & CStr(lngNextDANumber)
    End Function

    ''' <summary>
    ''' Loads the settings for the customer named in txtCustNumber: currency, delivery method, tax
    ''' code, partial backorder rule, credit hold, price list and tax exemptions. It does nothing
    ''' when the box is empty.
    ''' </summary>
    Private Sub RetrieveCustomerSettings()
        If Len(txtCustNumber.Text) <> 0 Then
            Dim blnWorkflowDA As Boolean = False
            Try
                If mSystemVariables.cn.State <> ConnectionState.Open Then
                    mSystemVariables.cn.Open()
                End If
                Dim cmd As New SqlCommand("SELECT strCurrency, intDelMethod, strTaxCode, bitInvWorkflowDA, intPartialBackorders, bitCreditHold, strPricelist FROM tblCustomers (NOLOCK) WHERE strCustName = @SQCustID", mSystemVariables.cn)
                cmd.Parameters.AddWithValue("@SQCustID", txtCustNumber.Text)
                Using dr As SqlDataReader = cmd.ExecuteReader()
                    ' When the customer is not found, blnCreditHold is set before the throw. The
                    ' Catch then shows the error and force-clears the form.
                    If Not dr.HasRows Then
                        blnCreditHold = True
                        Throw New Exception(mSystemVariables.PL_NameCustomer & " Not Found.")
                    End If
                    dr.Read()
                    ' With multicurrency turned off, the home currency is used whatever the
                    ' customer record holds.
                    If Not mSystemVariables.PL_MulticurrencyEnabled Then
                        strCustCurrencyCode = mSystemVariables.PL_HomeCurrencyCode
                    Else
                        strCustCurrencyCode = CStr(dr(0))
                    End If
                    intDeliveryMethod = CType(CInt(dr(1)), NorreLio.Palladium.Common.Settings.mEnums.PL_DelMethod)
                    ' Only the tax code is checked for NULL. The other columns are converted
                    ' directly, so a NULL in any of them ends up in the Catch.
                    If Not dr.IsDBNull(2) Then
                        strTaxCode = CStr(dr(2))
                    Else
                        strTaxCode = ""
                    End If
                    blnWorkflowDA = CBool(dr(3))
                    PartialBackorders = CType(CInt(dr(4)), NorreLio.Palladium.Common.Settings.mEnums.PL_ARPartialBackorders)
                    blnCreditHold = CBool(dr(5))
                    strCustomerPricelist = CStr(dr(6))
                    dr.Close()
                End Using

                ' The exemption list is rebuilt for each customer lookup, so exemptions from an
                ' earlier customer do not remain.
                oCustomerExemptions = New NorreLio.Palladium.Common.Tax.clTaxExemptions()
                Dim cmdEx As New SqlCommand("SELECT strTaxName FROM tblCustomerEx (NOLOCK) WHERE strCustName = @SQCustName", mSystemVariables.cn)
                cmdEx.Parameters.AddWithValue("@SQCustName", txtCustNumber.Text)
                Using drEx As SqlDataReader = cmdEx.ExecuteReader()
                    While drEx.Read()
                        oCustomerExemptions.Add(CStr(drEx(0)))
                    End While
                End Using

                HighlightDays(dtpRequested.Value)
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
                ClearForm(True)
            Finally
                Try
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then
                        mSystemVariables.cn.Close()
                    End If
                Catch ex As Exception
                End Try
            End Try

            ' blnWorkflowDA is still False after any failure above, so this warning also appears
            ' after the error dialog. The warning disables Adjust.
            If Not blnWorkflowDA Then
                MessageBox.Show(mSystemVariables.PL_NameCustomer & " (" & txtCustNumber.Text & ") has not been Setup to Allow Delivery Advices within the Workflow for Creating Invoices.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                btnAdjust.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills the delivery method list with active codes in code order. It closes the connection
    ''' only if this method opened it, so a connection a caller had open stays open. After an error
    ''' the list is left empty.
    ''' </summary>
    Private Sub PopulateCboDelMethods()
        Dim blnWasOpen As Object = False
        cboDelMethods.Items.Clear()
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            Else
                blnWasOpen = True
            End If
            Dim cmd As New SqlCommand("SELECT strDelMethodCode FROM tblDeliveryMethods WHERE bitInactive = 0 ORDER BY strDelMethodCode", mSystemVariables.cn)
            Using dr As SqlDataReader = cmd.ExecuteReader()
                While dr.Read()
                    cboDelMethods.Items.Add(CStr(dr(0)))
                End While
                dr.Close()
            End Using
        Catch ex As Exception
            cboDelMethods.Items.Clear()
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed And blnWasOpen = False Then
                    mSystemVariables.cn.Close()
                End If
            Catch ex As Exception
            End Try
        End Try
    End Sub

    Private Sub ResetDateCombo()
        dtpDocDate.MinDate = mSystemVariables.PL_MinDate
        dtpDocDate.MaxDate = mSystemVariables.PL_MaxDate
    End Sub

    ''' <summary>
    ''' Works out the footer totals from the grid. It does nothing while totals are suspended, while
    ''' a delivery cost line is being handled, or once the document is posted.
    ''' </summary>
    Private Sub CalcTotals()
        If Not blnDontCalcTotals AndAlso Not blnDelCostLine AndAlso Not blnPosted Then
            Dim decTotalQty As Decimal = 0
            Dim decSubTotal As Decimal = 0
            Dim decTax As Decimal = 0
            Dim decDiscount As Decimal = 0
            Dim decDiscountTax As Decimal = 0
            Dim decWeight As Decimal = 0
            Dim decVolumetric As Decimal = 0
            Try
                For intRow As Integer = 1 To flxSales.Rows.Count - 1
                    ' With tax set up, a row's clTaxLine in column 15 gives its subtotal and tax.
                    ' Without it, the net amount in column 14 is used and that row adds no tax.
                    If Not oTaxCodes.TaxNotSetup And flxSales(intRow, 15) IsNot Nothing Then
                        Dim oTaxLine As NorreLio.Palladium.Common.Tax.clTaxLine = CType(flxSales(intRow, 15), NorreLio.Palladium.Common.Tax.clTaxLine)
                        ' When column 50 is True, the row is left out of the subtotal. Its tax
                        ' from the tax line is still counted.
                        If IIf(IsNothing(flxSales(intRow, 50)), False, flxSales(intRow, 50)) = False Then
                            decSubTotal += oTaxLine.ReturnSubTotal()
                        End If
                        decTax += oTaxLine.ReturnTotalTax()
                    ElseIf IIf(IsNothing(flxSales(intRow, 50)), False, flxSales(intRow, 50)) = False Then
                        decSubTotal += CDec(flxSales(intRow, 14))
                    End If
                    decTotalQty += CDec(flxSales(intRow, 4))
                    ' Weight and volume are quantity times the per-unit values in columns 46 and
                    ' 47. They are only counted when processing documents are active.
                    If flxSales(intRow, 4) <> Nothing And blnActivateProcessingDoc Then
                        decWeight += CDec(flxSales(intRow, 4) * flxSales(intRow, 46))
                        decVolumetric += CDec(flxSales(intRow, 4) * flxSales(intRow, 47))
                    End If
                Next

                If nudDiscountPerc.Value > 0 Then
                    ' At 100% the discount is the exact negative of the subtotal, which avoids any
                    ' rounding gap.
                    If nudDiscountPerc.Value = 100 Then
                        decDiscount = decSubTotal * -1
                    Else
                        ' Math.Round on a Decimal rounds halves to even. A subtotal of 123.45 at
                        ' 10% gives 12.345, which becomes 12.34, so the discount is -12.34.
                        decDiscount = Math.Round(decSubTotal * (nudDiscountPerc.Value / 100), 2) * -1
                    End If
                    ' The footer shows the subtotal before discount; the discount is then taken
                    ' off the running subtotal that goes into the total.
                    nudSubTotal.Value = decSubTotal
                    nudDiscount.Value = decDiscount
                    decSubTotal += decDiscount
                    ' Tax is cut by the same percentage and rounded separately. For example, 24.69
                    ' of tax at 10% gives 2.469, which becomes -2.47.
                    decDiscountTax = Math.Round(decTax * (nudDiscountPerc.Value / 100), 2) * -1
                Else
                    nudSubTotal.Value = decSubTotal
                    nudDiscount.Value = decDiscount
                End If

                decTax += decDiscountTax
                nudDiscountVAT.Value = decDiscountTax

                Dim decDeliveryTax As Decimal = 0
                Dim decDeliveryCost As Decimal = 0
                ' CalcDeliveryCost is handed both variables, and their values then go into the
                ' displayed delivery cost, the tax and the total.
                CalcDeliveryCost(decDeliveryCost, decDeliveryTax)
                nudDeliveryCost.Value = decDeliveryCost
                decTax += decDeliveryTax
                nudVAT.Value = decTax
                ' Total is the discounted subtotal plus delivery plus all tax. For example, 111.11
                ' + 5.00 + 22.22 = 138.33.
                nudTotal.Value = decSubTotal + decDeliveryCost + decTax
                nudTotalQty.Value = decTotalQty

                ' Weight and volume are shown as positive sizes, so negative quantities still give
                ' a positive figure. They are rounded to three places.
                If decWeight < 0 Then
                    decWeight = decWeight * -1
                End If
                If decVolumetric < 0 Then
                    decVolumetric = decVolumetric * -1
                End If
                nudWeightCL.Value = Math.Round(decWeight, 3)
                nudVolumetricCL.Value = Math.Round(decVolumetric, 3)
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
                ' Any error while adding up clears the whole document without asking the user.
                ClearForm(True)
            End Try
        End If
    End Sub

End Class
End Namespace
