' Loads the contract billing invoice window from the database. LoadTheForm opens the shared
' connection mSystemVariables.cn and reads, in order, the next contract billing number, the
' company options, contract types, sales persons, departments, tax codes, delivery methods,
' optional field captions, tender types and voucher settings. It copies these into form fields and
' combo boxes, then clears the form and leaves the loading state. Every query runs on that one
' connection, and each reader is closed before the next command executes. PopulateCboDelMethods
' runs in the middle of this sequence; it leaves an already-open connection open, so LoadTheForm's
' Finally block is what closes it.
Imports NorreLio.Palladium.Common
Imports System.Data.SqlClient
Imports System.Windows
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Resources
Imports Palladium.Common
Imports Palladium.Common.[Shared]

Namespace NorreLio.PalladiumEnterprise
Partial Public Class winContractBillingInvoices
    Inherits Window

#Region "Form Methods"
    ''' <summary>
    ''' Fills the lookup lists and company option fields that the rest of the class reads. An
    ''' exception inside the Try is shown through ErrorDialog and skips the remaining queries. The
    ''' steps after the Try still run, so the form is cleared and IsLoading is reset even after a
    ''' failed load.
    ''' </summary>
    Public Sub LoadTheForm()
        Try
            Dim oWindow As New winContractBillingInvoices
            ' Raised here and lowered only at the end of the method, after ClearForm, so it stays
            ' True through both the loading and the clearing.
            IsLoading = True
            dtpSetUpDate.Text = Date.Now.ToString
            ' Opened once here and reused by every query below, including the one in
            ' PopulateCboDelMethods.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            ' One month before the session date; for example, 15 March gives 15 February. DateAdd
            ' clamps to the month's last valid day, so 31 March gives the last day of February.
            dtePickerStartDate = DateAdd(DateInterval.Month, -1, NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate)
            dtePickerEndDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds
            txtRecord.Text = mSystemVariables.PL_NameRecord
            mnuNavPrevious.Header = "Previous Document (" & mSystemVariables.PL_NameCustomer & ")"
            mnuNavNext.Header = "Next Document (" & mSystemVariables.PL_NameCustomer & ")"
            lblCustomer.Content = mSystemVariables.PL_NameCustomer & ":"
            ' The forms setup menu follows the current user's CompanySetup permission.
            mnuFileFormsSetup.IsEnabled = mSystemVariables.PL_oCurrentUser.CompanySetup

            ' The next number is the highest lngCBNumber plus one: a maximum of 41 gives 42. An
            ' empty table or an all-NULL column makes MAX NULL, so ISNULL turns it into 0 and the
            ' result is 1.
            Dim cmd As New SqlCommand("SELECT ISNULL(MAX(lngCBNumber),0) + 1 FROM tblLastIDs", mSystemVariables.cn)
            ' A SqlConnection allows only one open reader unless multiple active result sets are
            ' enabled, so each reader is closed before the next command runs.
            Using rdo As SqlDataReader = cmd.ExecuteReader
                rdo.Read()
                lngNextCBNumber = rdo.Item(0)
                rdo.Close()
            End Using

            'Load Company Options
            Try
                ' Any failure here, including a NULL column, is passed on to the outer handler,
                ' which reports it and ends the load.
                cmd = New SqlCommand("SELECT strAutoINV, strAutoSO, strAutoQU, intReqRec, butAutoSMSQu, strAutoSMSQu, bitAutoSMSSO, strAutoSMSSO, bitAutoSMSInv, strAutoSMSInv, bitInvRec, intRefChk, intRefReq, bitPCSales, bitInvSessOnly, intProcessDocs, bitCreditRequestActive, intCNReasonReq, intSalesPersonReq, intRDepartmentReq, bitARSplitPmtOnCOD, bitBlockOrigInvReprint, bitARAutoPrintInv, bitARClearDocs, bitARAllowProcessTotal, bitProjSales, intBlockOnOverdueINV, bitPCAllocPerc, bitARIncludeOpenOrdersInCreditLimit, bitARSalesPersonLevel, intGPCalcInvLevel, intGPCalcLPP, intOverCreditLimit, intBlockOnOverdueORD, bitBlockOnOverdueORDConvert, bitOverCreditLimitConvert, decCreditBlockSILimit, decCreditBlockSOLimit, bitWHAutoAssignPT, bitAutoInvokeDA, blnARRequestVAT, decARMinValueForVAT, bitActivateProcessingDocument FROM tblCoOpts", mSystemVariables.cn)
                ' Columns are read by position, so this list must stay in step with the SELECT
                ' order. If tblCoOpts has several rows, the last row's values win; if it has none,
                ' every option keeps its previous value.
                Using rdo As SqlDataReader = cmd.ExecuteReader
                    While rdo.Read
                        strAutoInv = rdo.Item(0)
                        strAutoSO = rdo.Item(1)
                        strAutoQu = rdo.Item(2)
                        intReqDays = rdo.Item(3)
                        blnAutoSMSQuote = rdo.Item(4)
                        strAutoSMSQuote = rdo.Item(5)
                        blnAutoSMSSO = rdo.Item(6)
                        strAutoSMSSO = rdo.Item(7)
                        blnAutoSMSInv = rdo.Item(8)
                        strAutoSMSInv = rdo.Item(9)
                        blnReceiptsEnabled = rdo.Item(10)
                        ReferenceCheckEnforced = rdo.Item(11)
                        ReferenceNumberRequired = rdo.Item(12)
                        blnAutoCenters = rdo.Item(13)
                        blnLockToSessionDate = rdo.Item(14)
                        ReferenceProcessDocsSales = rdo.Item(15)
                        blnCreditRequestActive = rdo.Item(16)
                        ReferenceCNReasonRequired = rdo.Item(17)
                        SalesPersonRequired = rdo.Item(18)
                        DepartmentRequired = rdo.Item(19)
                        blnAutoInvokeSplitPmt = rdo.Item(20)
                        blnBlockOrigInvReprint = rdo.Item(21)
                        blnAutoPrintInv = rdo.Item(22)
                        blnARClearDocs = rdo.Item(23)
                        blnARAllowProcessTotal = rdo.Item(24)
                        blnAutoProjects = rdo.Item(25)
                        intBlockOnOverdueINV = rdo.Item(26)
                        blnCenterAllocPerc = rdo.Item(27)
                        blnIncludeOpenOrdersInCL = rdo.Item(28)
                        blnSPLineLevel = rdo.Item(29)
                        GPCalcInvLevel = rdo.Item(30)
                        GPCalcLPP = rdo.Item(31)
                        OverCreditLimit = rdo.Item(32)
                        BlockOnOverdueORD = rdo.Item(33)
                        blnBlockOnOverdueORDConvert = rdo.Item(34)
                        blnOverCreditLimitConvert = rdo.Item(35)
                        decCreditBlockSILimit = rdo.Item(36)
                        decCreditBlockSOLimit = rdo.Item(37)
                        blnWHAutoAssignPT = rdo.Item(38)
                        blnAutoInvokeDA = rdo.Item(39)
                        ' These two go through Convert rather than implicit conversion; the other
                        ' columns rely on the field types.
                        blnRequestVAT = Convert.ToBoolean(rdo(40))
                        decMinValueForVAT = Convert.ToDecimal(rdo(41))
                        blnActivateProcessingDoc = rdo.Item(42)
                    End While
                    rdo.Close()
                End Using
            Catch ex As Exception : Throw
            End Try

            ' Only the type codes from column 0 are added, sorted by code, and inactive types are
            ' left out.
            cboContratType.Items.Clear()
            cmd = New SqlCommand("SELECT [strContBillType],[strContBillTypeDesc],[intChargeonFreq],[intChargeonFreqType],[intChargeonDay],[dteActivateFrom],[dteTerminateOn],[bitChargeImmediate],[bitLimitOccourance],[intLimitOccouranceTimes],[dteSystemDate],[bitInactive] FROM tblContractBillTypes WHERE bitInactive = 0 ORDER BY strContBillType", mSystemVariables.cn)
            Using rdo As SqlDataReader = cmd.ExecuteReader()
                While rdo.Read
                    cboContratType.Items.Add(CStr(rdo.Item(0)))
                End While
                rdo.Close()
            End Using

            'See Margin?
            If mSystemVariables.PL_oCurrentUser.ARViewMarginPercentage = True Then
                lblMarginTotal.Visibility = Visibility.Visible
                nudMarginTotal.Visibility = Visibility.Visible
            Else
                lblMarginTotal.Visibility = Visibility.Hidden
                nudMarginTotal.Visibility = Visibility.Hidden
            End If

            ' When blnSPLineLevel is on, this builds a pipe-separated list that starts with the
            ' none entry, for example "-- None --|A|B|". When it is off, the string stays at just
            ' the none entry. Workshop technicians and inactive sales persons are excluded either
            ' way.
            Dim strSP As String = "-- None --|"
            'Sales Persons
            cmd = New SqlCommand("SELECT strSalesName FROM tblSalesPersons WHERE bitInactive = 0 AND bitIsWorkshopTechnician = 0 ORDER BY strSalesName", mSystemVariables.cn)
            Using rdo As SqlDataReader = cmd.ExecuteReader
                Dim intIndx As Integer = 0
                While rdo.Read
                    If blnSPLineLevel Then strSP &= CStr(rdo.Item(0)) & "|"
                    cboSalesPerson.Items.Add(CStr(rdo.Item(0)))
                    intIndx += 1
                End While
                rdo.Close()
            End Using

            ' The none entry always sits at index 0. When departments are disabled it is selected
            ' and the controls are hidden, so the form still carries a defined department value.
            cboDepartment.Items.Add("- None -")
            'Departments
            If mSystemVariables.PL_DepartmentsEnabled Then
                cmd = New SqlCommand("SELECT intDept, strDesc FROM tblDepartments", mSystemVariables.cn)
                Using rdo As SqlDataReader = cmd.ExecuteReader
                    While rdo.Read
                        ' Each item is shown as the department number, a space, then its
                        ' description, for example "3 Sales".
                        cboDepartment.Items.Add(CStr(rdo.Item(0)) & " " & CStr(rdo.Item(1)))
                    End While
                    rdo.Close()
                End Using
            Else
                cboDepartment.SelectedIndex = 0
                cboDepartment.Visibility = Visibility.Hidden
                lblDepartment.Visibility = Visibility.Hidden
            End If

            oTaxCodes = New Tax.clTaxCodes(Tax.modTxFunctions.PL_TaxType.IsSales, mSystemVariables.cn)
            ' When no sales tax is set up, the tax code and tax columns are hidden from the item
            ' grid.
            If oTaxCodes.TaxNotSetup Then dgDocItems.Columns("strTaxCodes").Visible = False : dgDocItems.Columns("strTaxs").Visible = False

            PopulateCboDelMethods()

            'Optional Fields
            dicMandatoryFields = New Dictionary(Of String, Boolean)
            ' Fourteen optional fields: columns 0 to 13 hold captions and columns 14 to 27 hold
            ' the matching mandatory flags, so caption n pairs with flag n+14. A NULL or empty
            ' caption leaves that field's label and dictionary entry untouched. Fields 13 and 14
            ' are keyed as date pickers (dtp), the rest as combo boxes (cbo). Dictionary.Add
            ' throws on a repeated key, so a second row naming the same field sends control to the
            ' outer handler.
            cmd = New SqlCommand("SELECT strRecDoc1, strRecDoc2, strRecDoc3, strRecDoc4, strRecDoc5, strRecDoc6, strRecDoc7, strRecDoc8, strRecDoc9, strRecDoc10, strRecDoc11, strRecDoc12, strRecDoc13, strRecDoc14, bitRecDoc1, bitRecDoc2, bitRecDoc3, bitRecDoc4, bitRecDoc5, bitRecDoc6, bitRecDoc7, bitRecDoc8, bitRecDoc9, bitRecDoc10, bitRecDoc11, bitRecDoc12, bitRecDoc13, bitRecDoc14 FROM tblOptFields", mSystemVariables.cn)
            Using rdo As SqlDataReader = cmd.ExecuteReader
                While rdo.Read
                    Dim blnMandatory As Boolean
                    If Len(rdo.Item(0).ToString()) > 0 Then lblField1.Content = CStr(rdo.Item(0)) & ":" : dicMandatoryFields.Add("cboField1", rdo.Item(14)) : blnMandatory = rdo.Item(14)
                    If Len(rdo.Item(1).ToString()) > 0 Then lblField2.Content = CStr(rdo.Item(1)) & ":" : dicMandatoryFields.Add("cboField2", rdo.Item(15)) : blnMandatory = rdo.Item(15)
                    If Len(rdo.Item(2).ToString()) > 0 Then lblField3.Content = CStr(rdo.Item(2)) & ":" : dicMandatoryFields.Add("cboField3", rdo.Item(16)) : blnMandatory = rdo.Item(16)
                    If Len(rdo.Item(3).ToString()) > 0 Then lblField4.Content = CStr(rdo.Item(3)) & ":" : dicMandatoryFields.Add("cboField4", rdo.Item(17)) : blnMandatory = rdo.Item(17)
                    If Len(rdo.Item(4).ToString()) > 0 Then lblField5.Content = CStr(rdo.Item(4)) & ":" : dicMandatoryFields.Add("cboField5", rdo.Item(18)) : blnMandatory = rdo.Item(18)
                    If Len(rdo.Item(5).ToString()) > 0 Then lblField6.Content = CStr(rdo.Item(5)) & ":" : dicMandatoryFields.Add("cboField6", rdo.Item(19)) : blnMandatory = rdo.Item(19)
                    If Len(rdo.Item(6).ToString()) > 0 Then lblField7.Content = CStr(rdo.Item(6)) & ":" : dicMandatoryFields.Add("cboField7", rdo.Item(20)) : blnMandatory = rdo.Item(20)
                    If Len(rdo.Item(7).ToString()) > 0 Then lblField8.Content = CStr(rdo.Item(7)) & ":" : dicMandatoryFields.Add("cboField8", rdo.Item(21)) : blnMandatory = rdo.Item(21)
                    If Len(rdo.Item(8).ToString()) > 0 Then lblField9.Content = CStr(rdo.Item(8)) & ":" : dicMandatoryFields.Add("cboField9", rdo.Item(22)) : blnMandatory = rdo.Item(22)
                    If Len(rdo.Item(9).ToString()) > 0 Then lblField10.Content = CStr(rdo.Item(9)) & ":" : dicMandatoryFields.Add("cboField10", rdo.Item(23)) : blnMandatory = rdo.Item(23)
                    If Len(rdo.Item(10).ToString()) > 0 Then lblField11.Content = CStr(rdo.Item(10)) & ":" : dicMandatoryFields.Add("cboField11", rdo.Item(24)) : blnMandatory = rdo.Item(24)
                    If Len(rdo.Item(11).ToString()) > 0 Then lblField12.Content = CStr(rdo.Item(11)) & ":" : dicMandatoryFields.Add("cboField12", rdo.Item(25)) : blnMandatory = rdo.Item(25)
                    If Len(rdo.Item(12).ToString()) > 0 Then lblField13.Content = CStr(rdo.Item(12)) & ":" : dicMandatoryFields.Add("dtpField13", rdo.Item(26)) : blnMandatory = rdo.Item(26)
                    If Len(rdo.Item(13).ToString()) > 0 Then lblField14.Content = CStr(rdo.Item(13)) & ":" : dicMandatoryFields.Add("dtpField14", rdo.Item(27)) : blnMandatory = rdo.Item(27)
                End While
                rdo.Close()
            End Using

            strDefaultInvLocation = mSystemVariables.PL_oCurrentUser.DefaultInvLocation
            tslCoName.Text = mSysVariables.PL_CurrentCompanyName
            ' The print copies default comes from the user's settings.
            txtPrintPages.Text = mSysVariables.PL_UserSettings.NoSalesCopies

            'Settle Types
            cboPayment.Items.Clear()
            ' Only active tender types allowed on sales invoices are listed, ordered by display
            ' order and then name.
            cmd = New SqlCommand("SELECT strName, bitAccount FROM tblTenderTypes WHERE bitInActive = 0 AND bitSalesInvoice = 1 ORDER BY intDisplayOrder, strName", mSystemVariables.cn)
            Using rdo As SqlDataReader = cmd.ExecuteReader
                While rdo.Read
                    cboPayment.Items.Add(CStr(rdo.Item(0)))
                    ' CStr turns the bit into "True" or "False", which VB converts back to Boolean
                    ' for the If. The last account-type tender read becomes strOnAccount.
                    If CStr(rdo.Item(1)) Then strOnAccount = rdo.Item(0)
                End While
                rdo.Close()
                cboPayment.SelectedIndex = 0
            End Using

            'Vouchers Integration
            If Not mSystemVariables.PL_VoucherIntegrationDisabled Then
                ' Read only when voucher integration is enabled. The URL and credentials are
                ' stored encrypted and are decrypted with the airtime key into the form fields.
                cmd = New SqlCommand("SELECT intAirProvider, strAirURL, strAirUsername, strAirPassword, strAirKey, bitAirAllowDocumentCrediting FROM tblCoOpts", mSystemVariables.cn)
                Using rdo As SqlDataReader = cmd.ExecuteReader()
                    While rdo.Read()
                        intProvider = rdo.Item(0)
                        strURL = Helpers.EncryptionHelper.DecryptString(rdo.Item(1), SystemVariables.PL_EncryptKeyAirtime)
                        strUsername = Helpers.EncryptionHelper.DecryptString(rdo.Item(2), SystemVariables.PL_EncryptKeyAirtime)
                        strPassword = Helpers.EncryptionHelper.DecryptString(rdo.Item(3), SystemVariables.PL_EncryptKeyAirtime)
                        strMerchantKey = Helpers.EncryptionHelper.DecryptString(rdo.Item(4), SystemVariables.PL_EncryptKeyAirtime)
                        blnAllowDocumentCreditWithVouchers = rdo.Item(5)
                    End While
                    rdo.Close()
                End Using
            End If

            'Deposit Payment Method
            'Receipts Enabled?
            If blnReceiptsEnabled Then
                ' Split Payment and Installment Sale are not picked directly from this combo; they
                ' start on the account tender. Any other user default is selected by name.
                If mSysVariables.PL_UserSettings.SalesPayVia = "Split Payment" Or mSysVariables.PL_UserSettings.SalesPayVia = "Installment Sale" Then
                    cboPayment.SelectedItem = strOnAccount
                Else
                    cboPayment.SelectedItem = mSysVariables.PL_UserSettings.SalesPayVia
                End If
            Else
                ' Without receipts enabled, the tender is forced to the account type and locked.
                cboPayment.SelectedItem = strOnAccount
                cboPayment.IsEnabled = False
            End If

            cboDeliveryMethod.IsEnabled = mSystemVariables.PL_oCurrentUser.AREditDeliveryMethod

            'Filter Columns
            dgDocItems.FilterCriteria = DevExpress.Data.Filtering.CriteriaOperator.Parse("bitVisible = true")

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        Finally
            Try
                ' The connection is closed whether loading succeeded or failed. A failure while
                ' closing is ignored so it cannot hide the original error.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch : End Try
        End Try

        ' These steps run outside the Try, so they happen even after a load error.
        btnAdjust.IsEnabled = False

        ClearForm(True, True)

        ' The flag comes from the company options; when it is off, the weight and volumetric
        ' inputs are disabled.
        If Not blnActivateProcessingDoc Then
            btnItemsWeight.IsEnabled = False
            nudWeightCL.IsEnabled = False
            nudVolumetricCL.IsEnabled = False
        End If

        IsLoading = False
        blnFlag = True

    End Sub

    ''' <summary>
    ''' Reloads the delivery method codes into cboDeliveryMethod, sorted by code. It opens the
    ''' shared connection only when needed and closes it only if it opened it, which lets it run
    ''' inside LoadTheForm without closing LoadTheForm's connection.
    ''' </summary>
    Private Sub PopulateCboDelMethods()
        ' True when the connection was already open on entry; the Finally block then leaves it
        ' open for the caller.
        Dim blnConnOpen As Object = False
        cboDeliveryMethod.Items.Clear()

        Try
            'Open connection
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            Else
                blnConnOpen = True
            End If

            Dim cmd As New SqlCommand("SELECT strDelMethodCode FROM tblDeliveryMethods ORDER BY strDelMethodCode", mSystemVariables.cn)
            Using rdo As SqlDataReader = cmd.ExecuteReader

                While rdo.Read
                    cboDeliveryMethod.Items.Add(CStr(rdo.Item(0)))
                End While

                rdo.Close()
            End Using

        Catch ex As Exception
            ' On any error the list is emptied, so no partial list is left, and the error is not
            ' reported.
            cboDeliveryMethod.Items.Clear()
        Finally
            Try
                ' The connection is closed only when this method was the one that opened it;
                ' errors while closing are ignored.
                If mSystemVariables.cn.State <> ConnectionState.Closed And blnConnOpen = False Then mSystemVariables.cn.Close()
            Catch : End Try
        End Try
    End Sub
#End Region

End Class
End Namespace
