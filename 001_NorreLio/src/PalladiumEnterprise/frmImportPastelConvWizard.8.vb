' Fills the customer step of the import wizard: a categories list view, a delivery locations list
' view and the customer grid flxImportCustomers. It takes its data from one of three sources,
' checked in order: tblUtilityCustomers if it has rows, else tblCustomers if it has rows, else the
' tblUtilityPerv tables. The last source is translated through the mapping grids flxMapTaxCodes,
' flxMapTerms and flxMapCurrCodes, and checked against flxTaxCodes, so those grids must be filled
' before this runs. The shared connection cn is opened on entry and closed in Finally, which also
' restores drawing and calls CheckWizardImportCustomersCompleted whether or not the load
' succeeded.
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmImportPastelConvWizard
    Inherits System.Windows.Forms.Form

#Region "Class Declarations"

#End Region


#Region "Import Customers"

    ''' <summary>
    ''' Rebuilds the two list views and the grid from scratch on every call, so calling it again
    ''' replaces earlier rows rather than adding to them. Grid rows are written by fixed column
    ''' index: 1 code, 2 name, 3 tax code, 4 terms, 5 currency, 6 category, 7 to 16 address and
    ''' contact text, 17 credit limit, 18 inactive, 19 contact, 20 to 24 user fields, 25 and 26
    ''' dates.
    ''' </summary>
    Private Sub LoadWizardImportCustomers()

        Dim strRunningTerm As String
        Dim itmITM As ListViewItem


        Try
            ' The connection is opened only when it isn't already open. Finally closes it whenever
            ' it isn't closed, so cn ends up closed after this method even if the caller had it
            ' open.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' BeginUpdate and Redraw = False suspend painting while many rows are added; the
            ' matching EndUpdate and Redraw = True are in Finally so painting resumes even after
            ' an error.
            lvwCustCategories.BeginUpdate()
            lvwCustCategories.Items.Clear()
            lvwCustLocations.BeginUpdate()
            lvwCustLocations.Items.Clear()
            flxImportCustomers.Redraw = False
            ' Setting the row count to 1 leaves only the fixed header row 0, which is why every
            ' grid loop in this method starts at row 1.
            flxImportCustomers.Rows.Count = 1

            'Load comboxes
            BuildTaxCodesComboList()

            ' Builds a pipe-separated list of the target term names held in column 2 of
            ' flxMapTerms. For example, rows "30 Days" and "COD" give "|30 Days|COD".
            strRunningTerm = ""
            For i As Integer = 1 To flxMapTerms.Rows.Count - 1
                strRunningTerm = strRunningTerm & "|" & CStr(flxMapTerms.Item(i, 2))
            Next i
            ' Column 4 holds the terms, so its drop-down offers exactly the mapped term names; the
            ' Pastel path below writes one of these same names into the cell.
            flxImportCustomers.Cols(4).ComboList = strRunningTerm

            'Palladium DB
            If CInt(New SqlClient.SqlCommand("SELECT COUNT(strCustName) FROM tblUtilityCustomers", cn).ExecuteScalar) > 0 Then
                ' Utility branch, taken when tblUtilityCustomers has at least one customer name.
                lblWizImportCustData.Text = "Data Loaded From Utility Steps"

                ' One command returns three result sets, read in this order: categories, locations
                ' of customers present in tblUtilityCustomers, and customers. Because these are
                ' SELECT * queries, the readers depend on column positions: the first two category
                ' columns, the first eight location columns and the first 26 customer columns.
                Dim cmdCustData As New SqlClient.SqlCommand("SELECT * FROM tblUtilityCustomerCat ORDER BY strCustCategory;SELECT * FROM tblUtilityCustomerLoc WHERE strCustName IN (SELECT strCustName FROM tblUtilityCustomers) ORDER BY strCustName;SELECT * FROM tblUtilityCustomers ORDER BY strCustName", cn)
                ' Timeout is 900 seconds, because large customer tables are read in one call.
                cmdCustData.CommandTimeout = 900
                Using drCustData As SqlClient.SqlDataReader = cmdCustData.ExecuteReader
                    ' Each category row gives the item text from column 0 and one sub-item from
                    ' column 1.
                    While drCustData.Read = True
                        itmITM = lvwCustCategories.Items.Add(CStr(drCustData.Item(0)))
                        itmITM.SubItems.Add(CStr(drCustData.Item(1)))
                    End While

                    ' NextResult moves to the locations set. The three read loops must stay in the
                    ' same order as the three SELECT statements.
                    drCustData.NextResult()
                    While drCustData.Read = True
                        itmITM = lvwCustLocations.Items.Add(CStr(drCustData.Item(0)))
                        itmITM.SubItems.Add(CStr(drCustData.Item(1)))
                        itmITM.SubItems.Add(CStr(drCustData.Item(2)))
                        itmITM.SubItems.Add(CStr(drCustData.Item(3)))
                        itmITM.SubItems.Add(CStr(drCustData.Item(4)))
                        itmITM.SubItems.Add(CStr(drCustData.Item(5)))
                        itmITM.SubItems.Add(CStr(drCustData.Item(6)))
                        itmITM.SubItems.Add(CStr(drCustData.Item(7)))
                    End While

                    drCustData.NextResult()
                    While drCustData.Read = True
                        ' Rows.Add returns the new row. Reader columns 0 to 25 map to grid columns
                        ' 1 to 26, except column 3, which is filled only through the tax code
                        ' lookup.
                        With flxImportCustomers.Rows.Add
                            .Item(1) = CStr(drCustData.Item(0))
                            .Item(2) = CStr(drCustData.Item(1))
                            ' The tax code is matched without regard to case against column 1 of
                            ' flxTaxCodes, and the cell gets "code<Tab>description". For example,
                            ' "a" matching "A"/"Standard" stores "A<Tab>Standard". With no match,
                            ' column 3 stays empty.
                            For i As Integer = 1 To flxTaxCodes.Rows.Count - 1
                                If StrComp(CStr(flxTaxCodes.Item(i, 1)), CStr(drCustData.Item(2)), CompareMethod.Text) = 0 Then
                                    .Item(3) = CStr(flxTaxCodes.Item(i, 1)) & vbTab & CStr(flxTaxCodes.Item(i, 2))
                                    Exit For
                                End If
                            Next i
                            .Item(4) = CStr(drCustData.Item(3))
                            .Item(5) = CStr(drCustData.Item(4))
                            .Item(6) = CStr(drCustData.Item(5))
                            .Item(7) = CStr(drCustData.Item(6))
                            .Item(8) = CStr(drCustData.Item(7))
                            .Item(9) = CStr(drCustData.Item(8))
                            .Item(10) = CStr(drCustData.Item(9))
                            .Item(11) = CStr(drCustData.Item(10))
                            .Item(12) = CStr(drCustData.Item(11))
                            .Item(13) = CStr(drCustData.Item(12))
                            .Item(14) = CStr(drCustData.Item(13))
                            .Item(15) = CStr(drCustData.Item(14))
                            .Item(16) = CStr(drCustData.Item(15))
                            ' CDec, CBool and CDate raise an error on NULL. A single bad row
                            ' aborts the whole load.
                            .Item(17) = CDec(drCustData.Item(16))
                            .Item(18) = CBool(drCustData.Item(17))
                            .Item(19) = CStr(drCustData.Item(18))
                            .Item(20) = CStr(drCustData.Item(19))

                            .Item(21) = CStr(drCustData.Item(20))
                            .Item(22) = CStr(drCustData.Item(21))
                            .Item(23) = CStr(drCustData.Item(22))
                            .Item(24) = CStr(drCustData.Item(23))
                            .Item(25) = CDate(drCustData.Item(24))
                            .Item(26) = CDate(drCustData.Item(25))
                        End With
                    End While

                    ' Close is explicit, and the Using block disposes the reader as well, so the
                    ' connection is free for the next command.
                    drCustData.Close()
                End Using

            ElseIf CInt(New SqlClient.SqlCommand("SELECT COUNT(strCustName) FROM tblCustomers", cn).ExecuteScalar) > 0 Then
                ' Palladium branch, taken only when the utility customer table is empty and
                ' tblCustomers has rows.
                lblWizImportCustData.Text = "Data Loaded From Palladium"

                ' Unlike the utility query, the location rows get a trailing column holding the
                ' salesman name from tblCustomerSales, or '' when there is none, and they aren't
                ' filtered by customer. Customer columns are listed by name, so their positions
                ' match the grid mapping whatever the table layout.
                Dim cmdCustData As New SqlClient.SqlCommand("SELECT * FROM tblCustomerCat ORDER BY strCustCategory;SELECT tblCustomerLoc.*, ISNULL((SELECT CS.strSalesName FROM tblCustomerSales CS WHERE CS.strCustName = tblCustomerLoc.strCustName),'') FROM tblCustomerLoc;SELECT strCustName,strCustDesc,strTaxCode,strTerm,strCurrency,strCustCategory,strStreet1,strStreet2,strCity,strProvince,strPostal,strPhone,strCellPhone,strFax,strEmail,strVAT,decCreditLimit,bitInactive,strContact,strField1,strField2,strField3,strField4,strField5,dteUpdated,dteSince FROM tblCustomers ORDER BY strCustName", cn)
                cmdCustData.CommandTimeout = 900
                Using drCustData As SqlClient.SqlDataReader = cmdCustData.ExecuteReader
                    While drCustData.Read = True
                        itmITM = lvwCustCategories.Items.Add(CStr(drCustData.Item(0)))
                        itmITM.SubItems.Add(CStr(drCustData.Item(1)))
                    End While

                    drCustData.NextResult()
                    While drCustData.Read = True
                        itmITM = lvwCustLocations.Items.Add(CStr(drCustData.Item(0)))
                        itmITM.SubItems.Add(CStr(drCustData.Item(1)))
                        itmITM.SubItems.Add(CStr(drCustData.Item(2)))
                        itmITM.SubItems.Add(CStr(drCustData.Item(3)))
                        itmITM.SubItems.Add(CStr(drCustData.Item(4)))
                        itmITM.SubItems.Add(CStr(drCustData.Item(5)))
                        itmITM.SubItems.Add(CStr(drCustData.Item(6)))
                        itmITM.SubItems.Add(CStr(drCustData.Item(7)))
                    End While

                    drCustData.NextResult()
                    ' Same grid mapping as the utility branch, including the tax code lookup into
                    ' column 3.
                    While drCustData.Read = True
                        With flxImportCustomers.Rows.Add
                            .Item(1) = CStr(drCustData.Item(0))
                            .Item(2) = CStr(drCustData.Item(1))
                            For i As Integer = 1 To flxTaxCodes.Rows.Count - 1
                                If StrComp(CStr(flxTaxCodes.Item(i, 1)), CStr(drCustData.Item(2)), CompareMethod.Text) = 0 Then
                                    .Item(3) = CStr(flxTaxCodes.Item(i, 1)) & vbTab & CStr(flxTaxCodes.Item(i, 2))
                                    Exit For
                                End If
                            Next i
                            .Item(4) = CStr(drCustData.Item(3))
                            .Item(5) = CStr(drCustData.Item(4))
                            .Item(6) = CStr(drCustData.Item(5))
                            .Item(7) = CStr(drCustData.Item(6))
                            .Item(8) = CStr(drCustData.Item(7))
                            .Item(9) = CStr(drCustData.Item(8))
                            .Item(10) = CStr(drCustData.Item(9))
                            .Item(11) = CStr(drCustData.Item(10))
                            .Item(12) = CStr(drCustData.Item(11))
                            .Item(13) = CStr(drCustData.Item(12))
                            .Item(14) = CStr(drCustData.Item(13))
                            .Item(15) = CStr(drCustData.Item(14))
                            .Item(16) = CStr(drCustData.Item(15))
                            .Item(17) = CDec(drCustData.Item(16))
                            .Item(18) = CBool(drCustData.Item(17))
                            .Item(19) = CStr(drCustData.Item(18))
                            .Item(20) = CStr(drCustData.Item(19))

                            .Item(21) = CStr(drCustData.Item(20))
                            .Item(22) = CStr(drCustData.Item(21))
                            .Item(23) = CStr(drCustData.Item(22))
                            .Item(24) = CStr(drCustData.Item(23))
                            .Item(25) = CDate(drCustData.Item(24))
                            .Item(26) = CDate(drCustData.Item(25))
                        End With
                    End While

                    drCustData.Close()
                End Using
            Else
                ' Fallback when both customer tables are empty. bitEvo only chooses the label
                ' text; the queries below are the same for both sources.
                If bitEvo = True Then
                    lblWizImportCustData.Text = "Data Loaded From Evolution"
                Else
                    lblWizImportCustData.Text = "Data Loaded From Pastel Partner"
                End If

                ' Category codes and descriptions are trimmed and cut to 20 and 100 characters.
                ' Mid(s, 1, n) keeps the first n characters and leaves shorter values unchanged.
                Dim mcmdCustData As New SqlClient.SqlCommand("SELECT CCCode, CCDesc FROM tblUtilityPervCustomerCategories ORDER BY CCCode", cn)
                mcmdCustData.CommandTimeout = 900
                'Add the data to the categories listview control.
                Using mdrCustData As SqlClient.SqlDataReader = mcmdCustData.ExecuteReader
                    While mdrCustData.Read
                        itmITM = lvwCustCategories.Items.Add(Mid(Trim(CStr(mdrCustData.Item(0))), 1, 20))
                        itmITM.SubItems.Add(Mid(Trim(CStr(mdrCustData.Item(1))), 1, 100)) 'CCDesc
                    End While
                    mdrCustData.Close()
                End Using

                'Utility addresses table
                Dim cmdCustData As New SqlClient.SqlCommand("SELECT CustomerCode, CASE WHEN ISNULL(CustDelivCode,'') = '' THEN 'MAIN' ELSE CustDelivCode END, ISNULL(DelAddress01,''), ISNULL(DelAddress02,''), ISNULL(DelAddress03,''), ISNULL(DelAddress04,''), Left(ISNULL(DelAddress05,''), 20) AS DelAddress05, ISNULL(SalesmanCode,'') FROM tblUtilityPervDeliveryAddresses WHERE CustomerCode IN (SELECT CustomerCode FROM tblUtilityPervCustomerMaster) ORDER BY CustomerCode, CustDelivCode", cn)
                cmdCustData.CommandTimeout = 900
                'Add the data to the locations listview control.
                Using drCustData As SqlClient.SqlDataReader = cmdCustData.ExecuteReader
                    While drCustData.Read
                        ' Each value is trimmed and then cut to its column width (50, 50, 100,
                        ' 100, 50, 50, 20 and 5 characters in item order).
                        With lvwCustLocations.Items.Add(Mid(Trim(CStr(drCustData.Item(0))), 1, 50))
                            .SubItems.Add(Mid(Trim(CStr(drCustData.Item(1))), 1, 50)) 'Code
                            .SubItems.Add(Mid(Trim(CStr(drCustData.Item(2))), 1, 100)) 'Street 1
                            .SubItems.Add(Mid(Trim(CStr(drCustData.Item(3))), 1, 100)) 'Street 2
                            .SubItems.Add(Mid(Trim(CStr(drCustData.Item(4))), 1, 50)) 'Suburb
                            .SubItems.Add(Mid(Trim(CStr(drCustData.Item(5))), 1, 50)) 'Postal
                            .SubItems.Add(Mid(Trim(CStr(drCustData.Item(6))), 1, 20)) 'Province
                            .SubItems.Add(Mid(Trim(CStr(drCustData.Item(7))), 1, 5)) 'Salesman
                        End With
                    End While

                    drCustData.Close()
                End Using

                ' Holds the target tax code found in flxMapTaxCodes for the current customer; it
                ' is reset for each row before the lookup.
                Dim strTaxCode As String

                ' Column order matters: 21 is the tax code, 22 the create date, 23 the terms, 24
                ' the currency and 25 the category. Phone, cell, fax, email and contact come only
                ' from the delivery row whose code is empty or NULL. Customers without that row
                ' still appear, with empty values.
                Dim cmdCust As New SqlClient.SqlCommand("SELECT CM.CustomerCode, CM.CustomerDesc, ISNULL(CM.PostAddress01,''), ISNULL(CM.PostAddress02,''), ISNULL(CM.PostAddress03,''), ISNULL(CM.PostAddress04,''), " &
                                                        "LEFT(ISNULL(CM.PostAddress05,''), 20) AS PostAddress05, ISNULL(DA.Telephone,''), ISNULL(DA.Cell,''), ISNULL(DA.Fax,''), ISNULL(DA.Email,''), ISNULL(CM.ExemptRef,''), " &
                                                        "ISNULL(CM.CreditLimit,0), ISNULL(CM.Blocked,0), CM.UpdatedOn, ISNULL(DA.Contact,''), " &
                                                        "ISNULL(CM.UserDefined01,''), ISNULL(CM.UserDefined02,''), ISNULL(CM.UserDefined03,''), ISNULL(CM.UserDefined04,''), ISNULL(CM.UserDefined05,''), " &
                                                        "ISNULL(CM.TaxCode,''), CM.CreateDate, CASE WHEN CM.bitEvo = 1 THEN ISNULL(CM.TermsCode,'') ELSE CAST(ISNULL(CM.PaymentTerms,'') AS varchar(20)) END AS PaymentTerms, ISNULL(CM.CurrencyCode,0), ISNULL(CM.Category,0) " &
                                                        "FROM tblUtilityPervCustomerMaster CM LEFT JOIN tblUtilityPervDeliveryAddresses DA ON CM.CustomerCode = DA.CustomerCode AND ISNULL(DA.CustDelivCode,'') = '' " &
                                                        "ORDER BY CM.CustomerCode", cn)
                ' The reader indexes below follow the SELECT list: 0 code, 1 description, 2 to 6
                ' postal address, 7 to 10 phone, cell, fax and email, 11 exempt ref, 12 credit
                ' limit, 13 blocked, 14 UpdatedOn, 15 contact, 16 to 20 user fields, 21 tax code,
                ' 22 CreateDate, 23 terms, 24 currency, 25 category.
                cmdCust.CommandTimeout = 900

                'Palladium:
                'AccountNumber, CustomerName, TaxCode, Terms, Currency, CategoryName,
                'AddLine1, AddLine2 AddLine3, City, Pcode, Telephone, Cell, 
                'Fax, Email, Vat Number, CreditLimit, Inactive, Contact
                'New Fields: Postal, Country

                'Evolution:
                'Code, CustomerName, TaxCodeValue, PaymentTerms, 
                'CurrencyCodeValue, CategoryCodeValue, PostalAddress1,PostalAddress2, PostalAddress3, PostalAddress5, Contact, Tel Cell, 
                'Fax, Email, VAT Reg No, Credit Limit, Inactive, Contact
                'Optional Fields: 2 x User defined, all contained in a single column

                'Pastel Partner (Screen call it customers):
                'Account No, Customer Name, TaxCode (AR Tx Supp/Cust Change), Payment Terms (Day of month 1-28), 
                'Currency Code (Value depends on the answer given), Debtor Group (Selection from table), 
                'No fields StreetAddress1,StreetAddress2,StreetAddress3,StreetAddress4,StreetAddress5, Telephone, Cell, 
                'Fax, Email, Tax Reg No:, Credit Limit:, Inactive, Contact
                'User defined 1-5 also in tables

                Using drCustData As SqlClient.SqlDataReader = cmdCust.ExecuteReader
                    While drCustData.Read
                        With flxImportCustomers.Rows.Add

                            'Mapped Fields
                            .Item(1) = Mid(Trim(CStr(drCustData.Item(0))), 1, 50) 'CustomerCode
                            .Item(2) = Mid(Trim(CStr(drCustData.Item(1))), 1, 50) 'CustomerDesc

                            ' Resetting to "" stops a customer without a tax map match from taking
                            ' the previous customer's code. The flxTaxCodes search then fills
                            ' column 3 only if a tax code row with an empty code exists.
                            strTaxCode = ""
                            Dim strCellPhone As String
                            Dim datCreated, datSince As Date
                            ' Two-step lookup: the source tax code (index 21) is matched against
                            ' column 1 of flxMapTaxCodes to get the target code, which is then
                            ' matched in flxTaxCodes to build "code<Tab>description".
                            For i As Integer = 1 To flxMapTaxCodes.Rows.Count - 1
                                If StrComp(CStr(flxMapTaxCodes.Item(i, 1)), CStr(drCustData.Item(21)), CompareMethod.Text) = 0 Then
                                    ' Column 5 of the tax map holds "code<Tab>description", and
                                    ' only the part before the tab is kept. For example,
                                    ' "A<Tab>Standard" gives "A". Without a tab, the whole value
                                    ' is kept.
                                    strTaxCode = Split(CStr(flxMapTaxCodes.Item(i, 5)), vbTab)(0)
                                    Exit For
                                End If
                            Next

                            For i As Integer = 1 To flxTaxCodes.Rows.Count - 1
                                If StrComp(CStr(flxTaxCodes.Item(i, 1)), strTaxCode, CompareMethod.Text) = 0 Then 'TaxCode
                                    .Item(3) = CStr(flxTaxCodes.Item(i, 1)) & vbTab & CStr(flxTaxCodes.Item(i, 2))
                                    Exit For
                                End If
                            Next

                            ' The trimmed source terms (index 23) are matched against column 1 of
                            ' flxMapTerms, and the target name in column 2 goes into grid column
                            ' 4. If nothing matches, the cell stays empty.
                            For i As Integer = 1 To flxMapTerms.Rows.Count - 1
                                If StrComp(CStr(flxMapTerms.Item(i, 1)), Trim(CStr(drCustData.Item(23))), CompareMethod.Text) = 0 Then
                                    .Item(4) = CStr(flxMapTerms.Item(i, 2))
                                    Exit For
                                End If
                            Next

                            ' The query turns a NULL currency into 0, and "0" means the home
                            ' currency. Any other code is looked up in column 1 of
                            ' flxMapCurrCodes, and column 3 supplies the target currency.
                            If StrComp(Trim(CStr(drCustData.Item(24))), "0", CompareMethod.Text) = 0 Then
                                .Item(5) = PL_HomeCurrencyCode
                            Else
                                For i As Integer = 1 To flxMapCurrCodes.Rows.Count - 1
                                    If StrComp(CStr(flxMapCurrCodes.Item(i, 1)), Trim(CStr(drCustData.Item(24))), CompareMethod.Text) = 0 Then
                                        .Item(5) = CStr(flxMapCurrCodes.Item(i, 3))
                                        Exit For
                                    End If
                                Next
                            End If
                            ' Covers a non-zero currency code with no row in flxMapCurrCodes, so
                            ' column 5 is never left empty.
                            If .Item(5) Is Nothing = True Then .Item(5) = PL_HomeCurrencyCode 'Default to home currency

                            ' A NULL category arrives as 0 and becomes "DEFAULT". Any other value
                            ' is used as text, so category 3 gives "3".
                            If CInt(drCustData.Item(25)) = 0 Then
                                .Item(6) = "DEFAULT"
                            Else
                                .Item(6) = Mid(Trim(CStr(drCustData.Item(25))), 1, 20)
                            End If

                            ' Postal address lines are trimmed and cut to the grid widths; the
                            ' fifth line was already cut to 20 characters in SQL.
                            .Item(7) = Mid(Trim(CStr(drCustData.Item(2))), 1, 100) 'Address1
                            .Item(8) = Mid(Trim(CStr(drCustData.Item(3))), 1, 100) 'Address2
                            .Item(9) = Mid(Trim(CStr(drCustData.Item(4))), 1, 50) 'Address3
                            .Item(10) = Mid(Trim(CStr(drCustData.Item(5))), 1, 50) 'City
                            .Item(11) = Mid(Trim(CStr(drCustData.Item(6))), 1, 20) 'PostalCode
                            .Item(12) = Mid(Trim(CStr(drCustData.Item(7))), 1, 50) 'Telephone
                            ' The cell number is cut to 50 characters before non-number characters
                            ' are stripped, so the prefix test sees only the cleaned number.
                            strCellPhone = Mid(Trim(CStr(drCustData.Item(8))), 1, 50) 'Cell
                            'Only keep the cell number when it starts with a cell phone prefix.
                            strCellPhone = NorreLio.Palladium.Common.Settings.mSysFunctions.StripCharsFromNumber(strCellPhone)
                            If mSystemVariables.MainForm.IsCellPhonePrefix(strCellPhone) Then
                                .Item(13) = strCellPhone 'Cell phone Number 
                            Else
                                .Item(13) = ""
                            End If
                            .Item(14) = Mid(Trim(CStr(drCustData.Item(9))), 1, 50) 'Fax
                            .Item(15) = Mid(Trim(CStr(drCustData.Item(10))), 1, 50) 'Email
                            .Item(16) = Mid(Trim(CStr(drCustData.Item(11))), 1, 50) 'VAT Number
                            ' The query turned NULL credit limit and blocked flag into 0, so these
                            ' conversions receive a value; Blocked becomes the Inactive flag.
                            .Item(17) = CDec(drCustData.Item(12)) 'Credit Limit
                            .Item(18) = CBool(drCustData.Item(13)) 'Inactive
                            ' Contact is read from index 15 because index 14 is UpdatedOn.
                            .Item(19) = Mid(Trim(CStr(drCustData.Item(15))), 1, 100) 'Contact
                            .Item(20) = Mid(Trim(CStr(drCustData.Item(16))), 1, 50) 'User defined 1
                            .Item(21) = Mid(Trim(CStr(drCustData.Item(17))), 1, 50) 'User defined 2
                            .Item(22) = Mid(Trim(CStr(drCustData.Item(18))), 1, 50) 'User defined 3
                            .Item(23) = Mid(Trim(CStr(drCustData.Item(19))), 1, 50) 'User defined 4
                            .Item(24) = Mid(Trim(CStr(drCustData.Item(20))), 1, 50) 'User defined 5

                            ' The create date goes into column 26. A NULL or unparseable value
                            ' falls back to today's date with no time part, and datCreated keeps
                            ' whichever date was used, for the fallback below.
                            If drCustData.IsDBNull(22) = True Then
                                datCreated = Now.Date
                                .Item(26) = datCreated
                            Else
                                If DateTime.TryParse(CStr(drCustData.Item(22)), datCreated) Then
                                    .Item(26) = datCreated
                                Else
                                    datCreated = Now.Date
                                    .Item(26) = datCreated
                                End If
                            End If
                            ' Column 25 comes from UpdatedOn and falls back to datCreated. For
                            ' example, when CreateDate and UpdatedOn are both NULL, both columns
                            ' get today's date.
                            If drCustData.IsDBNull(14) = True Then
                                .Item(25) = datCreated
                            Else
                                If DateTime.TryParse(CStr(drCustData.Item(14)), datSince) Then
                                    .Item(25) = datSince
                                Else
                                    .Item(25) = datCreated
                                End If
                            End If
                        End With
                    End While

                    drCustData.Close()
                End Using

            End If

        Catch exError As Exception
            ' The lists and the grid rows added before the failure are cleared.
            lvwCustCategories.Items.Clear()
            ' Rows loaded before the failure are removed, so the completion check in Finally sees
            ' an empty step rather than a partial load.
            lvwCustLocations.Items.Clear()
            flxImportCustomers.Rows.Count = 1

            ' The error is shown to the user and not raised again, so callers go on as if the load
            ' had finished.
            ErrorDialog.Show(exError, Me, False)

        Finally
            ' These run on success and on failure. Painting resumes first, and then
            ' CheckWizardImportCustomersCompleted judges the grid in its final state.
            lvwCustCategories.EndUpdate()
            lvwCustLocations.EndUpdate()
            flxImportCustomers.Redraw = True
            CheckWizardImportCustomersCompleted()

            ' Closing is wrapped in its own Try with an empty Catch, so a failure to close cannot
            ' raise out of Finally or hide the error already shown.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch

            End Try

        End Try

    End Sub

#End Region


End Class
End Namespace
