' Imports journal lines from an Excel sheet into the entry grid. The sheet is loaded into the
' staging grid flxImport and cut to a fixed column layout. Each row is checked against the
' database (module, account, department, amounts, contra account, tax code), and its tax is worked
' out through clTaxLine. The row is then copied into flxEntries, with flxEntries_AfterEdit called
' as if the user had typed the key cells. The shared connection cn is opened on demand inside the
' loop and closed in Finally, while blnImportRunning marks the whole run. The first failing row
' stops the import and resets the form through btnNew.
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Settings.mEntEnums
Imports clFunctions = NorreLio.Palladium.Common.General.clFunctions
Imports System.Data.SqlClient
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmJournalEntry
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs only when the user confirms the file dialog. Row validation and copying happen row by
    ''' row, so rows before a failing row have already been added to flxEntries when the exception
    ''' is thrown.
    ''' </summary>
    Private Sub mnuFileImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileImport.Click
        If ofdExcel.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Try
                ' Stays True until the Finally block, so it covers the programmatic
                ' flxEntries_AfterEdit calls made for every imported row.
                blnImportRunning = True

                'Clear grids
                flxEntries.Rows.Count = 1
                ' Both grids are reduced to their header row, and flxImport also loses all
                ' columns. LoadExcel therefore starts from an empty layout, and any entries
                ' already in flxEntries are discarded.
                flxImport.Rows.Count = 1
                flxImport.Cols.Count = 0
                flxImport.Cols.Fixed = 0

                ' Font is reset after loading so the imported cells match the form rather than
                ' whatever the load applied.
                flxImport.LoadExcel(ofdExcel.FileName, FileFlags.None)
                flxImport.Font = Me.Font

                'Insert one fixed column at beginning
                flxImport.Cols.Insert(0)
                ' With the inserted fixed column at index 0, the sheet's first column shifts to
                ' index 1. The indices 1 to 10 used below then map to the sheet's first ten
                ' columns: module, account, three text fields, debit, credit, contra account, tax
                ' code and tax-exclusive amount.
                flxImport.Cols.Fixed = 1
                'Set column widths and check for correct column format
                flxImport.Cols(0).Width = 24
                'If Excel column count exceeds 11 then remove extra columns to ensure correct format
                For intCounter As Integer = flxImport.Cols.Count - 1 To 11 Step -1
                    ' Removes from the right end down to index 11, so each removal leaves the
                    ' lower indices unchanged. Example: a 13-column sheet gives 14 grid columns;
                    ' indices 13, 12 and 11 are removed, leaving 11.
                    flxImport.Cols.Remove(intCounter)
                Next
                ' Fewer than 11 grid columns means the sheet had fewer than ten data columns, so
                ' some of the indices read below would not exist.
                If flxImport.Cols.Count < 11 Then
                    Throw New ImportArgumentException("Import sheet missing columns. Please see import examples for correct formats.")
                End If

                'Validate rows
                For intCounter As Integer = 1 To flxImport.Rows.Count - 1

                    'Open cn if it is not open
                    If cn.State <> ConnectionState.Open Then
                        ' The connection is opened once and then reused by every row's queries; it
                        ' is only closed in the Finally block.
                        cn.Open()
                    End If

                    'Check validity of module name
                    If flxImport(intCounter, 1) Is Nothing OrElse IsNumeric(flxImport(intCounter, 1)) OrElse _
                    (CStr(flxImport(intCounter, 1)) <> "GL" And CStr(flxImport(intCounter, 1)) <> "AP" And CStr(flxImport(intCounter, 1)) <> "AR") Then
                        ' The module cell must be non-empty, non-numeric and exactly one of GL, AP
                        ' or AR. The Select Case blocks below rely on this, because a row with any
                        ' other value would match no case.
                        Throw New ImportArgumentException("Module does not exist. Line: " & intCounter)
                    End If

                    'Additional checks e.g. GL Account existence, etc
                    Select Case CStr(flxImport(intCounter, 1))
                        Case "GL"
                            ' A GL account cell may hold "account/department". The part before the
                            ' slash is the account number; with no slash the array has one element
                            ' and the department check is skipped.
                            Dim strGLSplit() As String = CStr(flxImport(intCounter, 2)).Split("/")
                            'Check to see whether GL Account Exists
                            Dim cmdGL As New SqlCommand("SELECT COUNT(intGLNumber) FROM tblAccounts WHERE intGLNumber = @SQAccount", cn)
                            cmdGL.Parameters.AddWithValue("@SQAccount", strGLSplit(0).Trim)
                            ' COUNT returns 0 rather than no row, so a missing account gives intGL
                            ' = 0.
                            Dim intGL As Integer = CInt(cmdGL.ExecuteScalar)

                            If intGL = 0 Then
                                Throw New ImportArgumentException("GL Account does not exist. Line: " & intCounter)
                            End If

                            ' The department is only checked when there is exactly one slash and a
                            ' non-blank part after it. Text such as "100/2/3" splits into three
                            ' parts and skips the check.
                            If strGLSplit.Length = 2 AndAlso Not String.IsNullOrEmpty(strGLSplit(1).Trim) Then
                                Dim cmdGLDept As New SqlCommand("SELECT intDept, strDesc FROM tblDepartments WHERE (bitInactive = 0) " & _
                                                                "AND intDept = @SQintDept" & _
                                                                " AND (intDept IN (SELECT intDept FROM tblAccountsDept" & _
                                                                " WHERE intGLNumber = @SQAccount))", cn)
                                cmdGLDept.Parameters.AddWithValue("@SQAccount", strGLSplit(0).Trim)
                                cmdGLDept.Parameters.AddWithValue("@SQintDept", strGLSplit(1).Trim)
                                ' ExecuteScalar gives intDept from the first matching row, or
                                ' Nothing when the department is inactive or not linked to this
                                ' account. CInt turns Nothing into 0.
                                Dim intGLExists As Integer = CInt(cmdGLDept.ExecuteScalar)

                                If intGLExists = 0 Then
                                    Throw New ImportArgumentException("GL Account Department does not exist. Line: " & intCounter)
                                End If
                            End If

                            ' Column 10 (tax-exclusive amount) is only used by GL rows. It may be
                            ' blank but must not be negative.
                            If Not flxImport(intCounter, 10) Is Nothing AndAlso CDec(flxImport(intCounter, 10)) < 0 Then
                                Throw New ImportArgumentException("Tax Amount Exclusive must always be positive. Line: " & intCounter)
                            End If
                            'End
                        Case "AP"
                            'Check to see whether AP Account Exists
                            Dim cmdGL As New SqlCommand("SELECT COUNT(strVendName) FROM tblVendors WHERE strVendName = @SQAccount", cn)
                            ' AP accounts are matched by exact vendor name from column 2, not by
                            ' number.
                            cmdGL.Parameters.AddWithValue("@SQAccount", CStr(flxImport(intCounter, 2)))
                            Dim intGL As Integer = CInt(cmdGL.ExecuteScalar)

                            If intGL = 0 Then
                                Throw New ImportArgumentException("AP Account does not exist. Line: " & intCounter)
                            End If
                            'End
                        Case "AR"
                            'Check to see whether AR Account Exists
                            Dim cmdGL As New SqlCommand("SELECT COUNT(strCustName) FROM tblCustomers WHERE strCustName = @SQAccount", cn)
                            ' AR accounts are matched by exact customer name in the same way.
                            cmdGL.Parameters.AddWithValue("@SQAccount", CStr(flxImport(intCounter, 2)))
                            Dim intGL As Integer = CInt(cmdGL.ExecuteScalar)

                            If intGL = 0 Then
                                Throw New ImportArgumentException("AR Account does not exist. Line: " & intCounter)
                            End If
                            'End
                    End Select

                    ' A blank debit cell converts to 0 through CDec, so blank debit and credit
                    ' cells pass these checks.
                    If CDec(flxImport(intCounter, 6)) < 0 Then
                        Throw New ImportArgumentException("Debits must always be positive. Line: " & intCounter)
                    End If

                    If CDec(flxImport(intCounter, 7)) < 0 Then
                        Throw New ImportArgumentException("Credits must always be positive. Line: " & intCounter)
                    End If

                    ' A line with both a non-zero debit and a non-zero credit is rejected; a line
                    ' with both zero is allowed.
                    If CDec(flxImport(intCounter, 6)) <> 0 And CDec(flxImport(intCounter, 7)) <> 0 Then
                        Throw New ImportArgumentException("Debits & Credits cannot be specified on same line. Line: " & intCounter)
                    End If

                    'Check to see whether GL Contra Account Exists
                    Dim strContraAccName As String = ""
                    ' The contra account is optional. When present, its description is kept in
                    ' strContraAccName and written to grid column 21 further down.
                    If Not flxImport(intCounter, 8) Is Nothing Then
                        Dim strGLSplit() As String = CStr(flxImport(intCounter, 8)).Split("/")

                        Dim cmdGL As New SqlCommand("SELECT strDesc FROM tblAccounts WHERE intGLNumber = @SQGLContraAcc", cn)
                        cmdGL.Parameters.AddWithValue("@SQGLContraAcc", strGLSplit(0).Trim)
                        Using rs As SqlDataReader = cmdGL.ExecuteReader
                            If Not rs.HasRows Then
                                ' HasRows is checked before Read, so a missing account raises the
                                ' import error instead of failing on rs.Item.
                                Throw New ImportArgumentException("GL Contra Account does not exist. Line: " & intCounter)
                            End If
                            rs.Read()
                            strContraAccName = CStr(rs.Item(0))
                            rs.Close()
                        End Using

                        ' Same department rule as for the GL account above, applied to the contra
                        ' account's "account/department" text.
                        If strGLSplit.Length = 2 AndAlso Not String.IsNullOrEmpty(strGLSplit(1).Trim) Then
                            Dim cmdGLDept As New SqlCommand("SELECT intDept, strDesc FROM tblDepartments WHERE (bitInactive = 0) " & _
                                                        "AND intDept = @SQintDept" & _
                                                        " AND (intDept IN (SELECT intDept FROM tblAccountsDept" & _
                                                        " WHERE intGLNumber = @SQAccount))", cn)
                            cmdGLDept.Parameters.AddWithValue("@SQAccount", strGLSplit(0).Trim)
                            cmdGLDept.Parameters.AddWithValue("@SQintDept", strGLSplit(1).Trim)
                            Dim intGLExists As Integer = CInt(cmdGLDept.ExecuteScalar)

                            If intGLExists = 0 Then
                                Throw New ImportArgumentException("GL Contra Account Department does not exist. Line: " & intCounter)
                            End If
                        End If
                    End If

                    'Handle tax
                    Dim intModule As Integer = 0
                    Dim decTaxEx As Decimal = 0
                    Dim decTaxTx As Decimal = 0
                    Dim decTaxTotal As Decimal = 0
                    Dim oTaxLine As Object = Nothing
                    Select Case CStr(flxImport(intCounter, 1))
                        Case "GL"
                            ' GL rows only get tax when column 10 holds a positive tax-exclusive
                            ' amount.
                            If flxImport(intCounter, 10) Is Nothing OrElse CDec(flxImport(intCounter, 10)) <= 0 Then
                                Exit Select
                            End If

                            Dim strTaxCode As String = ""
                            ' Looks up a tax definition whose purchase account or sales account is
                            ' the contra account, tagging each result with the AP or AR module
                            ' value. Only the first returned row is read below. The parameter is
                            ' the whole column 8 text, including any "/department" suffix.
                            Dim cmdTaxDef As New SqlCommand("SELECT TOP 1 strTaxName, @SQModuleAP AS Module FROM tblTaxDef WHERE intPurchAcct = @SQGLContrAccount UNION ALL SELECT TOP 1 strTaxName, @SQModuleAR AS Module FROM tblTaxDef WHERE intSalesAcct = @SQGLContrAccount", cn)
                            cmdTaxDef.Parameters.AddWithValue("@SQGLContrAccount", CStr(flxImport(intCounter, 8)))
                            cmdTaxDef.Parameters.AddWithValue("@SQModuleAP", PL_JournalEntryModules.AP)
                            cmdTaxDef.Parameters.AddWithValue("@SQModuleAR", PL_JournalEntryModules.AR)

                            Using rs As SqlDataReader = cmdTaxDef.ExecuteReader
                                If rs.HasRows Then
                                    rs.Read()
                                    strTaxCode = CStr(rs(0))
                                    intModule = CInt(rs(1))
                                End If
                                rs.Close()
                            End Using

                            ' If no tax definition is linked to the contra account, the GL row is
                            ' imported without tax even though a tax-exclusive amount was given.
                            If intModule = 0 Then Exit Select

                            Dim blnTaxCodeExists As Boolean = False
                            'Set tax objects
                            Dim cmdTaxCode As New SqlCommand
                            cmdTaxCode.Connection = cn
                            ' Module 1 lists codes whose intAllowedJournals is 2 or 0; module 2
                            ' lists codes whose intAllowedJournals is 1 or 0. Both also require
                            ' intStatus 0 and bitIncluded 1 for the tax definition found above.
                            Select Case intModule
                                Case 1
                                    cmdTaxCode.CommandText = "SELECT tblTaxCodes.strTaxCode, tblTaxCodes.strDescription FROM tblTaxCodeExt " & _
                                                            "INNER JOIN tblTaxCodes ON tblTaxCodeExt.strTaxCode = tblTaxCodes.strTaxCode " & _
                                                            "WHERE ((tblTaxCodes.intAllowedJournals = 2) OR (tblTaxCodes.intAllowedJournals = 0)) " & _
                                                            "AND (tblTaxCodeExt.strTaxName = @SQTaxDef) AND (tblTaxCodeExt.intStatus = 0) AND (tblTaxCodeExt.bitIncluded) = 1"
                                    cmdTaxCode.Parameters.AddWithValue("@SQTaxDef", strTaxCode)
                                Case 2
                                    cmdTaxCode.CommandText = "SELECT tblTaxCodes.strTaxCode, tblTaxCodes.strDescription FROM tblTaxCodeExt " & _
                                                             "INNER JOIN tblTaxCodes ON tblTaxCodeExt.strTaxCode = tblTaxCodes.strTaxCode " & _
                                                             "WHERE ((tblTaxCodes.intAllowedJournals = 1) OR (tblTaxCodes.intAllowedJournals = 0)) " & _
                                                             "AND (tblTaxCodeExt.strTaxName = @SQTaxDef) AND (tblTaxCodeExt.intStatus = 0) AND (tblTaxCodeExt.bitIncluded) = 1"
                                    cmdTaxCode.Parameters.AddWithValue("@SQTaxDef", strTaxCode)
                            End Select

                            Using rs As SqlDataReader = cmdTaxCode.ExecuteReader()
                                While rs.Read
                                    ' Tax codes are compared case-insensitively. Each matching
                                    ' code builds a new clTaxLine from the module's tax-code list
                                    ' and a freshly emptied exemptions object, so GL rows never
                                    ' use vendor or customer exemptions.
                                    If StrComp(CStr(flxImport(intCounter, 9)), CStr(rs(0)), vbTextCompare) = 0 Then
                                        blnTaxCodeExists = True
                                        If CDec(flxImport(intCounter, 10)) > 0 Then
                                            Select Case intModule
                                                Case 1
                                                    'Clear objects
                                                    oVendorExemptions = New clTaxExemptions
                                                    'End
                                                    'Handle tax object
                                                    Dim oTaxLineNew As New clTaxLine(oTaxCodesPurchases, oVendorExemptions, Nothing)
                                                    oTaxLineNew.InputTaxCode = CStr(flxImport(intCounter, 9))
                                                    oTaxLine = oTaxLineNew
                                                    decTaxEx = CDec(flxImport(intCounter, 10))
                                                    oTaxLineNew.InputLineAmount = decTaxEx
                                                    ' In the purchase case an invalid line keeps
                                                    ' oTaxLine and decTaxEx but leaves the tax and total
                                                    ' at 0. The sales case below reaches the same result
                                                    ' with an If.
                                                    If oTaxLineNew.LineNotValid Then Continue While
                                                    decTaxTx = oTaxLineNew.ReturnTotalTax
                                                    decTaxTotal = oTaxLineNew.ReturnTotal
                                                Case 2
                                                    'Clear objects
                                                    oCustomerExemptions = New clTaxExemptions
                                                    'End
                                                    'Handle tax object
                                                    Dim oTaxLineNew As New clTaxLine(oTaxCodesSales, oCustomerExemptions, Nothing)
                                                    oTaxLineNew.InputTaxCode = CStr(flxImport(intCounter, 9))
                                                    oTaxLine = oTaxLineNew
                                                    decTaxEx = CDec(flxImport(intCounter, 10))
                                                    oTaxLineNew.InputLineAmount = decTaxEx
                                                    If Not oTaxLineNew.LineNotValid Then
                                                        decTaxTx = oTaxLineNew.ReturnTotalTax
                                                        decTaxTotal = oTaxLineNew.ReturnTotal
                                                    End If
                                            End Select
                                        End If
                                    End If
                                End While

                                rs.Close()
                            End Using

                            ' Only a code missing from the list raises an error; a listed code
                            ' that produces an invalid tax line is still imported.
                            If Not blnTaxCodeExists Then
                                Throw New ImportArgumentException("Tax Code does not exist. Line: " & intCounter)
                            End If
                        ' The form-level vendor exemptions are replaced for each AP row and filled
                        ' from tblVendorEx for this vendor. The clTaxLine built below then applies
                        ' them.
                        Case "AP"
                            'Clear objects
                            oVendorExemptions = New clTaxExemptions
                            'End
                            'Handle exemptions
                            Dim cmdTaxEx As New SqlCommand("SELECT strTaxName FROM tblVendorEx WHERE strVendName = @SQVendName", cn)
                            cmdTaxEx.Parameters.AddWithValue("@SQVendName", CStr(flxImport(intCounter, 2)))
                            Using rs As SqlDataReader = cmdTaxEx.ExecuteReader()
                                While rs.Read
                                    oVendorExemptions.Add(CStr(rs(0)))
                                End While
                                rs.Close()
                            End Using
                            ' A blank tax code leaves intModule at 0, so the AP row is imported
                            ' without tax.
                            If flxImport(intCounter, 9) Is Nothing Then Exit Select
                            Dim blnTaxCodeExists As Boolean = False
                            ' The row's tax code is scanned against the purchase tax codes
                            ' case-insensitively. The loop stops at the first match that yields a
                            ' valid line; an invalid match keeps scanning, and blnTaxCodeExists
                            ' stays True either way.
                            For intPurchTaxCtr As Integer = 0 To oTaxCodesPurchases.Count - 1
                                If StrComp(CStr(flxImport(intCounter, 9)), oTaxCodesPurchases.Code(intPurchTaxCtr).Code, vbTextCompare) = 0 Then
                                    blnTaxCodeExists = True
                                    intModule = 1
                                    'Handle tax
                                    Dim oTaxLineNew As New clTaxLine(oTaxCodesPurchases, oVendorExemptions, Nothing)
                                    oTaxLineNew.InputTaxCode = CStr(flxImport(intCounter, 9))
                                    If Not oTaxLineNew.LineNotValid Then
                                        'Check if the line is inclusive or zero rated
                                        If Not oTaxLineNew.ReturnTaxIncluded And oTaxLineNew.ReturnTotalRate > 0 Then
                                            Throw New ImportArgumentException("Only Inclusive Tax Codes or Zero Rated Tax Codes are allowed. Line: " & intCounter)
                                        End If
                                        oTaxLine = oTaxLineNew
                                        'End
                                        If CDec(flxImport(intCounter, 6)) > 0 Then
                                            ' The debit is used when positive, otherwise the
                                            ' credit. The earlier checks guarantee at most one of
                                            ' them is non-zero.
                                            oTaxLineNew.InputLineAmount = flxImport(intCounter, 6)
                                        Else
                                            oTaxLineNew.InputLineAmount = flxImport(intCounter, 7)
                                        End If
                                        If Not oTaxLineNew.LineNotValid Then
                                            ' The exclusive amount is derived by subtracting the
                                            ' tax from the inclusive total. For example, a
                                            ' ReturnTotal of 115 with a ReturnTotalTax of 15
                                            ' stores 100.
                                            decTaxEx = oTaxLineNew.ReturnTotal - oTaxLineNew.ReturnTotalTax
                                            decTaxTx = oTaxLineNew.ReturnTotalTax
                                            decTaxTotal = oTaxLineNew.ReturnTotal
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next

                            If Not blnTaxCodeExists Then
                                Throw New ImportArgumentException("Tax Code does not exist. Line: " & intCounter)
                            End If
                        ' Mirrors the AP branch, using customer exemptions from tblCustomerEx and
                        ' the sales tax codes, and sets module 2.
                        Case "AR"
                            'Clear objects
                            oCustomerExemptions = New clTaxExemptions
                            'End
                            'Handle exemptions
                            Dim cmdTaxEx As New SqlCommand("SELECT strTaxName FROM tblCustomerEx WHERE strCustName = @SQCustName", cn)
                            cmdTaxEx.Parameters.AddWithValue("@SQCustName", CStr(flxImport(intCounter, 2)))
                            Using rs As SqlDataReader = cmdTaxEx.ExecuteReader()
                                While rs.Read
                                    oCustomerExemptions.Add(CStr(rs(0)))
                                End While
                                rs.Close()
                            End Using
                            If flxImport(intCounter, 9) Is Nothing Then Exit Select
                            Dim blnTaxCodeExists As Boolean = False
                            For intSaleTaxCtr As Integer = 0 To oTaxCodesSales.Count - 1
                                If StrComp(CStr(flxImport(intCounter, 9)), oTaxCodesSales.Code(intSaleTaxCtr).Code, vbTextCompare) = 0 Then
                                    blnTaxCodeExists = True
                                    intModule = 2
                                    'Handle tax
                                    Dim oTaxLineNew As New clTaxLine(oTaxCodesSales, oCustomerExemptions, Nothing)
                                    oTaxLineNew.InputTaxCode = CStr(flxImport(intCounter, 9))
                                    If Not oTaxLineNew.LineNotValid Then
                                        'Check if the line is inclusive or zero rated
                                        If Not oTaxLineNew.ReturnTaxIncluded And oTaxLineNew.ReturnTotalRate > 0 Then
                                            Throw New ImportArgumentException("Only Inclusive Tax Codes or Zero Rated Tax Codes are allowed. Line: " & intCounter)
                                        End If
                                        oTaxLine = oTaxLineNew
                                        'End
                                        If CDec(flxImport(intCounter, 6)) > 0 Then
                                            oTaxLineNew.InputLineAmount = flxImport(intCounter, 6)
                                        Else
                                            oTaxLineNew.InputLineAmount = flxImport(intCounter, 7)
                                        End If

                                        If Not oTaxLineNew.LineNotValid Then
                                            ' Same derivation as AP: exclusive amount = total
                                            ' minus tax.
                                            decTaxEx = oTaxLineNew.ReturnTotal - oTaxLineNew.ReturnTotalTax
                                            decTaxTx = oTaxLineNew.ReturnTotalTax
                                            decTaxTotal = oTaxLineNew.ReturnTotal
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next

                            If Not blnTaxCodeExists Then
                                Throw New ImportArgumentException("Tax Code does not exist. Line: " & intCounter)
                            End If
                    End Select

                    ' Blank text cells become empty strings, so the CStr copies below write ""
                    ' into the entry grid.
                    If flxImport(intCounter, 3) Is Nothing Then flxImport(intCounter, 3) = ""
                    If flxImport(intCounter, 4) Is Nothing Then flxImport(intCounter, 4) = ""
                    If flxImport(intCounter, 5) Is Nothing Then flxImport(intCounter, 5) = ""


                    ' The module and account are written first and the account-column AfterEdit
                    ' handler runs before the other cells are filled. Any value that handler puts
                    ' in a column assigned further down is replaced by the imported value.
                    Dim row As C1.Win.C1FlexGrid.Row = flxEntries.Rows.Add
                    row.Item(1) = CStr(flxImport(intCounter, 1))
                    row.Item(2) = CStr(flxImport(intCounter, 2))
                    ' Rows.Count - 1 addresses the row just added, so the handler works on this
                    ' imported line.
                    Dim args As RowColEventArgs = New RowColEventArgs(flxEntries.Rows.Count - 1, 2)
                    flxEntries_AfterEdit(Nothing, args)
                    row.Item(3) = CStr(flxImport(intCounter, 3))
                    row.Item(4) = CStr(flxImport(intCounter, 4))
                    row.Item(5) = CStr(flxImport(intCounter, 5))
                    ' Sheet column 6 (debit) goes to grid column 8, and sheet column 7 (credit)
                    ' goes to grid column 9.
                    row.Item(8) = CDec(flxImport(intCounter, 6))
                    row.Item(9) = CDec(flxImport(intCounter, 7))
                    ' AfterEdit is raised for whichever side carries the amount: the credit column
                    ' when the credit is positive, otherwise the debit column, including when both
                    ' are zero.
                    If row.Item(9) > 0D Then
                        Dim args2 As RowColEventArgs = New RowColEventArgs(flxEntries.Rows.Count - 1, 9)
                        flxEntries_AfterEdit(Nothing, args2)
                    Else
                        Dim args3 As RowColEventArgs = New RowColEventArgs(flxEntries.Rows.Count - 1, 8)
                        flxEntries_AfterEdit(Nothing, args3)
                    End If
                    ' The contra account text goes to column 13 and its description, read during
                    ' validation, to column 21.
                    If Not flxImport(intCounter, 8) Is Nothing Then
                        row.Item(13) = CStr(flxImport(intCounter, 8))
                        row.Item(21) = strContraAccName
                    End If
                    ' The tax code is copied even when blank. The computed tax values and the
                    ' clTaxLine object are only stored when a code is present.
                    row.Item(14) = CStr(flxImport(intCounter, 9))
                    If Not flxImport(intCounter, 9) Is Nothing AndAlso CStr(flxImport(intCounter, 9)) <> "" Then
                        ' Grid columns 15, 16 and 20 receive the exclusive amount, tax and
                        ' inclusive total; column 18 holds the tax line object itself.
                        row.Item(15) = decTaxEx
                        row.Item(16) = decTaxTx
                        row.Item(18) = oTaxLine
                        row.Item(20) = decTaxTotal
                    End If
                    ' Column 19 records which tax side applied (0, 1 or 2), matching the intModule
                    ' rules above.
                    row.Item(19) = intModule
                Next

                'Force calculations
                CalcGLTotals()

                'Correct curcol if needed
                CheckCurColRequired()

                'Validate addnew row
                ValidateGridAddNewIfNeeded()
            Catch ex As Exception
                ' Any exception ends the import: validation errors, database errors and conversion
                ' failures of non-numeric amount cells. The staging grid is cleared and the New
                ' button's click handler is run; this block itself does not remove rows already
                ' copied into flxEntries.
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
                flxImport.Rows.Count = 1
                btnNew.PerformClick()
            Finally
                ' Cleared on every exit path, so later edits in flxEntries run with the flag
                ' False.
                blnImportRunning = False
                Try
                    ' A ConnectionState other than Closed converts to True, so the connection is
                    ' closed even if it was already open before the import. Any error while
                    ' closing is ignored so that it cannot replace the original exception.
                    If cn.State Then cn.Close()
                Catch
                End Try
            End Try
        End If
    End Sub
End Class
End Namespace
