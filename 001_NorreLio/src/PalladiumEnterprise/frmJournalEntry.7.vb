' Loads a journal entry that is still pending approval into the entry form for viewing.
' LoadApprovalDoc reads the header row and then the detail lines into flxEntries, mapping reader
' ordinals to fixed grid columns. Home-currency lines and foreign lines are mapped differently,
' and each line's tax object is either deserialized or rebuilt. It then reads each row's
' applied-document records into a clJEApplied kept in the row's UserData, looks up account classes
' from the current or last-year account table, and runs the form's totalling, validation,
' lock-down and approver-binding routines in sequence. Any failure clears the form.
Imports System.Data.SqlClient
Imports mod_Functions = NorreLio.Palladium.Common.Tax.modTxFunctions
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Tax

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmJournalEntry
    Inherits System.Windows.Forms.Form

#Region "Declarations"
    'Tax Variables
    Private oTaxCodesSales As clTaxCodes
    ''' <summary>
    ''' Purchase tax codes back the clTaxLine rebuilt for accounts-payable lines that have a tax
    ''' code but no stored tax object; the sales set above does the same for customer-receivable
    ''' lines.
    ''' </summary>
    Private oTaxCodesPurchases As clTaxCodes
    ''' <summary>
    ''' Both exemption fields are replaced with a new clTaxExemptions each time a tax line is
    ''' rebuilt, not with anything read from the pending document.
    ''' </summary>
    Private oCustomerExemptions As clTaxExemptions
    Private oVendorExemptions As clTaxExemptions

    ''' <summary>
    ''' Set False whenever a pending approval document is loaded.
    ''' </summary>
    Private blnUnPosted As Boolean
    ''' <summary>
    ''' Set True on load to mark that the form holds a recalled approval document.
    ''' </summary>
    Private blnRecall As Boolean

#End Region

    ''' <summary>
    ''' The group name in this grid's last row picks the default entry in cboApprovers at the end of
    ''' the load.
    ''' </summary>
    Friend WithEvents flxApprovers As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cboApprovers As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' strDocNumber is matched against strJENo in the pending header, detail and applied tables. If
    ''' no header row matches, reading its columns throws, and the catch clears the form.
    ''' </summary>
    Public Sub LoadApprovalDoc(ByVal strDocNumber As String)
        Try

            ' The record button is disabled here and again after the header is read, so it stays
            ' off for the whole load.
            blnRecall = True
            btnRecord.Enabled = False

            'Get Main Data
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' strREName keeps the loaded document number for the approvers grid and is reset to an
            ' empty string if the load fails.
            strREName = strDocNumber
            blnUnPosted = False
            ' Header columns are read by ordinal (2 is the comment, 3 the currency code), while
            ' the user and date are read by name.
            Dim SQLCmd As New SqlCommand("SELECT * FROM tblJournalEntryDocApprovalPending WHERE strJENo = @SQDocID", PalladiumEnterprise.cn)
            SQLCmd.Parameters.AddWithValue("@SQDocID", strDocNumber)

            'Set Values in Form
            Using objReader1 As SqlDataReader = SQLCmd.ExecuteReader()
                objReader1.Read()
                txtComment.Text = objReader1(2)
                btnRecord.Enabled = False
                ' The currency-code and currency-name combos are kept in step by index, so both
                ' lists must share one order. An unknown code gives -1, which leaves both combos
                ' unselected.
                cboCurrencyCodes.SelectedIndex = cboCurrencyCodes.FindStringExact(objReader1(3)) 'strCurrencyCode
                cboCurrency.SelectedIndex = cboCurrencyCodes.SelectedIndex
                ' The comparison ignores case. The exchange control's visibility set here later
                ' decides whether LoadExchangeRate runs.
                If StrComp(cboCurrencyCodes.Text, PL_HomeCurrencyCode, CompareMethod.Text) <> 0 Then
                    nudExchange.Visible = True
                End If
                ' Compared with the current user near the end to decide whether btnAdjust is
                ' enabled.
                strJEUserName = objReader1("strUserName")
                dtpDate.Value = objReader1("dteJournalDate")
                objReader1.Close()
            End Using

            'Get lines
            Dim SQLCmdGrid As New SqlCommand("SELECT *,DocCount= (Select Count(*) From tblDocuments Where tblJournalEntryDocApprovalPendingDT.strJEno = tblDocuments.strDocumentNumber AND bitItemLine = 1 AND tblDocuments.intLineNo = tblJournalEntryDocApprovalPendingDT.intLineNo AND bitPosted=0) " &
                                         " FROM tblJournalEntryDocApprovalPendingDT WHERE strJENo = @SQDocID", PalladiumEnterprise.cn)
            ' The DocCount column added by the subquery counts unposted item-line documents that
            ' belong to the same entry and line number.
            SQLCmdGrid.Parameters.AddWithValue("@SQDocID", strDocNumber)
            Dim counter As Integer
            ' Setting the row count to 1 drops every line but the header row. counter numbers the
            ' lines in read order and serves as the fallback line number when the stored one is
            ' null.
            flxEntries.Rows.Count = 1
            counter = 0
            Using objReader2 As SqlDataReader = SQLCmdGrid.ExecuteReader()
                While objReader2.Read
                    Dim r As C1.Win.C1FlexGrid.Row
                    r = flxEntries.Rows.Add
                    counter += 1
                    ' Stored line types 0, 1 and 2 become GL, AP and AR. Any other value leaves
                    ' the type and account columns blank, so such a row matches none of the later
                    ' Contains("GL") tests.
                    Select Case CInt(objReader2(1)) '- line Type
                        Case 0 'General GL Account
                            r(1) = "GL"
                            ' For GL lines, a non-null column 3 means the displayed account is
                            ' built from columns 2 and 3 together.
                            If objReader2.IsDBNull(3) = True Then
                                r(2) = CStr(objReader2(2)) 'strGLAcct
                            Else
                                r(2) = mSysFunctions.GetAccountNumberForDisplay(objReader2(2), objReader2(3))
                            End If
                        Case 1 'Account Payable
                            r(1) = "AP"
                            r(2) = CStr(objReader2(2))
                        Case 2 'Account Receivable
                            r(1) = "AR"
                            r(2) = CStr(objReader2(2))
                    End Select
                    r(3) = CStr(objReader2(4)) 'Shipment
                    r(4) = CStr(objReader2(5)) 'Cuve Name
                    r(5) = CStr(objReader2(6)) 'Doc Description
                    ' Column 18 is copied only when present, so grid column 7 stays empty for null
                    ' values.
                    If objReader2.IsDBNull(18) = False Then
                        r(7) = CStr(objReader2(18))
                    End If


                    r(8) = CDec(objReader2(7)) 'Debits
                    r(9) = CDec(objReader2(8))  'Credits
                    ' The reference GL comes from column 9 alone when column 10 is null, is
                    ' combined with column 10 when it is not, and stays blank when both are null.
                    If objReader2.IsDBNull(10) = True Then
                        If objReader2.IsDBNull(9) = True Then
                        Else
                            r(13) = CStr(objReader2(9)) 'Reference GL
                        End If
                    Else
                        r(13) = mSysFunctions.GetAccountNumberForDisplay(objReader2(9), objReader2(10)) 'Reference GL Account for either Item or Freight
                    End If

                    'Document 1301 - If line was foreign then debits and credits either one is zero, do this to get correct value
                    If CBool(objReader2(21)) = False Then 'BitisForeign
                        ' For home-currency lines the grid's debit and credit columns hold the
                        ' stored home amounts.
                        r(8) = CDec(objReader2(7)) 'Debits
                        r(9) = CDec(objReader2(8)) 'Credits
                        ' AP and AR lines get a side flag: column 22 when the home debit is
                        ' non-zero, otherwise column 23. For example, debit 0 and credit 150 sets
                        ' column 23.
                        If CStr(r(1)).Contains("GL") Then
                        Else
                            If CDec(objReader2(7)) <> 0 Then
                                r(22) = True
                            Else
                                r(23) = True
                            End If
                        End If
                        'Tax 
                        If objReader2.IsDBNull(16) = False Then
                            ' The stored tax code, net, tax and total fill columns 14, 15, 16 and
                            ' 20. They stay as shown unless a rebuilt tax line below replaces
                            ' them.
                            r(14) = CStr(objReader2(16)) 'Tax Code Applied
                            r(15) = CDec(objReader2(13)) 'Line Netted
                            r(16) = CDec(objReader2(14)) 'Line Tax
                            r(20) = CDec(objReader2(15)) 'Line Total
                            'Add Tax Object
                            If objReader2.IsDBNull(17) = False Then
                                ' A deserialization error of any kind is swallowed and leaves
                                ' column 18 empty for that line.
                                Try
                                    'try to make line tax object From serialized bytes from DB
                                    r(18) = mod_Functions.TaxObjectDeserialize(CType(objReader2(17), Byte()))
                                Catch ex As System.Runtime.Serialization.SerializationException
                                Catch ex As Exception
                                End Try
                            Else

                                ' With no stored tax object, the tax line is rebuilt from the
                                ' module in column 12. Receivables use the sales codes and
                                ' payables the purchase codes. Any other module leaves column 18
                                ' empty.
                                If CInt(objReader2(12)) = mEntEnums.PL_JournalEntryModules.CustomerReceivables Then

                                    oCustomerExemptions = New clTaxExemptions()
                                    Dim auxCustomerLine As New clTaxLine(oTaxCodesSales, oCustomerExemptions, Nothing)
                                    auxCustomerLine.InputTaxCode = r(14)

                                    r(18) = auxCustomerLine

                                    ' A tax-included code takes the gross total as input,
                                    ' otherwise the net amount. For example, with a tax-included
                                    ' code and a stored total of 113, 113 is passed in and the
                                    ' line then computes its own subtotal and tax.
                                    If auxCustomerLine.ReturnTaxIncluded Then
                                        auxCustomerLine.InputLineAmount = r(20)
                                    Else
                                        auxCustomerLine.InputLineAmount = r(15)
                                    End If

                                    ' Stored amounts are overwritten only when the rebuilt line
                                    ' reports itself valid.
                                    If Not auxCustomerLine.LineNotValid Then
                                        r(15) = auxCustomerLine.ReturnSubTotal()
                                        r(16) = auxCustomerLine.ReturnTotalTax()
                                        r(20) = auxCustomerLine.ReturnTotal()
                                    End If

                                ElseIf CInt(objReader2(12)) = mEntEnums.PL_JournalEntryModules.AccountsPayable Then

                                    oVendorExemptions = New clTaxExemptions()
                                    Dim auxVendorLine As New clTaxLine(oTaxCodesPurchases, oVendorExemptions, Nothing)
                                    auxVendorLine.InputTaxCode = r(14)
                                    r(18) = auxVendorLine

                                    If auxVendorLine.ReturnTaxIncluded Then
                                        auxVendorLine.InputLineAmount = r(20)
                                    Else
                                        auxVendorLine.InputLineAmount = r(15)
                                    End If

                                    If Not auxVendorLine.LineNotValid Then
                                        r(15) = auxVendorLine.ReturnSubTotal()
                                        r(16) = auxVendorLine.ReturnTotalTax()
                                        r(20) = auxVendorLine.ReturnTotal()
                                    End If

                                End If

                            End If

                        End If

                        ' Column 11 is copied into grid column 21 when present and is written
                        ' again after the branches for every row.
                        If objReader2.IsDBNull(11) = False Then r(21) = CStr(objReader2(11))
                        If CStr(r(1)).Contains("GL") = True And CDec(r(8)) = 0 And CDec(r(9)) = 0 Then
                            If CDec(objReader2(7)) <> 0 Then
                                r(12) = CDec(objReader2(7)) 'Debits
                            Else
                                r(12) = CDec(objReader2(8)) 'Credits
                            End If
                        End If
                    ElseIf CBool(objReader2(21)) = True And CStr(objReader2(19)) <> PL_HomeCurrencyCode Then 'Else if Is Foreign and not home Currency
                        ' This branch runs only for foreign lines whose currency differs from
                        ' home. A line flagged foreign in the home currency keeps just the values
                        ' set before the branches. For AP and AR lines the side flag follows the
                        ' home debit column 7 whether or not foreign amounts exist.
                        If Not CStr(r(1)).Contains("GL") Then 'If not GL
                            If CDec(objReader2(22)) = 0 And CDec(objReader2(23)) = 0 Then 'No Foreign debits or credits
                                If CDec(objReader2(7)) <> 0 Then
                                    r(22) = True
                                Else
                                    r(23) = True
                                End If
                            Else
                                If CDec(objReader2(7)) <> 0 Then
                                    r(22) = True
                                Else
                                    r(23) = True
                                End If
                            End If
                        End If

                        ' For foreign lines the grid's debit and credit columns show foreign
                        ' amounts, with currency and rate in columns 10 and 11. Column 12 then
                        ' holds the home amount.
                        r(8) = CDec(objReader2(22)) 'Debits
                        r(9) = CDec(objReader2(23)) 'Credits
                        r(10) = CStr(objReader2(19)) 'currency
                        r(11) = CDec(objReader2(20)) 'Exchange
                        ' GL lines take the home debit, or the home credit when the debit is zero.
                        ' AP and AR lines without foreign amounts negate the credit (credit 250
                        ' becomes -250). AP and AR lines with foreign amounts keep the credit
                        ' positive.
                        If CStr(r(1)).Contains("GL") = True Then
                            If CDec(objReader2(7)) <> 0 Then ' debits?
                                r(12) = CDec(objReader2(7))
                            Else
                                r(12) = CDec(objReader2(8)) 'NO use credits
                            End If
                        Else
                            If CDec(objReader2(22)) = 0 And CDec(objReader2(23)) = 0 Then 'No Foreign debits or credits
                                If CDec(objReader2(7)) <> 0 Then ' debits?
                                    r(12) = CDec(objReader2(7))
                                Else
                                    r(12) = CDec(objReader2(8) * -1D) 'NO use credits
                                End If
                            Else
                                If CDec(objReader2(7)) <> 0 Then ' Local debits?
                                    r(12) = CDec(objReader2(7))
                                Else
                                    r(12) = CDec(objReader2(8)) 'NO use credits
                                End If
                            End If

                        End If

                        'Tax Hard stuff
                        If objReader2.IsDBNull(16) = False Then
                            r(14) = CStr(objReader2(16))
                            ' When foreign amounts exist, the stored net and tax are kept on debit
                            ' lines and negated otherwise (net 100 and tax 13 on a credit line
                            ' become -100 and -13). Without foreign amounts they are zero. This
                            ' branch never rebuilds a tax line from codes, and the total is always
                            ' zero.
                            If CDec(objReader2(22)) <> 0 Or CDec(objReader2(23)) <> 0 Then 'Foreign Debits or Credits
                                If CDec(objReader2(7)) <> 0 Then 'Home currency debits or credits
                                    r(15) = CDec(objReader2(13))
                                    r(16) = CDec(objReader2(14))
                                Else
                                    r(15) = CDec(objReader2(13) * -1D)
                                    r(16) = CDec(objReader2(14) * -1D)
                                End If

                            Else
                                r(15) = 0D
                                r(16) = 0D
                            End If

                            If objReader2.IsDBNull(17) = False Then
                                Try
                                    'try to make line tax object From serialized bytes from DB
                                    r(18) = mod_Functions.TaxObjectDeserialize(CType(objReader2(17), Byte()))
                                Catch ex As System.Runtime.Serialization.SerializationException
                                Catch ex As Exception
                                End Try
                            End If
                            r(20) = 0D
                        End If
                    End If

                    ' Column 19 is filled here from the stored tax type, which the tax block above
                    ' reads straight from the reader.
                    r(19) = CInt(objReader2(12)) 'Amount of Docs
                    If Not objReader2.IsDBNull(11) Then r(21) = CStr(objReader2(11)) 'Bit base for Foreign
                    ' Column 24 holds the letter flag, column 25 the stored line number (falling
                    ' back to the read counter), and column 26 the sub-line number (defaulting to
                    ' 0).
                    r(27) = CBool(objReader2(24)) 'BitLetter
                    ' Grid column 0 must be filled here because the applied-records query below
                    ' uses it as the line key.
                    r(0) = CInt(IIf(IsDBNull(objReader2(25)) = True, counter, objReader2(25))) 'Line NO
                    r(26) = CInt(IIf(IsDBNull(objReader2(26)) = True, 0, objReader2(26))) 'Sub Line No
                End While
                objReader2.Close()
            End Using

            'Get Applied
            For i As Integer = 1 To flxEntries.Rows.Count - 1
                Dim l0 As New clJEApplied
                Dim SQLCmdGridApply As New SqlCommand("SELECT strCuVeID, strCuVeDesc, dteJournalDate, strSource, strReference, decDebits, decCredits, strCurrency, decExchange, bitIsForeign, decDebitsF, decCreditsF " & vbCrLf & _
                                                      "FROM tblJournalEntryDocApprovalPendingDTApplied WHERE strJENo = @SQstrJENo and intLineNo = @SQLineNo and strJEDocID = @SQstrDocNumber ORDER BY lngID", PalladiumEnterprise.cn)
                SQLCmdGridApply.Parameters.AddWithValue("@SQstrJENo", strDocNumber)
                SQLCmdGridApply.Parameters.AddWithValue("@SQLineNo", CInt(flxEntries(i, 0)))
                SQLCmdGridApply.Parameters.AddWithValue("@SQstrDocNumber", flxEntries(i, 4))

                Using objReaderSub As SqlDataReader = SQLCmdGridApply.ExecuteReader()
                    While objReaderSub.Read
                        Dim l1 As New clJEApply
                        l1.CuVeNumber = objReaderSub(0)
                        l1.CuVeName = objReaderSub(1)
                        l1.DocDate = objReaderSub(2)
                        l1.Document = objReaderSub(3)
                        l1.Reference = objReaderSub(4)


                        ' Non-foreign records take the home debit and credit. Foreign records take
                        ' the foreign amounts, using the foreign debit as the original amount when
                        ' positive and the credit otherwise, and picking the local amount the same
                        ' way from the home columns.
                        If CBool(objReaderSub(9)) = False Then '----- Added for exchange rate
                            l1.Debit = objReaderSub(5)
                            l1.Credit = objReaderSub(6)
                        Else
                            l1.Debit = objReaderSub(10)
                            l1.Credit = objReaderSub(11)

                            If CDec(objReaderSub(10)) > 0 Then
                                l1.OriginalAmount = objReaderSub(10)
                            Else
                                l1.OriginalAmount = objReaderSub(11)
                            End If

                            l1.Currency = objReaderSub(7)  '--- Exchange Fields
                            l1.Exchange = objReaderSub(8)

                            If CDec(objReaderSub(5)) > 0 Then
                                l1.LocalAmount = objReaderSub(5)
                            Else
                                l1.LocalAmount = objReaderSub(6)
                            End If

                        End If

                        l0.Add(l1)
                    End While
                    objReaderSub.Close()
                End Using

                'Set Apply to Data
                If l0.Count > 0 Then
                    flxEntries.Rows(i).UserData = l0
                    'Apply To
                    If l0.Count = 1 Then
                        flxEntries(i, 6) = l0.Item(0).Document
                    Else
                        flxEntries(i, 6) = "<<MULTIPLE>>"
                    End If
                End If

            Next

            'Select Line 1
            flxEntries.Select(1, 1)

            'Get Account Classifications
            For z As Integer = 1 To flxEntries.Rows.Count - 1

                ' Entries dated before the current year's start look up classes in the last-year
                ' accounts table. Column 24 gets the class of the reference GL and column 25 the
                ' class of the line's GL.
                If dtpDate.Value < mSysVariables.dteCurrentYearBegan Then 'If in LY

                    Try
                        Dim SQLCmd1 As SqlCommand = New SqlCommand("SELECT intAccClass FROM tblAccountsLY WHERE intGLNumber = @SQGLNumber", cn)
                        SQLCmd1.Parameters.AddWithValue("@SQGLNumber", CStr(flxEntries(z, 13))) 'Ref.GL
                        ' A missing account makes ExecuteScalar return Nothing, which CInt turns
                        ' into 0. Any query or conversion error also yields 0.
                        flxEntries(z, 24) = CInt(SQLCmd1.ExecuteScalar)
                    Catch
                        flxEntries(z, 24) = 0
                    End Try

                    Try
                        Dim SQLCmd01 As SqlCommand = New SqlCommand("SELECT intAccClass FROM tblAccountsLY WHERE intGLNumber = @SQGLNumber", cn)
                        SQLCmd01.Parameters.AddWithValue("@SQGLNumber", CStr(flxEntries(z, 2))) 'GL
                        flxEntries(z, 25) = CInt(SQLCmd01.ExecuteScalar)
                    Catch
                        flxEntries(z, 25) = 0
                    End Try
                Else 'if Not in LY

                    Try
                        ' Current-year entries use the same two lookups against the current
                        ' accounts table.
                        Dim SQLCmd3 As SqlCommand = New SqlCommand("SELECT intAccClass FROM tblAccounts WHERE intGLNumber = @SQGLNumber", cn)
                        SQLCmd3.Parameters.AddWithValue("@SQGLNumber", CStr(flxEntries(z, 13))) 'Ref.GL
                        flxEntries(z, 24) = CInt(SQLCmd3.ExecuteScalar)
                    Catch
                        flxEntries(z, 24) = 0
                    End Try

                    Try
                        Dim SQLCmd4 As SqlCommand = New SqlCommand("SELECT intAccClass FROM tblAccounts WHERE intGLNumber = @SQGLNumber", cn)
                        SQLCmd4.Parameters.AddWithValue("@SQGLNumber", CStr(flxEntries(z, 2))) 'GL
                        flxEntries(z, 25) = CInt(SQLCmd4.ExecuteScalar)
                    Catch
                        flxEntries(z, 25) = 0
                    End Try
                End If
            Next

            'Enable F and P Reports
            btnFPReports.Enabled = True

            'Do GL Totals and Currency Totals
            CalcGLTotals()

            'Let's try validating grid
            ValidateGridAddNewIfNeeded()

            ' Runs after totals and grid validation, before the last row is selected and the
            ' exchange rate is loaded.
            CheckCurColRequired()

            '................................................
            ' Select Last Line
            '................................................
            flxEntries.Select(flxEntries.Rows.Count - 1, 1, True)

            ' Depends on the exchange control's visibility, which was set from the header
            ' currency.
            If nudExchange.Visible = True Then LoadExchangeRate()

            'Lock Down
            LockDownAfterRecord()

            ' Adjusting is allowed only when the pending entry's user matches the current user.
            btnAdjust.Enabled = False

            If strJEUserName = PL_oCurrentUser.UserName Then
                btnAdjust.Enabled = True
            End If

            ' The approvers grid is filled before the combo is bound, because the default approver
            ' is read from its last row.
            SetApproversGridData(strREName)

            Dim blnAddAllToCombo As Boolean = True
            ' Row Rows.Count - 2 is the one before the last grid row. If its type text contains
            ' "A" (AP or AR), BindApprovers receives False; otherwise it receives True. That row
            ' index is also passed as a Short.
            If flxEntries(flxEntries.Rows.Count - 2, 1).Contains("A") Then
                blnAddAllToCombo = False
            Else
                blnAddAllToCombo = True
            End If
            BindApprovers(blnAddAllToCombo, CShort(flxEntries.Rows.Count - 2))

            'Set default approph only show in list if approval doc already exists - added 07/12/12
            Try
                ' If the last approver group is not in the combo or the grid has no rows, the
                ' error is ignored and the combo keeps its current selection.
                cboApprovers.SelectedIndex = cboApprovers.FindStringExact(flxApprovers.Item(flxApprovers.Rows.Count - 1, "strGroupName"))
            Catch ex As Exception
                'no value in list
            End Try

        Catch exError As Exception
            ' A failed load shows the error, clears the form and drops the document number, so
            ' nothing half-loaded stays referenced.
            strREName = "" 'Re Adjust to false if fails.
            ErrorDialog.Show(exError, Me, False)
            ClearForm(True, True)
        Finally
            Try
                ' The connection is closed even after an error, and any failure while closing is
                ' ignored.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

End Class

End Namespace
