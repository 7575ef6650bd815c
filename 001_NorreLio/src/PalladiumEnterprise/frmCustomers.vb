' Adds a new customer when the New button is clicked. It builds a fresh frmCustomer, fills its
' combo boxes and defaults from company options and lookup tables, and shows it modally. When the
' dialog closes with anything other than Cancel, it writes the customer card and all dependent
' rows inside one SqlTransaction. That covers locations, exemptions, targets, files, sales history
' with AR transactions, item links and GL transfer journals, plus an optional tax-authority
' registration, and then commits. The shared class connection cn is opened and closed around each
' phase; a failed save rolls back and reshows the same dialog, while a Retry result starts over
' with a new form.
Imports System.Text.RegularExpressions
Imports DevExpress.XtraPrinting
Imports System.IO
Imports System.Security.Cryptography
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common.Settings
Imports System.Net.Mail
Imports Palladium.BusinessService.HelperService
Imports Palladium.Common.Enums
Imports Palladium.Entities
Imports Palladium.Entities.CommonEntity

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmCustomers
    Inherits System.Windows.Forms.Form


#Region "Forms/Controls Events"


    ''' <summary>
    ''' Works in three phases: populate a new frmCustomer, show it, then persist what it collected.
    ''' CustomerNameAdded is cleared first and filled only after a successful commit, so it stays
    ''' empty after a cancel or an aborted setup. Two labels drive the looping. TryAgain is the
    ''' target after a successful save whose dialog result was Retry, and it rebuilds everything
    ''' from scratch. AgainTop is the target after a failed save, and it reshows the same form
    ''' instance with the user's entries still in place.
    ''' </summary>
    Friend Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CustomerNameAdded = ""
        Dim frmCust As frmCustomer

' Each pass through here creates a brand-new form and re-queries every lookup, because a new
' instance starts with empty combo boxes and no values left over from the previous customer.
TryAgain:
99:
        'Create instance of screen
        frmCust = New frmCustomer(True)
        With frmCust

            ' The add-another button is shown only on this add path. After a commit, the method
            ' checks the dialog result for Retry and loops back to TryAgain for another customer.
            .cmdAddAnother.Visible = True

            'We need to set properties on the screen here like we would for an edit
            .cboDelMethod.SelectedIndex = 1
            ' Cleared here because the combo is still empty; once the "- None -" entry and the
            ' invoice document names are loaded further down, it is set to index 0.
            .cboInvDocForm.SelectedIndex = -1
            ' All three invoice workflow flags start checked and are saved unchanged unless the
            ' user clears them (bitInvWorkflowNew, bitInvWorkflowDA, bitInvWorkflowSO).
            .chkInvWorkflowNew.Checked = True
            .chkInvWorkflowDA.Checked = True
            .chkInvWorkflowSO.Checked = True

            ' No update has happened yet for a customer that does not exist, so the label shows
            ' "Never" instead of a timestamp.
            .lblLastUpdated.Text = "Never"
            ' The customer-since date and the credit override expiry are both based on the session
            ' date, not the machine clock.
            .dtpSince.Value = mSysVariables.dteSessionDate
            .lblNationalAccount.Visible = False
            ' The credit limit override expiry defaults to seven days after the session date, so a
            ' session on the 10th gives the 17th. On save the chosen day is stored with the time
            ' 23:58:58.
            .dtpLimitOverrideExpiryDate.Value = mSysVariables.dteSessionDate.AddDays(7)

            ' Child customer numbers gathered by the dialog go here. On save they are joined with
            ' commas and each named customer gets this customer as its strParentCust. An empty
            ' list yields an empty string, which matches no names.
            .strChildren = New List(Of String)
        End With

        'General tab
        'Get Customer Account Convention from tblCoOpts.  Here the user select how he/she wants the new auto number to look like
        Try
            ' Opened only if needed, because cn is shared by the whole class. The Finally block
            ' below closes it again, so every phase of this method starts and ends with the
            ' connection closed.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Columns are read by ordinal: 0 is the numbering convention, 1 and 2 are the first
            ' segment's character count and type, and 3 and 4 are the second segment's. The loop
            ' handles every row of tblCoOpts, so if several rows exist the last one decides which
            ' box is shown.
            Dim sqlCmd3 As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT intRecCodeConvention, intRecCodeConSeg1CharCount, strRecCodeConSeg1CharType, intRecCodeConSeg2CharCount, strRecCodeConSeg2CharType FROM tblCoOpts", cn)
            Dim RecCodeCon As mEntEnums.PL_AccountNumberCodeCon
            Using dr6 As SqlClient.SqlDataReader = sqlCmd3.ExecuteReader
                Do While dr6.Read
                    ' The stored integer is cast to the convention enum. A value matching none of
                    ' the three cases leaves both number boxes with whatever visibility the form
                    ' designer gave them.
                    RecCodeCon = dr6.Item(0)
                    Select Case RecCodeCon
                        Case mEntEnums.PL_AccountNumberCodeCon.axnMask

                            'We need to set the mask
                            frmCust.txtCustNumber.Visible = False
                            frmCust.mtbCustNumber.Visible = True

                            Dim i As Integer
                            Dim strMaskString As String
                            ' In MaskedTextBox syntax, ">" forces the following characters to
                            ' upper case, "L" requires a letter and "0" requires a digit. With a
                            ' first segment of 3 and type "A" and a second segment of 4 with any
                            ' other type, the mask becomes ">LLL0000". Only an exact "A" yields
                            ' letters; a count of zero or less adds nothing for that segment.
                            strMaskString = ">"
                            Dim tmpVal As Integer
                            tmpVal = dr6.Item(1)

                            For i = 1 To tmpVal
                                If CStr(dr6.Item(2)) = "A" Then
                                    strMaskString = strMaskString + "L"
                                Else
                                    strMaskString = strMaskString + "0"
                                End If
                            Next 'i

                            tmpVal = dr6.Item(3)

                            For i = 1 To tmpVal
                                If CStr(dr6.Item(4)) = "A" Then
                                    strMaskString = strMaskString + "L"
                                Else
                                    strMaskString = strMaskString + "0"
                                End If
                            Next 'i

                            'set the mask string into the box and we are done
                            frmCust.mtbCustNumber.Mask = strMaskString
                        ' With no convention, the plain text box takes any customer number, and
                        ' the masked box is hidden so the save reads txtCustNumber.Text.
                        Case mEntEnums.PL_AccountNumberCodeCon.axnNone
                            'We just show a textbox and let the user use anything
                            frmCust.txtCustNumber.Visible = True
                            frmCust.mtbCustNumber.Visible = False
                        ' With automatic numbering the plain box is shown but read-only. The save
                        ' still takes the customer number from txtCustNumber.Text, because that
                        ' box is non-empty only when it holds a value.
                        Case mEntEnums.PL_AccountNumberCodeCon.axnAuto
                            'We need to show textbox and disable it
                            frmCust.txtCustNumber.Visible = True
                            frmCust.txtCustNumber.Enabled = False
                            frmCust.mtbCustNumber.Visible = False
                    End Select
                Loop
                dr6.Close()
            End Using

        Catch ex As Exception
            ' Any error while reading the numbering convention shows the error dialog and ends the
            ' add before the form is ever displayed.
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            ' A non-zero ConnectionState, which is anything but Closed, converts to True, so the
            ' connection is closed whenever it is open. Errors from closing are swallowed so they
            ' cannot replace the exception that reached Finally.
            Try
                If cn.State Then cn.Close()
            Catch ex As Exception

            End Try
        End Try

        ' The second setup block loads every lookup list on one open connection; as with the first
        ' block, any exception aborts the add without showing the form.
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Both flags default to False and are overwritten by the last tblCoOpts row. They
            ' decide later whether the current user's own default department and sales person are
            ' preselected.
            Dim blnARdefSP As Boolean = False
            Dim blnARdefDept As Boolean = False

            Dim sqlCmd3 As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT bitARDefSP, bitARDefDept FROM tblCoOpts", cn)
            Using dr6 As SqlClient.SqlDataReader = sqlCmd3.ExecuteReader
                Do While dr6.Read
                    blnARdefSP = dr6.Item(0)
                    blnARdefDept = dr6.Item(1)
                Loop
                dr6.Close()
            End Using

            ' The company's credit defaults are copied into the new customer. NumericUpDown.Value
            ' throws if a stored value lies outside the control's Minimum to Maximum range, and
            ' that exception lands in this block's Catch.
            Dim sqlCmd2 As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT bitUseCredit, decCreditAmt, decRecIntRate FROM tblCoOpts", cn)
            Using dr5 As SqlClient.SqlDataReader = sqlCmd2.ExecuteReader
                Do While dr5.Read

                    'set the values
                    frmCust.chkUseCredControl.Checked = dr5.Item(0)
                    frmCust.nudCreditLimit.Value = dr5.Item(1)
                    frmCust.nudAPR.Value = dr5.Item(2)

                Loop
                dr5.Close()
            End Using

            'fill the countries combobox box....
            Dim strDefCountry As String = ""
            ' ISNULL turns a missing company country into an empty string, so the assignment below
            ' never receives DBNull.
            Dim sqlCmd23 As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT ISNULL(strCountryCode, '') FROM tblCompany", cn)
            Using dr3 As SqlClient.SqlDataReader = sqlCmd23.ExecuteReader
                If dr3.HasRows Then
                    dr3.Read()
                    strDefCountry = dr3.Item(0)
                End If
                dr3.Close()
            End Using
            ' Countries are added in display-name order, and ctr1 tracks each item's index because
            ' Items.Add appends. The row whose code equals the company country is selected; if
            ' several match, the last wins, and if none match nothing is selected.
            Dim sqlCmd1 As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT strDisplayName, strCountryCode FROM tblCountries ORDER BY strDisplayName", cn)
            Dim ctr1 As Integer
            Using dr1 As SqlClient.SqlDataReader = sqlCmd1.ExecuteReader
                'add the items
                ctr1 = 0
                Do While dr1.Read

                    frmCust.cboCountry.Items.Add(CStr(dr1.Item(0)))
                    If CStr(dr1.Item(1)) = strDefCountry Then frmCust.cboCountry.SelectedIndex = ctr1
                    ctr1 = ctr1 + 1
                Loop
                dr1.Close()
            End Using

            'get the customer categories
            Dim sqlCmd16 As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT strCustCategory FROM tblCustomerCat WHERE bitInactive = 0 ORDER BY strCustCategory", cn)
            Using dr10 As SqlClient.SqlDataReader = sqlCmd16.ExecuteReader
                Do While dr10.Read
                    frmCust.cboCategory.Items.Add(dr10(0))
                Loop
                dr10.Close()
            End Using

            'if only one select that one...
            If frmCust.cboCategory.Items.Count = 1 Then frmCust.cboCategory.SelectedIndex = 0

            'fill the tender types combos, load allowed accounts list as well...and setup default selected item....
            Dim strDefTender As String = ""
            ' Every active tender type goes into the combo. Those flagged bitAccount also go into
            ' lstAccountTenderTypes, and strDefTender ends as the last such name in display order.
            Dim sqlCmd15 As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT strName, bitAccount FROM tblTenderTypes WHERE bitInActive = 0 ORDER BY intDisplayOrder, strName", cn)
            Using dr9 As SqlClient.SqlDataReader = sqlCmd15.ExecuteReader
                Do While dr9.Read

                    'load lists...
                    If dr9.Item(1) = True Then
                        strDefTender = dr9.Item(0)
                        frmCust.lstAccountTenderTypes.Add(dr9.Item(0))
                    End If
                    frmCust.cboTenderTypes.Items.Add(dr9.Item(0))

                Loop
                dr9.Close()
            End Using
            'set the default if tender types are not empty...
            If frmCust.cboTenderTypes.Items.Count > 0 Then frmCust.cboTenderTypes.SelectedIndex = frmCust.cboTenderTypes.FindStringExact(strDefTender)

            'check if inventory invoicing tender type record is iniatilized
            Dim sqlCmd25 As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT bitInvRec FROM tblCoOpts", cn)
            Using dr11 As SqlClient.SqlDataReader = sqlCmd25.ExecuteReader
                Do While dr11.Read
                    frmCust.cboTenderTypes.Enabled = dr11(0)
                Loop
                dr11.Close()
            End Using

            'tax codes
            'Pop the Tax Code Combobox
            Dim oTC As frmCustomer
            ' Each tax code is added twice in step: the "code - description" text goes to the
            ' visible combo and the bare code to a hidden combo at the same index. The save reads
            ' the hidden combo at the visible combo's selected index, so the two lists must stay
            ' aligned. The withholding tax pair receives the same list.
            Dim sqlCmd26 As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT strTaxCode + ' - ' + strDescription, strTaxCode, bitDefCustomers FROM tblTaxCodes WHERE intAllowedJournals = 0 OR intAllowedJournals = 1 ORDER BY strTaxCode", cn)
            Using dr7 As SqlClient.SqlDataReader = sqlCmd26.ExecuteReader
                Do While dr7.Read
                    ' oTC is only another reference to frmCust; every item goes into the form
                    ' being prepared.
                    oTC = frmCust
                    Dim intInd1 As Integer = oTC.cboTaxCode.Items.Add(dr7(0))
                    oTC.cboTaxCodeHidden.Items.Add(dr7(1))

                    oTC.cboWTTaxCode.Items.Add(dr7(0))
                    oTC.cboWTTaxCodeHidden.Items.Add(dr7(1))

                    'set index if dr7.item(2) (bitDefCustomers) = true
                    If dr7.Item(2) = True Then oTC.cboTaxCode.SelectedIndex = intInd1
                Loop
                dr7.Close()
            End Using
            'select an item if the tax code cbo is empty
            If frmCust.cboTaxCode.SelectedIndex < 0 And frmCust.cboTaxCode.Items.Count > 0 Then frmCust.cboTaxCode.SelectedIndex = 0

            'get and fill terms...
            Dim sqlCmd14 As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT strTerm, bitDefCustomers, bitCOD FROM tblTerms WHERE (intAllowedIn = 0 OR intAllowedIn = 2)", cn)
            Dim ind1 As Integer
            Using dr8 As SqlClient.SqlDataReader = sqlCmd14.ExecuteReader
                Do While dr8.Read
                    'fill the combobox on the account tab
                    ind1 = frmCust.cboTerms.Items.Add(dr8.Item(0))
                    'set selected index if default
                    If dr8.Item(1) = True Then frmCust.cboTerms.SelectedIndex = ind1

                    If dr8.Item(2) = True Then frmCust.lstCODTermNames.Add(dr8.Item(0))
                Loop
                dr8.Close()
            End Using

            'get the Currency codes and descriptions in the system...
            Dim sqlCmd24 As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT strCurrency, strCurrName, bitHome FROM tblCurrency ORDER BY strCurrName", cn)
            Dim inti As Integer
            Using dr12 As SqlClient.SqlDataReader = sqlCmd24.ExecuteReader
                Do While dr12.Read
                    'fill to combos
                    inti = frmCust.cboCurrency.Items.Add(dr12.Item(1))
                    frmCust.cboCurrencyCodes.Items.Add(dr12.Item(0))

                    'set default if home
                    If dr12.Item(2) = True Then
                        frmCust.cboCurrency.SelectedIndex = inti
                        frmCust.cboCurrencyCodes.SelectedIndex = inti
                    End If
                Loop
                dr12.Close()
            End Using

            'if multicurrency is false hide the gbx...
            If mSystemVariables.PL_MulticurrencyEnabled = False Then
                frmCust.gbxCurrency.Visible = False
            End If

            'get all the departments in the system
            'fill the departments combobox...
            frmCust.cboDepartment.Items.Add("- None -")
            frmCust.cboDepartment.SelectedIndex = 0
            ' Items are built as the department number, a space, then the description. Both the
            ' default lookup below and the save recover the number by splitting this text at the
            ' first space.
            Dim sqlCmd11 As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT intDept, strDesc FROM tblDepartments WHERE bitInactive = 0", cn)
            Using dr13 As SqlClient.SqlDataReader = sqlCmd11.ExecuteReader
                Do While dr13.Read
                    'add items
                    frmCust.cboDepartment.Items.Add(dr13.Item(0) & " " & dr13.Item(1))
                Loop
                dr13.Close()
            End Using

            'Get default department -- if departments feature is on...
            Dim intCount As Integer
            ' Departments switched off hides the group, and the save then writes NULL no matter
            ' what is selected.
            If mSystemVariables.PL_DepartmentsEnabled = False Then
                frmCust.gbxDepartments.Visible = False
            Else
                ' Without bitARDefDept the selection stays at "- None -", and the current user's
                ' default is ignored.
                If blnARdefDept = True Then
                    'Get Current user default, UNLESS he has "AR DEFAULT FROM CO-OPs" checked, ELSE get Company Default
                    If mSystemVariables.PL_oCurrentUser.ARDefaultDepartment.Length > 0 Then
                        ' Starts at 1 to skip "- None -". The number is read from the item text
                        ' up to the first space, so "1001 Sales" gives 1001.
                        For intCount = 1 To frmCust.cboDepartment.Items.Count - 1
                            ' The loop does not stop at the first match, so if two items carry the
                            ' same number the later one stays selected. A non-numeric user default
                            ' makes CInt throw, which aborts the add through this block's Catch.
                            If CType(Split(CStr(frmCust.cboDepartment.Items(intCount)), " ")(0), Integer) = CInt(mSystemVariables.PL_oCurrentUser.ARDefaultDepartment) Then frmCust.cboDepartment.SelectedIndex = intCount
                        Next
                    End If
                    frmCust.toolTip.SetToolTip(frmCust.gbxDepartments, "Default Department is Set to Assign by User")
                End If
            End If

            'get alll the price lists in the system
            'fill the price list combo box.
            Dim sqlCmd10 As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT strPricelist FROM tblPriceData WHERE bitInactive = 0 ORDER BY strPricelist", cn)
            Using dr2 As SqlClient.SqlDataReader = sqlCmd10.ExecuteReader
                Do While dr2.Read
                    frmCust.cboPricelist.Items.Add(dr2.Item(0))
                Loop
                dr2.Close()
            End Using

            'set the default to regular....
            frmCust.cboPricelist.SelectedIndex = frmCust.cboPricelist.FindStringExact("REGULAR")

            'get and fills alll the delivery methods
            frmCust.cboDeliveryMethod.Items.Add("-- None --")
            ' The "-- None --" entry added just before stays at index 0; on save, any index above
            ' 0 stores the delivery method code and anything else stores NULL.
            Dim sqlCmd9 As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT strDelMethodCode FROM tblDeliveryMethods WHERE bitInactive = 0", cn)
            Using dr4 As SqlClient.SqlDataReader = sqlCmd9.ExecuteReader
                Do While dr4.Read
                    frmCust.cboDeliveryMethod.Items.Add(dr4.Item(0))
                Loop
                dr4.Close()
            End Using

            ' blnLoadingForm is True only for the duration of this assignment, so a form handler
            ' that tests it can treat this selection as part of loading and not as a user choice.
            frmCust.blnLoadingForm = True
            frmCust.cboDeliveryMethod.SelectedIndex = 0
            frmCust.blnLoadingForm = False

            'get and fill salespersons...
            frmCust.cboSalesPerson.Items.Add("- None -")
            ' Workshop technicians and inactive sales people are left out. "- None -" at index 0
            ' means the save writes no tblCustomerSales row.
            Dim sqlCmd4 As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT strSalesName FROM tblSalesPersons WHERE bitInactive = 0 AND bitIsWorkshopTechnician = 0 ORDER BY strSalesName", cn)
            Using dr As SqlClient.SqlDataReader = sqlCmd4.ExecuteReader
                Do While dr.Read
                    frmCust.cboSalesPerson.Items.Add(dr.Item(0))
                Loop
                dr.Close()
            End Using

            'set to no sales person as a default...
            frmCust.cboSalesPerson.SelectedIndex = 0

            ' When bitARDefSP is set and the user has a default sales person, that name is
            ' selected. If it is not in the active list, FindStringExact gives -1, and because the
            ' save requires an index above 0, no sales row is written.
            If blnARdefSP = True Then
                'Get Current user default, UNLESS he has "AR DEFAULT FROM CO-OPs" checked, ELSE get Company Default
                If mSystemVariables.PL_oCurrentUser.ARDefaultSalesPerson.Length > 0 Then
                    frmCust.cboSalesPerson.SelectedIndex = frmCust.cboSalesPerson.FindStringExact(mSystemVariables.PL_oCurrentUser.ARDefaultSalesPerson)
                End If
                frmCust.toolTip.SetToolTip(frmCust.gbxSalesPerson, "Default Sales Person is Set to Assign by User")
            End If

            'get the docs here...
            frmCust.cboInvDocForm.Items.Add("- None -")
            frmCust.cboOrdDocForm.Items.Add("- None -")
            Dim blnFromTrans As Boolean = True
            ' The constructor arguments are passed as they stand; the returned set is then walked
            ' by index.
            Dim oFormDocSets As clFormDocSets = New clFormDocSets(blnFromTrans, 0, False, True)
            Dim i15 As Integer
            Dim intType As Integer
            ' For an empty collection frmCount is -1, so the loop below runs zero times and both
            ' document combos hold only "- None -".
            Dim frmCount As Integer = oFormDocSets.Count - 1

            For i15 = 0 To frmCount
                intType = oFormDocSets.Item(i15).Type
                ' Form documents of any other type are skipped, so each combo lists only its own
                ' kind after the "- None -" entry.
                Select Case intType
                    Case 1
                        'a quote
                        frmCust.cboOrdDocForm.Items.Add(oFormDocSets.Item(i15).Name)
                    Case 5
                        'an invoice
                        frmCust.cboInvDocForm.Items.Add(oFormDocSets.Item(i15).Name)
                End Select
            Next 'i

            ' Both document combos default to "- None -", which the save turns into NULL.
            frmCust.cboInvDocForm.SelectedIndex = 0
            frmCust.cboOrdDocForm.SelectedIndex = 0

            'backorders
            frmCust.optBackordersAllow.Checked = True

            'pricing tab
            ' Matrix TABS get the matrix list...
            Dim sqlCmdx As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT strMatrixType FROM tblTradeDiscMatrix WHERE bitInactive = 0 ORDER BY strMatrixType", cn)
            ' Active matrix types are listed alphabetically and "DEFAULT" is preselected; the save
            ' uses this text only when the matrix option is checked.
            Using drx As SqlClient.SqlDataReader = sqlCmdx.ExecuteReader

                Do While drx.Read
                    frmCust.cboMatrixType.Items.Add(CType(drx.Item(0), String))
                Loop
                drx.Close()
            End Using
            frmCust.cboMatrixType.SelectedIndex = frmCust.cboMatrixType.FindStringExact("DEFAULT")

            'Value Based PRICING TAB
            frmCust.cboContractPricing.Items.Add("- None -")
            Dim sqlCmd7 As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT strValueBased FROM tblValueBased WHERE bitInactive = 0 ORDER BY strValueBased", cn)
            ' Value-based price schemes follow "- None -" at index 0, and index 0 is saved as
            ' NULL.
            Using dr3 As SqlClient.SqlDataReader = sqlCmd7.ExecuteReader
                Do While dr3.Read
                    frmCust.cboContractPricing.Items.Add(dr3.Item(0))
                Loop
                dr3.Close()
            End Using
            ' Defaulting to "- None -" finishes the combo setup; the default accounts are then
            ' loaded inside the same Try, while the connection is still open, so an error there
            ' also aborts the add.
            frmCust.cboContractPricing.SelectedIndex = 0

            'this loads default revenue, expense and tax adjustment accounts
            LoadDefaultAccounts(frmCust)
        Catch ex As Exception
            ' Errors anywhere in the lookup loading end the add here, before the form is shown.
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            Try
                ' Closes the connection between setup and display, so it is not held open while
                ' the user fills in the dialog.
                If cn.State Then cn.Close()
            Catch ex As Exception

            End Try
        End Try


        'Hide History Tab if History is turned off in tblCoOpts
        If mSystemVariables.PL_HistoryOn = False Then frmCust.TabControl1.TabPages.Remove(frmCust.tpgHistory)

        'Remove Trends Page from tabcontrol
        frmCust.TabControl1.TabPages.Remove(frmCust.tpgTrends)


        'Create temp number....
        frmCust.guidTempNumber = System.Guid.NewGuid.ToString()

        'assign new file list
        frmCust.oFileList = New List(Of clFile)

        'Display screen
        Dim dlgResult As DialogResult
