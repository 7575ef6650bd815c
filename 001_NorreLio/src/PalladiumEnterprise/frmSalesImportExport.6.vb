' Validates and normalises the data rows of the flxImportExport grid, which describe recurring
' sales entries, one row at a time from row 1. It stops at the first problem by throwing
' InvalidUserOperationException, with the grid row index given as the line number. For each row it
' checks required fields, maximum lengths and decimal formats. It looks up customers, tender
' types, parts, locations, tax codes and sales persons through the shared connection cn, and
' writes the looked-up values back into helper columns 4, 15, 17 and 22. It also rewrites the
' signs of amounts so that totals and tax follow the sub total or the quantity, while discounts
' take the opposite sign. Cells are changed in place, so rows before a failing row stay normalised
' when the exception escapes.
Imports NorreLio.Palladium.Common
Namespace NorreLio.PalladiumEnterprise
Partial Class frmSalesImportExport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Walks the grid once and repeats the same pattern for each field: a Nothing cell or an empty
    ''' string is rejected as required, then the length or number format is checked. The first
    ''' failing cell aborts the whole pass, and no list of errors is collected, so callers see only
    ''' one message per attempt.
    ''' </summary>
    Private Sub CheckINRecurring()
        ' Built once per call with the inclusive tax type. For every row, its TaxNotSetup flag
        ' decides whether the VAT amount, tax code and line tax amount are validated or simply
        ' cleared to zero or an empty code.
        Dim taxInfo As New Tax.clTaxCodes(Tax.modTxFunctions.PL_TaxType.INCLUSIVE, cn)
        ' strCheck holds the recurring name of the previous row, and intLineNo counts the rows in
        ' the current run of equal names. The first row's name is required to be non-empty, so it
        ' always differs from the starting empty value and begins a run at 1.
        Dim strCheck As String = "", intLineNo As Integer = 1
        ' Rows.Count - 1 is the last row index, so every row after row 0 is processed and row 0 is
        ' never validated.
        For i = 1 To flxImportExport.Rows.Count - 1
            ' Recurring Name
            If Not IsNothing(flxImportExport(i, 1)) Then
                ' Column 1 is the recurring name and must be 1 to 50 characters long; a Nothing
                ' cell falls to the Else branch and gets the same required message.
                If CStr(flxImportExport(i, 1)).Length = 0 Then
                    Throw New Settings.InvalidUserOperationException(String.Format(
                                            "Line: {0}: Recurring Name Is Required.",
                                            i))
                ElseIf CStr(flxImportExport(i, 1)).Length > 50 Then
                    Throw New Settings.InvalidUserOperationException(String.Format(
                                            "Line: {0}: The Maximum Length Of Recurring Name Is 50.",
                                            i))
                End If
            Else
                Throw New Settings.InvalidUserOperationException(String.Format(
                                            "Line: {0}: Recurring Name Is Required.",
                                            i))
            End If
            ' Grouping uses consecutive rows only and ignores case because of CompareMethod.Text.
            ' Example: the names A, A, a, B, A give line numbers 1, 2, 3, 1, 1, because the last A
            ' follows B and starts a fresh run.
            If StrComp(strCheck, CStr(flxImportExport(i, 1)), CompareMethod.Text) <> 0 Then
                strCheck = CStr(flxImportExport(i, 1))
                intLineNo = 1
            Else
                intLineNo += 1
            End If
            ' Customer Number
            If Not IsNothing(flxImportExport(i, 3)) Then
                ' Column 3 is the customer number and must be 1 to 50 characters long. The message
                ' uses the configured customer label from mSystemVariables.PL_NameCustomer rather
                ' than a fixed word.
                If CStr(flxImportExport(i, 3)).Length = 0 Then
                    Throw New Settings.InvalidUserOperationException(String.Format(
                                        "Line: {0}: {1} Number Is Required.",
                                        i, mSystemVariables.PL_NameCustomer))
                ElseIf CStr(flxImportExport(i, 3)).Length > 50 Then
                    Throw New Settings.InvalidUserOperationException(String.Format(
                                        "Line: {0}: The Maximum Length Of {1} Number Is 50.",
                                        i, mSystemVariables.PL_NameCustomer))
                End If
            Else
                Throw New Settings.InvalidUserOperationException(String.Format(
                                    "Line: {0}: {1} Number Is Required.",
                                    i, mSystemVariables.PL_NameCustomer))
            End If
            ' Looks up the customer number by strCustName and copies the customer's description
            ' into column 4, so column 4 is always overwritten from the database rather than taken
            ' from the import.
            Dim SQLCmd As New SqlClient.SqlCommand("SELECT strCustDesc FROM tblCustomers WHERE strCustName = @SQCustName", cn)
            SQLCmd.Parameters.AddWithValue("@SQCustName", CStr(flxImportExport(i, 3)))
            ' The Using block disposes the reader before the next command on cn runs; a
            ' SqlConnection allows only one open reader at a time unless multiple active result
            ' sets are enabled.
            Using SQLDr = SQLCmd.ExecuteReader
                ' HasRows is tested before Read, so an unknown customer produces a message for the
                ' user instead of a failed read. If several customers share the number, only the
                ' first row returned is used.
                If Not SQLDr.HasRows Then
                    Throw New Settings.InvalidUserOperationException(String.Format(
                            "Line: {0}: {1} Number Doesn't Exist ({2})",
                            i, mSystemVariables.PL_NameCustomer, CStr(flxImportExport(i, 3))))
                End If
                SQLDr.Read()
                flxImportExport(i, 4) = CStr(SQLDr(0))
                SQLDr.Close()
            End Using
            ' Sold To
            If Not IsNothing(flxImportExport(i, 5)) Then
                ' Columns 5 and 6 (sold to and ship to) are required text with a 500-character
                ' limit, larger than the 50 used for most other text fields.
                If CStr(flxImportExport(i, 5)).Length = 0 Then
                    Throw New Settings.InvalidUserOperationException(String.Format(
                                        "Line: {0}: Sold To Is Required.",
                                        i))
                ElseIf CStr(flxImportExport(i, 5)).Length > 500 Then
                    Throw New Settings.InvalidUserOperationException(String.Format(
                                        "Line: {0}: The Maximum Length Of Sold To Is 500.",
                                        i))
                End If
            Else
                Throw New Settings.InvalidUserOperationException(String.Format(
                                    "Line: {0}: Sold To Is Required.",
                                    i))
            End If
            ' Ship To
            If Not IsNothing(flxImportExport(i, 6)) Then
                If CStr(flxImportExport(i, 6)).Length = 0 Then
                    Throw New Settings.InvalidUserOperationException(String.Format(
                                        "Line: {0}: Ship To Is Required.",
                                        i))
                ElseIf CStr(flxImportExport(i, 6)).Length > 500 Then
                    Throw New Settings.InvalidUserOperationException(String.Format(
                                        "Line: {0}: The Maximum Length Of Ship To Is 500.",
                                        i))
                End If
            Else
                Throw New Settings.InvalidUserOperationException(String.Format(
                                    "Line: {0}: Ship To Is Required.",
                                    i))
            End If
            ' Reference
            If IsNothing(flxImportExport(i, 7)) Then
                ' Reference in column 7 is optional. A Nothing cell is replaced by an empty string
                ' so that the length check and later reads see a string, and only the 50-character
                ' limit applies.
                flxImportExport(i, 7) = String.Empty
            End If
            ' This check can treat the cell as a string because any Nothing value was replaced
            ' just above.
            If CStr(flxImportExport(i, 7)).Length > 50 Then
                Throw New Settings.InvalidUserOperationException(String.Format(
                                    "Line: {0}: The Maximum Length Of Reference Is 50.",
                                    i))
            End If
            ' Sub Total
            Dim decSubTotal As Decimal = 0
            ' decSubTotal keeps the parsed sub total from column 8, because the VAT, total and
            ' discount amount blocks below use its sign. The cell itself is left as typed.
            If Not IsNothing(flxImportExport(i, 8)) Then
                If CStr(flxImportExport(i, 8)).Length = 0 Then
                    Throw New Settings.InvalidUserOperationException(String.Format(
                                        "Line {0}: Sub Total Is Required.",
                                        i))
                ElseIf Decimal.TryParse(CStr(flxImportExport(i, 8)), decSubTotal) = False Then
                    Throw New Settings.InvalidUserOperationException(String.Format(
                                        "Line {0}: Sub Total Must Be A Decimal Number.",
                                        i))
                End If
            Else
                Throw New Settings.InvalidUserOperationException(String.Format(
                                    "Line {0}: Sub Total Is Required.",
                                    i))
            End If
            ' VAT Amount
            If Not IsNothing(flxImportExport(i, 9)) Then
                ' When tax is not set up, any VAT value that is not Nothing is replaced with 0
                ' without being parsed. A Nothing cell is still rejected by the outer test, even
                ' in that case.
                If Not taxInfo.TaxNotSetup Then
                    If CStr(flxImportExport(i, 9)).Length = 0 Then
                        Throw New Settings.InvalidUserOperationException(String.Format(
                                            "Line {0}: VAT Amount Is Required.",
                                            i))
                    Else
                        Dim decTemp As Decimal = 0
                        ' TryParse only confirms the format; the value is read again with CDec
                        ' below, so the cell keeps its original text unless a sign flip writes a
                        ' Decimal back.
                        If Decimal.TryParse(CStr(flxImportExport(i, 9)), decTemp) = False Then
                            Throw New Settings.InvalidUserOperationException(String.Format(
                                        "Line {0}: VAT Amount Must Be A Decimal Number.",
                                        i))
                        Else
                            ' VAT takes the sign of the sub total. Example: a sub total of -100
                            ' with VAT 15 gives VAT -15, and a sub total of 100 with VAT -15 gives
                            ' 15. A zero sub total matches neither condition, so VAT keeps
                            ' whatever sign it was given.
                            If (decSubTotal < 0 And CDec(flxImportExport(i, 9)) > 0) Or (decSubTotal > 0 And CDec(flxImportExport(i, 9)) < 0) Then
                                flxImportExport(i, 9) = CDec(flxImportExport(i, 9)) * -1
                            End If
                        End If
                    End If
                Else
                    ' The zero written here is a Decimal, so column 9 holds a number even when the
                    ' import supplied text.
                    flxImportExport(i, 9) = 0D
                End If
            Else
                Throw New Settings.InvalidUserOperationException(String.Format(
                                    "Line {0}: VAT Amount Is Required.",
                                    i))
            End If
            ' Total Amount
            If Not IsNothing(flxImportExport(i, 10)) Then
                If CStr(flxImportExport(i, 10)).Length = 0 Then
                    Throw New Settings.InvalidUserOperationException(String.Format(
                                        "Line {0}: Total Amount Is Required.",
                                        i))
                Else
                    Dim decTemp As Decimal = 0
                    If Decimal.TryParse(CStr(flxImportExport(i, 10)), decTemp) = False Then
                        Throw New Settings.InvalidUserOperationException(String.Format(
                                    "Line {0}: Total Amount Must Be A Decimal Number.",
                                    i))
                    Else
                        ' The total amount follows the same rule as VAT: it is flipped only when
                        ' its sign differs from a non-zero sub total.
                        If (decSubTotal < 0 And CDec(flxImportExport(i, 10)) > 0) Or (decSubTotal > 0 And CDec(flxImportExport(i, 10)) < 0) Then
                            flxImportExport(i, 10) = CDec(flxImportExport(i, 10)) * -1
                        End If
                    End If
                End If
            Else
                Throw New Settings.InvalidUserOperationException(String.Format(
                                    "Line {0}: Total Amount Is Required.",
                                    i))
            End If
            ' Discount Percentage
            If Not IsNothing(flxImportExport(i, 11)) Then
                If CStr(flxImportExport(i, 11)).Length = 0 Then
                    Throw New Settings.InvalidUserOperationException(String.Format(
                                        "Line {0}: Discount Percentage Is Required.",
                                        i))
                Else
                    Dim decTemp As Decimal = 0
                    If Decimal.TryParse(CStr(flxImportExport(i, 11)), decTemp) = False Then
                        Throw New Settings.InvalidUserOperationException(String.Format(
                                    "Line {0}: Discount Percentage Must Be A Decimal Number.",
                                    i))
                    ElseIf decTemp < 0 Then
                        ' The discount percentage is stored as an absolute value, so -5 becomes 5;
                        ' the sign of the sub total plays no part here.
                        flxImportExport(i, 11) = CDec(flxImportExport(i, 11)) * -1
                    End If
                End If
            Else
                Throw New Settings.InvalidUserOperationException(String.Format(
                                    "Line {0}: Discount Percentage Is Required.",
                                    i))
            End If
            ' Discount Amount
            If Not IsNothing(flxImportExport(i, 12)) Then
                If CStr(flxImportExport(i, 12)).Length = 0 Then
                    Throw New Settings.InvalidUserOperationException(String.Format(
                                        "Line {0}: Discount Amount Is Required.",
                                        i))
                Else
                    Dim decTemp As Decimal = 0
                    If Decimal.TryParse(CStr(flxImportExport(i, 12)), decTemp) = False Then
                        Throw New Settings.InvalidUserOperationException(String.Format(
                                    "Line {0}: Discount Amount Must Be A Decimal Number.",
                                    i))
                    Else
                        ' The discount amount is forced to the opposite sign of the sub total.
                        ' Example: a sub total of 100 with discount 10 gives -10, and a sub total
                        ' of -100 with discount -10 gives 10. A zero discount or a zero sub total
                        ' is left unchanged.
                        If (decSubTotal < 0 And CDec(flxImportExport(i, 12)) < 0) Or (decSubTotal > 0 And CDec(flxImportExport(i, 12)) > 0) Then
                            flxImportExport(i, 12) = CDec(flxImportExport(i, 12)) * -1
                        End If
                    End If
                End If
            Else
                Throw New Settings.InvalidUserOperationException(String.Format(
                                    "Line {0}: Discount Amount Is Required.",
                                    i))
            End If
            ' Additional Information
            If IsNothing(flxImportExport(i, 13)) Then
                ' Additional information in column 13 is optional like Reference, with the same
                ' empty-string replacement and 50-character limit.
                flxImportExport(i, 13) = String.Empty
            End If
            If CStr(flxImportExport(i, 13)).Length > 50 Then
                Throw New Settings.InvalidUserOperationException(String.Format(
                                    "Line: {0}: The Maximum Length Of Additional Information Is 50.",
                                    i))
            End If
            ' Paid By
            If Not IsNothing(flxImportExport(i, 14)) Then
                ' Column 14 names the tender type used to pay and must be 1 to 20 characters long
                ' before it is looked up in tblTenderTypes.
                If CStr(flxImportExport(i, 14)).Length = 0 Then
                    Throw New Settings.InvalidUserOperationException(String.Format(
                                        "Line: {0}: Paid By Is Required.",
                                        i))
                ElseIf CStr(flxImportExport(i, 14)).Length > 20 Then
                    Throw New Settings.InvalidUserOperationException(String.Format(
                                        "Line: {0}: The Maximum Length Of Paid By Is 20.",
                                        i))
                End If
            Else
                Throw New Settings.InvalidUserOperationException(String.Format(
                                    "Line: {0}: Paid By Is Required.",
                                    i))
            End If
            ' The tender type's GL number goes into column 15. ISNULL turns a missing GL number
            ' into 0, so CInt receives a number from this query.
            SQLCmd = New SqlClient.SqlCommand("SELECT ISNULL(intGLNumber,0) FROM tblTenderTypes WHERE strName = @SQName", cn)
            SQLCmd.Parameters.AddWithValue("@SQName", CStr(flxImportExport(i, 14)))
            Using SQLDr = SQLCmd.ExecuteReader
                If Not SQLDr.HasRows Then
                    Throw New Settings.InvalidUserOperationException(String.Format(
                    "Line: {0}: Paid By Doesn't Exist ({1})",
                    i, CStr(flxImportExport(i, 14))))
                End If
                SQLDr.Read()
                flxImportExport(i, 15) = CInt(SQLDr(0))
                SQLDr.Close()
            End Using
            ' Note
            If IsNothing(flxImportExport(i, 16)) Then
                ' Notes in column 16 are optional and capped at 500 characters.
                flxImportExport(i, 16) = String.Empty
            End If
            If CStr(flxImportExport(i, 16)).Length > 500 Then
                Throw New Settings.InvalidUserOperationException(String.Format(
                                    "Line: {0}: The Maximum Length Of Notes Is 500.",
                                    i))
            End If
            ' Column 17 receives the running line number computed from the recurring name, so
            ' consecutive rows that share a name get 1, 2, 3 and so on. The write happens only
            ' after the invoice-level fields in columns 1 to 16 have passed.
            flxImportExport(i, 17) = intLineNo
            ' Part Number
            If Not IsNothing(flxImportExport(i, 18)) Then
                ' The part number in column 18 is required, up to 50 characters long, and must
                ' exist in tblInv.
                If CStr(flxImportExport(i, 18)).Length = 0 Then
                    Throw New Settings.InvalidUserOperationException(String.Format(
                                        "Line: {0}: Part Number Is Required.",
                                        i))
                ElseIf CStr(flxImportExport(i, 18)).Length > 50 Then
                    Throw New Settings.InvalidUserOperationException(String.Format(
                                        "Line: {0}: The Maximum Length Of Part Number Is 50.",
                                        i))
                End If
            Else
                Throw New Settings.InvalidUserOperationException(String.Format(
                                    "Line: {0}: Part Number Is Required.",
                                    i))
            End If
            ' The part's selling unit from tblInv is written into column 22, replacing any
            ' imported value in that column.
            SQLCmd = New SqlClient.SqlCommand("SELECT strSellUnit FROM tblInv WHERE strPartNumber = @SQPartNumber", cn)
            SQLCmd.Parameters.AddWithValue("@SQPartNumber", CStr(flxImportExport(i, 18)))
            Using SQLDr = SQLCmd.ExecuteReader
                If Not SQLDr.HasRows Then
                    Throw New Settings.InvalidUserOperationException(String.Format(
                            "Line: {0}: Part Number Doesn't Exist ({1})",
                            i, CStr(flxImportExport(i, 18))))
                End If
                SQLDr.Read()
                flxImportExport(i, 22) = CStr(SQLDr(0))
                SQLDr.Close()
            End Using
            ' Location
            If Not IsNothing(flxImportExport(i, 20)) Then
                ' The location in column 20 is required, up to 10 characters long, and must match
                ' a name in tblInvLoc.
                If CStr(flxImportExport(i, 20)).Length = 0 Then
                    Throw New Settings.InvalidUserOperationException(String.Format(
                                        "Line: {0}: Location Is Required.",
                                        i))
                ElseIf CStr(flxImportExport(i, 20)).Length > 10 Then
                    Throw New Settings.InvalidUserOperationException(String.Format(
                                        "Line: {0}: The Maximum Length Of Location Is 10.",
                                        i))
                End If
            Else
                Throw New Settings.InvalidUserOperationException(String.Format(
                                    "Line: {0}: Location Is Required.",
                                    i))
            End If
            SQLCmd = New SqlClient.SqlCommand("SELECT COUNT(strLocName) FROM tblInvLoc WHERE strLocName = @SQLocName", cn)
            SQLCmd.Parameters.AddWithValue("@SQLocName", CStr(flxImportExport(i, 20)))
            ' A COUNT query always returns exactly one row, so ExecuteScalar gives a number here
            ' and zero alone means the location is unknown.
            If CInt(SQLCmd.ExecuteScalar) = 0 Then
                Throw New Settings.InvalidUserOperationException(String.Format(
                            "Line: {0}: Location Doesn't Exist ({1})",
                            i, CStr(flxImportExport(i, 20))))
            End If
            ' Quantity
            Dim decQty As Decimal = 0
            ' decQty keeps the parsed quantity from column 21, because the line tax, line total
            ' and line discount amount blocks use its sign, in the same way decSubTotal drives the
            ' invoice-level amounts.
            If Not IsNothing(flxImportExport(i, 21)) Then
                If CStr(flxImportExport(i, 21)).Length = 0 Then
                    Throw New Settings.InvalidUserOperationException(String.Format(
                                        "Line {0}: Quantity Is Required.",
                                        i))
                ElseIf Decimal.TryParse(CStr(flxImportExport(i, 21)), decQty) = False Then
                    Throw New Settings.InvalidUserOperationException(String.Format(
                                        "Line {0}: Quantity Must Be A Decimal Number.",
                                        i))
                End If
            Else
                Throw New Settings.InvalidUserOperationException(String.Format(
                                    "Line {0}: Quantity Is Required.",
                                    i))
            End If
            ' Price Each
            If Not IsNothing(flxImportExport(i, 23)) Then
                If CStr(flxImportExport(i, 23)).Length = 0 Then
                    Throw New Settings.InvalidUserOperationException(String.Format(
                                        "Line {0}: Price Each Inclusive Is Required.",
                                        i))
                Else
                    Dim decPrice As Decimal = 0
                    If Decimal.TryParse(CStr(flxImportExport(i, 23)), decPrice) = False Then
                        Throw New Settings.InvalidUserOperationException(String.Format(
                                    "Line {0}: Price Each Inclusive Must Be A Decimal Number.",
                                    i))
                    ElseIf decPrice < 0 Then
                        ' The price each is stored as an absolute value, for example -12.50
                        ' becomes 12.50, while the line amounts below follow the sign of the
                        ' quantity.
                        flxImportExport(i, 23) = CDec(flxImportExport(i, 23)) * -1
                    End If
                End If
            Else
                Throw New Settings.InvalidUserOperationException(String.Format(
                                    "Line {0}: Price Each Inclusive Is Required.",
                                    i))
            End If
            ' Tax Code
            If Not IsNothing(flxImportExport(i, 24)) Then
                ' With tax set up, the tax code must be 1 or 2 characters long and exist in
                ' tblTaxCodes. Without tax set up, the code is blanked, yet a Nothing cell is
                ' still rejected first.
                If Not taxInfo.TaxNotSetup Then
                    If CStr(flxImportExport(i, 24)).Length = 0 Then
                        Throw New Settings.InvalidUserOperationException(String.Format(
                                            "Line: {0}: Tax Code Is Required.",
                                            i))
                    ElseIf CStr(flxImportExport(i, 24)).Length > 2 Then
                        Throw New Settings.InvalidUserOperationException(String.Format(
                                            "Line: {0}: The Maximum Length Of Tax Code Is 2.",
                                            i))
                    End If
                    SQLCmd = New SqlClient.SqlCommand("SELECT COUNT(strTaxCode) FROM tblTaxCodes WHERE strTaxCode = @SQTaxCode", cn)
                    SQLCmd.Parameters.AddWithValue("@SQTaxCode", CStr(flxImportExport(i, 24)))
                    ' This uses the same count test as the location check, applied to the tax
                    ' code.
                    If CInt(SQLCmd.ExecuteScalar) = 0 Then
                        Throw New Settings.InvalidUserOperationException(String.Format(
                                    "Line: {0}: Tax Code Doesn't Exist ({1})",
                                    i, CStr(flxImportExport(i, 24))))
                    End If
                Else
                    flxImportExport(i, 24) = ""
                End If
            Else
                Throw New Settings.InvalidUserOperationException(String.Format(
                                    "Line: {0}: Tax Code Is Required.",
                                    i))
            End If
            ' Tax Amount
            If Not IsNothing(flxImportExport(i, 25)) Then
                ' The line tax amount is cleared to 0 when tax is not set up. Otherwise it must
                ' parse and takes the sign of the quantity; example: a quantity of -2 with tax 3
                ' gives -3.
                If Not taxInfo.TaxNotSetup Then
                    If CStr(flxImportExport(i, 25)).Length = 0 Then
                        Throw New Settings.InvalidUserOperationException(String.Format(
                                            "Line {0}: Line Tax Amount Is Required.",
                                            i))
                    Else
                        Dim decTemp As Decimal = 0
                        If Decimal.TryParse(CStr(flxImportExport(i, 25)), decTemp) = False Then
                            Throw New Settings.InvalidUserOperationException(String.Format(
                                        "Line {0}: Line Tax Amount Must Be A Decimal Number.",
                                        i))
                        Else
                            If (decQty < 0 And CDec(flxImportExport(i, 25)) > 0) Or (decQty > 0 And CDec(flxImportExport(i, 25)) < 0) Then
                                flxImportExport(i, 25) = CDec(flxImportExport(i, 25)) * -1
                            End If
                        End If
                    End If
                Else
                    flxImportExport(i, 25) = 0D
                End If
            Else
                Throw New Settings.InvalidUserOperationException(String.Format(
                                    "Line {0}: Line Tax Amount Is Required.",
                                    i))
            End If
            ' Line Total Amount
            If Not IsNothing(flxImportExport(i, 26)) Then
                If CStr(flxImportExport(i, 26)).Length = 0 Then
                    Throw New Settings.InvalidUserOperationException(String.Format(
                                        "Line {0}: Line Total Inclusive Is Required.",
                                        i))
                Else
                    Dim decTemp As Decimal = 0
                    If Decimal.TryParse(CStr(flxImportExport(i, 26)), decTemp) = False Then
                        Throw New Settings.InvalidUserOperationException(String.Format(
                                    "Line {0}: Line Total Inclusive Must Be A Decimal Number.",
                                    i))
                    Else
                        ' The line total inclusive follows the quantity's sign in the same way; a
                        ' zero quantity leaves it as typed.
                        If (decQty < 0 And CDec(flxImportExport(i, 26)) > 0) Or (decQty > 0 And CDec(flxImportExport(i, 26)) < 0) Then
                            flxImportExport(i, 26) = CDec(flxImportExport(i, 26)) * -1
                        End If
                    End If
                End If
            Else
                Throw New Settings.InvalidUserOperationException(String.Format(
                                    "Line {0}: Line Total Inclusive Is Required.",
                                    i))
            End If
            ' Line Discount Percentage
            If Not IsNothing(flxImportExport(i, 27)) Then
                If CStr(flxImportExport(i, 27)).Length = 0 Then
                    Throw New Settings.InvalidUserOperationException(String.Format(
                                        "Line {0}: Line Discount Percentage Is Required.",
                                        i))
                Else
                    Dim decTemp As Decimal = 0
                    If Decimal.TryParse(CStr(flxImportExport(i, 27)), decTemp) = False Then
                        Throw New Settings.InvalidUserOperationException(String.Format(
                                    "Line {0}: Line Discount Percentage Must Be A Decimal Number.",
                                    i))
                    ElseIf decTemp < 0 Then
                        ' The line discount percentage is stored as an absolute value, like the
                        ' invoice-level discount percentage.
                        flxImportExport(i, 27) = CDec(flxImportExport(i, 27)) * -1
                    End If
                End If
            Else
                Throw New Settings.InvalidUserOperationException(String.Format(
                                    "Line {0}: Line Discount Percentage Is Required.",
                                    i))
            End If
            ' Line Discount Amount
            If Not IsNothing(flxImportExport(i, 28)) Then
                If CStr(flxImportExport(i, 28)).Length = 0 Then
                    Throw New Settings.InvalidUserOperationException(String.Format(
                                        "Line {0}: Line Discount Amount Is Required.",
                                        i))
                Else
                    Dim decTemp As Decimal = 0
                    If Decimal.TryParse(CStr(flxImportExport(i, 28)), decTemp) = False Then
                        Throw New Settings.InvalidUserOperationException(String.Format(
                                    "Line {0}: Line Discount Amount Must Be A Decimal Number.",
                                    i))
                    Else
                        ' The line discount amount is forced to the opposite sign of the quantity.
                        ' Example: a quantity of 4 with discount 2 gives -2, and a quantity of -4
                        ' with discount -2 gives 2.
                        If (decQty < 0 And CDec(flxImportExport(i, 28)) < 0) Or (decQty > 0 And CDec(flxImportExport(i, 28)) > 0) Then
                            flxImportExport(i, 28) = CDec(flxImportExport(i, 28)) * -1
                        End If
                    End If
                End If
            Else
                Throw New Settings.InvalidUserOperationException(String.Format(
                                    "Line {0}: Line Discount Amount Is Required.",
                                    i))
            End If
            ' Columns 29 to 34 are six optional invoice fields, reported as numbers 1 to 6 (x -
            ' 28). Empty cells become empty strings, and each field is limited to 50 characters.
            For x = 29 To 34
                If IsNothing(flxImportExport(i, x)) Then
                    flxImportExport(i, x) = String.Empty
                End If
                If CStr(flxImportExport(i, x)).Length > 50 Then
                    Throw New Settings.InvalidUserOperationException(String.Format(
                                        "Line: {0}: The Maximum Length Of Invoice Optional Field ({1}) Is 50.",
                                        i, x - 28))
                End If
            Next
            ' Columns 35 to 46 are twelve optional line fields, reported as numbers 1 to 12 (x -
            ' 34), with the same empty-string and 50-character rules.
            For x = 35 To 46
                If IsNothing(flxImportExport(i, x)) Then
                    flxImportExport(i, x) = String.Empty
                End If
                If CStr(flxImportExport(i, x)).Length > 50 Then
                    Throw New Settings.InvalidUserOperationException(String.Format(
                                        "Line: {0}: The Maximum Length Of Line Optional Field ({1}) Is 50.",
                                        i, x - 34))
                End If
            Next
            ' Sales Name
            If IsNothing(flxImportExport(i, 47)) Then
                flxImportExport(i, 47) = String.Empty
            End If
            ' The sales name in column 47 is optional and limited to 50 characters. An empty value
            ' skips the lookup below.
            If CStr(flxImportExport(i, 47)).Length > 50 Then
                Throw New Settings.InvalidUserOperationException(String.Format(
                                    "Line: {0}: The Maximum Length Of Sales Name Is 50.",
                                    i))
            Else
                If CStr(flxImportExport(i, 47)).Length > 0 Then
                    ' Only sales persons with bitIsWorkshopTechnician equal to 0 are counted, so a
                    ' workshop technician's name is reported as not existing.
                    SQLCmd = New SqlClient.SqlCommand("SELECT COUNT(strSalesName) FROM tblSalesPersons WHERE bitIsWorkshopTechnician = 0 AND strSalesName = @SQSalesName", cn)
                    SQLCmd.Parameters.AddWithValue("@SQSalesName", CStr(flxImportExport(i, 47)))
                    If CInt(SQLCmd.ExecuteScalar) = 0 Then
                        Throw New Settings.InvalidUserOperationException(String.Format(
                                    "Line: {0}: Sales Name Doesn't Exist ({1})",
                                    i, CStr(flxImportExport(i, 47))))
                    End If
                End If
            End If
            ' Reached only when every check for the row has passed, since each failure throws
            ' first; rows after a failing row keep their previous height.
            flxImportExport.Rows(i).HeightDisplay = 21
        Next
    End Sub
End Class
End Namespace
