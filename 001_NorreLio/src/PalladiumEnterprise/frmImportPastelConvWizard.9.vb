' Holds the customer and vendor import steps of a wizard form: checks that mandatory grid columns
' are filled before enabling Next, copies a first-chosen vendor tax type down the vendor grid, and
' loads the vendor grid. Vendors come from the first source that has rows: tblUtilityVendors, then
' tblVendors, then the supplier master tables, with the last source mapped through the tax code,
' terms and currency grids. BeforeEdit and AfterEdit share the blnVendTaxType flag. The loader
' opens and later closes the shared connection, and it always ends by running the vendor
' completeness check.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmImportPastelConvWizard
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enables Next only when every data row has text in columns 3 to 6, starting at row 1 so the
    ''' header row is skipped; when chkWizImportCust is checked the row scan is skipped and Next is
    ''' enabled, and a grid with only the header row also enables it.
    ''' </summary>
    Private Sub CheckWizardImportCustomersCompleted()

        ' Commits any value still in the cell editor, so text being typed is counted by the check
        ' below.
        Me.flxImportCustomers.FinishEditing()

        Try
            'Chk All Mandatory Data Completed.
            If Not Me.chkWizImportCust.Checked Then
                With Me.flxImportCustomers
                    For intRow As Integer = 1 To .Rows.Count - 1
                        ' Or does not short-circuit, so all four cells are converted each time;
                        ' CStr of an unset cell (Nothing) gives "", so unset cells count as
                        ' missing.
                        If CStr(.Item(intRow, 3)) = "" Or CStr(.Item(intRow, 4)) = "" Or CStr(.Item(intRow, 5)) = "" Or CStr(.Item(intRow, 6)) = "" Then
                            Me.btnNext.Enabled = False
                            ' The first incomplete row decides the result, so later rows are not
                            ' examined.
                            Exit Sub
                        End If
                    Next
                End With
            End If
            btnNext.Enabled = True
        Catch ex As Exception
            ' Any error while checking shows the dialog and leaves Next disabled rather than
            ' enabled.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            btnNext.Enabled = False
        End Try

    End Sub

    ''' <summary>
    ''' Arms blnVendTaxType when a tax cell (column 3) is about to be edited and does not yet hold a
    ''' "code&lt;Tab&gt;description" value; an empty cell gives InStr 0 and so arms it too.
    ''' </summary>
    Private Sub flxImportVendors_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxImportVendors.BeforeEdit

        If e.Col = 3 Then
            If InStr(CStr(flxImportVendors.Item(e.Row, e.Col)), vbTab) = 0 Then
                Me.blnVendTaxType = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' After a tax cell edit, if the flag is armed and the new value is not empty, the value is
    ''' copied into every other row whose tax cell is empty, then the flag is disarmed. Example:
    ''' rows 1 to 3 with row 3 already set, editing row 1 fills row 2 only. An edit that leaves the
    ''' cell empty keeps the flag armed.
    ''' </summary>
    Private Sub flxImportVendors_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxImportVendors.AfterEdit

        Try
            If e.Col = 3 Then
                ' The Object-to-String comparison treats an unset cell as "", and And evaluates
                ' both sides.
                If flxImportVendors.Item(e.Row, 3) <> "" And Me.blnVendTaxType Then
                    With flxImportVendors
                        For intRow As Integer = 1 To .Rows.Count - 1
                            If intRow <> e.Row And flxImportVendors.Item(intRow, 3) = "" Then
                                flxImportVendors.Item(intRow, 3) = flxImportVendors.Item(e.Row, 3)
                            End If
                        Next
                        Me.blnVendTaxType = False
                    End With
                End If
            End If
            ' Runs after every edit in any column, so Next tracks the grid as the user fills it
            ' in.
            CheckWizardImportVendorsCompleted()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub

    ''' <summary>
    ''' Same rules as the customer check, applied to flxImportVendors with chkWizImportVend as the
    ''' switch that skips the scan.
    ''' </summary>
    Private Sub CheckWizardImportVendorsCompleted()

        Me.flxImportVendors.FinishEditing()

        Try
            'Chk All Mandatory Data Completed.
            If Not Me.chkWizImportVend.Checked Then
                With Me.flxImportVendors
                    For intRow As Integer = 1 To .Rows.Count - 1
                        If CStr(.Item(intRow, 3)) = "" Or CStr(.Item(intRow, 4)) = "" Or CStr(.Item(intRow, 5)) = "" Or CStr(.Item(intRow, 6)) = "" Then
                            Me.btnNext.Enabled = False
                            Exit Sub
                        End If
                    Next
                End With
            End If
            btnNext.Enabled = True
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            btnNext.Enabled = False
        End Try

    End Sub

    ''' <summary>
    ''' Clears the category list and the vendor grid, prepares the tax and terms lists, then fills
    ''' both from the first non-empty source. The Finally block restores painting, re-runs the
    ''' completeness check and closes the connection, whichever path ran.
    ''' </summary>
    Private Sub LoadWizardImportVendors()

        Try

            Dim strTaxCodes As String

            ' The shared connection is opened here only if needed and is closed again in the
            ' Finally block below.
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            ' Painting of both controls is suspended while many rows are added; EndUpdate and
            ' Redraw in the Finally block undo this even after an error.
            Me.lvwVendCategories.BeginUpdate()
            Me.lvwVendCategories.Items.Clear()

            Me.flxImportVendors.Redraw = False
            ' A count of 1 keeps only the header row, so a reload never appends to old rows.
            Me.flxImportVendors.Rows.Count = 1

            Me.BuildTaxCodesComboList()

            strTaxCodes = ""
            ' Builds the terms drop-down for column 4 from column 2 of flxMapTerms, each entry
            ' prefixed with "|". Example: terms 30D and COD give "|30D|COD", and an empty terms
            ' grid gives "".
            With Me.flxMapTerms
                For intRow As Integer = 1 To .Rows.Count - 1
                    strTaxCodes = strTaxCodes & "|" & CStr(.Item(intRow, 2))
                Next
            End With
            Me.flxImportVendors.Cols(4).ComboList = strTaxCodes

            'Check if Data imported from Utility Steps.
            Dim cmd As New SqlCommand("SELECT COUNT(strVendName) FROM tblUtilityVendors", mSystemVariables.cn)

            ' COUNT(strVendName) counts rows with a non-null name, so any such row in
            ' tblUtilityVendors selects this source over the other two.
            If CInt(cmd.ExecuteScalar) > 0 Then

                'Data imported already from Evolution (Utility Steps)
                Me.lblWizImportVendData.Text = "Data Loaded From Utility Steps"

                ' One command returns two result sets, categories and then vendors, read in that
                ' order with NextResult.
                cmd = New SqlCommand("SELECT * FROM tblUtilityVendorCat ORDER BY strVendCategory;SELECT * FROM tblUtilityVendors ORDER BY strVendName", mSystemVariables.cn)

                cmd.CommandTimeout = 900
                Using dr As SqlDataReader = cmd.ExecuteReader

                    Do While dr.Read
                        ' Category code goes to the item text and its description to the first
                        ' sub-item.
                        Me.lvwVendCategories.Items.Add(CStr(dr(0))).SubItems.Add(CStr(dr(1)))
                    Loop

                    dr.NextResult()

                    Do While dr.Read
                        With Me.flxImportVendors.Rows.Add
                            .Item(1) = CStr(dr(0))
                            .Item(2) = CStr(dr(1))
                            ' The vendor's tax code is matched case-insensitively against
                            ' flxTaxCodes column 1 and stored as "code<Tab>description", the form
                            ' that BeforeEdit looks for. With no match, column 3 stays empty and
                            ' the completeness check keeps Next disabled.
                            For intRow As Integer = 1 To Me.flxTaxCodes.Rows.Count - 1
                                If StrComp(CStr(Me.flxTaxCodes.Item(intRow, 1)), CStr(dr(2)), CompareMethod.Text) = 0 Then
                                    .Item(3) = CStr(Me.flxTaxCodes.Item(intRow, 1)) & vbTab & CStr(Me.flxTaxCodes.Item(intRow, 2))
                                    Exit For
                                End If
                            Next
                            ' Grid columns 4 to 25 take reader columns 3 to 24 in order, so this
                            ' relies on the column order that SELECT * returns from
                            ' tblUtilityVendors.
                            .Item(4) = CStr(dr(3))
                            .Item(5) = CStr(dr(4))
                            .Item(6) = CStr(dr(5))

                            .Item(7) = CStr(dr(6))
                            .Item(8) = CStr(dr(7))
                            .Item(9) = CStr(dr(8))
                            .Item(10) = CStr(dr(9))
                            .Item(11) = CStr(dr(10))

                            .Item(12) = CStr(dr(11))
                            .Item(13) = CStr(dr(12))
                            .Item(14) = CStr(dr(13))
                            .Item(15) = CStr(dr(14))
                            .Item(16) = CStr(dr(15))
                            ' Column 17 holds a Boolean and columns 24 and 25 hold dates. A
                            ' conversion error here goes to the Catch block, and rows already
                            ' added stay in the grid.
                            .Item(17) = CBool(dr(16))
                            .Item(18) = CStr(dr(17))

                            .Item(19) = CStr(dr(18))
                            .Item(20) = CStr(dr(19))
                            .Item(21) = CStr(dr(20))
                            .Item(22) = CStr(dr(21))
                            .Item(23) = CStr(dr(22))

                            .Item(24) = CDate(dr(23))
                            .Item(25) = CDate(dr(24))

                        End With
                    Loop

                    dr.Close()

                End Using

            Else
                'No data imported from Utility Steps yet.
                cmd = New SqlCommand("SELECT COUNT(strVendName) FROM tblVendors", mSystemVariables.cn)

                ' Used only when the utility table has no named vendors; it reads the existing
                ' tblVendors instead.
                If CInt(cmd.ExecuteScalar) > 0 Then

                    'import customers/vendors/staff from Existing Palladium Database
                    Me.lblWizImportVendData.Text = "Data Loaded From Palladium"

                    ' The explicit column list returns the same order as the utility table, so the
                    ' mapping below matches the one above index for index.
                    cmd = New SqlCommand("SELECT * FROM tblVendorCat ORDER BY strVendCategory;SELECT strVendName,strVendDesc,strTaxCode,strTerm,strCurrency,strVendCategory,strStreet1,strStreet2,strCity,strProvince,strPostal,strPhone,strCellPhone,strFax,strEmail,strVAT,bitInactive,strContact,strField1,strField2,strField3,strField4,strField5,dteLastUpdated,dteSince FROM tblVendors ORDER BY strVendName", mSystemVariables.cn)

                    cmd.CommandTimeout = 900
                    Using dr As SqlDataReader = cmd.ExecuteReader

                        Do While dr.Read
                            Me.lvwVendCategories.Items.Add(CStr(dr(0))).SubItems.Add(CStr(dr(1)))
                        Loop

                        dr.NextResult()

                        Do While dr.Read
                            With Me.flxImportVendors.Rows.Add
                                .Item(1) = CStr(dr(0))
                                .Item(2) = CStr(dr(1))
                                For intRow As Integer = 1 To Me.flxTaxCodes.Rows.Count - 1
                                    If StrComp(CStr(Me.flxTaxCodes.Item(intRow, 1)), CStr(dr(2)), CompareMethod.Text) = 0 Then
                                        .Item(3) = CStr(Me.flxTaxCodes.Item(intRow, 1)) & vbTab & CStr(Me.flxTaxCodes.Item(intRow, 2))
                                        Exit For
                                    End If
                                Next
                                .Item(4) = CStr(dr(3))
                                .Item(5) = CStr(dr(4))
                                .Item(6) = CStr(dr(5))

                                .Item(7) = CStr(dr(6))
                                .Item(8) = CStr(dr(7))
                                .Item(9) = CStr(dr(8))
                                .Item(10) = CStr(dr(9))
                                .Item(11) = CStr(dr(10))

                                .Item(12) = CStr(dr(11))
                                .Item(13) = CStr(dr(12))
                                .Item(14) = CStr(dr(13))
                                .Item(15) = CStr(dr(14))
                                .Item(16) = CStr(dr(15))
                                .Item(17) = CBool(dr(16))
                                .Item(18) = CStr(dr(17))

                                .Item(19) = CStr(dr(18))
                                .Item(20) = CStr(dr(19))
                                .Item(21) = CStr(dr(20))
                                .Item(22) = CStr(dr(21))
                                .Item(23) = CStr(dr(22))

                                .Item(24) = CDate(dr(23))
                                .Item(25) = CDate(dr(24))

                            End With
                        Loop

                        dr.Close()

                    End Using

                Else

                    'import customers/vendors/staff from Evolution or Pastel database
                    If Me.bitEvo Then
                        Me.lblWizImportVendData.Text = "Data Loaded From Evolution"
                    Else
                        Me.lblWizImportVendData.Text = "Data Loaded From Pastel Partner"
                    End If

                    cmd = New SqlCommand("SELECT SCCode, SCDesc FROM tblUtilityPervSupplierCategories ORDER BY SCCode", mSystemVariables.cn)

                    cmd.CommandTimeout = 900
                    Using dr As SqlDataReader = cmd.ExecuteReader
                        Do While dr.Read
                            ' Codes and descriptions are trimmed and cut to 20 and 100 characters
                            ' with Mid; shorter values are kept whole.
                            Me.lvwVendCategories.Items.Add(Mid(Trim(CStr(dr(0))), 1, 20)).SubItems.Add(Mid(Trim(CStr(dr(1))), 1, 100))
                        Loop
                        dr.Close()
                    End Using

                    ' ISNULL gives defaults for nearly every column so CStr never meets DBNull;
                    ' UpdatedOn (12) and CreateDate (20) can still be null and are tested below.
                    ' Rows with a null or empty SupplCode are skipped. Reader indexes: 0 code, 1-5
                    ' address, 6-9 phone, cell, fax, email, 10 exempt ref, 11 blocked, 13 contact,
                    ' 14-18 user fields, 19 tax code, 21 description, 22 terms, 23 currency, 24
                    ' category.
                    cmd = New SqlCommand("SELECT SupplCode, ISNULL(PostAddress01,''), ISNULL(PostAddress02,''), ISNULL(PostAddress03,''), ISNULL(PostAddress04,''), LEFT(ISNULL(PostAddress05,''), 20) AS PostAddress05, ISNULL(Telephone,''), ISNULL(CellPhone,''), ISNULL(Fax,''), ISNULL(Email,''), ISNULL(ExemptRef,''), ISNULL(Blocked,0), UpdatedOn, ISNULL(Contact,''), ISNULL(UserDefined01,''), ISNULL(UserDefined02,''), ISNULL(UserDefined03,''), ISNULL(UserDefined04,''), ISNULL(UserDefined05,''), ISNULL(TaxCode,''), CreateDate, ISNULL(SupplDesc,''), CASE WHEN bitEvo = 1 THEN ISNULL(TermsCode,'') ELSE CAST(ISNULL(PaymentTerms,'') AS varchar(20)) END AS PaymentTerms, ISNULL(CurrencyCode,0), ISNULL(Category,0) FROM tblUtilityPervSupplierMaster WHERE ISNULL(SupplCode, '') <> '' ORDER BY SupplCode", mSystemVariables.cn)
                    cmd.CommandTimeout = 900
                    Using dr As SqlDataReader = cmd.ExecuteReader
                        Do While dr.Read
                            With Me.flxImportVendors.Rows.Add
                                .Item(1) = Mid(Trim(CStr(dr(0))), 1, 50)
                                .Item(2) = Mid(Trim(CStr(dr(21))), 1, 50)
                                ' The tax code is mapped in two steps: the source code is matched
                                ' in flxMapTaxCodes, and the mapped code is then matched in
                                ' flxTaxCodes to build the "code<Tab>description" cell.
                                Dim strTaxCode As String = ""
                                For intRow As Integer = 1 To Me.flxMapTaxCodes.Rows.Count - 1
                                    If StrComp(CStr(Me.flxMapTaxCodes.Item(intRow, 1)), CStr(dr(19)), CompareMethod.Text) = 0 Then
                                        ' Column 6 of flxMapTaxCodes is expected to hold
                                        ' "code<Tab>description"; only the part before the tab is
                                        ' kept (a value without a tab is kept whole) and then
                                        ' looked up in flxTaxCodes.
                                        strTaxCode = Split(CStr(Me.flxMapTaxCodes.Item(intRow, 6)), vbTab)(0)
                                        Exit For
                                    End If
                                Next
                                For intRow As Integer = 1 To Me.flxTaxCodes.Rows.Count - 1
                                    If StrComp(CStr(Me.flxTaxCodes.Item(intRow, 1)), strTaxCode, CompareMethod.Text) = 0 Then
                                        .Item(3) = CStr(Me.flxTaxCodes.Item(intRow, 1)) & vbTab & CStr(Me.flxTaxCodes.Item(intRow, 2))
                                        Exit For
                                    End If
                                Next
                                ' The source terms code is matched in flxMapTerms column 1 and
                                ' replaced by column 2; with no match, column 4 stays empty.
                                For intRow As Integer = 1 To Me.flxMapTerms.Rows.Count - 1
                                    If StrComp(CStr(Me.flxMapTerms.Item(intRow, 1)), Trim(CStr(dr(22))), CompareMethod.Text) = 0 Then
                                        .Item(4) = CStr(Me.flxMapTerms.Item(intRow, 2))
                                        Exit For
                                    End If
                                Next

                                ' A currency of "0", which includes nulls through ISNULL, means
                                ' home currency; other values are mapped through flxMapCurrCodes
                                ' column 1 to column 3.
                                If StrComp(Trim(CStr(dr(23))), "0", CompareMethod.Text) = 0 Then
                                    .Item(5) = mSystemVariables.PL_HomeCurrencyCode
                                Else
                                    For intRow As Integer = 1 To Me.flxMapCurrCodes.Rows.Count - 1
                                        If StrComp(CStr(Me.flxMapCurrCodes.Item(intRow, 1)), Trim(CStr(dr(23))), CompareMethod.Text) = 0 Then
                                            .Item(5) = CStr(Me.flxMapCurrCodes.Item(intRow, 3))
                                            Exit For
                                        End If
                                    Next
                                End If

                                ' A currency code with no mapping also falls back to the home
                                ' currency.
                                If .Item(5) Is Nothing Then
                                    .Item(5) = mSystemVariables.PL_HomeCurrencyCode
                                End If

                                ' A category of 0, including null through ISNULL, is shown as
                                ' DEFAULT; other values are trimmed and cut to 20 characters.
                                If CInt(dr(24)) = 0 Then
                                    .Item(6) = "DEFAULT"
                                Else
                                    .Item(6) = Mid(Trim(CStr(dr(24))), 1, 20)
                                End If

                                ' The five postal address lines fill columns 7 to 11, each cut to
                                ' the length shown.
                                .Item(7) = Mid(Trim(CStr(dr(1))), 1, 100)
                                .Item(8) = Mid(Trim(CStr(dr(2))), 1, 100)
                                .Item(9) = Mid(Trim(CStr(dr(3))), 1, 50)
                                .Item(10) = Mid(Trim(CStr(dr(4))), 1, 50)
                                .Item(11) = Mid(Trim(CStr(dr(5))), 1, 20)

                                .Item(12) = Mid(Trim(CStr(dr(6))), 1, 50)

                                Dim strPhone As String
                                ' The cell number is passed through StripCharsFromNumber and kept
                                ' only when IsCellPhonePrefix returns True for the result;
                                ' otherwise column 13 is blank.
                                strPhone = Mid(Trim(CStr(dr(7))), 1, 50)
                                strPhone = mSysFunctions.StripCharsFromNumber(strPhone)

                                If mSystemVariables.MainForm.IsCellPhonePrefix(strPhone) Then
                                    .Item(13) = strPhone
                                Else
                                    .Item(13) = ""
                                End If

                                .Item(14) = Mid(Trim(CStr(dr(8))), 1, 50)
                                .Item(15) = Mid(Trim(CStr(dr(9))), 1, 50)
                                ' Reader column 12 (UpdatedOn) is skipped here and handled with
                                ' the dates below, so contact and user fields come from reader
                                ' columns 13 to 18.
                                .Item(16) = Mid(Trim(CStr(dr(10))), 1, 50)
                                .Item(17) = CBool(dr(11))
                                .Item(18) = Mid(Trim(CStr(dr(13))), 1, 100)
                                .Item(19) = Mid(Trim(CStr(dr(14))), 1, 50)
                                .Item(20) = Mid(Trim(CStr(dr(15))), 1, 50)
                                .Item(21) = Mid(Trim(CStr(dr(16))), 1, 50)
                                .Item(22) = Mid(Trim(CStr(dr(17))), 1, 50)
                                .Item(23) = Mid(Trim(CStr(dr(18))), 1, 50)

                                ' The create date goes into column 25 first because it is also the
                                ' fallback for the update date in column 24. Example: a null
                                ' CreateDate and an unparseable UpdatedOn put today's date in both
                                ' columns.
                                Dim dteSearch As Date
                                Dim dteUpdated As Date
                                If dr.IsDBNull(20) Then
                                    dteSearch = Now.Date
                                    .Item(25) = dteSearch
                                Else
                                    ' The value is turned into text and parsed back with the
                                    ' current culture; text that does not parse falls back to
                                    ' today.
                                    If Date.TryParse(CStr(dr(20)), dteSearch) Then
                                        .Item(25) = dteSearch
                                    Else
                                        dteSearch = Now.Date
                                        .Item(25) = dteSearch
                                    End If
                                End If

                                If dr.IsDBNull(12) Then
                                    .Item(24) = dteSearch
                                Else
                                    If Date.TryParse(CStr(dr(12)), dteUpdated) Then
                                        .Item(24) = dteUpdated
                                    Else
                                        .Item(24) = dteSearch
                                    End If
                                End If

                            End With
                        Loop
                        dr.Close()
                    End Using

                End If

            End If

        Catch ex As Exception

            ' After an error only the category list is emptied; vendor rows added before the
            ' failure remain in the grid.
            Me.lvwVendCategories.Items.Clear()
            mSystemVariables.ErrorDialog.Show(ex, Me, False)

        Finally

            Me.lvwVendCategories.EndUpdate()
            Me.flxImportVendors.Redraw = True
            ' Re-checking here makes Next reflect whatever rows were loaded, including none.
            CheckWizardImportVendorsCompleted()

            ' Errors while closing the connection are swallowed so they cannot escape the Finally
            ' block.
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try

        End Try

    End Sub

End Class
End Namespace