' Control returns here after a failed save. The same frmCust is shown again with every entry, its
' temporary GUID and its file list intact, and the lookup loading above is not repeated.
AgainTop:
100:
        ' Cancel refreshes the open forms and leaves without writing anything; any other result,
        ' such as OK or Retry, goes on to the save.
        dlgResult = frmCust.ShowDialog(Me)
        If dlgResult = Windows.Forms.DialogResult.Cancel Then
            mSystemVariables.MainForm.RefreshAllForms()
            If mSysVariables.PL_VPNModeOn Then RefreshForm(True)
            Exit Sub
        End If
        ' Get geocoordinate of address entered upon saving of customer
        frmCust.GetCustomerGeocoordinates()

        ' Convert decimal value to double
        Dim CustLatLong As New LatitudeLongitudeEntity
        ' Blank coordinates become 0. Other text is converted to Decimal with the current culture
        ' and then to Double, so a comma or dot must match the culture's decimal separator.
        If String.IsNullOrWhiteSpace(frmCust.TextBox1.Text) Then
            CustLatLong.Latitude = 0
        Else
            CustLatLong.Latitude = Convert.ToDouble(CType(frmCust.TextBox1.Text, Decimal))
        End If
        If String.IsNullOrWhiteSpace(frmCust.TextBox2.Text) Then
            CustLatLong.Longitude = 0
        Else
            CustLatLong.Longitude = Convert.ToDouble(CType(frmCust.TextBox2.Text, Decimal))
        End If

        ' The connection is reopened for the account checks that come before the transaction.
        If cn.State <> ConnectionState.Open Then cn.Open()

        ' These flags steer the GL numbers stored and the journals posted. blnBalPosted ends True
        ' when the user confirmed a balance transfer or there was no balance to move. It ends
        ' False when the account is unchanged, the user declined, or the control-account path is
        ' off. The deposit flags follow the same rule.
        Dim blnBalPosted As Boolean = False
        Dim blnARAccIsLinkAcc As Boolean = False
        Dim blnBalPostedDeposit As Boolean = False
        Dim blnDepositAccIsLinkAcc As Boolean = False
        Dim dteARBalDateO As Date
        Dim dteDepositBalDateO As Date
        Dim decOAPBal As Decimal = 0
        Dim decOADBDeposit As Decimal = 0
        Dim strOARBalAccNo As String = String.Empty '(Post acc balance)
        Dim strOADBalAccNo As String = String.Empty '(Post deposit balance)

        Dim blnAllowCustARControlAcc As Boolean = False
        ' ExecuteScalar returns the first column of the first tblCoOpts row. When it is False, the
        ' control-account prompts are skipped entirely and the customer is stored against the
        ' linked AR and deposit accounts.
        blnAllowCustARControlAcc = CBool(New SqlClient.SqlCommand("SELECT bitAllowControlAccAR FROM tblCoOpts", cn).ExecuteScalar)

        If blnAllowCustARControlAcc Then

            Try

                ' GetAccountNumber turns the typed account text into a number that can be compared
                ' with intOldARAcc. Only a difference leads to the balance query and prompt.
                If mSysFunctions.GetAccountNumber(frmCust.txtAcctARc.Text) <> intOldARAcc Then
                    Try
                        If cn.State <> ConnectionState.Open Then cn.Open()
                        ' The query sums unreversed detail amounts of every non-deposit
                        ' transaction (intTransType other than 2) already stored under the
                        ' customer number in the form. This runs before the insert, so only rows
                        ' that already carry that name count; ISNULL makes the sum 0 when there
                        ' are none.
                        Dim sqlCmd2 As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT ISNULL(SUM(tblCustTransDT.decAmount), 0) AS decBalDue FROM tblCustTransDT INNER JOIN tblCustTrans ON tblCustTransDT.lngCustTrID = tblCustTrans.lngCustTrID INNER JOIN tblCustomers ON tblCustTrans.strCustName = tblCustomers.strCustName WHERE(tblCustTransDT.bitReversed = 0) AND (tblCustTrans.intTransType <> 2) AND (tblCustomers.strCustName = @SqlCustName)", cn)

                        ' The customer number comes from the plain box when it holds text and from
                        ' the masked box otherwise; every statement that needs the number below
                        ' repeats this choice.
                        If frmCust.txtCustNumber.Text <> "" Then
                            sqlCmd2.Parameters.AddWithValue("@SqlCustName", CType(frmCust.txtCustNumber.Text, String))
                        Else
                            sqlCmd2.Parameters.AddWithValue("@SqlCustName", CType(frmCust.mtbCustNumber.Text, String))
                        End If

                        decOAPBal = CDec(sqlCmd2.ExecuteScalar)

                        ' The latest journal date on the GL account currently held by that
                        ' customer becomes the transfer journal's date. No row, a NULL date or any
                        ' read error falls back to the session date.
                        Dim sqlCmd3 As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT MAX(tblJournal.dteJournalDate) FROM tblJournal INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID WHERE tblJournalEnt.intGLNumber IN (SELECT intGLNumberAR FROM tblCustomers WHERE strCustName = @SQstrCustName)", cn)
                        If frmCust.txtCustNumber.Text <> "" Then
                            sqlCmd3.Parameters.AddWithValue("@SQstrCustName", CType(frmCust.txtCustNumber.Text, String))
                        Else
                            sqlCmd3.Parameters.AddWithValue("@SQstrCustName", CType(frmCust.mtbCustNumber.Text, String))
                        End If

                        Try
                            Using dr2 As SqlClient.SqlDataReader = sqlCmd3.ExecuteReader
                                If dr2.HasRows Then
                                    dr2.Read()
                                    If dr2.IsDBNull(0) = False Then
                                        dteARBalDateO = dr2.Item(0)
                                    Else
                                        dteARBalDateO = mSysVariables.dteSessionDate
                                    End If
                                Else
                                    dteARBalDateO = mSysVariables.dteSessionDate
                                End If
                                dr2.Close()
                            End Using
                        Catch
                            dteARBalDateO = mSysVariables.dteSessionDate
                        End Try

                    Catch ex As Exception
                        blnBalPosted = False
                        ErrorDialog.Show(ex, Me, False)
                        Exit Sub
                    Finally
                        Try
                            If cn.State Then cn.Close()
                        Catch ex As Exception

                        End Try
                    End Try

                    ' A non-zero balance needs the user's approval to move it. Yes keeps the
                    ' amount and sets blnBalPosted; No zeroes the amount and clears the flag, so
                    ' the old account is kept. A zero balance sets the flag directly, so the new
                    ' account is stored with no journal.
                    If decOAPBal <> 0 Then

                        If MessageBox.Show("The AR account for this Customer has been changed. To balance the general ledger a journal entry will be processed:" & ControlChars.NewLine & ControlChars.NewLine & "Debit:  " & frmCust.txtAcctARc.Text & ControlChars.NewLine & "Credit:  " & intOldARAcc & ControlChars.NewLine & "Amount:  " & mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decOAPBal, mSystemVariables.PL_HomeCurrencyCode) & ControlChars.NewLine & "Date:  " & Format(dteARBalDateO, "SHORT DATE") & ControlChars.NewLine & ControlChars.NewLine & mSystemVariables.PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            blnBalPosted = True
                        Else
                            decOAPBal = 0
                            blnBalPosted = False
                        End If

                    Else
                        blnBalPosted = True
                    End If

                Else
                    ' An unchanged AR account clears the flag, and the link-account test below
                    ' then decides which number is stored.
                    blnBalPosted = False
                End If

            Catch ex As Exception
            End Try

            Try
                'Deposit
                'COA Deposit gl number

                If mSysFunctions.GetAccountNumber(frmCust.txtAcctDepositc.Text) <> intOldDeposit Then
                    Try
                        If cn.State <> ConnectionState.Open Then cn.Open()
                        ' The deposit balance sums only transactions with intTransType 2, which is
                        ' the complement of the AR query above.
                        Dim sqlCmd2 As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT ISNULL(SUM(tblCustTransDT.decAmount), 0) AS decBalDue FROM tblCustTransDT INNER JOIN tblCustTrans ON tblCustTransDT.lngCustTrID = tblCustTrans.lngCustTrID INNER JOIN tblCustomers ON tblCustTrans.strCustName = tblCustomers.strCustName WHERE(tblCustTransDT.bitReversed = 0) AND (tblCustTrans.intTransType = 2) AND (tblCustomers.strCustName = @SqlCustName)", cn)

                        If frmCust.txtCustNumber.Text <> "" Then
                            sqlCmd2.Parameters.AddWithValue("@SqlCustName", CType(frmCust.txtCustNumber.Text, String))
                        Else
                            sqlCmd2.Parameters.AddWithValue("@SqlCustName", CType(frmCust.mtbCustNumber.Text, String))
                        End If

                        ' With nothing stored under this customer name, ISNULL yields 0, and the
                        ' deposit prompt below is skipped.
                        decOADBDeposit = CDec(sqlCmd2.ExecuteScalar)

                        ' The deposit transfer date is the latest journal date on the customer's
                        ' current deposit GL account, falling back to the session date.
                        Dim sqlCmd3 As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT MAX(tblJournal.dteJournalDate) FROM tblJournal INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID WHERE tblJournalEnt.intGLNumber IN( SELECT intGLNumberDeposit FROM tblCustomers WHERE strCustName = @SqlCustName)", cn)
                        If frmCust.txtCustNumber.Text <> "" Then
                            sqlCmd3.Parameters.AddWithValue("@SqlCustName", CType(frmCust.txtCustNumber.Text, String))
                        Else
                            sqlCmd3.Parameters.AddWithValue("@SqlCustName", CType(frmCust.mtbCustNumber.Text, String))
                        End If

                        Try
                            Using dr3 As SqlClient.SqlDataReader = sqlCmd3.ExecuteReader
                                If dr3.HasRows Then
                                    dr3.Read()
                                    If dr3.IsDBNull(0) = False Then
                                        dteDepositBalDateO = dr3.Item(0)
                                    Else
                                        dteDepositBalDateO = mSysVariables.dteSessionDate
                                    End If
                                Else
                                    dteDepositBalDateO = mSysVariables.dteSessionDate
                                End If
                                dr3.Close()
                            End Using
                        Catch
                            dteDepositBalDateO = mSysVariables.dteSessionDate
                        End Try

                    Catch ex As Exception
                        blnBalPostedDeposit = False
                        ErrorDialog.Show(ex, Me, False)
                        Exit Sub

                    Finally
                        Try
                            If cn.State Then cn.Close()
                        Catch ex As Exception

                        End Try
                    End Try

                    ' The same rule as for AR: Yes keeps the amount for posting, No zeroes it and
                    ' keeps the old account, and a zero balance accepts the new account without a
                    ' journal.
                    If decOADBDeposit <> 0 Then

                        If MessageBox.Show("The Deposit account for this Customer has been changed. To balance the general ledger a journal entry will be processed:" & ControlChars.NewLine & ControlChars.NewLine & "Debit:  " & frmCust.txtAcctDepositc.Text & ControlChars.NewLine & "Credit:  " & intOldDeposit & ControlChars.NewLine & "Amount:  " & mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decOADBDeposit, mSystemVariables.PL_HomeCurrencyCode) & ControlChars.NewLine & "Date:  " & Format(dteDepositBalDateO, "SHORT DATE") & ControlChars.NewLine & ControlChars.NewLine & mSystemVariables.PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            blnBalPostedDeposit = True
                        Else
                            decOADBDeposit = 0
                            blnBalPostedDeposit = False
                        End If
                    Else
                        blnBalPostedDeposit = True
                    End If
                Else
                    blnBalPostedDeposit = False
                End If

            Catch ex As Exception
            End Try

        End If

        ' Reopened because the balance blocks closed the connection in their Finally clauses.
        If cn.State <> ConnectionState.Open Then cn.Open()
        ' Only when no transfer is accepted is the linked AR account number fetched; it is stored
        ' directly when control accounts are off, and compared with the old account otherwise.
        If blnBalPosted = False Then strOARBalAccNo = CStr(New SqlClient.SqlCommand("SELECT intGLNumber FROM tblAccounts WHERE bitLinkAR = 1", cn).ExecuteScalar)

        If blnBalPosted = False Then
            ' The comparison mixes the old account value with the link account text, so VB
            ' converts the operands before comparing. A match means the old account is the
            ' company's linked AR account, and the save stores the link account number.
            If intOldARAcc = strOARBalAccNo Then
                blnARAccIsLinkAcc = True
            Else
                blnARAccIsLinkAcc = False
            End If
        End If

        ' Same lookup for the linked deposit account, used when no deposit transfer is accepted.
        If blnBalPostedDeposit = False Then strOADBalAccNo = CStr(New SqlClient.SqlCommand("SELECT intGLNumber FROM tblAccounts WHERE bitLinkDeposit = 1", cn).ExecuteScalar)

        If blnBalPostedDeposit = False Then
            ' A match means the old deposit account is the linked deposit account, so the link
            ' number is stored.
            If intOldDeposit = strOADBalAccNo Then
                blnDepositAccIsLinkAcc = True
            Else
                blnDepositAccIsLinkAcc = False
            End If
        End If

        'Use a transaction to save everything
        Dim trnTransaction As SqlClient.SqlTransaction = Nothing

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            ' The webstore email must be unique among customers. The check runs before the
            ' transaction starts, and a duplicate throws into the Catch, which shows the message
            ' and reshows the dialog with the user's entries.
            If frmCust.chkSynctowebstore.Checked Then
                Dim sqlCMDCheckWebstoreDuplicate As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT COUNT(strWebstoreEmail) FROM tblCustomers WHERE strWebstoreEmail = @SQWebstoreEmail", cn)
                sqlCMDCheckWebstoreDuplicate.Parameters.AddWithValue("@SQWebstoreEmail", frmCust.txtWebstoreEmail.Text)

                Dim duplicateCount As Integer = Convert.ToInt32(sqlCMDCheckWebstoreDuplicate.ExecuteScalar())

                If duplicateCount > 0 Then
                    Throw New Exception($"Please use a different Webstore Email({frmCust.txtWebstoreEmail.Text}), as it is used by another customer.")
                End If
            End If

            ' With a pending local transaction on cn, every later command must be given
            ' trnTransaction, or SqlClient rejects it; that is why each command below passes it.
            trnTransaction = cn.BeginTransaction

            '     ---------------
            'Write Customer Card
            '     ---------------
            Dim strCountryCode As String = ""
            ' The country's code is looked up from its display name inside the transaction; an
            ' empty selection or an unknown name leaves the code empty, and it is stored as NULL.
            If frmCust.cboCountry.Text.Length > 0 Then
                Dim sqlCMD23 As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT strCountryCode FROM tblCountries WHERE strDisplayName = @SQstrDisplayName", cn, trnTransaction)
                sqlCMD23.Parameters.AddWithValue("@SQstrDisplayName", frmCust.cboCountry.Text)
                Using dr8 As SqlClient.SqlDataReader = sqlCMD23.ExecuteReader
                    If dr8.HasRows Then
                        dr8.Read()
                        strCountryCode = dr8.Item(0)
                    End If
                    dr8.Close()
                End Using
            End If

            ' The insert has no column list, so the VALUES entries must follow tblCustomers'
            ' column order exactly. The literal 0s, GetDate(), NEWID() and N'' fill fixed columns,
            ' and a column added to the table needs a matching entry here.
            Dim sqlCmd As SqlClient.SqlCommand = New SqlClient.SqlCommand("INSERT INTO tblCustomers VALUES (@SQstrCustName,@SQstrStreet1,@SQstrStreet2,@SQstrCity,@SQstrProvince,@SQstrPostal,@SQstrPhone,@SQstrCellPhone,@SQstrFax,@SQstrEmail,@SQstrVAT,@SQstrCK,0,0,0,@SQintDelMethod,@SQbitCreditCtrl,@SQdecCreditLimit,@SQbitCreditHold,@SQbitInactive,GetDate(),@SQstrContact,@SQstrField1,@SQstrField2,@SQstrField3,@SQstrField4,@SQstrField5,@SQstrField6,@SQstrTaxCode,@SQSince,@SQNotes,@SQPriceList,NEWID(),@SQdecIntRate,@SQstrCustDesc,@SQstrCountry,@SQstrTerm,@SQintDept,@SQstrCurrency,0,0,0,@SQstrField7,@SQstrField8,@SQstrField9,@SQstrField10,@SQstrField11,@SQstrField12,@SQstrEmailInv,@SQstrEmailStat,@SQstrCustCategory,@SQstrCountryCode,@SQstrTenderType,@SQdecTradeDiscPerc,@SQdecCreditLimitOverride,@SQdteCreditLimitExpiryDate,@SQintPartialBackorders,@SQbitWithholdTax,@SQstrWithholdTaxCode,@SQstrINVFormDocName,@SQstrORDFormDocName,@SQbitMatrixType,@SQstrMatrixType,N'',@SQstrValueBased,@SQbitInvWorkflowNew,@SQbitInvWorkflowDA,@SQbitInvWorkflowSO,@SQstrWebsite,@SQstrRSTTerminalSync,@SQstrContact2,@SQstrSuburb,@SQstrEmailOso,@SQintNAPrintMethod,@SQstrDelMethodCode,@SQstrField13,@SQstrField14,@SQstrField15,@SQstrField16,@SQstrFacebook,@SQstrLinkedIn,@SQstrField17,@SQstrField18,0,@SQstreComPassword,GetDate(),@SQgeoCord,@SQintGLNumberAR,@SQintGLNumberDeposit,@SQimgPicture,@SQDocPassword,@SQIsSynctowebstore,@SQWebstoreEmail, @SQstrKenyaCustPin)", cn, trnTransaction)
            With frmCust

                ' The customer number is the table key used by every related row written below;
                ' all of them repeat this plain-or-masked choice.
                If .txtCustNumber.Text <> "" Then
                    sqlCmd.Parameters.AddWithValue("@SQstrCustName", CType(.txtCustNumber.Text, String))
                Else
                    sqlCmd.Parameters.AddWithValue("@SQstrCustName", CType(.mtbCustNumber.Text, String))
                End If

                sqlCmd.Parameters.AddWithValue("@SQstrStreet1", CType(.txtStreet1.Text, String))
                sqlCmd.Parameters.AddWithValue("@SQstrStreet2", CType(.txtStreet2.Text, String))
                sqlCmd.Parameters.AddWithValue("@SQstrCity", CType(.txtCity.Text, String))
                sqlCmd.Parameters.AddWithValue("@SQstrProvince", CType(.cboProvince.Text, String))
                sqlCmd.Parameters.AddWithValue("@SQstrPostal", CType(.TextBox6.Text, String))
                sqlCmd.Parameters.AddWithValue("@SQstrPhone", CType(.txtPhone.Text, String))
                sqlCmd.Parameters.AddWithValue("@SQstrCellPhone", CType(.txtCell.Text, String))
                sqlCmd.Parameters.AddWithValue("@SQstrFax", CType(.txtFax.Text, String))
                sqlCmd.Parameters.AddWithValue("@SQstrEmail", CType(.txtEmail.Text, String))
                sqlCmd.Parameters.AddWithValue("@SQstrVAT", CType(.TextBox10.Text, String))
                sqlCmd.Parameters.AddWithValue("SQstrCK", CType(.TextBox11.Text, String))
                ' The delivery method is stored as the selected index, not as text, so reordering
                ' that combo's items would change the meaning of stored values.
                sqlCmd.Parameters.AddWithValue("@SQintDelMethod", CType(.cboDelMethod.SelectedIndex, Integer))
                sqlCmd.Parameters.AddWithValue("@SQbitCreditCtrl", CType(.chkUseCredControl.Checked, Boolean))
                sqlCmd.Parameters.AddWithValue("@SQdecCreditLimit", CType(.nudCreditLimit.Value, Decimal))
                sqlCmd.Parameters.AddWithValue("@SQbitCreditHold", CType(.chkCreditHold.Checked, Boolean))
                sqlCmd.Parameters.AddWithValue("@SQbitInactive", CType(.chkInactive.Checked, Boolean))
                sqlCmd.Parameters.AddWithValue("@SQstrContact", CType(.txtContact.Text, String))
                sqlCmd.Parameters.AddWithValue("@SQstrField1", CType(.txtField1.Text, String))
                sqlCmd.Parameters.AddWithValue("@SQstrField2", CType(.txtField2.Text, String))
                sqlCmd.Parameters.AddWithValue("@SQstrField3", CType(.txtField3.Text, String))
                sqlCmd.Parameters.AddWithValue("@SQstrField4", CType(.txtField4.Text, String))
                sqlCmd.Parameters.AddWithValue("@SQstrField5", CType(.txtField5.Text, String))
                sqlCmd.Parameters.AddWithValue("@SQstrField6", CType(.txtField6.Text, String))
                ' No tax code selected is stored as NULL. Otherwise the hidden combo gives the
                ' bare code at the same index, so "VAT - Standard" at index 2 stores "VAT".
                If .cboTaxCode.SelectedIndex < 0 Then
                    sqlCmd.Parameters.AddWithValue("@SQstrTaxCode", DBNull.Value)
                Else
                    Dim strTaxCode As String = CStr(.cboTaxCodeHidden.Items(.cboTaxCode.SelectedIndex))
                    sqlCmd.Parameters.AddWithValue("@SQstrTaxCode", strTaxCode)
                End If
                sqlCmd.Parameters.AddWithValue("@SQSince", CType(.dtpSince.Value, Date))
                sqlCmd.Parameters.AddWithValue("@SQNotes", CType(.txtNotes.Text, String))
                sqlCmd.Parameters.AddWithValue("@SQPriceList", CType(.cboPricelist.Text, String))
                sqlCmd.Parameters.AddWithValue("@SQdecIntRate", CType(.nudAPR.Value, Decimal))
                sqlCmd.Parameters.AddWithValue("@SQstrCustDesc", CType(.txtCustomerName.Text, String))
                sqlCmd.Parameters.AddWithValue("@SQstrCountry", CType(.cboCountry.Text, String))
                sqlCmd.Parameters.AddWithValue("@SQstrTerm", CType(.cboTerms.Text, String))

                ' Index 0 ("- None -") or departments switched off stores NULL; any other index
                ' stores the parsed department number.
                If frmCust.cboDepartment.SelectedIndex = 0 Or mSystemVariables.PL_DepartmentsEnabled = False Then
                    sqlCmd.Parameters.AddWithValue("@SQintDept", DBNull.Value)
                Else
                    ' Same read as the default lookup, so "1001 Sales" stores 1001.
                    ' Index 0, or departments switched off, stores NULL.
                    sqlCmd.Parameters.AddWithValue("@SQintDept", CType(Split(frmCust.cboDepartment.Text, " ")(0), Integer))
                End If

                '*** MULTICURRENCY TOUCHPOINTS START ***
                'set the currency code to the trans and customer record...  
                'if customer currency is not home here we must be certain a customer deposit tender type is set....
                If mSystemVariables.PL_MulticurrencyEnabled = False Then
                    ' With multicurrency off, the home currency is stored even though the currency
                    ' group was hidden and its combos still hold a selection.
                    sqlCmd.Parameters.AddWithValue("@SQstrCurrency", CType(mSystemVariables.PL_HomeCurrencyCode, String))
                Else
                    sqlCmd.Parameters.AddWithValue("@SQstrCurrency", CType(.cboCurrencyCodes.Text, String))
                End If
                '*** MULTICURRENCY TOUCHPOINTS END ***

                sqlCmd.Parameters.AddWithValue("@SQstrField7", CType(.txtField7.Text, String))
                sqlCmd.Parameters.AddWithValue("@SQstrField8", CType(.txtField8.Text, String))
                sqlCmd.Parameters.AddWithValue("@SQstrField9", CType(.txtField9.Text, String))
                sqlCmd.Parameters.AddWithValue("@SQstrField10", CType(.txtField10.Text, String))
                sqlCmd.Parameters.AddWithValue("@SQstrField11", CType(.txtField11.Text, String))
                sqlCmd.Parameters.AddWithValue("@SQstrField12", CType(.txtField12.Text, String))
                sqlCmd.Parameters.AddWithValue("@SQstrEmailInv", CType(.txtEmailInvoice.Text, String))
                sqlCmd.Parameters.AddWithValue("@SQstrEmailStat", CType(.txtEmailStatements.Text, String))
                sqlCmd.Parameters.AddWithValue("@SQstrCustCategory", CType(.cboCategory.Text, String))

                'then country code...
                If strCountryCode <> "" Then
                    ' The code found earlier from the country name is stored; an empty code
                    ' becomes NULL.
                    sqlCmd.Parameters.AddWithValue("@SQstrCountryCode", (strCountryCode))
                Else
                    sqlCmd.Parameters.AddWithValue("@SQstrCountryCode", (DBNull.Value))
                End If

                'tender types
                sqlCmd.Parameters.AddWithValue("@SQstrTenderType", CType(.cboTenderTypes.Text, String))

                'credit limits and trade discounts
                sqlCmd.Parameters.AddWithValue("@SQdecCreditLimitOverride", CType(.nudCreditLimitOverride.Value, Decimal))
                ' The expiry is passed as text formatted as the chosen day at 23:58:58, so an
                ' override stays valid until nearly the end of that day; SQL Server converts the
                ' string to the column's date type.
                sqlCmd.Parameters.AddWithValue("@SQdteCreditLimitExpiryDate", CType(.dtpLimitOverrideExpiryDate.Value.ToString("yyyy-MM-dd 23:58:58"), String))

                'backorders
                If .optBackordersAllow.Checked = True Then
                    sqlCmd.Parameters.AddWithValue("@SQintPartialBackorders", mEnums.PL_ARPartialBackorders.ARPB_ALLOW)
                ElseIf .optBackordersWarning.Checked = True Then
                    sqlCmd.Parameters.AddWithValue("@SQintPartialBackorders", mEnums.PL_ARPartialBackorders.ARPB_WARN)
                ElseIf .optBackordersCancel.Checked = True Then
                    sqlCmd.Parameters.AddWithValue("@SQintPartialBackorders", mEnums.PL_ARPartialBackorders.ARPB_CANCEL)
                End If

                'withhold tax code
                sqlCmd.Parameters.AddWithValue("@SQbitWithholdTax", CType(.chkWithHoldTax.Checked, Boolean))
                ' Same pattern as the main tax code: no withholding code selected stores NULL, and
                ' otherwise the hidden combo supplies the bare code.
                If .cboWTTaxCode.SelectedIndex < 0 Then
                    sqlCmd.Parameters.AddWithValue("@SQstrWithholdTaxCode", DBNull.Value)
                Else
                    Dim strTaxCode As String = CStr(.cboWTTaxCodeHidden.Items(.cboWTTaxCode.SelectedIndex))
                    sqlCmd.Parameters.AddWithValue("@SQstrWithholdTaxCode", strTaxCode)
                End If

                'docs...
                If frmCust.cboInvDocForm.SelectedIndex = 0 Then
                    sqlCmd.Parameters.AddWithValue("@SQstrINVFormDocName", DBNull.Value)
                Else
                    sqlCmd.Parameters.AddWithValue("@SQstrINVFormDocName", frmCust.cboInvDocForm.Text)
                End If
                If frmCust.cboOrdDocForm.SelectedIndex = 0 Then
                    sqlCmd.Parameters.AddWithValue("@SQstrORDFormDocName", DBNull.Value)
                Else
                    sqlCmd.Parameters.AddWithValue("@SQstrORDFormDocName", frmCust.cboOrdDocForm.Text)
                End If

                'Trade Disc % or Matrix Type
                sqlCmd.Parameters.AddWithValue("@SQbitMatrixType", CType(.optMatrixType.Checked, Boolean))
                If .optMatrixType.Checked = True Then
                    'trade disc % set to 0
                    sqlCmd.Parameters.AddWithValue("@SQdecTradeDiscPerc", CDec(0))
                    'matrix type set to matrix type from listbox
                    sqlCmd.Parameters.AddWithValue("@SQstrMatrixType", CType(.cboMatrixType.Text, String))
                Else
                    'trade disc % from the entered value
                    sqlCmd.Parameters.AddWithValue("@SQdecTradeDiscPerc", CType(.nudTradeDiscPerc.Value, Decimal))
                    'matrix type set to default
                    sqlCmd.Parameters.AddWithValue("@SQstrMatrixType", "DEFAULT")
                End If

                'Value Based set to none for default..
                If frmCust.cboContractPricing.SelectedIndex = 0 Then
                    sqlCmd.Parameters.AddWithValue("@SQstrValueBased", DBNull.Value)
                Else
                    sqlCmd.Parameters.AddWithValue("@SQstrValueBased", frmCust.cboContractPricing.Text)
                End If

                'workflow...
                sqlCmd.Parameters.AddWithValue("@SQbitInvWorkflowNew", CType(.chkInvWorkflowNew.Checked, Boolean))
                sqlCmd.Parameters.AddWithValue("@SQbitInvWorkflowDA", CType(.chkInvWorkflowDA.Checked, Boolean))
                sqlCmd.Parameters.AddWithValue("@SQbitInvWorkflowSO", CType(.chkInvWorkflowSO.Checked, Boolean))

                'then the website and contact details
                sqlCmd.Parameters.AddWithValue("@SQstrWebsite", CType(.txtWebsite.Text, String))
                sqlCmd.Parameters.AddWithValue("@SQstrRSTTerminalSync", CType(.txtRSTSync.Text, String))
                sqlCmd.Parameters.AddWithValue("@SQstrContact2", CType(.txtContact2.Text, String))
                sqlCmd.Parameters.AddWithValue("@SQstrSuburb", CType(.txtSuburb.Text, String))

                sqlCmd.Parameters.AddWithValue("@SQstrEmailOso", CType(.txtEmailOso.Text, String))
                ' The print method is stored as the selected index, so its item order defines the
                ' stored value.
                sqlCmd.Parameters.AddWithValue("@SQintNAPrintMethod", CType(.cboNAPrintMethod.SelectedIndex, Integer))

                'forwarding agent
                If .cboDeliveryMethod.SelectedIndex > 0 Then
                    sqlCmd.Parameters.AddWithValue("@SQstrDelMethodCode", CType(.cboDeliveryMethod.Text, String))
                Else
                    sqlCmd.Parameters.AddWithValue("@SQstrDelMethodCode", DBNull.Value)
                End If

                'and the rest of the checkboxes
                sqlCmd.Parameters.AddWithValue("@SQstrField13", CType(.chkField13.Checked, Boolean))
                sqlCmd.Parameters.AddWithValue("@SQstrField14", CType(.chkField14.Checked, Boolean))
                sqlCmd.Parameters.AddWithValue("@SQstrField15", CType(.chkField15.Checked, Boolean))
                sqlCmd.Parameters.AddWithValue("@SQstrField16", CType(.chkField16.Checked, Boolean))
                sqlCmd.Parameters.AddWithValue("@SQstrFacebook", CType(.txtFacebook.Text, String))
                sqlCmd.Parameters.AddWithValue("@SQstrLinkedIn", CType(.txtLinkedIn.Text, String))
                sqlCmd.Parameters.AddWithValue("@SQstrField17", CType(.chkField17.Checked, Boolean))
                sqlCmd.Parameters.AddWithValue("@SQstrField18", CType(.chkField18.Checked, Boolean))

                'web password
                If Len(frmCust.txtCustomerPassword.Text) = 0 Then
                    sqlCmd.Parameters.AddWithValue("@SQstreComPassword", DBNull.Value)
                Else
                    sqlCmd.Parameters.AddWithValue("@SQstreComPassword", Global.Palladium.Common.Helpers.EncryptionHelper.EncryptString(frmCust.txtCustomerPassword.Text, Global.Palladium.Common.Shared.SystemVariables.PL_EncryptKeyOwnership))
                End If

                ' A point is stored only when both latitude and longitude are non-zero; a zero in
                ' either, such as a point on the equator, stores NULL. The geometry built by
                ' CreateGeomatry is turned into WKT and parsed into SqlGeography. The UDT type
                ' name "geography" is what lets SqlClient send that CLR value.
                If Not (CustLatLong.Latitude = 0) AndAlso Not (CustLatLong.Longitude = 0) Then
                    'Save LatLong as Geography
                    Dim myGeographyParam As New SqlClient.SqlParameter
                    myGeographyParam.ParameterName = "@SQgeoCord"
                    myGeographyParam.Value = Microsoft.SqlServer.Types.SqlGeography.Parse(CreateGeomatry(CustLatLong.Latitude, CustLatLong.Longitude).AsText)
                    myGeographyParam.SqlDbType = SqlDbType.Udt
                    myGeographyParam.UdtTypeName = "geography"
                    sqlCmd.Parameters.Add(myGeographyParam)
                Else
                    sqlCmd.Parameters.AddWithValue("@SQgeoCord", System.DBNull.Value)
                End If

                ' With control accounts off, the linked accounts read earlier are stored. With
                ' them on, IIf evaluates all of its arguments and then picks one: the typed
                ' account if a transfer was accepted or no balance existed, else the link account
                ' when the old account was the link, else the old account.
                If blnAllowCustARControlAcc = False Then
                    sqlCmd.Parameters.AddWithValue("@SQintGLNumberAR", strOARBalAccNo)
                    sqlCmd.Parameters.AddWithValue("@SQintGLNumberDeposit", strOADBalAccNo)
                Else
                    sqlCmd.Parameters.AddWithValue("@SQintGLNumberAR", IIf(blnBalPosted = True, .txtAcctARc.Text, IIf(blnARAccIsLinkAcc = True, strOARBalAccNo, intOldARAcc)))
                    sqlCmd.Parameters.AddWithValue("@SQintGLNumberDeposit", IIf(blnBalPostedDeposit = True, .txtAcctDepositc.Text, IIf(blnDepositAccIsLinkAcc = True, strOADBalAccNo, intOldDeposit)))
                End If

                'save default customer image
                If .chkCustomImage.Checked = True Then
                    Dim ms As New MemoryStream
                    .CustomerImage.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
                    sqlCmd.Parameters.Add("@SQimgPicture", SqlDbType.Image).Value = ms.ToArray
                Else
                    sqlCmd.Parameters.Add("@SQimgPicture", SqlDbType.Image).Value = DBNull.Value
                End If

                'document password
                If String.IsNullOrWhiteSpace(frmCust.txtDocPassword.Text) Then
                    sqlCmd.Parameters.AddWithValue("@SQDocPassword", DBNull.Value)
                Else
                    sqlCmd.Parameters.AddWithValue("@SQDocPassword", Global.Palladium.Common.Helpers.EncryptionHelper.EncryptString(frmCust.txtDocPassword.Text, Global.Palladium.Common.Shared.SystemVariables.PL_EncryptKeyOwnership))
                End If

                ' The webstore email is kept only when syncing is checked, which matches the
                ' duplicate check done before the transaction.
                sqlCmd.Parameters.AddWithValue("@SQIsSynctowebstore", frmCust.chkSynctowebstore.Checked)
                If frmCust.chkSynctowebstore.Checked = False Then
                    sqlCmd.Parameters.AddWithValue("@SQWebstoreEmail", DBNull.Value)
                Else
                    sqlCmd.Parameters.AddWithValue("@SQWebstoreEmail", frmCust.txtWebstoreEmail.Text)
                End If

                ' The customer PIN is stored as typed, including empty; the tax registration below
                ' sends the same value.
                sqlCmd.Parameters.AddWithValue("@SQstrKenyaCustPin", frmCust.txtCustPin.Text)
            End With
            ' A duplicate customer number or a parameter that does not fit its column throws here.
            ' The Catch then rolls back and reshows the dialog.
            sqlCmd.ExecuteNonQuery()

            'set the parent customer for any children....
            Dim strSQlCustNums As String
            ' The children list is joined into one comma-separated value, so ["C1","C2"] becomes
            ' "C1,C2". The server function fnSplitStringAsTable splits it back into names, so a
            ' child name containing a comma would be split in two.
            strSQlCustNums = String.Join(",", frmCust.strChildren.ToArray())

            Dim sqlCMD15 As SqlClient.SqlCommand = New SqlClient.SqlCommand("UPDATE tblCustomers SET strParentCust = @SQstrParentCust WHERE strCustName IN (SELECT * FROM fnSplitStringAsTable(@SQstrCustName,','))", cn, trnTransaction)
            If frmCust.txtCustNumber.Text <> "" Then
                sqlCMD15.Parameters.AddWithValue("@SQstrParentCust", CType(frmCust.txtCustNumber.Text, String))
            Else
                sqlCMD15.Parameters.AddWithValue("@SQstrParentCust", CType(frmCust.mtbCustNumber.Text, String))
            End If

            sqlCMD15.Parameters.AddWithValue("@SQstrCustName", CType(strSQlCustNums, String))
            sqlCMD15.ExecuteNonQuery()
            'then for each item in the exempt accounts listbox we must create addtional records in 
            'the tblCustEx table tying the tax codes to the customers for the taxes they are exempt for
            Dim sqlCmd13 As SqlClient.SqlCommand = New SqlClient.SqlCommand("INSERT INTO tblCustomerEx VALUES (@SQstrCustName,@SQstrTaxName)", cn, trnTransaction)

            Dim i As Integer
            Dim intCount As Integer = frmCust.lstExempt.Items.Count - 1
            For i = 0 To intCount
                sqlCmd13.Parameters.Clear()
                If frmCust.txtCustNumber.Text <> "" Then
                    sqlCmd13.Parameters.AddWithValue("@SQstrCustName", CType(frmCust.txtCustNumber.Text, String))
                Else
                    sqlCmd13.Parameters.AddWithValue("@SQstrCustName", CType(frmCust.mtbCustNumber.Text, String))
                End If

                sqlCmd13.Parameters.AddWithValue("@SQstrTaxName", CType(frmCust.lstExempt.Items(i), String))
                sqlCmd13.ExecuteNonQuery()
            Next 'i
            'withholding tax codes...
            Dim sqlCmd14 As SqlClient.SqlCommand = New SqlClient.SqlCommand("INSERT INTO tblCustomerExWT VALUES (@SQstrCustName,@SQstrTaxName)", cn, trnTransaction)

            Dim i15 As Integer
            Dim intCount15 As Integer = frmCust.lstWTExempt.Items.Count - 1
            For i15 = 0 To intCount15
                sqlCmd14.Parameters.Clear()
                If frmCust.txtCustNumber.Text <> "" Then
                    sqlCmd14.Parameters.AddWithValue("@SQstrCustName", CType(frmCust.txtCustNumber.Text, String))
                Else
                    sqlCmd14.Parameters.AddWithValue("@SQstrCustName", CType(frmCust.mtbCustNumber.Text, String))
                End If

                sqlCmd14.Parameters.AddWithValue("@SQstrTaxName", CType(frmCust.lstWTExempt.Items(i15), String))
                sqlCmd14.ExecuteNonQuery()
            Next 'i

            'then, write the locations
            For Each oItem1 As ListViewItem In frmCust.lvwLocations.Items
                'support for different locations for the customer
                'Get the Countrycode from table from lvw subitem
                Dim strCountryCodeLoc = ""
                ' Each location's country code is looked up from its own country name inside the
                ' transaction, exactly as for the main address; an unknown name leaves it empty
                ' and it becomes NULL.
                If oItem1.SubItems(7).Text.Length > 0 Then
                    Dim sqlCMD27 As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT strCountryCode FROM tblCountries WHERE strDisplayName = @SQstrDisplayName", cn, trnTransaction)
                    sqlCMD27.Parameters.AddWithValue("@SQstrDisplayName", oItem1.SubItems(7).Text)
                    Using dr18 As SqlClient.SqlDataReader = sqlCMD27.ExecuteReader
                        If dr18.HasRows Then
                            dr18.Read()
                            strCountryCodeLoc = dr18.Item(0)
                        End If
                        dr18.Close()
                    End Using
                End If

                'Convert decimal to double for customer location
                Dim CustLocLatLong As New LatitudeLongitudeEntity
                ' Blank coordinate text becomes 0; other text is parsed with the current culture
                ' like the customer's own coordinates.
                If String.IsNullOrWhiteSpace(oItem1.SubItems(8).Text) Or String.IsNullOrEmpty(oItem1.SubItems(8).Text) Then
                    CustLocLatLong.Latitude = 0
                Else
                    CustLocLatLong.Latitude = Convert.ToDouble(CType(oItem1.SubItems(8).Text, Decimal))
                End If
                If String.IsNullOrWhiteSpace(oItem1.SubItems(9).Text) Or String.IsNullOrEmpty(oItem1.SubItems(9).Text) Then
                    CustLocLatLong.Longitude = 0
                Else
                    CustLocLatLong.Longitude = Convert.ToDouble(CType(oItem1.SubItems(9).Text, Decimal))
                End If

                ' A new command is built for each location, so parameters never accumulate. The
                ' VALUES order must match tblCustomerLoc's columns, while the named parameters can
                ' be added in any order.
                Dim sqlLocCmd As SqlClient.SqlCommand = New SqlClient.SqlCommand("INSERT INTO tblCustomerLoc VALUES (@SQstrCustName,@SQstrLocName,@SQstrStreet1,@SQstrStreet2,@SQstrCity,@SQstrProvince,@SQstrPostal,@SQstrCountry,@SQstrDelRouteCode,@SQstrCountryCode,@SQstrSalesName,@SQstrDelMethodCode,@SQdecDistance,@SQstrNumber, @SQgeoCord)", cn, trnTransaction)

                If frmCust.txtCustNumber.Text <> "" Then
                    sqlLocCmd.Parameters.AddWithValue("@SQstrCustName", CType(frmCust.txtCustNumber.Text, String))
                Else
                    sqlLocCmd.Parameters.AddWithValue("@SQstrCustName", CType(frmCust.mtbCustNumber.Text, String))
                End If

                sqlLocCmd.Parameters.AddWithValue("@SQstrLocName", CType(oItem1.Text, String))

                If oItem1.SubItems(1).Text = "" Then
                    sqlLocCmd.Parameters.AddWithValue("@SQstrNumber", DBNull.Value)
                Else
                    sqlLocCmd.Parameters.AddWithValue("@SQstrNumber", CType(oItem1.SubItems(1).Text, String))
                End If

                sqlLocCmd.Parameters.AddWithValue("@SQstrStreet1", CType(oItem1.SubItems(2).Text, String))
                sqlLocCmd.Parameters.AddWithValue("@SQstrStreet2", CType(oItem1.SubItems(3).Text, String))
                sqlLocCmd.Parameters.AddWithValue("@SQstrCity", CType(oItem1.SubItems(4).Text, String))
                sqlLocCmd.Parameters.AddWithValue("@SQstrProvince", CType(oItem1.SubItems(5).Text, String))
                sqlLocCmd.Parameters.AddWithValue("@SQstrPostal", CType(oItem1.SubItems(6).Text, String))
                sqlLocCmd.Parameters.AddWithValue("@SQstrCountry", CType(oItem1.SubItems(7).Text, String))

                If oItem1.SubItems(10).Text = "" Then
                    sqlLocCmd.Parameters.AddWithValue("@SQstrDelRouteCode", DBNull.Value)
                Else
                    sqlLocCmd.Parameters.AddWithValue("@SQstrDelRouteCode", CType(oItem1.SubItems(10).Text, String))
                End If

                If oItem1.SubItems(11).Text = "" Then
                    sqlLocCmd.Parameters.AddWithValue("@SQstrDelMethodCode", DBNull.Value)
                Else
                    sqlLocCmd.Parameters.AddWithValue("@SQstrDelMethodCode", CType(oItem1.SubItems(11).Text, String))
                End If

                ' An empty distance is sent as the string "0"; other distances are also sent as
                ' text and converted by the server.
                If oItem1.SubItems(12).Text = "" Then
                    sqlLocCmd.Parameters.AddWithValue("@SQdecDistance", "0")
                Else
                    sqlLocCmd.Parameters.AddWithValue("@SQdecDistance", CType(oItem1.SubItems(12).Text, String))
                End If
                If oItem1.SubItems(13).Text = "" Then
                    sqlLocCmd.Parameters.AddWithValue("@SQstrSalesName", DBNull.Value)
                Else
                    sqlLocCmd.Parameters.AddWithValue("@SQstrSalesName", CType(oItem1.SubItems(13).Text, String))
                End If

                '@SQstrCountryCode
                If strCountryCodeLoc = "" Then
                    sqlLocCmd.Parameters.AddWithValue("@SQstrCountryCode", DBNull.Value)
                Else
                    sqlLocCmd.Parameters.AddWithValue("@SQstrCountryCode", CType(strCountryCodeLoc, String))
                End If

                ' As for the customer, both coordinates must be non-zero to store a geography
                ' point; otherwise the location's point is NULL.
                If Not (CustLocLatLong.Latitude = 0) AndAlso Not (CustLocLatLong.Longitude = 0) Then
                    'Save LatLong as Geography
                    Dim myGeographyParam As New SqlClient.SqlParameter
                    myGeographyParam.ParameterName = "@SQgeoCord"
                    myGeographyParam.Value = Microsoft.SqlServer.Types.SqlGeography.Parse(CreateGeomatry(CustLocLatLong.Latitude, CustLocLatLong.Longitude).AsText)
                    myGeographyParam.SqlDbType = SqlDbType.Udt
                    myGeographyParam.UdtTypeName = "geography"
                    sqlLocCmd.Parameters.Add(myGeographyParam)
                Else
                    sqlLocCmd.Parameters.AddWithValue("@SQgeoCord", System.DBNull.Value)
                End If
                sqlLocCmd.ExecuteNonQuery()
            Next

            '     ------------------------
            'WRITE tblCustomerT (Targets)
            '     ------------------------
            If frmCust.chkTargets.Checked = True Then
                Dim sqlCmd16 As SqlClient.SqlCommand = New SqlClient.SqlCommand("INSERT INTO tblCustomersT VALUES (@SQstrCustName,@SQPer1,@SQPer2,@SQPer3,@SQPer4,@SQPer5,@SQPer6,@SQPer7,@SQPer8,@SQPer9,@SQPer10,@SQPer11,@SQPer12)", cn, trnTransaction)
                With frmCust
                    If frmCust.txtCustNumber.Text <> "" Then
                        sqlCmd16.Parameters.AddWithValue("@SQstrCustName", CType(.txtCustNumber.Text, String))
                    Else
                        sqlCmd16.Parameters.AddWithValue("@SQstrCustName", CType(.mtbCustNumber.Text, String))
                    End If

                    sqlCmd16.Parameters.AddWithValue("@SQPer1", CType(.nudBudget1.Value, Decimal))
                    sqlCmd16.Parameters.AddWithValue("@SQPer2", CType(.nudBudget2.Value, Decimal))
                    sqlCmd16.Parameters.AddWithValue("@SQPer3", CType(.nudBudget3.Value, Decimal))
                    sqlCmd16.Parameters.AddWithValue("@SQPer4", CType(.nudBudget4.Value, Decimal))
                    sqlCmd16.Parameters.AddWithValue("@SQPer5", CType(.nudBudget5.Value, Decimal))
                    sqlCmd16.Parameters.AddWithValue("@SQPer6", CType(.nudBudget6.Value, Decimal))
                    sqlCmd16.Parameters.AddWithValue("@SQPer7", CType(.nudBudget7.Value, Decimal))
                    sqlCmd16.Parameters.AddWithValue("@SQPer8", CType(.nudBudget8.Value, Decimal))
                    sqlCmd16.Parameters.AddWithValue("@SQPer9", CType(.nudBudget9.Value, Decimal))
                    sqlCmd16.Parameters.AddWithValue("@SQPer10", CType(.nudBudget10.Value, Decimal))
                    sqlCmd16.Parameters.AddWithValue("@SQPer11", CType(.nudBudget11.Value, Decimal))
                    sqlCmd16.Parameters.AddWithValue("@SQPer12", CType(.nudBudget12.Value, Decimal))
                End With
                sqlCmd16.ExecuteNonQuery()
            End If

            ' Before the dialog was shown, guidTempNumber was set to a new GUID. Contact rows
            ' stored under that GUID are now renamed to the real customer number inside the same
            ' transaction, so a rollback leaves them under the GUID.
            Dim sqlCMD17 As SqlClient.SqlCommand = New SqlClient.SqlCommand("UPDATE tblCustomerContacts SET strCustName = @SQNewCust WHERE strCustName = @SQOldCust", cn, trnTransaction)

            If frmCust.txtCustNumber.Text <> "" Then
                sqlCMD17.Parameters.AddWithValue("@SQNewCust", CType(frmCust.txtCustNumber.Text, String))
            Else
                sqlCMD17.Parameters.AddWithValue("@SQNewCust", CType(frmCust.mtbCustNumber.Text, String))
            End If
            sqlCMD17.Parameters.AddWithValue("@SQOldCust", frmCust.guidTempNumber)
            sqlCMD17.ExecuteNonQuery()

            'If there's any file exist in the list of Doc Files then save it
            For Each oCustFile In frmCust.oFileList
                If frmCust.txtCustNumber.Text <> "" Then
                    oCustFile.strVendName = frmCust.txtCustNumber.Text
                Else
                    oCustFile.strVendName = frmCust.mtbCustNumber.Text
                End If
            Next

            ' The file list is converted to a DataTable and bulk-copied in the same transaction.
            ' Only the mapped columns are written, and an empty list writes no rows.
            Dim dt As DataTable = ConvertToDataTable(Of clFile)(frmCust.oFileList)

            Dim bulkCopyOptions As SqlClient.SqlBulkCopyOptions = SqlClient.SqlBulkCopyOptions.Default & SqlClient.SqlBulkCopyOptions.FireTriggers

            Using bc As New SqlClient.SqlBulkCopy(cn, bulkCopyOptions, trnTransaction)
                bc.DestinationTableName = "tblCustomerF"

                bc.ColumnMappings.Add(New SqlClient.SqlBulkCopyColumnMapping("strVendName", "strCustName"))
                bc.ColumnMappings.Add(New SqlClient.SqlBulkCopyColumnMapping("strFileName", "strFileName"))
                bc.ColumnMappings.Add(New SqlClient.SqlBulkCopyColumnMapping("dteModified", "dteModified"))
                bc.ColumnMappings.Add(New SqlClient.SqlBulkCopyColumnMapping("strType", "strType"))
                bc.ColumnMappings.Add(New SqlClient.SqlBulkCopyColumnMapping("intSize", "intSize"))
                bc.ColumnMappings.Add(New SqlClient.SqlBulkCopyColumnMapping("strUserName", "strUserName"))
                bc.ColumnMappings.Add(New SqlClient.SqlBulkCopyColumnMapping("bitEnc", "bitEnc"))
                bc.ColumnMappings.Add(New SqlClient.SqlBulkCopyColumnMapping("imgFile", "imgFile"))

                ' The copy may run up to 900 seconds before timing out, which allows for large
                ' file contents in imgFile.
                bc.BulkCopyTimeout = 900 'In seconds, 15 Minutes

                bc.WriteToServer(dt)
            End Using

            '     -----------------------------------
            'WRITE tblCustomerSales (sales persons)
            '     -----------------------------------
            If frmCust.cboSalesPerson.SelectedIndex > 0 Then
                Dim sqlCmd18 As SqlClient.SqlCommand = New SqlClient.SqlCommand("INSERT INTO tblCustomerSales (strCustName, strSalesName) VALUES (@SQstrCustName,@SQstrSalesName)", cn, trnTransaction)
                If frmCust.txtCustNumber.Text <> "" Then
                    sqlCmd18.Parameters.AddWithValue("@SQstrCustName", CType(frmCust.txtCustNumber.Text, String))
                Else
                    sqlCmd18.Parameters.AddWithValue("@SQstrCustName", CType(frmCust.mtbCustNumber.Text, String))
                End If

                sqlCmd18.Parameters.AddWithValue("@SQstrSalesName", CType(frmCust.cboSalesPerson.Text, String))
                sqlCmd18.ExecuteNonQuery()
            End If

            '     ------------------------------------
            'WRITE tblCustomerCenter (centers/profit)
            '     ------------------------------------
            If frmCust.txtProfitCenter.Text.Length > 0 Then
                Dim sqlCmd19 As SqlClient.SqlCommand = New SqlClient.SqlCommand("INSERT INTO tblCustomerCenter VALUES (@SQstrCustName,@SQuidCenterID)", cn, trnTransaction)
                If frmCust.txtCustNumber.Text <> "" Then
                    sqlCmd19.Parameters.AddWithValue("@SQstrCustName", CType(frmCust.txtCustNumber.Text, String))
                Else
                    sqlCmd19.Parameters.AddWithValue("@SQstrCustName", CType(frmCust.mtbCustNumber.Text, String))
                End If

                sqlCmd19.Parameters.AddWithValue("@SQuidCenterID", frmCust.txtProfitCenter.Tag)
                sqlCmd19.ExecuteNonQuery()
            End If

            'we need to get the account tenderer...
            Dim strAccountTender As String = CStr(New SqlClient.SqlCommand("SELECT strName FROM tblTenderTypes WHERE bitAccount = 1", cn, trnTransaction).ExecuteScalar)

            'SALES HISTORY
            If mSystemVariables.PL_HistoryOn = True Then

                'Add this row into tblInvoiceDoc
                For Each oitem As ListViewItem In frmCust.lvwSalesHistory.Items
                    ' Each history row gives a date in sub-item 1, a home amount in 2 and, for
                    ' foreign customers only, a foreign amount in 3. CDate and CDec parse them
                    ' with the current culture.
                    Dim dteHistory As Date = CDate(oitem.SubItems(1).Text)
                    Dim decSalesAmount As Decimal = CDec(oitem.SubItems(2).Text)
                    'default to zero for foreign amount
                    Dim decSalesAmountF As Decimal = 0

                    Dim isForeign As Boolean
                    ' The customer is treated as foreign when its currency code differs from the
                    ' home code, ignoring case; only then is the foreign amount read.
                    If StrComp(frmCust.cboCurrencyCodes.Text, mSystemVariables.PL_HomeCurrencyCode, CompareMethod.Text) = 0 Then
                        isForeign = False
                    Else
                        isForeign = True
                        decSalesAmountF = CDec(oitem.SubItems(3).Text)
                    End If

                    ' The history invoice is inserted with a positional VALUES list, so the
                    ' literals and parameters must keep the table's column order. A new command
                    ' replaces sqlCmd each time, so no parameters carry over between rows.
                    sqlCmd = New SqlClient.SqlCommand("INSERT INTO tblInvoiceDoc VALUES (@SQstrInvDocID,@SQlngInvTrackID,@SQlngJourID,@SQdteSystemDate,@SQdteJournalDate,@SQdteRequired,@SQstrUserName,@SQstrCustName,@SQstrSoldTo,@SQstrShipTo,@SQstrReference,@SQdecSubTotal,@SQdecVAT,@SQdecTotal,@SQbitFromSO,@SQstrOrdDocID,@SQbitHistoryTrans,@SQstrNotes,@SQbitPrinted,@SQbitEmailed,@SQintPaidBy,@SQintAccount,@SQstrSalesName,@SQstrAddInfo,0,@SQstrCurrency,@SQbitIsForeign,@SQdecSubTotalF,@SQdecVATF,@SQdecTotalF,@SQdecExchange,@SQstrTerm,@SQintDept,@SQstrField1,@SQstrField2,@SQstrField3,@SQstrField4,@SQstrField5,@SQstrField6,@SQstrField7,@SQstrField8,@SQstrField9,@SQstrField10,@SQstrField11,@SQstrField12,@SQstrSubFormated,@SQstrVATFormatted,@SQstrTotFormatted,@SQdteField13,@SQdteField14,0,0,0,'',NULL,NULL,NULL,0,@SQdteSystemDate,@SQstrPaidBy,0,@SQstrVAT,@SQstrDelMethodCode,0,0,0,0,@SQstrDeliveryCostFormatted,@SQbitShipmentsAuditTrail,1,NULL,NULL,0,1,0,NULL,NULL,NULL,NULL,NULL)", cn, trnTransaction)
                    sqlCmd.Parameters.AddWithValue("@SQstrInvDocID", CType(oitem.Text, String))
                    sqlCmd.Parameters.AddWithValue("@SQlngInvTrackID", DBNull.Value)
                    sqlCmd.Parameters.AddWithValue("@SQlngJourID", DBNull.Value)
                    sqlCmd.Parameters.AddWithValue("@SQdteSystemDate", CType(Date.Today, Date))
                    sqlCmd.Parameters.AddWithValue("@SQdteJournalDate", CType(dteHistory, Date))
                    sqlCmd.Parameters.AddWithValue("@SQdteRequired", CType(dteHistory, Date))
                    sqlCmd.Parameters.AddWithValue("@SQstrUserName", CType(mSystemVariables.PL_oCurrentUser.UserName, String))

                    If frmCust.txtCustNumber.Text <> "" Then
                        sqlCmd.Parameters.AddWithValue("@SQstrCustName", CType(frmCust.txtCustNumber.Text, String))
                    Else
                        sqlCmd.Parameters.AddWithValue("@SQstrCustName", CType(frmCust.mtbCustNumber.Text, String))
                    End If

                    sqlCmd.Parameters.AddWithValue("@SQstrSoldTo", CType("", String))
                    sqlCmd.Parameters.AddWithValue("@SQstrShipTo", CType("", String))
                    sqlCmd.Parameters.AddWithValue("@SQstrReference", CType("", String))
                    ' History invoices carry no tax, so subtotal and total both equal the entered
                    ' amount and VAT is 0.
                    sqlCmd.Parameters.AddWithValue("@SQdecSubTotal", CType(decSalesAmount, Decimal))
                    sqlCmd.Parameters.AddWithValue("@SQdecVAT", CType(0, Decimal))
                    sqlCmd.Parameters.AddWithValue("@SQdecTotal", CType(decSalesAmount, Decimal))
                    sqlCmd.Parameters.AddWithValue("@SQbitFromSO", CType(False, Boolean))
                    sqlCmd.Parameters.AddWithValue("@SQstrOrdDocID", DBNull.Value)
                    ' Marking the invoice as history keeps it out of the year-to-date totals,
                    ' because the balance update at the end of this block sums only invoices with
                    ' bitHistoryTrans = 0.
                    sqlCmd.Parameters.AddWithValue("@SQbitHistoryTrans", CType(True, Boolean))
                    sqlCmd.Parameters.AddWithValue("@SQstrNotes", CType("History Transaction", String))
                    sqlCmd.Parameters.AddWithValue("@SQbitPrinted", CType(True, Boolean))
                    sqlCmd.Parameters.AddWithValue("@SQbitEmailed", CType(True, Boolean))
                    sqlCmd.Parameters.AddWithValue("@SQintPaidBy", CType(0, Integer))

                    ' these are not strings - they are ints...
                    sqlCmd.Parameters.AddWithValue("@SQintAccount", DBNull.Value)
                    sqlCmd.Parameters.AddWithValue("@SQstrSalesName", DBNull.Value)

                    sqlCmd.Parameters.AddWithValue("@SQstrAddInfo", CType("", String))

                    'MULTICURRENCY TOUCHPOINTS START
                    If isForeign = False Then
                        sqlCmd.Parameters.AddWithValue("@SQstrCurrency", CType(mSystemVariables.PL_HomeCurrencyCode, String))
                        sqlCmd.Parameters.AddWithValue("@SQbitIsForeign", CType(False, Boolean))
                        sqlCmd.Parameters.AddWithValue("@SQdecSubTotalF", CType(0, Decimal))
                        sqlCmd.Parameters.AddWithValue("@SQdecVATF", CType(0, Decimal))
                        sqlCmd.Parameters.AddWithValue("@SQdecTotalF", CType(0, Decimal))
                        sqlCmd.Parameters.AddWithValue("@SQdecExchange", CType(1, Decimal))
                    Else
                        ' For foreign rows, the rate is recomputed here from the same two amounts,
                        ' exactly as the existing note describes.
                        Dim decExch As Decimal = 1
                        If decSalesAmountF <> 0 Then
                            ' The rate is home amount per foreign unit, rounded to 6 places.
                            ' 1500.00 home for 100.00 foreign gives 15.000000; a zero foreign amount
                            ' keeps the rate at 1.
                            decExch = Math.Round(decSalesAmount / decSalesAmountF, 6)
                        End If
                        sqlCmd.Parameters.AddWithValue("@SQstrCurrency", CType(frmCust.cboCurrencyCodes.Text, String))
                        sqlCmd.Parameters.AddWithValue("@SQbitIsForeign", CType(True, Boolean))
                        sqlCmd.Parameters.AddWithValue("@SQdecSubTotalF", CType(decSalesAmountF, Decimal))
                        sqlCmd.Parameters.AddWithValue("@SQdecVATF", CType(0, Decimal))
                        sqlCmd.Parameters.AddWithValue("@SQdecTotalF", CType(decSalesAmountF, Decimal))
                        sqlCmd.Parameters.AddWithValue("@SQdecExchange", CType(decExch, Decimal))
                    End If


                    sqlCmd.Parameters.AddWithValue("@SQstrTerm", CType(frmCust.cboTerms.Text, String))
                    If frmCust.cboDepartment.SelectedIndex = 0 Or mSystemVariables.PL_DepartmentsEnabled = False Then
                        sqlCmd.Parameters.AddWithValue("@SQintDept", DBNull.Value)
                    Else
                        sqlCmd.Parameters.AddWithValue("@SQintDept", CType(Split(frmCust.cboDepartment.Text, " ")(0), Integer))
                    End If

                    sqlCmd.Parameters.AddWithValue("@SQstrField1", CType("", String))
                    sqlCmd.Parameters.AddWithValue("@SQstrField2", CType("", String))
                    sqlCmd.Parameters.AddWithValue("@SQstrField3", CType("", String))
                    sqlCmd.Parameters.AddWithValue("@SQstrField4", CType("", String))
                    sqlCmd.Parameters.AddWithValue("@SQstrField5", CType("", String))
                    sqlCmd.Parameters.AddWithValue("@SQstrField6", CType("", String))
                    sqlCmd.Parameters.AddWithValue("@SQstrField7", CType("", String))
                    sqlCmd.Parameters.AddWithValue("@SQstrField8", CType("", String))
                    sqlCmd.Parameters.AddWithValue("@SQstrField9", CType("", String))
                    sqlCmd.Parameters.AddWithValue("@SQstrField10", CType("", String))
                    sqlCmd.Parameters.AddWithValue("@SQstrField11", CType("", String))
                    sqlCmd.Parameters.AddWithValue("@SQstrField12", CType("", String))

                    If isForeign = False Then
                        ' For home-currency rows the home amount is formatted with
                        ' cboCurrencyCodes.Text, which equals the home code apart from case;
                        ' foreign rows format the foreign amount in the customer's currency.
                        sqlCmd.Parameters.AddWithValue("@SQstrSubFormated", CType(mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decSalesAmount, frmCust.cboCurrencyCodes.Text), String))
                        sqlCmd.Parameters.AddWithValue("@SQstrVATFormatted", CType(mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(0D, frmCust.cboCurrencyCodes.Text), String))
                        sqlCmd.Parameters.AddWithValue("@SQstrTotFormatted", CType(mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decSalesAmount, frmCust.cboCurrencyCodes.Text), String))
                    Else
                        sqlCmd.Parameters.AddWithValue("@SQstrSubFormated", CType(mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decSalesAmountF, frmCust.cboCurrencyCodes.Text), String))
                        sqlCmd.Parameters.AddWithValue("@SQstrVATFormatted", CType(mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(0D, frmCust.cboCurrencyCodes.Text), String))
                        sqlCmd.Parameters.AddWithValue("@SQstrTotFormatted", CType(mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decSalesAmountF, frmCust.cboCurrencyCodes.Text), String))
                    End If

                    sqlCmd.Parameters.AddWithValue("@SQstrDeliveryCostFormatted", CType(mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(0, frmCust.cboCurrencyCodes.Text), String))

                    sqlCmd.Parameters.AddWithValue("@SQdteField13", CType(dteHistory, Date))
                    sqlCmd.Parameters.AddWithValue("@SQdteField14", CType(dteHistory, Date))
                    ' Every history invoice is shown as paid by the account tender found before
                    ' the loop.
                    sqlCmd.Parameters.AddWithValue("@SQstrPaidBy", CType(strAccountTender, String))
                    sqlCmd.Parameters.AddWithValue("@SQstrVAT", CType(frmCust.TextBox10.Text, String))
                    sqlCmd.Parameters.AddWithValue("@SQstrDelMethodCode", DBNull.Value)
                    sqlCmd.Parameters.AddWithValue("@SQbitShipmentsAuditTrail", CType(False, Boolean))

                    sqlCmd.ExecuteNonQuery()

                    '     -------------------
                    'write AR trans (header)
                    '     -------------------
                    'Calculate terms (due date and settle discount)
                    Dim intNetDue As Integer = 0
                    Dim intNetCalcBy As mEntEnums.PL_TermsNetCalculatedFrom
                    Dim decSettleDisc As Decimal = 0
                    Dim intSettleDays As Integer = 0
                    Dim intSettleCalcBy As mEntEnums.PL_TermsSettleCalculatedFrom
                    Dim intStatCalculated As mEntEnums.PL_TermsStatementDateIs
                    Dim intTermType As mEntEnums.PL_TermType
                    Dim intCalCalcBy As mEntEnums.PL_TermsCalNetCalculatedBy

                    'GET ALL terms information here...
                    Dim sqlCMD16 As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT intNetDue, intNetCalcBy, decSettleDisc, intSettleDays, intSettleCalcBy, intStatCalculated, intTermType, intCalCalcBy FROM tblTerms WHERE strTerm = @SQTermName", cn, trnTransaction)
                    sqlCMD16.Parameters.AddWithValue("@SQTermName", CType(frmCust.cboTerms.Text, String))
                    Using dr3 As SqlClient.SqlDataReader = sqlCMD16.ExecuteReader
                        ' A term name missing from tblTerms throws a user-facing exception, and
                        ' the whole save is rolled back.
                        If dr3.HasRows = False Then Throw New Global.Palladium.Common.Helpers.InvalidUserOperationException("Payment terms not found. Please check it and try again.")

                        dr3.Read()
                        intNetDue = dr3.Item(0)
                        intNetCalcBy = dr3.Item(1)
                        decSettleDisc = dr3.Item(2)
                        intSettleDays = dr3.Item(3)
                        intSettleCalcBy = dr3.Item(4)
                        intStatCalculated = dr3.Item(5)
                        intTermType = dr3.Item(6)
                        intCalCalcBy = dr3.Item(7)
                        dr3.Close()
                    End Using
                    'convert percentage to usable number
                    decSettleDisc = CDbl(decSettleDisc) * 0.01

                    'Get next custtrid
                    Dim lngCustTrID As Long
                    ' The next transaction id is the current maximum plus 1, read inside the
                    ' transaction. Each history row reads it after the previous row's insert, so
                    ' ids rise by one per row.
                    Dim sqlCmd6 As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT ISNULL(MAX(lngCustTrID),0) + 1 FROM tblCustTrans", cn, trnTransaction)
                    lngCustTrID = CLng(sqlCmd6.ExecuteScalar)

                    'write tblCustTrans
                    Dim sqlCmd7 As SqlClient.SqlCommand = New SqlClient.SqlCommand("INSERT INTO tblCustTrans VALUES (@lngCustTrID,@strCustID,@dteSystemDate,@dteJournalDate,@strUserName,@strInvDocID,@strInvDepNumber,@strSoNumber,@intTransType,@decInvAmount,@SQdecInvAmountF,@SQstrCurrency,@SQbitIsForeign,@SQdecExchange,@SQbitDocReRated,@SQdteReRated,@SQdecReRateCumltveValue,@SQbitSettled,@SQdecDiscAvail,@SQdecDiscAvailF,@SQdteDiscExpires,@SQdteDueDate,@SQstrJEDocID,@SQstrOrdDocID)", cn, trnTransaction)
                    sqlCmd7.Parameters.AddWithValue("@lngCustTrID", CType(lngCustTrID, Long))
                    If frmCust.txtCustNumber.Text <> "" Then
                        sqlCmd7.Parameters.AddWithValue("@strCustID", CType(frmCust.txtCustNumber.Text, String))
                    Else
                        sqlCmd7.Parameters.AddWithValue("@strCustID", CType(frmCust.mtbCustNumber.Text, String))
                    End If
                    sqlCmd7.Parameters.AddWithValue("@dteSystemDate", CType(Date.Today, Date))
                    sqlCmd7.Parameters.AddWithValue("@dteJournalDate", CType(dteHistory, Date))
                    sqlCmd7.Parameters.AddWithValue("@strUserName", CType(mSystemVariables.PL_oCurrentUser.UserName, String))
                    sqlCmd7.Parameters.AddWithValue("@strInvDocID", CType(oitem.Text, String))
                    sqlCmd7.Parameters.AddWithValue("@strInvDepNumber", CType("History", String))
                    sqlCmd7.Parameters.AddWithValue("@strSoNumber", CType("", String))
                    ' The header is typed as a client invoice, so the AR balance query (which
                    ' excludes type 2) counts it.
                    sqlCmd7.Parameters.AddWithValue("@intTransType", mEnums.PL_CustTransType.arctt_ClientInvoice)
                    sqlCmd7.Parameters.AddWithValue("@decInvAmount", CType(decSalesAmount, Decimal))

                    'NEED TO GET EXCHANGE RATE HERE
                    If isForeign = False Then
                        sqlCmd7.Parameters.AddWithValue("@SQdecInvAmountF", CType(0, Decimal))
                        sqlCmd7.Parameters.AddWithValue("@SQstrCurrency", CType(mSystemVariables.PL_HomeCurrencyCode, String))
                        sqlCmd7.Parameters.AddWithValue("@SQbitIsForeign", CType(False, Boolean))
                        sqlCmd7.Parameters.AddWithValue("@SQdecExchange", CType(1, Decimal))
                    Else
                        Dim decExch As Decimal = 1
                        If decSalesAmountF <> 0 Then
                            decExch = Math.Round(decSalesAmount / decSalesAmountF, 6)
                        End If
                        sqlCmd7.Parameters.AddWithValue("@SQdecInvAmountF", CType(decSalesAmountF, Decimal))
                        sqlCmd7.Parameters.AddWithValue("@SQstrCurrency", CType(frmCust.cboCurrencyCodes.Text, String))
                        sqlCmd7.Parameters.AddWithValue("@SQbitIsForeign", CType(True, Boolean))
                        sqlCmd7.Parameters.AddWithValue("@SQdecExchange", CType(decExch, Decimal))
                    End If

                    'match fields with new fields in acct record
                    sqlCmd7.Parameters.AddWithValue("@SQbitDocReRated", CType(False, Boolean))
                    sqlCmd7.Parameters.AddWithValue("@SQdteReRated", DBNull.Value)
                    sqlCmd7.Parameters.AddWithValue("@SQdecReRateCumltveValue", CType(0, Decimal))
                    sqlCmd7.Parameters.AddWithValue("@SQbitSettled", CType(False, Boolean))

                    Dim decDiscAvail As Decimal
                    Dim decDiscAvailF As Decimal

                    ' decSettleDisc has already been turned from a percentage into a fraction, so
                    ' 2.5 became 0.025. A sale of 1000.00 then makes 25.00 of discount available,
                    ' rounded to cents, and the foreign discount is computed the same way from the
                    ' foreign amount.
                    decDiscAvail = decSalesAmount * decSettleDisc
                    decDiscAvail = Math.Round(decDiscAvail, 2)
                    decDiscAvailF = decSalesAmountF * decSettleDisc
                    decDiscAvailF = Math.Round(decDiscAvailF, 2)
                    If isForeign = False Then
                        sqlCmd7.Parameters.AddWithValue("@SQdecDiscAvail", CType(decDiscAvail, Decimal))
                        sqlCmd7.Parameters.AddWithValue("@SQdecDiscAvailF", CType(0, Decimal))
                    Else
                        sqlCmd7.Parameters.AddWithValue("@SQdecDiscAvail", CType(decDiscAvail, Decimal))
                        sqlCmd7.Parameters.AddWithValue("@SQdecDiscAvailF", CType(decDiscAvailF, Decimal))
                    End If

                    'THIS ONLY WORKS ON CUST INVOICES, NOT ADJS, NOT PMTS....
                    If intSettleCalcBy = mEntEnums.PL_TermsSettleCalculatedFrom.axsettc_BasedOnLastDayOfMonthInvoiceDate Then
                        Dim dteSettleDate As Date = DateAdd(DateInterval.Day, intSettleDays, dteHistory)
                        sqlCmd7.Parameters.AddWithValue("@SQdteDiscExpires", CType(dteSettleDate, Date))
                    Else
                        Dim dteSettleDate As Date = mSysFunctions.GetStatementDate(dteHistory, intStatCalculated)
                        dteSettleDate = DateAdd(DateInterval.Day, intSettleDays, dteSettleDate)
                        sqlCmd7.Parameters.AddWithValue("@SQdteDiscExpires", CType(dteSettleDate, Date))
                    End If

                    'If not custom terms
                    If intTermType = mEntEnums.PL_TermType.axtt_TimeAfterInvoice Then
                        If intNetCalcBy = mEntEnums.PL_TermsNetCalculatedFrom.axntc_basedOnLastDayOfMonthInvoiceDate Then
                            Dim dteDueDate As Date = DateAdd(DateInterval.Day, intNetDue, dteHistory)
                            sqlCmd7.Parameters.AddWithValue("@SQdteDueDate", CType(dteDueDate, Date))
                        Else
                            Dim dteDueDate As Date = mSysFunctions.GetStatementDate(dteHistory, intStatCalculated)
                            dteDueDate = DateAdd(DateInterval.Day, intNetDue, dteDueDate)
                            sqlCmd7.Parameters.AddWithValue("@SQdteDueDate", CType(dteDueDate, Date))
                        End If
                    Else
                        ' Calendar terms fall due at a month end: the end of the invoice month, of
                        ' the next month, or of the month after that. DateAdd clamps short months,
                        ' and the day is then set to DaysInMonth, so a 31st moved one month
                        ' forward still ends on the last day of that month.
                        Select Case intCalCalcBy
                            Case mEntEnums.PL_TermsCalNetCalculatedBy.axcntc_basedOnLastDayOfMonthInvoiceDate
                                Dim dteDueDate As Date = New Date(dteHistory.Year, dteHistory.Month, System.DateTime.DaysInMonth(dteHistory.Year, dteHistory.Month))
                                sqlCmd7.Parameters.AddWithValue("@SQdteDueDate", CType(dteDueDate, Date))
                            Case mEntEnums.PL_TermsCalNetCalculatedBy.axcntc_BasedOnLastDayOfNextMonth
                                Dim dteDueDate1 As Date
                                dteDueDate1 = DateAdd(DateInterval.Month, 1, dteHistory)
                                Dim dteDueDate As Date = New Date(dteDueDate1.Year, dteDueDate1.Month, System.DateTime.DaysInMonth(dteDueDate1.Year, dteDueDate1.Month))
                                sqlCmd7.Parameters.AddWithValue("@SQdteDueDate", CType(dteDueDate, Date))
                            Case mEntEnums.PL_TermsCalNetCalculatedBy.axcntc_BasedOnLastDayOfAfterNextMonth
                                Dim dteDueDate1 As Date
                                dteDueDate1 = DateAdd(DateInterval.Month, 2, dteHistory)
                                Dim dteDueDate As Date = New Date(dteDueDate1.Year, dteDueDate1.Month, System.DateTime.DaysInMonth(dteDueDate1.Year, dteDueDate1.Month))
                                sqlCmd7.Parameters.AddWithValue("@SQdteDueDate", CType(dteDueDate, Date))
                            Case Else

                        End Select
                    End If

                    sqlCmd7.Parameters.AddWithValue("@SQstrJEDocID", DBNull.Value)
                    sqlCmd7.Parameters.AddWithValue("@SQstrOrdDocID", DBNull.Value)
                    sqlCmd7.ExecuteNonQuery()

                    '     ----------------------------
                    'write AR trans bit (transaction)
                    '     ----------------------------
                    Dim sqlCMDRecdDT2 As SqlClient.SqlCommand
                    ' The detail row is what balance queries sum. Amount and amount-owing both
                    ' start at the full sale, with no payment link, no interest date and not
                    ' reversed; the foreign columns mirror the foreign amount only for foreign
                    ' customers.
                    sqlCMDRecdDT2 = New SqlClient.SqlCommand("INSERT INTO tblCustTransDT (dteJournalDate,lngCustTrID,lngCustPayID,decAmount,intTransType,decAmtOwingAtTime,bitReversed,dteIntDate,decAmountF,decAmtOwingAtTimeF,bitIsForeign) VALUES (@dteJournalDate,@lngCustTrID,@lngCustPayID,@decAmount,@intTransType,@decAmtOwingAtTime,@bitReversed,NULL,@SQdecAmountF,@SQdecAmtOwingAtTimeF,@SQbitIsForeign)", cn, trnTransaction)
                    sqlCMDRecdDT2.Parameters.AddWithValue("@dteJournalDate", CType(dteHistory, Date))
                    sqlCMDRecdDT2.Parameters.AddWithValue("@lngCustTrID", CType(lngCustTrID, Long))
                    sqlCMDRecdDT2.Parameters.AddWithValue("@lngCustPayID", DBNull.Value)
                    sqlCMDRecdDT2.Parameters.AddWithValue("@decAmount", CType(decSalesAmount, Decimal))
                    sqlCMDRecdDT2.Parameters.AddWithValue("@decAmtOwingAtTime", CType(decSalesAmount, Decimal))

                    '******* Multiple Currency TouchPoint added here *******
                    If isForeign = False Then
                        sqlCMDRecdDT2.Parameters.AddWithValue("@SQdecAmountF", CType(0, Decimal))
                        sqlCMDRecdDT2.Parameters.AddWithValue("@SQdecAmtOwingAtTimeF", CType(0, Decimal))
                        sqlCMDRecdDT2.Parameters.AddWithValue("@SQbitIsForeign", CType(False, Boolean))
                    Else
                        sqlCMDRecdDT2.Parameters.AddWithValue("@SQdecAmountF", CType(decSalesAmountF, Decimal))
                        sqlCMDRecdDT2.Parameters.AddWithValue("@SQdecAmtOwingAtTimeF", CType(decSalesAmountF, Decimal))
                        sqlCMDRecdDT2.Parameters.AddWithValue("@SQbitIsForeign", CType(True, Boolean))
                    End If
                    '*******

                    sqlCMDRecdDT2.Parameters.AddWithValue("@intTransType", mEnums.PL_CustTransDTType.aictt_Invoice)
                    sqlCMDRecdDT2.Parameters.AddWithValue("@bitReversed", CType(False, Boolean))
                    sqlCMDRecdDT2.ExecuteNonQuery()
                Next

                'Update balance in tblCustomers with the sum of invoices

                Dim sqlCMDCustomers As SqlClient.SqlCommand
                ' Runs once after all history rows. decBalDue sums unreversed detail amounts of
                ' transactions that have no order id, or have both an invoice and an order id, or
                ' are order-linked payments. The YTD totals sum non-history invoices dated on or
                ' after the current year start, and the F columns repeat this in foreign currency.
                sqlCMDCustomers = New SqlClient.SqlCommand("UPDATE tblCustomers SET decBalDue = (SELECT ISNULL(SUM(tblCustTransDT.decAmount),0) FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID WHERE tblCustTrans.strCustName = @SQCustomer AND tblCustTransDT.bitReversed = 0 AND (tblCustTrans.strOrdDocID IS NULL OR (tblCustTrans.strInvDocID IS NOT NULL AND tblCustTrans.strOrdDocID IS NOT NULL) OR (tblCustTrans.strOrdDocID IS NOT NULL AND tblCustTransDT.lngCustPayID IS NOT NULL))), decYTDPurch = (SELECT ISNULL(SUM(decTotal),0) FROM tblInvoiceDoc WHERE strCustName = @SQCustomer AND bitHistoryTrans = 0 AND dteJournalDate >= @SQCurrentYrStarts), decBalDueF = (SELECT ISNULL(SUM(tblCustTransDT.decAmountF),0) FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID WHERE tblCustTrans.strCustName = @SQCustomer AND tblCustTransDT.bitReversed = 0 AND (tblCustTrans.strOrdDocID IS NULL OR (tblCustTrans.strInvDocID IS NOT NULL AND tblCustTrans.strOrdDocID IS NOT NULL) OR (tblCustTrans.strOrdDocID IS NOT NULL AND tblCustTransDT.lngCustPayID IS NOT NULL))), decYTDPurchF = (SELECT ISNULL(SUM(decTotalF),0) FROM tblInvoiceDoc WHERE strCustName = @SQCustomer AND bitHistoryTrans = 0 AND dteJournalDate >= @SQCurrentYrStarts) WHERE strCustName = @SQCustomer", cn, trnTransaction)

                If frmCust.txtCustNumber.Text <> "" Then
                    sqlCMDCustomers.Parameters.AddWithValue("@SQCustomer", CType(frmCust.txtCustNumber.Text, String))
                Else
                    sqlCMDCustomers.Parameters.AddWithValue("@SQCustomer", CType(frmCust.mtbCustNumber.Text, String))
                End If

                sqlCMDCustomers.Parameters.AddWithValue("@SQCurrentYrStarts", CType(mSysVariables.dteCurrentYearBegan, Date))
                sqlCMDCustomers.ExecuteNonQuery()
            End If

            'write any item customers here....
            Dim sqlCMDInvCust As SqlClient.SqlCommand = New SqlClient.SqlCommand("INSERT INTO tblInvCustomer VALUES (@SQstrPartNumber,@SQstrCustName,@SQstrItemCode,@SQstrItemDesc)", cn, trnTransaction)

            ' Row 0 of the grid is the header, so rows start at 1. Column 1 holds the link id: 0
            ' inserts a new tblInvCustomer row, and anything else updates the row with that lngID.
            ' Columns 2, 4 and 5 supply the part number, item code and description.
            For intCount = 1 To frmCust.flxItemCustomers.Rows.Count - 1
                'if the id is 0 we execute the insert, if it is > 0 we execute an update...
                If CType(frmCust.flxItemCustomers.Item(intCount, 1), Integer) = 0 Then
                    'execute insert here
                    sqlCMDInvCust = New SqlClient.SqlCommand("INSERT INTO tblInvCustomer VALUES (@SQstrPartNumber,@SQstrCustName,@SQstrItemCode,@SQstrItemDesc)", cn, trnTransaction)
                Else
                    'execute update here
                    'here run update, getting id to update from row point 1, 1
                    sqlCMDInvCust = New SqlClient.SqlCommand("UPDATE tblInvCustomer SET strPartNumber = @SQstrPartNumber, strCustName = @SQstrCustName, strItemCode = @SQstrItemCode, strItemDesc = @SQstrItemDesc WHERE lngID = @SQlngID", cn, trnTransaction)
                    ' The id parameter is added only on the update path, since the insert
                    ' statement has no @SQlngID.
                    sqlCMDInvCust.Parameters.AddWithValue("@SQlngID", CType(frmCust.flxItemCustomers.Item(intCount, 1), Integer))
                End If
                'then fill the parameters and execute
                sqlCMDInvCust.Parameters.AddWithValue("@SQstrPartNumber", CType(frmCust.flxItemCustomers.Item(intCount, 2), String))
                If frmCust.txtCustNumber.Text <> "" Then
                    sqlCMDInvCust.Parameters.AddWithValue("@SQstrCustName", CType(frmCust.txtCustNumber.Text, String))
                Else
                    sqlCMDInvCust.Parameters.AddWithValue("@SQstrCustName", CType(frmCust.mtbCustNumber.Text, String))
                End If

                sqlCMDInvCust.Parameters.AddWithValue("@SQstrItemCode", CType(frmCust.flxItemCustomers.Item(intCount, 4), String))
                sqlCMDInvCust.Parameters.AddWithValue("@SQstrItemDesc", CType(frmCust.flxItemCustomers.Item(intCount, 5), String))
                sqlCMDInvCust.ExecuteNonQuery()
                'set entries date
                Dim sqlCMDUpdtInvIEM As SqlClient.SqlCommand = New SqlClient.SqlCommand("UPDATE tblInv SET dteLastUpdated = GetDate() WHERE strPartNumber = @SQstrPartNumber", cn, trnTransaction)
                sqlCMDUpdtInvIEM.Parameters.AddWithValue("@SQstrPartNumber", CType(frmCust.flxItemCustomers.Item(intCount, 2), String))
                sqlCMDUpdtInvIEM.ExecuteNonQuery()
            Next

            '     --------------------------------------
            'BALANCE POSTING 
            '     --------------------------------------
            If blnAllowCustARControlAcc = True Then

                ' Journals are posted only when the account changed, a non-zero balance remained
                ' and the user accepted the transfer; a declined prompt zeroed the amount earlier,
                ' so it fails the non-zero test.
                If mSysFunctions.GetAccountNumber(frmCust.txtAcctARc.Text) <> intOldARAcc Then
                    'balance posting start
                    If decOAPBal <> 0 Then
                        If blnBalPosted = True Then
                            ' The journal is dated with the latest date found on the old AR
                            ' account, in the home currency, and is built on trnTransaction, so it
                            ' commits or rolls back with the customer.
                            Dim oGL1 As clGLEntry = New clGLEntry(trnTransaction, dteARBalDateO, mSystemVariables.PL_HomeCurrencyCode, 1, False)
                            oGL1.CallingModule = clGLEntry.JournalModule.aecjm_GeneralJournal
                            oGL1.BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Misc
                            oGL1.BankReconType = clGLEntry.BankReconTransModuleTypes.General
                            oGL1.CustVendGenInvID = "0"
                            oGL1.EntryType = clGLEntry.JournalEntryType.aecjet_General
                            oGL1.PayType = clGLEntry.JournalEntryPayType.Unclassifed

                            If frmCust.txtCustNumber.Text <> "" Then
                                oGL1.Comment = "Customer AR Account Change: " & frmCust.txtCustNumber.Text
                            Else
                                oGL1.Comment = "Customer AR Account Change: " & frmCust.mtbCustNumber.Text
                            End If

                            oGL1.Source = "Customers"

                            If frmCust.txtCustNumber.Text <> "" Then
                                ' Both entries use the absolute balance. A positive balance puts
                                ' intOldARAcc on the entry flagged True and the new account on the
                                ' one flagged False; a negative balance swaps the two accounts, so
                                ' -120 posts 120 with the new account on the True entry.
                                oGL1.AddEntry(CType(IIf(decOAPBal < 0, mSysFunctions.GetAccountNumber(frmCust.txtAcctARc.Text), intOldARAcc), String), CType(IIf(decOAPBal < 0, CDec(decOAPBal * -1), CDec(decOAPBal)), Decimal), True, "Customer AR Account Change: " & frmCust.txtCustNumber.Text, 0, 0, "", False, "", 0, False, False, "", False)
                                oGL1.AddEntry(CType(IIf(decOAPBal < 0, intOldARAcc, mSysFunctions.GetAccountNumber(frmCust.txtAcctARc.Text)), String), CType(IIf(decOAPBal < 0, CDec(decOAPBal * -1), CDec(decOAPBal)), Decimal), False, "Customer AR Account Change: " & frmCust.txtCustNumber.Text, 0, 0, "", False, "", 0, False, False, "", False)
                            Else
                                oGL1.AddEntry(CType(IIf(decOAPBal < 0, mSysFunctions.GetAccountNumber(frmCust.txtAcctARc.Text), intOldARAcc), String), CType(IIf(decOAPBal < 0, CDec(decOAPBal * -1), CDec(decOAPBal)), Decimal), True, "Customer AR Account Change: " & frmCust.mtbCustNumber.Text, 0, 0, "", False, "", 0, False, False, "", False)
                                oGL1.AddEntry(CType(IIf(decOAPBal < 0, intOldARAcc, mSysFunctions.GetAccountNumber(frmCust.txtAcctARc.Text)), String), CType(IIf(decOAPBal < 0, CDec(decOAPBal * -1), CDec(decOAPBal)), Decimal), False, "Customer AR Account Change: " & frmCust.mtbCustNumber.Text, 0, 0, "", False, "", 0, False, False, "", False)
                            End If

                            ' uCommit writes the balanced journal through the shared transaction;
                            ' an error it raises reaches the Catch and undoes the customer insert
                            ' as well.
                            oGL1.uCommit(False, False, False, 0)
                        End If
                        'balance posting end
                    End If
                End If

                'Deposit
                If mSysFunctions.GetAccountNumber(frmCust.txtAcctDepositc.Text) <> intOldDeposit Then
                    'balance posting start
                    If decOADBDeposit <> 0 Then
                        If blnBalPostedDeposit = True Then
                            ' The deposit journal is built the same way, dated from the old
                            ' deposit account's latest journal.
                            Dim oGL1 As clGLEntry = New clGLEntry(trnTransaction, dteDepositBalDateO, mSystemVariables.PL_HomeCurrencyCode, 1, False)
                            oGL1.CallingModule = clGLEntry.JournalModule.aecjm_GeneralJournal
                            oGL1.BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Misc
                            oGL1.BankReconType = clGLEntry.BankReconTransModuleTypes.General
                            oGL1.CustVendGenInvID = "0"
                            oGL1.EntryType = clGLEntry.JournalEntryType.aecjet_General
                            oGL1.PayType = clGLEntry.JournalEntryPayType.Unclassifed

                            If frmCust.txtCustNumber.Text <> "" Then
                                oGL1.Comment = "Customer Deposit Account Change: " & frmCust.txtCustNumber.Text
                            Else
                                oGL1.Comment = "Customer Deposit Account Change: " & frmCust.mtbCustNumber.Text
                            End If

                            oGL1.Source = "Customers"

                            ' A negative deposit balance posts its absolute value with the old
                            ' account on the False entry and the new account on the True entry; a
                            ' positive one reverses those flags, which matches the AR pairing
                            ' above.
                            If decOADBDeposit < 0 Then
                                If frmCust.txtCustNumber.Text <> "" Then
                                    oGL1.AddEntry((intOldDeposit), CType(decOADBDeposit * -1, Decimal), False, "Customer Deposit Account Change: " & frmCust.txtCustNumber.Text, 0, 0, "", False, "", 0, False, False, "", False)
                                    oGL1.AddEntry(mSysFunctions.GetAccountNumber(frmCust.txtAcctDepositc.Text), CType(decOADBDeposit * -1, Decimal), True, "Customer Deposit Account Change: " & frmCust.txtCustNumber.Text, 0, 0, "", False, "", 0, False, False, "", False)
                                Else
                                    oGL1.AddEntry((intOldDeposit), CType(decOADBDeposit * -1, Decimal), False, "Customer Deposit Account Change: " & frmCust.mtbCustNumber.Text, 0, 0, "", False, "", 0, False, False, "", False)
                                    oGL1.AddEntry(mSysFunctions.GetAccountNumber(frmCust.txtAcctDepositc.Text), CType(decOADBDeposit * -1, Decimal), True, "Customer Deposit Account Change: " & frmCust.mtbCustNumber.Text, 0, 0, "", False, "", 0, False, False, "", False)
                                End If
                            Else
                                If frmCust.txtCustNumber.Text <> "" Then
                                    oGL1.AddEntry((intOldDeposit), decOADBDeposit, True, "Customer Deposit Account Change: " & frmCust.txtCustNumber.Text, 0, 0, "", False, "", 0, False, False, "", False)
                                    oGL1.AddEntry(mSysFunctions.GetAccountNumber(frmCust.txtAcctDepositc.Text), CType(decOADBDeposit, Decimal), False, "Customer Deposit Account Change: " & frmCust.txtCustNumber.Text, 0, 0, "", False, "", 0, False, False, "", False)
                                Else
                                    oGL1.AddEntry((intOldDeposit), decOADBDeposit, True, "Customer Deposit Account Change: " & frmCust.mtbCustNumber.Text, 0, 0, "", False, "", 0, False, False, "", False)
                                    oGL1.AddEntry(mSysFunctions.GetAccountNumber(frmCust.txtAcctDepositc.Text), CType(decOADBDeposit, Decimal), False, "Customer Deposit Account Change: " & frmCust.mtbCustNumber.Text, 0, 0, "", False, "", 0, False, False, "", False)
                                End If
                            End If
                            oGL1.uCommit(False, False, False, 0)
                        End If
                        'balance posting end
                    End If
                End If

                ' GetCountOfCustomersByAccount returns the count of the new account and the count of the old account The second value in tuple is used for the deposit numbers
                Dim newAccountCounts As Tuple(Of Integer, Integer) = GetCountOfCustomersByAccount(frmCust.txtAcctARc.Text, frmCust.txtAcctDepositc.Text, trnTransaction)

                ' The counts are taken inside the transaction, so the customer just inserted is
                ' included. A new account used by at least one customer gets its customer-master
                ' flag set, and the "= 0" guard makes the update a no-op when the flag is already
                ' on.
                If newAccountCounts.Item1 > 0 Then
                    ' Set bitLinkARCustMast flag to True on new account
                    Dim cmd3 As SqlClient.SqlCommand = New SqlClient.SqlCommand("UPDATE tblAccounts SET bitLinkARCustMast = 1 WHERE intGLNumber = @SqlAccountNumber AND bitLinkARCustMast = 0", cn, trnTransaction)
                    cmd3.Parameters.AddWithValue("@SqlAccountNumber", (frmCust.txtAcctARc.Text))
                    cmd3.ExecuteNonQuery()
                End If

                ' Same rule for the deposit account, using the second value of the pair.
                If newAccountCounts.Item2 > 0 Then
                    ' Set bitLinkDepositCustMast flag to True on new account
                    Dim cmd3 As SqlClient.SqlCommand = New SqlClient.SqlCommand("UPDATE tblAccounts SET bitLinkDepositCustMast = 1 WHERE intGLNumber = @SqlAccountNumber AND bitLinkDepositCustMast = 0", cn, trnTransaction)
                    cmd3.Parameters.AddWithValue("@SqlAccountNumber", (frmCust.txtAcctDepositc.Text))
                    cmd3.ExecuteNonQuery()
                End If


                ' The old accounts are counted after the new customer was stored against its final
                ' numbers. An old account that no customer uses any more has its customer-master
                ' flag cleared, and the "= 1" guard skips rows already cleared.
                Dim oldAccountCounts As Tuple(Of Integer, Integer) = GetCountOfCustomersByAccount(intOldARAcc, intOldDeposit, trnTransaction)
                If oldAccountCounts.Item1 = 0 Then
                    ' Set bitLinkARCustMast flag to False on old account
                    Dim cmd3 As SqlClient.SqlCommand = New SqlClient.SqlCommand("UPDATE tblAccounts SET bitLinkARCustMast = 0 WHERE intGLNumber = @SqlAccountNumber AND bitLinkARCustMast = 1", cn, trnTransaction)
                    cmd3.Parameters.AddWithValue("@SqlAccountNumber", (intOldARAcc))
                    cmd3.ExecuteNonQuery()
                End If

                If oldAccountCounts.Item2 = 0 Then
                    ' Set bitLinkDepositCustMast flag to False on old account
                    Dim cmd3 As SqlClient.SqlCommand = New SqlClient.SqlCommand("UPDATE tblAccounts SET bitLinkDepositCustMast = 0 WHERE intGLNumber = @SqlAccountNumber AND bitLinkDepositCustMast = 1", cn, trnTransaction)
                    cmd3.Parameters.AddWithValue("@SqlAccountNumber", (intOldDeposit))
                    cmd3.ExecuteNonQuery()
                End If

            End If

            ' The tax-authority registration happens only when ESD is enabled, the ESD country is
            ' Kenya, the settings exist and the configuration type matches. It runs before the
            ' commit, so the customer is saved only if the registration succeeds.
            Dim _kenyaTaxHelper As New KenyaTaxHelper()

            'This function check if esd is enable 
            If (DefaultOptions.IsESDEnabled) Then
                'check if esd country is kenya
                If (DefaultOptions.ESDCountry = CountryTeleCodesEnum.Kenya.ToString AndAlso
                    _kenyaTaxHelper.kenyaESDSettings IsNot Nothing AndAlso Not IsNothing(_kenyaTaxHelper)) _
                    AndAlso _kenyaTaxHelper.kenyaESDSettings.KenyaConfigurationType = 2 Then

                    ' The request reuses the form's values. The address is street 1, street 2 and
                    ' city joined by single spaces, so "A", "" and "B" give "A  B" with two
                    ' spaces.
                    Dim SendCustomerKRASend As New KenyaSendCustomerRequestEntity
                    If frmCust.txtCustNumber.Text <> "" Then
                        SendCustomerKRASend.custNo = frmCust.txtCustNumber.Text
                    Else
                        SendCustomerKRASend.custNo = frmCust.mtbCustNumber.Text
                    End If
                    SendCustomerKRASend.custNm = frmCust.txtCustomerName.Text
                    SendCustomerKRASend.custTin = frmCust.txtCustPin.Text 'PIN or ID numbers must be given
                    SendCustomerKRASend.adrs = frmCust.txtStreet1.Text & " " & frmCust.txtStreet2.Text & " " & frmCust.txtCity.Text
                    SendCustomerKRASend.telNo = frmCust.txtPhone.Text
                    SendCustomerKRASend.email = frmCust.txtEmail.Text
                    SendCustomerKRASend.faxNo = frmCust.txtFax.Text
                    SendCustomerKRASend.useYn = "Y"
                    SendCustomerKRASend.remark = "Admin"
                    SendCustomerKRASend.regrNm = "Admin"
                    SendCustomerKRASend.regrId = "Admin"
                    SendCustomerKRASend.modrNm = "Admin"
                    SendCustomerKRASend.modrId = "Admin"

                    Dim _kenyaSendCustomerResponse As KenyaSendCustomerResponseEntity
                    Dim _kenyaTaxHelper1 As New KenyaTaxHelper


                    Try
                        'send customer to the tax authority
                        _kenyaSendCustomerResponse = _kenyaTaxHelper1.KenyaSendCustomerDetails(SendCustomerKRASend)

                        ' A missing response, or any result code other than "000", throws with the
                        ' returned code and message; the Catch then rolls back the whole customer
                        ' and reshows the dialog.
                        If _kenyaSendCustomerResponse Is Nothing Then
                            Throw New Exception("No response was received from the tax authority.")
                        ElseIf Not _kenyaSendCustomerResponse.resultCd = "000" Then
                            Throw New Exception(_kenyaSendCustomerResponse.resultCd & ": " & _kenyaSendCustomerResponse.resultMsg)
                        End If
                    Catch ex As Exception
                        Throw ex
                    End Try
                End If
            End If


            ' The commit makes the customer, its related rows, the history, the journals and the
            ' account flags visible together; nothing earlier is visible to other connections
            ' before this point.
            trnTransaction.Commit()

            'Save Selected Enquiry customer Day and Time Information 
            SaveCustomerEnquiryDayAndTimeInformation(frmCust)

            ' The enquiry day-and-time details are saved after the commit, outside the
            ' transaction. A Retry result then jumps back to TryAgain, and leaving the Try that
            ' way still runs Finally, which closes the connection.
            Global.Palladium.Controls.JSqlCommand.ClearSQLS()

            'Ask if the user wants to add another
            If dlgResult = Windows.Forms.DialogResult.Retry Then GoTo TryAgain

            ' Reached for an OK result. Open forms are refreshed so the new customer shows up,
            ' with an extra refresh of this list in VPN mode.
            mSystemVariables.MainForm.RefreshAllForms()
            If mSysVariables.PL_VPNModeOn Then RefreshForm(True)

            ' CustomerNameAdded is set only on this successful path, using the same
            ' plain-or-masked number choice as every write above.
            If frmCust.txtCustNumber.Text <> "" Then
                CustomerNameAdded = frmCust.txtCustNumber.Text
            Else
                CustomerNameAdded = frmCust.mtbCustNumber.Text
            End If
        Catch ex As Exception
            Try
                ' The rollback is guarded because trnTransaction is Nothing when the failure
                ' happened before BeginTransaction, such as a duplicate webstore email; errors
                ' from the rollback itself are swallowed.
                If trnTransaction IsNot Nothing Then trnTransaction.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me, False)
            ' After showing the error, control returns to AgainTop so the user can correct the
            ' same form. Finally closes the connection first, and the whole save phase, including
            ' the account prompts, runs again.
            GoTo AgainTop
        Finally
            Try
                ' Closes cn however the save ended, so the next phase or the next click starts
                ' with a closed connection.
                If cn.State Then cn.Close()
            Catch ex As Exception

            End Try
        End Try

    End Sub

#End Region

#Region "Functions"

#End Region


End Class
End Namespace
