' Turns each row of flxEntries into journal lines on one clGLEntry, and the type text in column 1
' picks how. GL rows post a main line from column 2 and a contra from column 13, with tax lines
' from column 18 for Purchases and Sales rows. AP and AR rows first settle a department and look
' up their own account. The amounts depend on the multicurrency settings: GL rows use the form's
' currency and nudExchange, AP and AR rows use their own columns 10 and 11, and revaluation rows
' switch to column 12. Only after the whole grid has been walked is the transaction undone and the
' collected list read back from gl for the report. Any error ends the preview through ErrorDialog,
' and the connection is closed in every case.
Imports System
Imports NorreLio.Palladium.Controls
Imports Palladium.DAL
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.Common.Collections
Imports System.Drawing
Imports NorreLio.Palladium.Controls.ButtonTypes
Imports C1.C1Excel

Namespace NorreLio.PalladiumEnterprise

Partial Public Class frmJournalEntry
    Inherits System.Windows.Forms.Form


#Region " Private Methods "

    ''' <summary>
    ''' Builds the full set of journal lines for the grid inside a transaction that is always rolled
    ''' back, then hands them to clFormJEReport. It may prompt the user about department conflicts
    ''' on AP and AR rows. It rewrites column 13 in the grid when it trims a "/".
    ''' </summary>
    Private Sub PreviewJEBeforeApprove(Optional ByVal isPrint As Boolean = True, Optional ByVal isLineCommentFlag As Boolean = True)
        'Local variables
        Dim myTransaction As SqlClient.SqlTransaction = Nothing
        ' Every grid read below goes through late-bound conversion. CDec and CInt turn an empty
        ' cell into 0 but throw on text that is not a number, and implicit casts throw on a cell
        ' of the wrong type. Any such throw leaves the row loop at once and lands in the Catch, so
        ' the entries already added for earlier rows never reach a report.
        Try
            ' Every change to these twelve totals sits inside a test that column 18 is not Nothing
            ' and that the matching purchases or sales tax setup exists, so rows without tax lines
            ' leave them untouched. They are locals, so they start at zero on each call.
            Dim dblAPCredit As Decimal = 0
            Dim dblAPDebit As Decimal = 0
            Dim dblARCredit As Decimal = 0
            Dim dblARDebit As Decimal = 0
            Dim curAPTaxCredit As Decimal = 0
            Dim curAPTaxDebit As Decimal = 0
            Dim curARTaxCredit As Decimal = 0
            Dim curARTaxDebit As Decimal = 0
            Dim curAPAmountCredit As Decimal = 0
            Dim curAPAmountDebit As Decimal = 0
            Dim curARAmountCredit As Decimal = 0
            Dim curARAmountDebit As Decimal = 0
            ' Declared once for the whole loop and cleared at the start of each AP or AR row, so it
            ' only records whether the current row kept its document department.
            Dim intDeptID As Integer = 0


            ' open connection
            If cn.State <> ConnectionState.Open Then
                ' BeginTransaction below needs an open connection. A connection that is already
                ' open is used as it is, and both cases end with the Finally closing it.
                cn.Open()
            End If

            ' Everything below runs inside this one transaction: the clGLEntry instance, the
            ' department lookups, and GetAPAccount/GetARAccount. It is never committed. It is
            ' rolled back either after the loop or in the Catch.
            myTransaction = cn.BeginTransaction


            ' The date, the currency text and nudExchange.Value are taken once here and apply to
            ' every row. Foreign GL rows are also converted with nudExchange.Value, while
            ' multicurrency AP and AR rows use their own column 11.
            Dim gl As New clGLEntry(myTransaction, dtpDate.Value, cboCurrencyCodes.Text, nudExchange.Value, True)
            ' The header values are copied into gl before the first AddEntry call. Every entry
            ' collected for this preview therefore shares the same module, entry type, pay type,
            ' comment, source and reversing settings, read from the controls once when the preview
            ' starts.
            gl.CallingModule = clGLEntry.JournalModule.aecjm_GeneralJournal
            gl.BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Misc
            gl.BankReconType = clGLEntry.BankReconTransModuleTypes.General
            gl.CustVendGenInvID = "0"
            gl.EntryType = clGLEntry.JournalEntryType.aecjet_General
            gl.PayType = clGLEntry.JournalEntryPayType.Unclassifed
            gl.Comment = txtComment.Text
            gl.Source = txtDocNumber.Text
            ' IsReversed and ReverseDate are set separately, so the date from dtpReversingDate is
            ' handed to gl whether or not chkReversing is ticked.
            gl.IsReversed = chkReversing.Checked
            gl.ReverseDate = dtpReversingDate.Value

            ' Starts at row 1, so the first grid row is never posted. Rows with a blank column 2
            ' are skipped entirely.
            For intCount As Integer = 1 To Me.flxEntries.Rows.Count - 1
                ' loop through entries and apply
                If Me.flxEntries(intCount, 2) Is Nothing OrElse String.IsNullOrWhiteSpace(Me.flxEntries(intCount, 2)) Then
                    'do nothing
                Else
                    ' Declared inside the loop body and reset to an empty string on each row, so a
                    ' comment never carries over from the row before.
                    Dim strLineComment As String = ""
                    ' A missing line comment becomes an empty string.
                    If Not Me.flxEntries(intCount, 5) Is Nothing Then
                        ' The cell holds an Object, and assigning it to a String converts it at
                        ' run time, so a number typed as a comment becomes its text form.
                        strLineComment = Me.flxEntries(intCount, 5)
                    End If

                    ' This is a substring match, so any type text containing "GL" is handled as a
                    ' GL row.
                    If CStr(Me.flxEntries(intCount, 1)).Contains("GL") Then
                        ' Uses the form's currency (cboCurrencyCodes), compared case-insensitively
                        ' with the home currency. GL rows in the home currency, or any GL row when
                        ' multicurrency is off, post amounts unconverted. Otherwise they are
                        ' converted in the Else branch.
                        If Not PL_MulticurrencyEnabled Or StrComp(cboCurrencyCodes.Text, PL_HomeCurrencyCode, CompareMethod.Text) = 0 Then
                            ' A row takes this path when column 8 is non-zero, or when column 8 is
                            ' zero and column 12 is positive. Otherwise it takes the column 9
                            ' path. Because Or does not short-circuit, CDec runs on column 12 even
                            ' when column 8 is non-zero, so column 12 must hold a number or
                            ' Nothing.
                            If CDec(Me.flxEntries(intCount, 8)) <> 0 Or (CDec(Me.flxEntries(intCount, 8)) = 0 And CDec(Me.flxEntries(intCount, 12)) > 0) Then
                                ' With revaluation on and a non-zero column 12, the line posts
                                ' column 12 instead of column 8. It also passes column 24, and
                                ' True as the last argument. Otherwise column 8 is posted with an
                                ' empty string and False in those places.
                                If CDec(Me.flxEntries(intCount, 12)) <> 0 And blnRevaluationClicked = True Then 'Included for Multi currency enhancement
                                    ' GetAccountNumber and GetDepartmentNumber are both applied to
                                    ' the same column 2 text, so the main line's account and
                                    ' department always come from one cell. The third argument
                                    ' False puts this main line on the opposite side from the
                                    ' contra and tax lines that follow, which use True.
                                    gl.AddEntry(GetAccountNumber(Me.flxEntries(intCount, 2)), Me.flxEntries(intCount, 12), False, strLineComment, GetDepartmentNumber(Me.flxEntries(intCount, 2)), 0, "", False, Me.flxEntries(intCount, 24), 0, False, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), True)
                                Else
                                    ' In every AddEntry call here the first two arguments are the
                                    ' account and the amount. The sixth is 0 for home-currency
                                    ' lines and the unconverted grid amount for converted lines,
                                    ' and columns 27 and 7 always fill the twelfth and thirteenth
                                    ' places. The ninth place holds column 24 on revaluation
                                    ' lines, column 10 on multicurrency AP and AR lines, and an
                                    ' empty string everywhere else.
                                    gl.AddEntry(GetAccountNumber(Me.flxEntries(intCount, 2)), Me.flxEntries(intCount, 8), False, strLineComment, GetDepartmentNumber(Me.flxEntries(intCount, 2)), 0, "", False, "", 0, False, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                End If

                                'Update total amount and its account amount and taxes and its account amount
                                Select Case CInt(Me.flxEntries(intCount, 19))
                                    ' In the GL paths, Purchases rows change only the AP debit
                                    ' totals and Sales rows only the AR credit totals. The AP
                                    ' credit and AR debit totals are never touched by a GL row.
                                    Case WindowType.Purchases
                                        ' And does not short-circuit, so TaxNotSetup is read even
                                        ' on rows with no tax lines. oTaxCodesPurchases must
                                        ' therefore be set before a preview.
                                        If Me.flxEntries(intCount, 18) IsNot Nothing And Not oTaxCodesPurchases.TaxNotSetup Then

                                            ' When column 24 is 15, the row posts one entry per
                                            ' detail line of the clTaxLine in column 18, each for
                                            ' column 16. Otherwise one contra entry for column 8
                                            ' goes to the column 13 account. The accumulators
                                            ' below are added with opposite signs in the two
                                            ' cases.
                                            If CInt(Me.flxEntries(intCount, 24)) = 15 Then
                                                ' Column 18 must hold a clTaxLine object here,
                                                ' because the implicit cast from the cell's Object
                                                ' throws if it holds anything else.
                                                Dim objAPLines As clTaxLine = Me.flxEntries(intCount, 18)

                                                ' Each detail line posts the whole column 16 amount
                                                ' to its own LinkedAccount, with a department looked
                                                ' up from that account rather than from column 2.
                                                ' With two detail lines and column 16 = 50.00, two
                                                ' entries of 50.00 are added. The loop runs zero
                                                ' times on an empty clTaxLine.
                                                For j As Integer = 0 To objAPLines.Count - 1
                                                    gl.AddEntry(objAPLines.DetailLine(j).LinkedAccount, Me.flxEntries(intCount, 16), True, strLineComment, GetDepartmentNumber(objAPLines.DetailLine(j).LinkedAccount), 0, "", False, "", 0, False, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                                Next

                                                ' The tax part is column 20 minus column 16. For
                                                ' example, 110.00 and 100.00 move the tax total by
                                                ' 10.00, the amount by 100.00 and the gross by
                                                ' 110.00, here all negated.
                                                curAPTaxDebit += (Me.flxEntries(intCount, 20) - Me.flxEntries(intCount, 16)) * -1
                                                curAPAmountDebit += Me.flxEntries(intCount, 16) * -1
                                                dblAPDebit += Me.flxEntries(intCount, 20) * -1
                                            Else
                                                ' When column 24 is not 15, the tax detail lines are
                                                ' not posted at all, and only the column 13 contra
                                                ' takes column 8. A blank column 13 leaves the main
                                                ' line as the row's only entry, while the totals
                                                ' below still change.
                                                If Me.flxEntries(intCount, 13) IsNot Nothing Then
                                                    ' The contra's department is looked up from the
                                                    ' column 13 account, so the two sides of a GL row
                                                    ' can carry different departments.
                                                    gl.AddEntry(GetAccountNumber(Me.flxEntries(intCount, 13)), Me.flxEntries(intCount, 8), True, strLineComment, GetDepartmentNumber(Me.flxEntries(intCount, 13)), 0, "", False, "", 0, False, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                                End If

                                                ' This is the positive counterpart of the column 24
                                                ' = 15 case. Here 110.00 and 100.00 raise the AP tax
                                                ' total by 10.00 instead of lowering it.
                                                curAPTaxDebit += Me.flxEntries(intCount, 20) - Me.flxEntries(intCount, 16)
                                                curAPAmountDebit += Me.flxEntries(intCount, 16)
                                                dblAPDebit += Me.flxEntries(intCount, 20)

                                            End If


                                        End If

                                    ' Sales rows follow the Purchases shape with the signs of the
                                    ' totals turned round. They are added positively when column
                                    ' 24 is 15 and negated otherwise, while Purchases does the
                                    ' opposite.
                                    Case WindowType.Sales
                                        ' Same rule with oTaxCodesSales: it is read on every Sales
                                        ' row whether or not column 18 holds tax lines.
                                        If Me.flxEntries(intCount, 18) IsNot Nothing And Not oTaxCodesSales.TaxNotSetup Then
                                            If CInt(Me.flxEntries(intCount, 24)) = 15 Then
                                                Dim objARLines As clTaxLine = Me.flxEntries(intCount, 18)

                                                For j As Integer = 0 To objARLines.Count - 1
                                                    ' As with Purchases, each sales detail line posts
                                                    ' the full column 16 to its LinkedAccount on the
                                                    ' True side, with the department taken from that
                                                    ' account.
                                                    gl.AddEntry(objARLines.DetailLine(j).LinkedAccount, Me.flxEntries(intCount, 16), True, strLineComment, GetDepartmentNumber(objARLines.DetailLine(j).LinkedAccount), 0, "", False, "", 0, False, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                                Next

                                                ' Sales totals rise here. For example, 110.00 and
                                                ' 100.00 add 10.00 to the AR tax credit total and
                                                ' 110.00 to dblARCredit.
                                                curARTaxCredit += Me.flxEntries(intCount, 20) - Me.flxEntries(intCount, 16)
                                                curARAmountCredit += Me.flxEntries(intCount, 16)
                                                dblARCredit += Me.flxEntries(intCount, 20)
                                            Else
                                                If Me.flxEntries(intCount, 13) IsNot Nothing Then
                                                    gl.AddEntry(GetAccountNumber(Me.flxEntries(intCount, 13)), Me.flxEntries(intCount, 8), True, strLineComment, GetDepartmentNumber(Me.flxEntries(intCount, 13)), 0, "", False, "", 0, False, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                                End If

                                                curARTaxCredit += (Me.flxEntries(intCount, 20) - Me.flxEntries(intCount, 16)) * -1
                                                curARAmountCredit += Me.flxEntries(intCount, 16) * -1
                                                dblARCredit += Me.flxEntries(intCount, 20) * -1

                                            End If

                                        End If
                                    Case Else
                                        If Me.flxEntries(intCount, 13) IsNot Nothing Then
                                            ' Revaluation contra lines post column 12 with column
                                            ' 24 and True. Other rows post column 8. Nothing is
                                            ' posted when column 13 is empty.
                                            If CDec(Me.flxEntries(intCount, 12)) <> 0 And blnRevaluationClicked = True Then 'If the line items are Multi currency type
                                                gl.AddEntry(GetAccountNumber(Me.flxEntries(intCount, 13)), Me.flxEntries(intCount, 12), True, strLineComment, GetDepartmentNumber(Me.flxEntries(intCount, 13)), 0, "", False, Me.flxEntries(intCount, 24), 0, False, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), True)
                                            Else
                                                gl.AddEntry(GetAccountNumber(Me.flxEntries(intCount, 13)), Me.flxEntries(intCount, 8), True, strLineComment, GetDepartmentNumber(Me.flxEntries(intCount, 13)), 0, "", False, "", 0, False, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                            End If
                                        End If


                                End Select

                            Else

                                ' Reached when column 8 is zero and column 12 is zero or negative,
                                ' which is exactly when the test above fails. CStr turns columns 9
                                ' and 8 into text, and the = 0 comparison then converts that text
                                ' back to a number, so "0.00" counts as zero.
                                If blnRevaluationClicked = True And CStr(Me.flxEntries(intCount, 9)) = 0 And CStr(Me.flxEntries(intCount, 8)) = 0 Then
                                    ' Column 12 is negated before posting, so -25.00 goes in as
                                    ' 25.00 on the True side. This branch only sees a column 12 of
                                    ' zero or less, so a zero column 12 is the only case that adds
                                    ' no main line.
                                    If CDec(Me.flxEntries(intCount, 12)) < 0 Then 'Make entries as gain or loss in Home currency
                                        gl.AddEntry(GetAccountNumber(Me.flxEntries(intCount, 2)), CDec(Me.flxEntries(intCount, 12)) * -1, True, strLineComment, GetDepartmentNumber(Me.flxEntries(intCount, 2)), 0, "", False, Me.flxEntries(intCount, 24), 0, False, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), True)
                                    End If
                                Else
                                    ' Without the revaluation case, the main account posts column
                                    ' 9 with the third argument True. The contra lines below then
                                    ' use False.
                                    gl.AddEntry(GetAccountNumber(Me.flxEntries(intCount, 2)), Me.flxEntries(intCount, 9), True, strLineComment, GetDepartmentNumber(Me.flxEntries(intCount, 2)), 0, "", False, "", 0, False, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                End If

                                ' The contra and tax handling repeats the column 8 path with every
                                ' side flag turned round and every total's sign flipped. For a
                                ' Purchases row with column 24 = 15, the totals rise here, where
                                ' the column 8 path lowers them.
                                Select Case CInt(Me.flxEntries(intCount, 19))
                                    Case WindowType.Purchases
                                        If Me.flxEntries(intCount, 18) IsNot Nothing And Not oTaxCodesPurchases.TaxNotSetup Then

                                            If CInt(Me.flxEntries(intCount, 24)) = 15 Then
                                                Dim objAPLines As clTaxLine = Me.flxEntries(intCount, 18)

                                                For j As Integer = 0 To objAPLines.Count - 1
                                                    ' Tax detail lines go on the False side here, the
                                                    ' same side as the contra below, mirroring the True
                                                    ' used in the column 8 path.
                                                    gl.AddEntry(objAPLines.DetailLine(j).LinkedAccount, Me.flxEntries(intCount, 16), False, strLineComment, GetDepartmentNumber(objAPLines.DetailLine(j).LinkedAccount), 0, "", False, "", 0, False, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                                Next

                                                curAPTaxDebit += (Me.flxEntries(intCount, 20) - Me.flxEntries(intCount, 16))
                                                curAPAmountDebit += Me.flxEntries(intCount, 16)
                                                dblAPDebit += Me.flxEntries(intCount, 20)
                                            Else
                                                If Me.flxEntries(intCount, 13) IsNot Nothing Then
                                                    ' The contra takes column 9, the same amount as the
                                                    ' main line, on the opposite side.
                                                    gl.AddEntry(GetAccountNumber(Me.flxEntries(intCount, 13)), Me.flxEntries(intCount, 9), False, strLineComment, GetDepartmentNumber(Me.flxEntries(intCount, 13)), 0, "", False, "", 0, False, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                                End If

                                                curAPTaxDebit += (Me.flxEntries(intCount, 20) - Me.flxEntries(intCount, 16)) * -1
                                                curAPAmountDebit += (Me.flxEntries(intCount, 16)) * -1
                                                dblAPDebit += (Me.flxEntries(intCount, 20)) * -1

                                            End If


                                        End If

                                    Case WindowType.Sales
                                        If Me.flxEntries(intCount, 18) IsNot Nothing And Not oTaxCodesSales.TaxNotSetup Then
                                            If CInt(Me.flxEntries(intCount, 24)) = 15 Then
                                                Dim objARLines As clTaxLine = Me.flxEntries(intCount, 18)

                                                For j As Integer = 0 To objARLines.Count - 1
                                                    ' Sales tax detail lines in the column 9 path also
                                                    ' go on False, like the Purchases ones, each with
                                                    ' the full column 16.
                                                    gl.AddEntry(objARLines.DetailLine(j).LinkedAccount, Me.flxEntries(intCount, 16), False, strLineComment, GetDepartmentNumber(objARLines.DetailLine(j).LinkedAccount), 0, "", False, "", 0, False, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                                Next

                                                curARTaxCredit += (Me.flxEntries(intCount, 20) - Me.flxEntries(intCount, 16)) * -1
                                                curARAmountCredit += (Me.flxEntries(intCount, 16)) * -1
                                                dblARCredit += (Me.flxEntries(intCount, 20)) * -1
                                            Else
                                                If Me.flxEntries(intCount, 13) IsNot Nothing Then
                                                    gl.AddEntry(GetAccountNumber(Me.flxEntries(intCount, 13)), Me.flxEntries(intCount, 9), False, strLineComment, GetDepartmentNumber(Me.flxEntries(intCount, 13)), 0, "", False, "", 0, False, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                                End If

                                                curARTaxCredit += (Me.flxEntries(intCount, 20) - Me.flxEntries(intCount, 16))
                                                curARAmountCredit += Me.flxEntries(intCount, 16)
                                                dblARCredit += Me.flxEntries(intCount, 20)
                                            End If

                                        End If

                                    Case Else

                                        If Me.flxEntries(intCount, 13) IsNot Nothing Then
                                            ' Repeats the revaluation test of the main line so
                                            ' that the contra mirrors it. This Else only runs when
                                            ' column 12 is zero or negative, so the >= 0 test
                                            ' below is met only by zero, which is also the case
                                            ' where no main line was posted.
                                            If blnRevaluationClicked = True And CStr(Me.flxEntries(intCount, 9)) = 0 And CStr(Me.flxEntries(intCount, 8)) = 0 Then
                                                If CDec(Me.flxEntries(intCount, 12)) >= 0 Then 'Make entries as gain or loss in Home currency
                                                    ' Ends the row with no contra entry. Nothing follows
                                                    ' in the row anyway, so this only skips the
                                                    ' remaining Select.
                                                    Continue For
                                                Else
                                                    ' Negated like the main line and paired with it.
                                                    ' Column 12 = -25.00 posts 25.00 on True for the
                                                    ' column 2 account and 25.00 on False here, both
                                                    ' with column 24 and True as the last argument.
                                                    gl.AddEntry(GetAccountNumber(Me.flxEntries(intCount, 13)), CDec(Me.flxEntries(intCount, 12)) * -1, False, strLineComment, GetDepartmentNumber(Me.flxEntries(intCount, 13)), 0, "", False, Me.flxEntries(intCount, 24), 0, False, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), True)
                                                End If
                                            Else
                                                ' Outside the revaluation case, the contra takes
                                                ' column 9 on False, pairing the column 9 main line
                                                ' posted above.
                                                gl.AddEntry(GetAccountNumber(Me.flxEntries(intCount, 13)), Me.flxEntries(intCount, 9), False, strLineComment, GetDepartmentNumber(Me.flxEntries(intCount, 13)), 0, "", False, "", 0, False, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                            End If
                                        End If

                                End Select
                            End If
                        Else

                            ' In a foreign currency the home amount is column 8 times
                            ' nudExchange.Value, rounded to 2 places. The unconverted column 8
                            ' goes in as the sixth argument. For example, 100.00 × 1.3456 posts
                            ' 134.56 with 100.00 alongside. Each line is rounded separately, so
                            ' the converted side and its tax lines can differ by a cent from a
                            ' single converted total.
                            If CDec(Me.flxEntries(intCount, 8)) <> 0 Then
                                'For functional currency credit
                                gl.AddEntry(GetAccountNumber(Me.flxEntries(intCount, 2)), Math.Round(CDec(Me.flxEntries(intCount, 8)) * nudExchange.Value, 2), False, strLineComment, GetDepartmentNumber(Me.flxEntries(intCount, 2)), Me.flxEntries(intCount, 8), "", False, "", 0, False, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)

                                ' This foreign-currency path never reads column 12 or
                                ' blnRevaluationClicked, so it has no revaluation case. Every
                                ' amount is the grid value times the one form rate. Columns 18,
                                ' 19, 20 and 24 are read as in the home-currency path.
                                Select Case CInt(Me.flxEntries(intCount, 19))
                                    Case WindowType.Purchases

                                        If Me.flxEntries(intCount, 18) IsNot Nothing And Not oTaxCodesPurchases.TaxNotSetup Then

                                            If CInt(Me.flxEntries(intCount, 24)) = 15 Then
                                                Dim objAPLines As clTaxLine = Me.flxEntries(intCount, 18)

                                                For j As Integer = 0 To objAPLines.Count - 1
                                                    ' Every tax detail line gets the full column 16
                                                    ' amount, converted at nudExchange.Value and rounded
                                                    ' on its own. An empty clTaxLine posts no tax lines.
                                                    gl.AddEntry(objAPLines.DetailLine(j).LinkedAccount, Math.Round(CDec(Me.flxEntries(intCount, 16)) * nudExchange.Value, 2), True, strLineComment, GetDepartmentNumber(objAPLines.DetailLine(j).LinkedAccount), Me.flxEntries(intCount, 16), "", False, "", 0, False, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                                Next

                                                ' These totals use the unconverted grid values of
                                                ' columns 16 and 20, not the rounded converted
                                                ' amounts just posted, so they stay in grid units.
                                                curAPTaxDebit += (Me.flxEntries(intCount, 20) - Me.flxEntries(intCount, 16)) * -1
                                                curAPAmountDebit += Me.flxEntries(intCount, 16) * -1
                                                dblAPDebit += Me.flxEntries(intCount, 20) * -1
                                            Else
                                                If Me.flxEntries(intCount, 13) IsNot Nothing Then
                                                    ' The contra converts column 8 again with the same
                                                    ' rate and rounding, so it equals the main line
                                                    ' exactly. For 100.00 at 1.3456, both are 134.56.
                                                    gl.AddEntry(GetAccountNumber(Me.flxEntries(intCount, 13)), Math.Round(CDec(Me.flxEntries(intCount, 8)) * nudExchange.Value, 2), True, strLineComment, GetDepartmentNumber(Me.flxEntries(intCount, 13)), Me.flxEntries(intCount, 8), "", False, "", 0, False, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)

                                                End If

                                                curAPTaxDebit += (Me.flxEntries(intCount, 20) - Me.flxEntries(intCount, 16))
                                                curAPAmountDebit += Me.flxEntries(intCount, 16)
                                                dblAPDebit += Me.flxEntries(intCount, 20)

                                            End If

                                        End If

                                    Case WindowType.Sales
                                        If Me.flxEntries(intCount, 18) IsNot Nothing And Not oTaxCodesSales.TaxNotSetup Then
                                            If CInt(Me.flxEntries(intCount, 24)) = 15 Then
                                                Dim objARLines As clTaxLine = Me.flxEntries(intCount, 18)

                                                For j As Integer = 0 To objARLines.Count - 1
                                                    ' Converted sales tax lines go on True in the column
                                                    ' 8 path, the same side as the contra, with the
                                                    ' unconverted column 16 as the sixth argument.
                                                    gl.AddEntry(objARLines.DetailLine(j).LinkedAccount, Math.Round(CDec(Me.flxEntries(intCount, 16)) * nudExchange.Value, 2), True, strLineComment, GetDepartmentNumber(objARLines.DetailLine(j).LinkedAccount), Me.flxEntries(intCount, 16), "", False, "", 0, False, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                                Next

                                                ' As in the Purchases branch, the totals take
                                                ' columns 16 and 20 unconverted.
                                                curARTaxCredit += Me.flxEntries(intCount, 20) - Me.flxEntries(intCount, 16)
                                                curARAmountCredit += Me.flxEntries(intCount, 16)
                                                dblARCredit += Me.flxEntries(intCount, 20)
                                            Else
                                                If Me.flxEntries(intCount, 13) IsNot Nothing Then
                                                    gl.AddEntry(GetAccountNumber(Me.flxEntries(intCount, 13)), Math.Round(CDec(Me.flxEntries(intCount, 8)) * nudExchange.Value, 2), True, strLineComment, GetDepartmentNumber(Me.flxEntries(intCount, 13)), Me.flxEntries(intCount, 8), "", False, "", 0, False, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)

                                                End If

                                                curARTaxCredit += (Me.flxEntries(intCount, 20) - Me.flxEntries(intCount, 16)) * -1
                                                curARAmountCredit += (Me.flxEntries(intCount, 16)) * -1
                                                dblARCredit += (Me.flxEntries(intCount, 20)) * -1

                                            End If

                                        End If

                                    Case Else

                                        If Me.flxEntries(intCount, 13) IsNot Nothing Then
                                            ' No revaluation test here. Any other window type with
                                            ' a column 13 account gets the converted column 8 as
                                            ' its contra on the True side.
                                            gl.AddEntry(GetAccountNumber(Me.flxEntries(intCount, 13)), Math.Round(CDec(Me.flxEntries(intCount, 8)) * nudExchange.Value, 2), True, strLineComment, GetDepartmentNumber(Me.flxEntries(intCount, 13)), Me.flxEntries(intCount, 8), "", False, "", 0, False, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                        End If

                                End Select
                            Else

                                ' Reached whenever column 8 is zero, even if column 9 is zero too,
                                ' in which case a 0.00 main line is added. The main account goes
                                ' on True, and the contra and tax lines below use False.
                                gl.AddEntry(GetAccountNumber(Me.flxEntries(intCount, 2)), Math.Round(CDec(Me.flxEntries(intCount, 9)) * nudExchange.Value, 2), True, strLineComment, GetDepartmentNumber(Me.flxEntries(intCount, 2)), Me.flxEntries(intCount, 9), "", False, "", 0, False, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)

                                Select Case CInt(Me.flxEntries(intCount, 19))
                                    Case WindowType.Purchases

                                        If Me.flxEntries(intCount, 18) IsNot Nothing And Not oTaxCodesPurchases.TaxNotSetup Then


                                            If CInt(Me.flxEntries(intCount, 24)) = 15 Then
                                                Dim objAPLines As clTaxLine = Me.flxEntries(intCount, 18)

                                                For j As Integer = 0 To objAPLines.Count - 1
                                                    ' Each tax line converts column 16 at the form rate
                                                    ' and is rounded on its own. At 1.3456, a tax of
                                                    ' 7.50 becomes 10.09 on every detail line.
                                                    gl.AddEntry(objAPLines.DetailLine(j).LinkedAccount, Math.Round(CDec(Me.flxEntries(intCount, 16)) * nudExchange.Value, 2), False, strLineComment, GetDepartmentNumber(objAPLines.DetailLine(j).LinkedAccount), Me.flxEntries(intCount, 16), "", False, "", 0, False, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                                Next

                                                curAPTaxDebit += Me.flxEntries(intCount, 20) - Me.flxEntries(intCount, 16)
                                                curAPAmountDebit += Me.flxEntries(intCount, 16)
                                                dblAPDebit += Me.flxEntries(intCount, 20)
                                            Else
                                                If Me.flxEntries(intCount, 13) IsNot Nothing Then
                                                    ' Converted from column 9 in the same way as the
                                                    ' main line, so both sides match to the cent.
                                                    gl.AddEntry(GetAccountNumber(Me.flxEntries(intCount, 13)), Math.Round(CDec(Me.flxEntries(intCount, 9)) * nudExchange.Value, 2), False, strLineComment, GetDepartmentNumber(Me.flxEntries(intCount, 13)), Me.flxEntries(intCount, 9), "", False, "", 0, False, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                                End If

                                                curAPTaxDebit += (Me.flxEntries(intCount, 20) - Me.flxEntries(intCount, 16)) * -1
                                                curAPAmountDebit += (Me.flxEntries(intCount, 16)) * -1
                                                dblAPDebit += (Me.flxEntries(intCount, 20)) * -1
                                            End If


                                        End If

                                    Case WindowType.Sales
                                        If Me.flxEntries(intCount, 18) IsNot Nothing And Not oTaxCodesSales.TaxNotSetup Then
                                            If CInt(Me.flxEntries(intCount, 24)) = 15 Then
                                                Dim objARLines As clTaxLine = Me.flxEntries(intCount, 18)

                                                For j As Integer = 0 To objARLines.Count - 1
                                                    gl.AddEntry(objARLines.DetailLine(j).LinkedAccount, Math.Round(CDec(Me.flxEntries(intCount, 16)) * nudExchange.Value, 2), False, strLineComment, GetDepartmentNumber(objARLines.DetailLine(j).LinkedAccount), Me.flxEntries(intCount, 16), "", False, "", 0, False, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                                Next

                                                curARTaxCredit += (Me.flxEntries(intCount, 20) - Me.flxEntries(intCount, 16)) * -1
                                                curARAmountCredit += (Me.flxEntries(intCount, 16)) * -1
                                                dblARCredit += (Me.flxEntries(intCount, 20)) * -1
                                            Else
                                                If Me.flxEntries(intCount, 13) IsNot Nothing Then
                                                    gl.AddEntry(GetAccountNumber(Me.flxEntries(intCount, 13)), Math.Round(CDec(Me.flxEntries(intCount, 9)) * nudExchange.Value, 2), False, strLineComment, GetDepartmentNumber(Me.flxEntries(intCount, 13)), Me.flxEntries(intCount, 9), "", False, "", 0, False, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                                End If

                                                curARTaxCredit += Me.flxEntries(intCount, 20) - Me.flxEntries(intCount, 16)
                                                curARAmountCredit += Me.flxEntries(intCount, 16)
                                                dblARCredit += Me.flxEntries(intCount, 20)
                                            End If

                                        End If

                                    Case Else

                                        If Me.flxEntries(intCount, 13) IsNot Nothing Then
                                            ' As in the column 8 path, other window types post
                                            ' just the converted column 9 contra, and only when
                                            ' column 13 is set.
                                            gl.AddEntry(GetAccountNumber(Me.flxEntries(intCount, 13)), Math.Round(CDec(Me.flxEntries(intCount, 9)) * nudExchange.Value, 2), False, strLineComment, GetDepartmentNumber(Me.flxEntries(intCount, 13)), Me.flxEntries(intCount, 9), "", False, "", 0, False, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                        End If

                                End Select

                            End If
                        End If


                    Else ' This is an AP or AR transaction
                        ' AP and AR are matched exactly here. Any other type that did not contain
                        ' "GL" falls through and posts nothing.
                        intDeptID = 0
                        ' CStr turns an empty column 1 into an empty string, which matches neither
                        ' case, so such a row adds nothing.
                        Select Case CStr(Me.flxEntries(intCount, 1))
                            Case "AP"
                                ' strAccount and strApply are read by column name rather than
                                ' index. strAccount feeds the vendor department lookup and the
                                ' warning text. strApply feeds the prefix and the purchase invoice
                                ' lookup.
                                Dim strAccount As String = Me.flxEntries(intCount, "strAccount")
                                Dim strApply As String = Me.flxEntries(intCount, "strApply")
                                ' GetDepartmentNumber is applied to the strGLContraAccount column,
                                ' not to column 13. Its result decides which of the two resolution
                                ' paths below runs.
                                Dim departmentNum As Integer = GetDepartmentNumber(Me.flxEntries(intCount, "strGLContraAccount"))
                                ' dPrefix is the text before the first "-" of strApply, for
                                ' example "ABC-17" gives "ABC". With no "-" it stays empty, and it
                                ' must be in the allowed list for the invoice department to be
                                ' used.
                                Dim dPrefix As String = String.Empty
                                If Not IsNothing(strApply) Then
                                    If strApply.IndexOf("-") >= 0 Then
                                        ' IndexOf finds the first dash, so "AB-12-3" gives "AB",
                                        ' and a strApply that starts with "-" gives an empty
                                        ' prefix.
                                        dPrefix = strApply.Substring(0, strApply.IndexOf("-"))
                                    End If
                                End If
                                ' When the contra account carries no department, the department
                                ' comes from the applied purchase invoice if its prefix is
                                ' allowed. If that gives none, it comes from the vendor. No prompt
                                ' is shown on this path.
                                If departmentNum = 0 Then
                                    ' AndAlso stops the chain before Contains when strApply is
                                    ' Nothing or blank, so the invoice lookup only runs for a
                                    ' non-blank strApply with an allowed prefix. Each lookup is
                                    ' given myTransaction, so it runs on the connection that holds
                                    ' the transaction.
                                    If (Not IsNothing(strApply) AndAlso Not String.IsNullOrWhiteSpace(strApply) AndAlso clDepartment.lstAllowedDocNumnersForPayments.Contains(dPrefix)) Then
                                        departmentNum = clDepartment.GetPurchaseInvoiceDepartment(strApply, myTransaction)
                                        ' If the invoice gives 0, the vendor is tried. If that is
                                        ' also 0, departmentNum stays 0 and every line of the row
                                        ' is added with department 0.
                                        If departmentNum = 0 Then
                                            departmentNum = clDepartment.GetVendorDepartment(strAccount, myTransaction)
                                        End If
                                    Else
                                        departmentNum = clDepartment.GetVendorDepartment(strAccount, myTransaction)
                                    End If
                                Else
                                    ' The contra account has a department. It is compared with the
                                    ' invoice department when the prefix is allowed, otherwise
                                    ' with the vendor department. Any mismatch asks the user.
                                    Dim docDepartment As Integer = departmentNum
                                    ' The vendor department is fetched on every row of this path,
                                    ' even when the invoice department ends up deciding, because
                                    ' the first test below needs both values.
                                    Dim venDepartment As Integer = clDepartment.GetVendorDepartment(strAccount, myTransaction)
                                    Dim payDepartment As Integer = 0
                                    Dim apPayDocNumberExists As Boolean = False
                                    If (Not IsNothing(strApply) AndAlso Not String.IsNullOrWhiteSpace(strApply) AndAlso clDepartment.lstAllowedDocNumnersForPayments.Contains(dPrefix)) Then
                                        apPayDocNumberExists = True
                                        payDepartment = clDepartment.GetPurchaseInvoiceDepartment(strApply, myTransaction)
                                    End If
                                    If apPayDocNumberExists Then
                                        ' Neither the vendor nor the invoice has a department, so
                                        ' the document department is used. intDeptID is not set on
                                        ' this path, so the column 13 trim further down can still
                                        ' run for this row.
                                        If (venDepartment = 0 AndAlso payDepartment = 0) Then
                                            departmentNum = docDepartment
                                        ElseIf payDepartment <> 0 Then
                                            ' Example: document department 3 and invoice
                                            ' department 5 prompt the user, while an invoice
                                            ' department of 3 keeps 3 without asking. Once the
                                            ' invoice has a department, the vendor department
                                            ' plays no part.
                                            If payDepartment <> docDepartment Then
                                                ' Yes keeps the document department and records it
                                                ' in intDeptID. No switches to the invoice
                                                ' department and leaves intDeptID as it was. The
                                                ' prompt appears once per conflicting row, inside
                                                ' the open transaction.
                                                Dim dRes As DialogResult = MessageBox.Show(String.Format(clDepartment.strWarningMessageForVendor, "(" & strAccount & ")", "(" & docDepartment & ")", clDepartment.GetWarningMessageForPaymenets(dPrefix), "(" & payDepartment & ")"), Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                                                If dRes = DialogResult.Yes Then
                                                    departmentNum = docDepartment
                                                    intDeptID = docDepartment
                                                Else
                                                    departmentNum = payDepartment
                                                End If
                                            Else
                                                departmentNum = docDepartment
                                                intDeptID = docDepartment
                                            End If

                                        Else
                                            ' There is no invoice department, so the vendor
                                            ' department is the one compared against. A vendor
                                            ' department of 0 also counts as a mismatch and
                                            ' prompts.
                                            If venDepartment <> docDepartment Then
                                                ' This branch is reached only with payDepartment 0
                                                ' and venDepartment non-zero, so the comparison is
                                                ' against the vendor. GetWarningMessageForPaymenets
                                                ' gets an empty prefix because no invoice department
                                                ' is shown.
                                                Dim dRes As DialogResult = MessageBox.Show(String.Format(clDepartment.strWarningMessageForVendor, "(" & strAccount & ")", "(" & docDepartment & ")", clDepartment.GetWarningMessageForPaymenets(String.Empty), "(" & venDepartment & ")"), Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)

                                                If dRes = DialogResult.Yes Then
                                                    departmentNum = docDepartment
                                                    intDeptID = docDepartment
                                                Else
                                                    departmentNum = venDepartment
                                                End If
                                            Else
                                                departmentNum = docDepartment
                                                intDeptID = docDepartment
                                            End If
                                        End If


                                    Else

                                        ' Without an allowed invoice prefix, a vendor with no
                                        ' department keeps the document department without asking.
                                        If venDepartment = 0 Then
                                            departmentNum = docDepartment
                                            intDeptID = docDepartment
                                        Else
                                            ' Example: vendor department 4 against document
                                            ' department 2 prompts. Yes posts the row under 2 and
                                            ' records it in intDeptID. No posts it under 4 and
                                            ' leaves intDeptID at 0.
                                            If venDepartment <> docDepartment Then
                                                Dim dRes As DialogResult = MessageBox.Show(String.Format(clDepartment.strWarningMessageForVendor, "(" & strAccount & ")", "(" & docDepartment & ")", clDepartment.GetWarningMessageForPaymenets(String.Empty), "(" & venDepartment & ")"), Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                                                If dRes = DialogResult.Yes Then
                                                    departmentNum = docDepartment
                                                    intDeptID = docDepartment
                                                Else
                                                    departmentNum = venDepartment
                                                End If
                                            Else
                                                departmentNum = docDepartment
                                                intDeptID = docDepartment
                                            End If

                                        End If

                                    End If

                                End If
                                ' Cuts column 13 back to the text before its last "/", for example
                                ' "4000/2" becomes "4000". This writes into the grid itself, so
                                ' the cell stays changed after the rollback. It only happens while
                                ' intDeptID is 0. intDeptID is set when the document department is
                                ' kept on this row, and is cleared again before the next row.
                                If intDeptID = 0 And Me.flxEntries(intCount, 13).ToString.LastIndexOf("/") >= 0 Then
                                    Me.flxEntries(intCount, 13) = Me.flxEntries(intCount, 13).ToString.Substring(0, Me.flxEntries(intCount, 13).ToString.LastIndexOf("/"))
                                End If
                                Dim gLAccount As String = ""

                                ' Reopens the connection if it was closed, so that the lookup runs
                                ' on the connection that owns myTransaction.
                                If cn.State <> ConnectionState.Open Then
                                    cn.Open()
                                End If
                                ' Gets the AP account for the column 2 entry. When the lookup
                                ' returns blank, falls back to the linked AP account on gl.
                                gLAccount = gl.GetAPAccount(Me.flxEntries(intCount, 2), cn, myTransaction)
                                ' apply AP
                                If String.IsNullOrWhiteSpace(gLAccount) Then
                                    gLAccount = gl.LinkedAccounts.AP
                                End If

                                ' AP rows decide currency from their own column 10, not from the
                                ' form's combo. Column 10 empty counts as home currency and posts
                                ' the grid amounts as they are.
                                If Not PL_MulticurrencyEnabled OrElse Me.flxEntries(intCount, 10) Is Nothing OrElse StrComp(Me.flxEntries(intCount, 10), PL_HomeCurrencyCode, CompareMethod.Text) = 0 Then 'If it is not Multicurrency transaction or if it is a functional currency, be in the old mode
                                    If CDec(Me.flxEntries(intCount, 8)) <> 0 Then
                                        ' The AP account always takes the full column 8. When
                                        ' column 14 is filled, the other side splits into column
                                        ' 15 plus column 16 per tax detail line. The two sides
                                        ' match when those add up to column 8, for example 100.00
                                        ' + 15.00 = 115.00 with one detail line.
                                        gl.AddEntry(gLAccount, Me.flxEntries(intCount, 8), False, strLineComment, departmentNum, 0, "", False, "", 0, False, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                        ' With column 14 empty, the contra account takes the whole
                                        ' column 8 amount. Otherwise it takes column 15, and each
                                        ' tax detail line in column 18 takes column 16.
                                        If Me.flxEntries(intCount, 14) Is Nothing OrElse Me.flxEntries(intCount, 14) = "" Then
                                            ' In AP rows every line, contra and tax lines
                                            ' included, carries the one resolved departmentNum. GL
                                            ' rows instead look up a department for each account.
                                            gl.AddEntry(GetAccountNumber(Me.flxEntries(intCount, 13)), Me.flxEntries(intCount, 8), True, strLineComment, departmentNum, 0, "", False, "", 0, False, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                        Else
                                            gl.AddEntry(GetAccountNumber(Me.flxEntries(intCount, 13)), Me.flxEntries(intCount, 15), True, strLineComment, departmentNum, 0, "", False, "", 0, False, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)

                                            ' If column 14 is filled but column 18 holds no tax
                                            ' lines, or tax is not set up for purchases, only the
                                            ' column 15 contra is added against the column 8 AP
                                            ' line.
                                            If Me.flxEntries(intCount, 18) IsNot Nothing And Not oTaxCodesPurchases.TaxNotSetup Then
                                                Dim objAPLines As clTaxLine = Me.flxEntries(intCount, 18)

                                                For j As Integer = 0 To objAPLines.Count - 1
                                                    ' Each tax detail line takes column 16 in full,
                                                    ' unconverted, on the True side with the contra.
                                                    gl.AddEntry(objAPLines.DetailLine(j).LinkedAccount, Me.flxEntries(intCount, 16), True, strLineComment, departmentNum, 0, "", False, "", 0, False, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                                Next

                                                ' AP rows in this path add to dblARDebit and
                                                ' curARTaxDebit from columns 15 and 16 as well as to
                                                ' dblAPDebit from column 20, all negated.
                                                dblARDebit += Me.flxEntries(intCount, 15) * -1
                                                curARTaxDebit += Me.flxEntries(intCount, 16) * -1
                                                dblAPDebit += Me.flxEntries(intCount, 20) * -1
                                            End If


                                        End If
                                    Else
                                        ' In the home currency, a non-zero column 9 puts the AP
                                        ' account on the True side and the contra account on the
                                        ' False side, the reverse of the column 8 case.
                                        gl.AddEntry(gLAccount, Me.flxEntries(intCount, 9), True, strLineComment, departmentNum, 0, "", False, "", 0, False, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                        If Me.flxEntries(intCount, 14) Is Nothing OrElse Me.flxEntries(intCount, 14) = "" Then
                                            gl.AddEntry(GetAccountNumber(Me.flxEntries(intCount, 13)), Me.flxEntries(intCount, 9), False, strLineComment, departmentNum, 0, "", False, "", 0, False, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                        Else
                                            'Add to chosen account in the grid
                                            gl.AddEntry(GetAccountNumber(Me.flxEntries(intCount, 13)), Me.flxEntries(intCount, 15), False, strLineComment, departmentNum, 0, "", False, "", 0, False, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                            ' As in the column 8 case, tax lines are added only
                                            ' when column 18 holds them and purchases tax is set
                                            ' up. Otherwise the column 15 contra stands alone
                                            ' against the column 9 AP line.
                                            If Me.flxEntries(intCount, 18) IsNot Nothing And Not oTaxCodesPurchases.TaxNotSetup Then
                                                Dim objAPLines As clTaxLine = Me.flxEntries(intCount, 18)

                                                For j As Integer = 0 To objAPLines.Count - 1
                                                    gl.AddEntry(objAPLines.DetailLine(j).LinkedAccount, Me.flxEntries(intCount, 16), False, strLineComment, departmentNum, 0, "", False, "", 0, False, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                                Next

                                                ' These totals move by positive amounts here, the
                                                ' opposite sign to the column 8 path.
                                                dblARDebit += Me.flxEntries(intCount, 15)
                                                curARTaxDebit += Me.flxEntries(intCount, 16)
                                                dblAPDebit += Me.flxEntries(intCount, 20)
                                            End If


                                        End If
                                    End If
                                Else 'multicurrency
                                    'Multicurrency AP functions
                                    If CDec(Me.flxEntries(intCount, 8)) = 0 And CDec(Me.flxEntries(intCount, 9)) = 0 And CDec(Me.flxEntries(intCount, 12)) <> 0 Then
                                        ' Reached when columns 8 and 9 are both zero and column 12
                                        ' is not, so the sign of column 12 picks the sides. For
                                        ' 40.00, the AP account takes 40.00 on False and the
                                        ' contra 40.00 on True. For -40.00, both take 40.00 with
                                        ' the flags reversed. A row with columns 8, 9 and 12 all
                                        ' zero skips this case and ends in the last Else with zero
                                        ' amounts.
                                        If CDec(Me.flxEntries(intCount, 12)) > 0 Then
                                            ' The sixth argument is column 8, which is zero on
                                            ' this path. Column 10, column 11 and True fill the
                                            ' ninth to eleventh places on every multicurrency AP
                                            ' line.
                                            gl.AddEntry(gLAccount, Me.flxEntries(intCount, 12), False, strLineComment, departmentNum, Me.flxEntries(intCount, 8), "", False, Me.flxEntries(intCount, 10), Me.flxEntries(intCount, 11), True, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                            If Me.flxEntries(intCount, 14) Is Nothing OrElse Me.flxEntries(intCount, 14) = "" Then
                                                gl.AddEntry(GetAccountNumber(Me.flxEntries(intCount, 13)), Me.flxEntries(intCount, 12), True, strLineComment, departmentNum, Me.flxEntries(intCount, 8), "", False, Me.flxEntries(intCount, 10), Me.flxEntries(intCount, 11), True, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                            Else
                                                ' Starts at zero, so when no tax lines are posted
                                                ' the contra below takes the whole of column 12.
                                                Dim curTaxTotal As Decimal = 0
                                                If Me.flxEntries(intCount, 18) IsNot Nothing And Not oTaxCodesPurchases.TaxNotSetup Then
                                                    Dim objAPLines As clTaxLine = Me.flxEntries(intCount, 18)

                                                    For j As Integer = 0 To objAPLines.Count - 1
                                                        gl.AddEntry(objAPLines.DetailLine(j).LinkedAccount, Me.flxEntries(intCount, 16), True, strLineComment, departmentNum, Me.flxEntries(intCount, 16), "", False, Me.flxEntries(intCount, 10), Me.flxEntries(intCount, 11), True, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                                        ' curTaxTotal adds column 16 once per detail line,
                                                        ' matching what the loop posted, so the subtraction
                                                        ' below stays in step with the lines added.
                                                        curTaxTotal += CDec(Me.flxEntries(intCount, 16))
                                                    Next

                                                    dblARDebit += Me.flxEntries(intCount, 15) * -1
                                                    curARTaxDebit += Me.flxEntries(intCount, 16) * -1
                                                    dblAPDebit += Me.flxEntries(intCount, 20) * -1
                                                End If
                                                ' The contra account takes column 12 minus
                                                ' everything posted to the tax accounts, so the
                                                ' contra line plus the tax lines add up to column
                                                ' 12. For example, column 12 = 115.00 with two tax
                                                ' detail lines of 7.50 each gives 115.00 - 15.00 =
                                                ' 100.00.
                                                curTaxTotal = CDec(Me.flxEntries(intCount, 12)) - curTaxTotal
                                                ' The sixth argument here is column 15, while the
                                                ' tax lines pass column 16 and the AP line passes
                                                ' column 8.
                                                gl.AddEntry(GetAccountNumber(Me.flxEntries(intCount, 13)), curTaxTotal, True, strLineComment, departmentNum, Me.flxEntries(intCount, 15), "", False, Me.flxEntries(intCount, 10), Me.flxEntries(intCount, 11), True, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                            End If
                                        Else
                                            ' Negative revaluation: column 12 is negated for the
                                            ' AP line, the contra line and the tax lines alike, so
                                            ' every amount posted is positive.
                                            gl.AddEntry(gLAccount, Me.flxEntries(intCount, 12) * -1, True, strLineComment, departmentNum, Me.flxEntries(intCount, 9), "", False, Me.flxEntries(intCount, 10), Me.flxEntries(intCount, 11), True, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                            If Me.flxEntries(intCount, 14) Is Nothing OrElse Me.flxEntries(intCount, 14) = "" Then
                                                gl.AddEntry(GetAccountNumber(Me.flxEntries(intCount, 13)), Me.flxEntries(intCount, 12) * -1, False, strLineComment, departmentNum, Me.flxEntries(intCount, 9), "", False, Me.flxEntries(intCount, 10), Me.flxEntries(intCount, 11), True, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                            Else
                                                Dim curTaxTotal As Decimal = 0
                                                If Me.flxEntries(intCount, 18) IsNot Nothing And Not oTaxCodesPurchases.TaxNotSetup Then
                                                    Dim objAPLines As clTaxLine = Me.flxEntries(intCount, 18)

                                                    For j As Integer = 0 To objAPLines.Count - 1
                                                        ' Both the amount and the sixth argument are
                                                        ' negated, so a column 16 of -7.50 goes in as 7.50
                                                        ' on the False side, and curTaxTotal grows by the
                                                        ' same 7.50.
                                                        gl.AddEntry(objAPLines.DetailLine(j).LinkedAccount, Me.flxEntries(intCount, 16) * -1, False, strLineComment, departmentNum, Me.flxEntries(intCount, 16) * -1, "", False, Me.flxEntries(intCount, 10), Me.flxEntries(intCount, 11), True, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                                        curTaxTotal += Me.flxEntries(intCount, 16) * -1
                                                    Next

                                                    dblARDebit += Me.flxEntries(intCount, 15) * -1
                                                    curARTaxDebit += Me.flxEntries(intCount, 16) * -1
                                                    dblAPDebit += Me.flxEntries(intCount, 20) * -1
                                                End If
                                                ' Same balancing with the sign turned round. For
                                                ' example, column 12 = -115.00 and column 16 = -7.50
                                                ' on two detail lines gives curTaxTotal = 15.00 and
                                                ' a contra of 115.00 - 15.00 = 100.00.
                                                curTaxTotal = CDec(Me.flxEntries(intCount, 12) * -1) - curTaxTotal
                                                ' The contra's sixth argument is column 15 negated,
                                                ' so it stays positive like every other amount in
                                                ' this negative case.
                                                gl.AddEntry(GetAccountNumber(Me.flxEntries(intCount, 13)), curTaxTotal, False, strLineComment, departmentNum, Me.flxEntries(intCount, 15) * -1, "", False, Me.flxEntries(intCount, 10), Me.flxEntries(intCount, 11), True, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                            End If
                                        End If
                                    ElseIf CDec(Me.flxEntries(intCount, 8)) <> 0 Then
                                        ' In the multicurrency branch, column 12 is the amount
                                        ' posted. Column 8 or column 9 goes in as the sixth
                                        ' argument, and columns 10 and 11 go in as the currency
                                        ' and multiplier.
                                        gl.AddEntry(gLAccount, Me.flxEntries(intCount, 12), False, strLineComment, departmentNum, Me.flxEntries(intCount, 8), "", False, Me.flxEntries(intCount, 10), Me.flxEntries(intCount, 11), True, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                        If Me.flxEntries(intCount, 14) Is Nothing OrElse Me.flxEntries(intCount, 14) = "" Then
                                            gl.AddEntry(GetAccountNumber(Me.flxEntries(intCount, 13)), Me.flxEntries(intCount, 12), True, strLineComment, departmentNum, Me.flxEntries(intCount, 8), "", False, Me.flxEntries(intCount, 10), Me.flxEntries(intCount, 11), True, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                        Else
                                            Dim curTaxTotal As Decimal = 0
                                            If Me.flxEntries(intCount, 18) IsNot Nothing And Not oTaxCodesPurchases.TaxNotSetup Then
                                                Dim objAPLines As clTaxLine = Me.flxEntries(intCount, 18)

                                                For j As Integer = 0 To objAPLines.Count - 1
                                                    ' Unlike the revaluation case, each tax line here
                                                    ' converts column 16 by the row's own column 11 and
                                                    ' rounds to 2 places, so 7.50 at 1.2 posts 9.00.
                                                    ' curTaxTotal takes the same rounded figure, so the
                                                    ' contra balance below holds to the cent.
                                                    gl.AddEntry(objAPLines.DetailLine(j).LinkedAccount, Math.Round(CDec(Me.flxEntries(intCount, 16)) * CDec(Me.flxEntries(intCount, 11)), 2), True, strLineComment, departmentNum, Me.flxEntries(intCount, 16), "", False, Me.flxEntries(intCount, 10), Me.flxEntries(intCount, 11), True, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                                    curTaxTotal += Math.Round(CDec(Me.flxEntries(intCount, 16)) * CDec(Me.flxEntries(intCount, 11)), 2)
                                                Next

                                                ' The totals are converted the same way, each
                                                ' rounded on its own before being negated.
                                                dblARDebit += Math.Round(CDec(Me.flxEntries(intCount, 15)) * CDec(Me.flxEntries(intCount, 11)), 2) * -1
                                                curARTaxDebit += Math.Round(CDec(Me.flxEntries(intCount, 16)) * CDec(Me.flxEntries(intCount, 11)), 2) * -1
                                                dblAPDebit += Math.Round(CDec(Me.flxEntries(intCount, 20)) * CDec(Me.flxEntries(intCount, 11)), 2) * -1
                                            End If
                                            ' Column 12 is taken as already converted, and the
                                            ' contra is what remains after the converted tax
                                            ' lines. Column 12 = 138.00 with one tax line of 9.00
                                            ' leaves 129.00.
                                            curTaxTotal = CDec(Me.flxEntries(intCount, 12)) - curTaxTotal
                                            gl.AddEntry(GetAccountNumber(Me.flxEntries(intCount, 13)), curTaxTotal, True, strLineComment, departmentNum, Me.flxEntries(intCount, 15), "", False, Me.flxEntries(intCount, 10), Me.flxEntries(intCount, 11), True, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                        End If
                                    Else
                                        ' In this final case column 8 is zero and the row is not
                                        ' the both-zero case above, so column 9 is the sixth
                                        ' argument. Column 12 is still the amount posted, now with
                                        ' the AP account on True and the contra and tax lines on
                                        ' False, the reverse of the column 8 case.
                                        gl.AddEntry(gLAccount, Me.flxEntries(intCount, 12), True, strLineComment, departmentNum, Me.flxEntries(intCount, 9), "", False, Me.flxEntries(intCount, 10), Me.flxEntries(intCount, 11), True, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                        If Me.flxEntries(intCount, 14) Is Nothing OrElse Me.flxEntries(intCount, 14) = "" Then
                                            gl.AddEntry(GetAccountNumber(Me.flxEntries(intCount, 13)), Me.flxEntries(intCount, 12), False, strLineComment, departmentNum, Me.flxEntries(intCount, 9), "", False, Me.flxEntries(intCount, 10), Me.flxEntries(intCount, 11), True, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                        Else
                                            Dim curTaxTotal As Decimal = 0
                                            If Me.flxEntries(intCount, 18) IsNot Nothing And Not oTaxCodesPurchases.TaxNotSetup Then
                                                Dim objAPLines As clTaxLine = Me.flxEntries(intCount, 18)

                                                For j As Integer = 0 To objAPLines.Count - 1
                                                    ' Converted tax lines go on False, each rounded on
                                                    ' its own and added to curTaxTotal so the contra
                                                    ' balance holds.
                                                    gl.AddEntry(objAPLines.DetailLine(j).LinkedAccount, Math.Round(CDec(Me.flxEntries(intCount, 16)) * CDec(Me.flxEntries(intCount, 11)), 2), False, strLineComment, departmentNum, Me.flxEntries(intCount, 16), "", False, Me.flxEntries(intCount, 10), Me.flxEntries(intCount, 11), True, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                                    curTaxTotal += Math.Round(CDec(Me.flxEntries(intCount, 16)) * CDec(Me.flxEntries(intCount, 11)), 2)
                                                Next

                                                ' These totals rise here, the opposite sign to the
                                                ' column 8 case.
                                                dblARDebit += Math.Round(CDec(Me.flxEntries(intCount, 15)) * CDec(Me.flxEntries(intCount, 11)), 2)
                                                curARTaxDebit += Math.Round(CDec(Me.flxEntries(intCount, 16)) * CDec(Me.flxEntries(intCount, 11)), 2)
                                                dblAPDebit += Math.Round(CDec(Me.flxEntries(intCount, 20)) * CDec(Me.flxEntries(intCount, 11)), 2)
                                            End If
                                            curTaxTotal = CDec(Me.flxEntries(intCount, 12)) - curTaxTotal
                                            ' The contra goes on False with column 15 as the sixth
                                            ' argument. It is column 12 less the converted tax
                                            ' lines, for example 138.00 - 9.00 = 129.00.
                                            gl.AddEntry(GetAccountNumber(Me.flxEntries(intCount, 13)), curTaxTotal, False, strLineComment, departmentNum, Me.flxEntries(intCount, 15), "", False, Me.flxEntries(intCount, 10), Me.flxEntries(intCount, 11), True, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                        End If
                                    End If
                                End If


                            ' AR rows follow the AP flow step by step. They use the customer and
                            ' sales invoice lookups, the receipts prefix list and the AR account
                            ' in place of the purchase ones. Where they differ from AP, the
                            ' difference is noted at that point.
                            Case "AR"
                                Dim strAccount As String = Me.flxEntries(intCount, "strAccount")
                                ' strApply is an Object here, so IndexOf and Substring are
                                ' resolved at run time. A non-string value fails there and lands
                                ' in the Catch.
                                Dim strApply As Object = Me.flxEntries(intCount, "strApply")

                                Dim departmentNum As Integer = GetDepartmentNumber(Me.flxEntries(intCount, "strGLContraAccount"))
                                Dim dPrefix As String = String.Empty

                                ' Unlike AP, the dash test is joined to the Nothing test with
                                ' AndAlso, so a Nothing strApply never reaches IndexOf.
                                If Not IsNothing(strApply) AndAlso strApply.IndexOf("-") >= 0 Then
                                    dPrefix = strApply.Substring(0, strApply.IndexOf("-"))
                                End If

                                ' Same resolution order as AP, using the sales invoice and
                                ' customer departments and the receipts prefix list.
                                If departmentNum = 0 Then
                                    If Not IsNothing(strApply) AndAlso Not String.IsNullOrWhiteSpace(strApply) AndAlso clDepartment.lstAllowedDocNumnersForReceipts.Contains(dPrefix) Then
                                        ' A sales invoice that gives 0 falls back to the customer.
                                        ' If that is also 0, the row posts with department 0.
                                        departmentNum = clDepartment.GetSalesInvoiceDepartment(strApply, myTransaction)
                                        If departmentNum = 0 Then
                                            departmentNum = clDepartment.GetCustomerDepartment(strAccount, myTransaction)
                                        End If
                                    Else
                                        departmentNum = clDepartment.GetCustomerDepartment(strAccount, myTransaction)
                                    End If
                                Else
                                    Dim docDepartment As Integer = departmentNum
                                    ' Despite its name, this holds the customer department in the
                                    ' AR branch.
                                    Dim venDepartment As Integer = clDepartment.GetCustomerDepartment(strAccount, myTransaction)
                                    Dim payDepartment As Integer = 0
                                    Dim apPayDocNumberExists As Boolean = False
                                    ' apPayDocNumberExists keeps its AP name, but here it marks an
                                    ' allowed receipts prefix on a non-blank strApply.
                                    If Not IsNothing(strApply) AndAlso Not String.IsNullOrWhiteSpace(strApply) AndAlso clDepartment.lstAllowedDocNumnersForReceipts.Contains(dPrefix) Then
                                        apPayDocNumberExists = True
                                        payDepartment = clDepartment.GetSalesInvoiceDepartment(strApply, myTransaction)
                                    End If

                                    If apPayDocNumberExists Then
                                        ' When neither the customer nor the invoice has a
                                        ' department, the document department is kept and recorded
                                        ' in intDeptID.
                                        If (venDepartment = 0 AndAlso payDepartment = 0) Then
                                            departmentNum = docDepartment
                                            ' Unlike the matching AP case, intDeptID is set here,
                                            ' so the column 13 trim is skipped for this row.
                                            intDeptID = docDepartment
                                        ElseIf payDepartment <> 0 Then
                                            If payDepartment <> docDepartment Then
                                                ' The prompt text comes from
                                                ' strWarningMessageForCustomer. It is filled with
                                                ' the customer, the document department, the
                                                ' receipts wording for dPrefix and the invoice
                                                ' department, each department wrapped in parentheses
                                                ' such as "(3)". Yes keeps the document department
                                                ' and No takes the invoice department.
                                                Dim dRes As DialogResult = MessageBox.Show(String.Format(clDepartment.strWarningMessageForCustomer, "(" & strAccount & ")", "(" & docDepartment & ")", clDepartment.GetWarningMessageForReceipts(dPrefix), "(" & payDepartment & ")"), Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                                                If dRes = DialogResult.Yes Then
                                                    departmentNum = docDepartment
                                                    intDeptID = docDepartment
                                                Else
                                                    departmentNum = payDepartment
                                                End If
                                            Else
                                                departmentNum = docDepartment
                                                intDeptID = docDepartment
                                            End If
                                        Else
                                            ' Only reached with the invoice department 0 and the
                                            ' customer department non-zero, so the comparison is
                                            ' against the customer.
                                            If venDepartment <> docDepartment Then
                                                Dim dRes As DialogResult = MessageBox.Show(String.Format(clDepartment.strWarningMessageForCustomer, "(" & strAccount & ")", "(" & docDepartment & ")", clDepartment.GetWarningMessageForReceipts(String.Empty), "(" & venDepartment & ")"), Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                                                If dRes = DialogResult.Yes Then
                                                    departmentNum = docDepartment
                                                    intDeptID = docDepartment
                                                Else
                                                    departmentNum = venDepartment
                                                End If
                                            Else
                                                departmentNum = docDepartment
                                                intDeptID = docDepartment
                                            End If

                                        End If
                                    Else
                                        If venDepartment = 0 Then
                                            departmentNum = docDepartment
                                            intDeptID = docDepartment
                                        Else
                                            ' Example: customer department 4 against document
                                            ' department 2 prompts. Yes posts under 2 and sets
                                            ' intDeptID. No posts under 4 and leaves intDeptID at
                                            ' 0, so the column 13 trim then applies.
                                            If venDepartment <> docDepartment Then
                                                Dim dRes As DialogResult = MessageBox.Show(String.Format(clDepartment.strWarningMessageForCustomer, "(" & strAccount & ")", "(" & docDepartment & ")", clDepartment.GetWarningMessageForReceipts(String.Empty), "(" & venDepartment & ")"), Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                                                If dRes = DialogResult.Yes Then
                                                    departmentNum = docDepartment
                                                    intDeptID = docDepartment
                                                Else
                                                    departmentNum = venDepartment
                                                End If
                                            Else
                                                departmentNum = docDepartment
                                                intDeptID = docDepartment
                                            End If

                                        End If
                                    End If
                                End If
                                ' Same trimming as the AP branch. It depends on the same
                                ' intDeptID, which is cleared at the start of each row.
                                If intDeptID = 0 And Me.flxEntries(intCount, 13).ToString.LastIndexOf("/") >= 0 Then
                                    Me.flxEntries(intCount, 13) = Me.flxEntries(intCount, 13).ToString.Substring(0, Me.flxEntries(intCount, 13).ToString.LastIndexOf("/"))
                                End If

                                Dim gLAccount As String = ""

                                If cn.State <> ConnectionState.Open Then
                                    cn.Open()
                                End If
                                ' Gets the AR account for the column 2 entry. When the lookup
                                ' returns blank, falls back to the linked AR account on gl.
                                gLAccount = gl.GetARAccount(Me.flxEntries(intCount, 2), cn, myTransaction)
                                ' apply AR
                                If String.IsNullOrWhiteSpace(gLAccount) Then
                                    gLAccount = gl.LinkedAccounts.AR
                                End If

                                ' Same currency rule as AP: the row's column 10 decides, and empty
                                ' counts as home currency.
                                If Not PL_MulticurrencyEnabled OrElse Me.flxEntries(intCount, 10) Is Nothing OrElse StrComp(Me.flxEntries(intCount, 10), PL_HomeCurrencyCode, CompareMethod.Text) = 0 Then 'If it is not Multicurrency transaction or if it is a functional currency, be in the old mode
                                    ' Home-currency AR mirrors AP: a non-zero column 8 puts the AR
                                    ' account on False with the contra on True, and column 9 turns
                                    ' the sides round.
                                    If CDec(Me.flxEntries(intCount, 8)) <> 0 Then
                                        gl.AddEntry(gLAccount, Me.flxEntries(intCount, 8), False, strLineComment, departmentNum, 0, "", False, "", 0, False, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                        If Me.flxEntries(intCount, 14) Is Nothing OrElse Me.flxEntries(intCount, 14) = "" Then
                                            gl.AddEntry(GetAccountNumber(Me.flxEntries(intCount, 13)), Me.flxEntries(intCount, 8), True, strLineComment, departmentNum, 0, "", False, "", 0, False, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                        Else
                                            ' With column 14 filled, the AR contra takes column 15
                                            ' and each sales tax detail line takes column 16, as
                                            ' in AP.
                                            gl.AddEntry(GetAccountNumber(Me.flxEntries(intCount, 13)), Me.flxEntries(intCount, 15), True, strLineComment, departmentNum, 0, "", False, "", 0, False, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                            If Me.flxEntries(intCount, 18) IsNot Nothing And Not oTaxCodesSales.TaxNotSetup Then
                                                Dim objARLines As clTaxLine = Me.flxEntries(intCount, 18)

                                                For j As Integer = 0 To objARLines.Count - 1
                                                    gl.AddEntry(objARLines.DetailLine(j).LinkedAccount, Me.flxEntries(intCount, 16), True, strLineComment, departmentNum, 0, "", False, "", 0, False, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                                Next

                                                ' These AR rows add to dblAPCredit and
                                                ' curAPTaxCredit from columns 15 and 16, and to
                                                ' dblARCredit from column 20.
                                                dblAPCredit += Me.flxEntries(intCount, 15)
                                                curAPTaxCredit += Me.flxEntries(intCount, 16)
                                                dblARCredit += Me.flxEntries(intCount, 20)
                                            End If

                                        End If
                                    Else
                                        gl.AddEntry(gLAccount, Me.flxEntries(intCount, 9), True, strLineComment, departmentNum, 0, "", False, "", 0, False, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                        If Me.flxEntries(intCount, 14) Is Nothing OrElse Me.flxEntries(intCount, 14) = "" Then
                                            gl.AddEntry(GetAccountNumber(Me.flxEntries(intCount, 13)), Me.flxEntries(intCount, 9), False, strLineComment, departmentNum, 0, "", False, "", 0, False, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                        Else
                                            gl.AddEntry(GetAccountNumber(Me.flxEntries(intCount, 13)), Me.flxEntries(intCount, 15), False, strLineComment, departmentNum, 0, "", False, "", 0, False, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                            If Me.flxEntries(intCount, 18) IsNot Nothing And Not oTaxCodesSales.TaxNotSetup Then
                                                Dim objARLines As clTaxLine = Me.flxEntries(intCount, 18)

                                                For j As Integer = 0 To objARLines.Count - 1
                                                    gl.AddEntry(objARLines.DetailLine(j).LinkedAccount, Me.flxEntries(intCount, 16), False, strLineComment, departmentNum, 0, "", False, "", 0, False, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                                Next

                                                dblAPCredit += (Me.flxEntries(intCount, 15)) * -1
                                                curAPTaxCredit += (Me.flxEntries(intCount, 16)) * -1
                                                dblARCredit += (Me.flxEntries(intCount, 20)) * -1
                                            End If
                                        End If
                                    End If
                                Else 'multicurrency
                                    'Multicurrency AR functions
                                    If CDec(Me.flxEntries(intCount, 8)) = 0 And CDec(Me.flxEntries(intCount, 9)) = 0 And CDec(Me.flxEntries(intCount, 12)) <> 0 Then
                                        ' The split by the sign of column 12 is the same as in AP,
                                        ' with one difference. The blank-column-14 contra passes
                                        ' column 12 as its sixth argument, where the AP branch
                                        ' passes column 8.
                                        If CDec(Me.flxEntries(intCount, 12)) > 0 Then
                                            gl.AddEntry(gLAccount, Me.flxEntries(intCount, 12), False, strLineComment, departmentNum, Me.flxEntries(intCount, 8), "", False, Me.flxEntries(intCount, 10), Me.flxEntries(intCount, 11), True, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                            If Me.flxEntries(intCount, 14) Is Nothing OrElse Me.flxEntries(intCount, 14) = "" Then
                                                gl.AddEntry(GetAccountNumber(Me.flxEntries(intCount, 13)), Me.flxEntries(intCount, 12), True, strLineComment, departmentNum, Me.flxEntries(intCount, 12), "", False, Me.flxEntries(intCount, 10), Me.flxEntries(intCount, 11), True, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                            Else
                                                Dim curTaxTotal As Decimal = 0
                                                If Me.flxEntries(intCount, 18) IsNot Nothing And Not oTaxCodesSales.TaxNotSetup Then
                                                    Dim objARLines As clTaxLine = Me.flxEntries(intCount, 18)

                                                    For j As Integer = 0 To objARLines.Count - 1
                                                        gl.AddEntry(objARLines.DetailLine(j).LinkedAccount, Me.flxEntries(intCount, 16), True, strLineComment, departmentNum, Me.flxEntries(intCount, 16), "", False, Me.flxEntries(intCount, 10), Me.flxEntries(intCount, 11), True, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                                        ' curTaxTotal follows the posted tax lines one for
                                                        ' one, so the contra below takes the rest of column
                                                        ' 12.
                                                        curTaxTotal += CDec(Me.flxEntries(intCount, 16))
                                                    Next

                                                    dblAPCredit += Me.flxEntries(intCount, 15)
                                                    curAPTaxCredit += Me.flxEntries(intCount, 16)
                                                    dblARCredit += Me.flxEntries(intCount, 20)
                                                End If
                                                curTaxTotal = CDec(Me.flxEntries(intCount, 12)) - curTaxTotal
                                                ' The contra is column 12 less the tax lines posted
                                                ' above, so the row balances. For example, 115.00 -
                                                ' 15.00 = 100.00.
                                                gl.AddEntry(GetAccountNumber(Me.flxEntries(intCount, 13)), curTaxTotal, True, strLineComment, departmentNum, Me.flxEntries(intCount, 15), "", False, Me.flxEntries(intCount, 10), Me.flxEntries(intCount, 11), True, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                            End If
                                        Else
                                            ' A negative column 12 is negated on every line, so
                                            ' -40.00 posts 40.00 to the AR account on True and
                                            ' 40.00 to the contra on False.
                                            gl.AddEntry(gLAccount, Me.flxEntries(intCount, 12) * -1, True, strLineComment, departmentNum, Me.flxEntries(intCount, 9), "", False, Me.flxEntries(intCount, 10), Me.flxEntries(intCount, 11), True, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                            If Me.flxEntries(intCount, 14) Is Nothing OrElse Me.flxEntries(intCount, 14) = "" Then
                                                gl.AddEntry(GetAccountNumber(Me.flxEntries(intCount, 13)), Me.flxEntries(intCount, 12) * -1, False, strLineComment, departmentNum, Me.flxEntries(intCount, 9), "", False, Me.flxEntries(intCount, 10), Me.flxEntries(intCount, 11), True, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                            Else
                                                Dim curTaxTotal As Decimal = 0
                                                If Me.flxEntries(intCount, 18) IsNot Nothing And Not oTaxCodesSales.TaxNotSetup Then
                                                    Dim objARLines As clTaxLine = Me.flxEntries(intCount, 18)

                                                    For j As Integer = 0 To objARLines.Count - 1
                                                        gl.AddEntry(objARLines.DetailLine(j).LinkedAccount, Me.flxEntries(intCount, 16) * -1, False, strLineComment, departmentNum, Me.flxEntries(intCount, 16) * -1, "", False, Me.flxEntries(intCount, 10), Me.flxEntries(intCount, 11), True, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                                        ' Adds the negated column 16, so two lines of -7.50
                                                        ' give 15.00. The contra for a column 12 of -115.00
                                                        ' then becomes 115.00 - 15.00 = 100.00.
                                                        curTaxTotal += Me.flxEntries(intCount, 16) * -1
                                                    Next

                                                    dblAPCredit += Me.flxEntries(intCount, 15)
                                                    curAPTaxCredit += Me.flxEntries(intCount, 16)
                                                    dblARCredit += Me.flxEntries(intCount, 20)
                                                End If
                                                curTaxTotal = CDec(Me.flxEntries(intCount, 12) * -1) - curTaxTotal
                                                gl.AddEntry(GetAccountNumber(Me.flxEntries(intCount, 13)), curTaxTotal, False, strLineComment, departmentNum, Me.flxEntries(intCount, 15) * -1, "", False, Me.flxEntries(intCount, 10), Me.flxEntries(intCount, 11), True, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                            End If
                                        End If
                                    ElseIf CDec(Me.flxEntries(intCount, 8)) <> 0 Then
                                        gl.AddEntry(gLAccount, Me.flxEntries(intCount, 12), False, strLineComment, departmentNum, Me.flxEntries(intCount, 8), "", False, Me.flxEntries(intCount, 10), Me.flxEntries(intCount, 11), True, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                        If Me.flxEntries(intCount, 14) Is Nothing OrElse Me.flxEntries(intCount, 14) = "" Then
                                            ' As in the revaluation case, this contra passes
                                            ' column 12 as its sixth argument, where AP passes
                                            ' column 8.
                                            gl.AddEntry(GetAccountNumber(Me.flxEntries(intCount, 13)), Me.flxEntries(intCount, 12), True, strLineComment, departmentNum, Me.flxEntries(intCount, 12), "", False, Me.flxEntries(intCount, 10), Me.flxEntries(intCount, 11), True, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                        Else
                                            Dim curTaxTotal As Decimal = 0
                                            If Me.flxEntries(intCount, 18) IsNot Nothing And Not oTaxCodesSales.TaxNotSetup Then
                                                Dim objARLines As clTaxLine = Me.flxEntries(intCount, 18)

                                                For j As Integer = 0 To objARLines.Count - 1
                                                    ' Each sales tax line converts column 16 by column
                                                    ' 11 and rounds to 2 places, for example 7.50 at 1.2
                                                    ' posts 9.00.
                                                    gl.AddEntry(objARLines.DetailLine(j).LinkedAccount, Math.Round(CDec(Me.flxEntries(intCount, 16)) * CDec(Me.flxEntries(intCount, 11)), 2), True, strLineComment, departmentNum, Me.flxEntries(intCount, 16), "", False, Me.flxEntries(intCount, 10), Me.flxEntries(intCount, 11), True, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                                    curTaxTotal += Math.Round(CDec(Me.flxEntries(intCount, 16)) * CDec(Me.flxEntries(intCount, 11)), 2)
                                                Next

                                                ' Unlike the AP branch, these totals take columns
                                                ' 15, 16 and 20 unconverted.
                                                dblAPCredit += Me.flxEntries(intCount, 15)
                                                curAPTaxCredit += Me.flxEntries(intCount, 16)
                                                dblARCredit += Me.flxEntries(intCount, 20)
                                            End If
                                            curTaxTotal = CDec(Me.flxEntries(intCount, 12)) - curTaxTotal
                                            ' The contra takes column 12 less the converted tax
                                            ' lines on the True side, for example 138.00 - 9.00 =
                                            ' 129.00.
                                            gl.AddEntry(GetAccountNumber(Me.flxEntries(intCount, 13)), curTaxTotal, True, strLineComment, departmentNum, Me.flxEntries(intCount, 15), "", False, Me.flxEntries(intCount, 10), Me.flxEntries(intCount, 11), True, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                        End If
                                    Else
                                        ' In the column 9 case, column 12 is posted with the AR
                                        ' account on True and the contra and tax lines on False,
                                        ' and column 9 is the sixth argument.
                                        gl.AddEntry(gLAccount, Me.flxEntries(intCount, 12), True, strLineComment, departmentNum, Me.flxEntries(intCount, 9), "", False, Me.flxEntries(intCount, 10), Me.flxEntries(intCount, 11), True, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                        If Me.flxEntries(intCount, 14) Is Nothing OrElse Me.flxEntries(intCount, 14) = "" Then
                                            gl.AddEntry(GetAccountNumber(Me.flxEntries(intCount, 13)), Me.flxEntries(intCount, 12), False, strLineComment, departmentNum, Me.flxEntries(intCount, 9), "", False, Me.flxEntries(intCount, 10), Me.flxEntries(intCount, 11), True, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                        Else
                                            Dim curTaxTotal As Decimal = 0
                                            If Me.flxEntries(intCount, 18) IsNot Nothing And Not oTaxCodesSales.TaxNotSetup Then
                                                Dim objARLines As clTaxLine = Me.flxEntries(intCount, 18)

                                                For j As Integer = 0 To objARLines.Count - 1
                                                    gl.AddEntry(objARLines.DetailLine(j).LinkedAccount, Math.Round(CDec(Me.flxEntries(intCount, 16)) * CDec(Me.flxEntries(intCount, 11)), 2), False, strLineComment, departmentNum, Me.flxEntries(intCount, 16), "", False, Me.flxEntries(intCount, 10), Me.flxEntries(intCount, 11), True, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                                    curTaxTotal += Math.Round(CDec(Me.flxEntries(intCount, 16)) * CDec(Me.flxEntries(intCount, 11)), 2)
                                                Next

                                                ' These totals are negated here, the opposite sign
                                                ' to the column 8 case, and again unconverted.
                                                dblAPCredit += Me.flxEntries(intCount, 15) * -1
                                                curAPTaxCredit += Me.flxEntries(intCount, 16) * -1
                                                dblARCredit += Me.flxEntries(intCount, 20) * -1
                                            End If
                                            curTaxTotal = CDec(Me.flxEntries(intCount, 12)) - curTaxTotal
                                            ' The contra goes on False and takes column 12 less
                                            ' the converted tax lines.
                                            gl.AddEntry(GetAccountNumber(Me.flxEntries(intCount, 13)), curTaxTotal, False, strLineComment, departmentNum, Me.flxEntries(intCount, 15), "", False, Me.flxEntries(intCount, 10), Me.flxEntries(intCount, 11), True, Me.flxEntries(intCount, 27), Me.flxEntries(intCount, 7), False)
                                        End If
                                    End If
                                End If


                        End Select

                    End If

                End If

            Next

            ' The rollback runs only after every row has been turned into entries, and before the
            ' report is built. Anything the AddEntry calls and the department and account lookups
            ' did through myTransaction is undone, so the preview never commits. A failure while
            ' rolling back is swallowed, so the report below is still built.
            Try
                If myTransaction IsNot Nothing Then
                    myTransaction.Rollback()
                End If
            Catch ex As Exception
            End Try

            ' The report is only created when gl returns at least one entry. For an empty grid, or
            ' rows that posted nothing, no preview appears.
            Dim lstJEEntries As List(Of cJEEntry) = gl.GetCreditDebitEntries()

            ' The Nothing test lets GetCreditDebitEntries return Nothing as well as an empty list
            ' without error. In either case no report is built.
            If lstJEEntries IsNot Nothing AndAlso lstJEEntries.Count > 0 Then
                ' isLineCommentFlag and isPrint are passed straight through to the report.
                Dim frmPreview As New clFormJEReport(lstJEEntries, dtpDate.Value, Me, strREName, isLineCommentFlag, isPrint, "")
            End If


        Catch ex As Exception
            ' Any failure in the loop or the report also rolls the transaction back. Errors from
            ' the rollback are swallowed so the real error is still shown.
            Try
                If myTransaction IsNot Nothing Then
                    myTransaction.Rollback()
                End If
            Catch
            End Try
            ' Cleared on failure so no journal ID survives a failed preview.
            lngJournalID = 0

            ' Shown after the rollback attempt and the reset of lngJournalID. The Finally then
            ' closes cn.
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' Closes the connection whether or not this method opened it. Errors while closing are
            ' ignored.
            Try
                If cn.State <> ConnectionState.Closed Then

                    cn.Close()
                End If
            Catch ex As Exception

            End Try

        End Try
    End Sub
#End Region


End Class

End Namespace
