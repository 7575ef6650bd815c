' Checks and records imported sales documents on the import/export form: it saves non-blank
' optional field values for autocomplete, sizes the import grid's columns, and checks each
' document's line amounts before filling in its header totals. ValidateTotal recomputes every
' line's discount, tax and totals and compares them with the imported figures, throwing on the
' first mismatch, then derives the invoice discount, VAT, delivery cost and grand total. It writes
' these back into the same document object it returns. The methods share the form's connection cn;
' ValidateTotal also uses the form's oTaxCodes and rebuilds dtDeliveryCosts before the
' delivery-cost calls.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports Palladium.Controls.JSqlCommand

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesImportExport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds each non-blank value of Field1 to Field12 to tblAutoComplete under the customer-sales
    ''' module, keyed by its field number (1 to 12). Existing rows are left alone. If ACTIVETRANS is
    ''' given, the inserts run inside that transaction, so a caller's rollback also undoes them.
    ''' </summary>
    Private Sub SaveOptionalFieldsAutoComplete(ByVal oSalesOrder As clSalesDocument, Optional ByVal ACTIVETRANS As SqlTransaction = Nothing)
        ' Records whether this method opened cn, so that the Finally block closes only a
        ' connection it opened itself and leaves a caller's open connection open.
        Dim blnWeOpenedTheConnection As Boolean = False
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
                blnWeOpenedTheConnection = True
            End If
            ' The COUNT check and the INSERT run as one batch, so a value is inserted only when no
            ' row with the same field number, value and module exists yet. Re-importing the same
            ' value adds nothing.
            Dim sqlCmd As SqlCommand = New SqlCommand("If (SELECT COUNT(*) FROM tblAutoComplete WHERE intField = @SQintField AND strValue = @SQstrValue AND intModule = @SQintModule) = 0 " &
                " INSERT INTO tblAutoComplete(intField, strValue, intModule) VALUES (@SQintField,@SQstrValue,@SQintModule)", cn)
            ' When a transaction is active on cn, SqlClient requires the command to carry it, so
            ' the command is enlisted before any execution.
            If ACTIVETRANS IsNot Nothing Then
                sqlCmd.Transaction = ACTIVETRANS
            End If

            ' VB's Trim and Len treat Nothing as an empty string, so a null field and a field of
            ' only spaces are both skipped. A non-blank value is stored untrimmed, with any
            ' surrounding spaces kept.
            If Len(Trim(oSalesOrder.Field1)) > 0 Then
                Try
                    ' One command object is reused for all twelve fields, so its parameters must
                    ' be cleared first. Otherwise the second AddWithValue for the same names would
                    ' add duplicate parameters.
                    sqlCmd.Parameters.Clear()
                    ' The field number written here is the suffix of the property being saved
                    ' (Field1 gives 1), and it is typed TinyInt like the module value.
                    sqlCmd.Parameters.AddWithValue("@SQintField", 1).SqlDbType = SqlDbType.TinyInt
                    sqlCmd.Parameters.AddWithValue("@SQstrValue", oSalesOrder.Field1).SqlDbType = SqlDbType.NVarChar
                    sqlCmd.Parameters.AddWithValue("@SQintModule", Palladium.Common.Settings.mEntEnums.PL_AutoCompleteModule.modCustSales).SqlDbType = SqlDbType.TinyInt
                    ' SQL Server error 2627 is a unique-key violation. It can still occur if
                    ' another insert of the same row lands between the COUNT check and the INSERT,
                    ' and it is swallowed here because the row then already exists. Any other
                    ' error ends the whole method.
                    sqlCmd.ExecuteNonQuery()
                Catch sqlEx As SqlException When sqlEx.Number = 2627
                    'pass
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            If Len(Trim(oSalesOrder.Field2)) > 0 Then
                Try
                    sqlCmd.Parameters.Clear()
                    sqlCmd.Parameters.AddWithValue("@SQintField", 2).SqlDbType = SqlDbType.TinyInt
                    sqlCmd.Parameters.AddWithValue("@SQstrValue", oSalesOrder.Field2).SqlDbType = SqlDbType.NVarChar
                    sqlCmd.Parameters.AddWithValue("@SQintModule", Palladium.Common.Settings.mEntEnums.PL_AutoCompleteModule.modCustSales).SqlDbType = SqlDbType.TinyInt
                    sqlCmd.ExecuteNonQuery()
                Catch sqlEx As SqlException When sqlEx.Number = 2627
                    'pass
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            If Len(Trim(oSalesOrder.Field3)) > 0 Then
                Try
                    sqlCmd.Parameters.Clear()
                    sqlCmd.Parameters.AddWithValue("@SQintField", 3).SqlDbType = SqlDbType.TinyInt
                    sqlCmd.Parameters.AddWithValue("@SQstrValue", oSalesOrder.Field3).SqlDbType = SqlDbType.NVarChar
                    sqlCmd.Parameters.AddWithValue("@SQintModule", Palladium.Common.Settings.mEntEnums.PL_AutoCompleteModule.modCustSales).SqlDbType = SqlDbType.TinyInt
                    sqlCmd.ExecuteNonQuery()
                Catch sqlEx As SqlException When sqlEx.Number = 2627
                    'pass
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            If Len(Trim(oSalesOrder.Field4)) > 0 Then
                Try
                    sqlCmd.Parameters.Clear()
                    sqlCmd.Parameters.AddWithValue("@SQintField", 4).SqlDbType = SqlDbType.TinyInt
                    sqlCmd.Parameters.AddWithValue("@SQstrValue", oSalesOrder.Field4).SqlDbType = SqlDbType.NVarChar
                    sqlCmd.Parameters.AddWithValue("@SQintModule", Palladium.Common.Settings.mEntEnums.PL_AutoCompleteModule.modCustSales).SqlDbType = SqlDbType.TinyInt
                    sqlCmd.ExecuteNonQuery()
                Catch sqlEx As SqlException When sqlEx.Number = 2627
                    'pass
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            If Len(Trim(oSalesOrder.Field5)) > 0 Then
                Try
                    sqlCmd.Parameters.Clear()
                    sqlCmd.Parameters.AddWithValue("@SQintField", 5).SqlDbType = SqlDbType.TinyInt
                    sqlCmd.Parameters.AddWithValue("@SQstrValue", oSalesOrder.Field5).SqlDbType = SqlDbType.NVarChar
                    sqlCmd.Parameters.AddWithValue("@SQintModule", Palladium.Common.Settings.mEntEnums.PL_AutoCompleteModule.modCustSales).SqlDbType = SqlDbType.TinyInt
                    sqlCmd.ExecuteNonQuery()
                Catch sqlEx As SqlException When sqlEx.Number = 2627
                    'pass
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            If Len(Trim(oSalesOrder.Field6)) > 0 Then
                Try
                    sqlCmd.Parameters.Clear()
                    sqlCmd.Parameters.AddWithValue("@SQintField", 6).SqlDbType = SqlDbType.TinyInt
                    sqlCmd.Parameters.AddWithValue("@SQstrValue", oSalesOrder.Field6).SqlDbType = SqlDbType.NVarChar
                    sqlCmd.Parameters.AddWithValue("@SQintModule", Palladium.Common.Settings.mEntEnums.PL_AutoCompleteModule.modCustSales).SqlDbType = SqlDbType.TinyInt
                    sqlCmd.ExecuteNonQuery()
                Catch sqlEx As SqlException When sqlEx.Number = 2627
                    'pass
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            If Len(Trim(oSalesOrder.Field7)) > 0 Then
                Try
                    sqlCmd.Parameters.Clear()
                    sqlCmd.Parameters.AddWithValue("@SQintField", 7).SqlDbType = SqlDbType.TinyInt
                    sqlCmd.Parameters.AddWithValue("@SQstrValue", oSalesOrder.Field7).SqlDbType = SqlDbType.NVarChar
                    sqlCmd.Parameters.AddWithValue("@SQintModule", Palladium.Common.Settings.mEntEnums.PL_AutoCompleteModule.modCustSales).SqlDbType = SqlDbType.TinyInt
                    sqlCmd.ExecuteNonQuery()
                Catch sqlEx As SqlException When sqlEx.Number = 2627
                    'pass
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            If Len(Trim(oSalesOrder.Field8)) > 0 Then
                Try
                    sqlCmd.Parameters.Clear()
                    sqlCmd.Parameters.AddWithValue("@SQintField", 8).SqlDbType = SqlDbType.TinyInt
                    sqlCmd.Parameters.AddWithValue("@SQstrValue", oSalesOrder.Field8).SqlDbType = SqlDbType.NVarChar
                    sqlCmd.Parameters.AddWithValue("@SQintModule", Palladium.Common.Settings.mEntEnums.PL_AutoCompleteModule.modCustSales).SqlDbType = SqlDbType.TinyInt
                    sqlCmd.ExecuteNonQuery()
                Catch sqlEx As SqlException When sqlEx.Number = 2627
                    'pass
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            If Len(Trim(oSalesOrder.Field9)) > 0 Then
                Try
                    sqlCmd.Parameters.Clear()
                    sqlCmd.Parameters.AddWithValue("@SQintField", 9).SqlDbType = SqlDbType.TinyInt
                    sqlCmd.Parameters.AddWithValue("@SQstrValue", oSalesOrder.Field9).SqlDbType = SqlDbType.NVarChar
                    sqlCmd.Parameters.AddWithValue("@SQintModule", Palladium.Common.Settings.mEntEnums.PL_AutoCompleteModule.modCustSales).SqlDbType = SqlDbType.TinyInt
                    sqlCmd.ExecuteNonQuery()
                Catch sqlEx As SqlException When sqlEx.Number = 2627
                    'pass
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            If Len(Trim(oSalesOrder.Field10)) > 0 Then
                Try
                    sqlCmd.Parameters.Clear()
                    sqlCmd.Parameters.AddWithValue("@SQintField", 10).SqlDbType = SqlDbType.TinyInt
                    sqlCmd.Parameters.AddWithValue("@SQstrValue", oSalesOrder.Field10).SqlDbType = SqlDbType.NVarChar
                    sqlCmd.Parameters.AddWithValue("@SQintModule", Palladium.Common.Settings.mEntEnums.PL_AutoCompleteModule.modCustSales).SqlDbType = SqlDbType.TinyInt
                    sqlCmd.ExecuteNonQuery()
                Catch sqlEx As SqlException When sqlEx.Number = 2627
                    'pass
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            If Len(Trim(oSalesOrder.Field11)) > 0 Then
                Try
                    sqlCmd.Parameters.Clear()
                    sqlCmd.Parameters.AddWithValue("@SQintField", 11).SqlDbType = SqlDbType.TinyInt
                    sqlCmd.Parameters.AddWithValue("@SQstrValue", oSalesOrder.Field11).SqlDbType = SqlDbType.NVarChar
                    sqlCmd.Parameters.AddWithValue("@SQintModule", Palladium.Common.Settings.mEntEnums.PL_AutoCompleteModule.modCustSales).SqlDbType = SqlDbType.TinyInt
                    sqlCmd.ExecuteNonQuery()
                Catch sqlEx As SqlException When sqlEx.Number = 2627
                    'pass
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            ' Field12 is the last block. Field numbers map one-to-one onto Field1 through Field12,
            ' so a further field would need its own block with the next number.
            If Len(Trim(oSalesOrder.Field12)) > 0 Then
                Try
                    sqlCmd.Parameters.Clear()
                    sqlCmd.Parameters.AddWithValue("@SQintField", 12).SqlDbType = SqlDbType.TinyInt
                    sqlCmd.Parameters.AddWithValue("@SQstrValue", oSalesOrder.Field12).SqlDbType = SqlDbType.NVarChar
                    sqlCmd.Parameters.AddWithValue("@SQintModule", Palladium.Common.Settings.mEntEnums.PL_AutoCompleteModule.modCustSales).SqlDbType = SqlDbType.TinyInt
                    sqlCmd.ExecuteNonQuery()
                Catch sqlEx As SqlException When sqlEx.Number = 2627
                    'pass
                Catch ex As Exception
                    Throw ex
                End Try
            End If

        Catch ex As Exception
            Throw ex
        Finally
            ' This runs after success and after any rethrown error alike. The State check avoids
            ' closing a connection that has already dropped.
            If blnWeOpenedTheConnection Then
                ' Errors from Close are swallowed so that they cannot replace an exception already
                ' propagating from the inserts.
                Try
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                Catch
                    'pass on error
                End Try
            End If
        End Try
    End Sub


    ''' <summary>
    ''' With blnFixedCol set, column 0 becomes the grid's single fixed column at width 23. Every
    ''' later column then gets width -1. Any exception, such as the grid not being ready, is
    ''' swallowed, so the call never fails.
    ''' </summary>
    Public Sub ResizeFlexGrid(ByVal blnFixedCol As Boolean)
        Try
            If blnFixedCol Then
                flxImportExport.Cols.Fixed = 1
                flxImportExport.Cols(0).Width = 23
            End If
            ' The loop starts at 1, so column 0 keeps whatever width it had or was just given.
            ' With no columns beyond column 0, the loop body does not run.
            For i As Integer = 1 To flxImportExport.Cols.Count - 1
                flxImportExport.Cols(i).Width = -1
            Next

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Checks an imported document line by line against amounts recomputed from price, quantity,
    ''' discount percent and tax code. On the first mismatch it throws
    ''' InvalidUserOperationException, naming the line's grid number. If every line balances, it
    ''' writes the tax and totals back to the lines and header and returns the same object it
    ''' received. All sums are in the document's own currency: foreign when IsForeign is true, local
    ''' otherwise.
    ''' </summary>
    Public Function ValidateTotal(ByVal oSalesOrder As clSalesDocument, ByVal Trans As SqlTransaction) As clSalesDocument

        ' These running totals collect the lines' exclusive totals, the inclusive totals of
        ' tax-inclusive lines only, the line discounts and the line tax. The invoice-level figures
        ' after the loop are derived from them.
        Dim dblSubTotal As Decimal = 0
        Dim dblSubTotalIncl As Decimal = 0
        Dim dblInvDiscountIncl As Decimal = 0
        Dim dblDiscAmt As Decimal = 0
        Dim dblVATAmt As Decimal = 0

        'Palladium Ent 2 - Customer TaxCodeEx
        Dim oTE As New Palladium.Common.Tax.clTaxExemptions

        Dim sqlCmd As SqlCommand

        ' The shared connection is opened if needed because both readers below run on cn, with
        ' Trans passed through so they see uncommitted rows from the caller's transaction.
        If cn.State <> ConnectionState.Open Then cn.Open()

        ' Loads the customer's tax exemptions once per document. All lines share them, while each
        ' line adds its own part exemptions.
        sqlCmd = New SqlCommand("SELECT strTaxName FROM tblCustomerEx WHERE strCustName = @SQCustName", cn, Trans)
        sqlCmd.Parameters.AddWithValue("@SQCustName", oSalesOrder.CustAcct)

        '********************************
        'Palladium Ent 2 - Customer TaxCodeEx
        Using odtr As DataTableReader = ExecuteReader(sqlCmd)
            ' Each row adds one tax name to oTE. A customer with no rows leaves oTE empty, and the
            ' tax line then applies no customer exemption.
            While odtr.Read
                oTE.Add(CStr(odtr(0)))
            End While
            odtr.Close()
        End Using
        '********************************

        For i As Integer = 0 To oSalesOrder.Lines.Count - 1

            'Palladium Ent 2 - Part TaxCodeEx
            Dim oTEI As New Palladium.Common.Tax.clTaxExemptions

            ' A fresh command and exemption list are built for every line, so one part's
            ' exemptions never carry over to the next line.
            sqlCmd = New SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn, Trans)
            sqlCmd.Parameters.AddWithValue("@SQPart", oSalesOrder.Lines(i).PartNumber)

            'Palladium Ent 2 - Part TaxCodeEx
            Using sqlReader As SqlDataReader = sqlCmd.ExecuteReader
                While sqlReader.Read
                    oTEI.Add(CStr(sqlReader(0)))
                End While
                sqlReader.Close()
            End Using

            ' The tax line combines the form's tax code table with the customer and part
            ' exemptions. Its result depends on InputTaxCode, and ReturnTotalTax on
            ' InputLineAmount, which is set further down.
            Dim Tax As New Palladium.Common.Tax.clTaxLine(oTaxCodes, oTE, oTEI)
            Tax.InputTaxCode = oSalesOrder.Lines(i).TaxCode
            ' Whether the line's tax code is tax-inclusive decides which unit price is used and
            ' which imported line total (inclusive or exclusive) the recomputed amount must match.
            Dim blnTaxIncl As Boolean = Tax.ReturnTaxIncluded
            Dim dblQty As Decimal
            Dim dblPrice As Decimal
            Dim dblDiscAmt2 As Decimal
            Dim dblLineTotal As Decimal


            dblQty = oSalesOrder.Lines(i).Qty
            dblPrice = 0

            ' Only a tax-inclusive code selects the inclusive unit price; all others use the
            ' exclusive unit price.
            If blnTaxIncl Then
                dblPrice = IIf(oSalesOrder.IsForeign, oSalesOrder.Lines(i).UnitPriceIncIF, oSalesOrder.Lines(i).PriceEaInc)
            Else
                dblPrice = IIf(oSalesOrder.IsForeign, oSalesOrder.Lines(i).PriceEaExcF, oSalesOrder.Lines(i).PriceEaExc)
            End If

            dblDiscAmt2 = 0
            ' Math.Round on Decimal rounds half to even by default. So price 1.005 at quantity 3
            ' gives 3.015, which rounds to 3.02, while an exact 2.345 rounds to 2.34. The imported
            ' totals must have been rounded the same way to balance.
            dblLineTotal = CDec(Math.Round(dblPrice * dblQty, 2))

            ' The discount percent is clamped into 0 to 100 on the line itself. A percent of 120
            ' becomes 100 with a discount equal to the whole negated line total, and -5 becomes 0
            ' with no discount.
            If oSalesOrder.Lines(i).LineDiscPerc >= 100 Then
                oSalesOrder.Lines(i).LineDiscPerc = 100
                dblDiscAmt2 = CDec(dblLineTotal * -1)
            ElseIf oSalesOrder.Lines(i).LineDiscPerc < 0 Then
                oSalesOrder.Lines(i).LineDiscPerc = 0
                dblDiscAmt2 = 0
            Else
                ' Discounts are stored as negative amounts. For example, a line total of 30.00 at
                ' 10% gives 3.00, stored as -3.00.
                dblDiscAmt2 = CDec(Math.Round(dblLineTotal * (oSalesOrder.Lines(i).LineDiscPerc / 100), 2) * -1)
            End If

            ' The imported discount amount must equal the recomputed one exactly. For foreign
            ' documents the foreign-currency discount field is checked instead of the local one.
            If dblDiscAmt2 <> CDec(IIf(oSalesOrder.IsForeign, oSalesOrder.Lines(i).LineDiscAmtF, oSalesOrder.Lines(i).LineDiscAmt)) Then
                If oSalesOrder.IsForeign = False Then
                    Throw New Palladium.Common.Settings.InvalidUserOperationException(String.Format("Line# {0}: Discount Amounts are not balanced", oSalesOrder.Lines(i).ActualGridNoForImport))
                Else
                    Throw New Palladium.Common.Settings.InvalidUserOperationException(String.Format("Line# {0}: Foreign Discount Amounts are not balanced", oSalesOrder.Lines(i).ActualGridNoForImport))
                End If
            End If

            ' dblPrice is reused from here on as the net line amount: price times quantity plus
            ' the negative discount, rounded. Price 10.00, quantity 3 and 10% give 30.00 - 3.00 =
            ' 27.00.
            dblPrice = CDec(Math.Round(dblPrice * dblQty + dblDiscAmt2, 2))

            Tax.InputLineAmount = dblPrice

            ' Tax is computed on the net amount after the line discount, and it must equal the
            ' imported line tax for the document's currency before any total is checked.
            If Tax.ReturnTotalTax <> IIf(oSalesOrder.IsForeign, oSalesOrder.Lines(i).LineTaxAmtF, oSalesOrder.Lines(i).LineTaxAmt) Then
                If oSalesOrder.IsForeign = False Then
                    Throw New Palladium.Common.Settings.InvalidUserOperationException(String.Format("Line# {0}: Tax Amounts are not balanced", oSalesOrder.Lines(i).ActualGridNoForImport))
                Else
                    Throw New Palladium.Common.Settings.InvalidUserOperationException(String.Format("Line# {0}: Foreign Tax Amounts are not balanced", oSalesOrder.Lines(i).ActualGridNoForImport))
                End If
            End If

            If oSalesOrder.IsForeign = False Then
                oSalesOrder.Lines(i).LineTaxAmt = Tax.ReturnTotalTax
            Else
                oSalesOrder.Lines(i).LineTaxAmtF = Tax.ReturnTotalTax
            End If

            ' For a tax-inclusive code the net amount is compared with the imported inclusive
            ' total, and the exclusive total is then derived by subtracting the tax. For example,
            ' 115.00 inclusive with 15.00 tax gives 100.00 exclusive.
            If blnTaxIncl Then

                If (dblPrice <> IIf(oSalesOrder.IsForeign, oSalesOrder.Lines(i).LineTotalIncIF, oSalesOrder.Lines(i).LineTotInc)) Then
                    If oSalesOrder.IsForeign Then
                        Throw New Palladium.Common.Settings.InvalidUserOperationException(String.Format("Line# {0}: Foreign Amounts are not balanced", oSalesOrder.Lines(i).ActualGridNoForImport))
                    Else
                        Throw New Palladium.Common.Settings.InvalidUserOperationException(String.Format("Line# {0}: Amounts are not balanced", oSalesOrder.Lines(i).ActualGridNoForImport))
                    End If
                Else
                    If oSalesOrder.IsForeign Then
                        oSalesOrder.Lines(i).LineTotalIncIF = dblPrice
                        ' The exclusive total is overwritten here from inclusive minus tax, so any
                        ' imported exclusive value on an inclusive line is not checked.
                        oSalesOrder.Lines(i).LineTotExcF = dblPrice - oSalesOrder.Lines(i).LineTaxAmtF
                    Else
                        oSalesOrder.Lines(i).LineTotInc = dblPrice
                        oSalesOrder.Lines(i).LineTotExc = dblPrice - oSalesOrder.Lines(i).LineTaxAmt
                    End If
                End If

            Else
                ' For other codes the net amount must match the imported exclusive total. The
                ' inclusive total is neither checked nor set.
                If (dblPrice <> IIf(oSalesOrder.IsForeign, oSalesOrder.Lines(i).LineTotExcF, oSalesOrder.Lines(i).LineTotExc)) Then
                    If oSalesOrder.IsForeign Then
                        Throw New Palladium.Common.Settings.InvalidUserOperationException(String.Format("Line# {0}: Foreign Amounts are not balanced", oSalesOrder.Lines(i).ActualGridNoForImport))
                    Else
                        Throw New Palladium.Common.Settings.InvalidUserOperationException(String.Format("Line# {0}: Amounts are not balanced", oSalesOrder.Lines(i).ActualGridNoForImport))
                    End If
                Else
                    If oSalesOrder.IsForeign Then
                        oSalesOrder.Lines(i).LineTotExcF = dblPrice
                    Else
                        oSalesOrder.Lines(i).LineTotExc = dblPrice
                    End If
                End If

            End If

            ' The subtotal always sums exclusive totals, including those derived for inclusive
            ' lines. The discount total adds the imported line discounts, which equal the
            ' recomputed ones after the check above.
            dblSubTotal += IIf(oSalesOrder.IsForeign, oSalesOrder.Lines(i).LineTotExcF, oSalesOrder.Lines(i).LineTotExc)
            ' Only tax-inclusive lines feed the inclusive subtotal, so it stays 0 when every line
            ' is exclusive.
            If blnTaxIncl Then dblSubTotalIncl += IIf(oSalesOrder.IsForeign, oSalesOrder.Lines(i).LineTotalIncIF, oSalesOrder.Lines(i).LineTotInc)
            dblDiscAmt += IIf(oSalesOrder.IsForeign, oSalesOrder.Lines(i).LineDiscAmtF, oSalesOrder.Lines(i).LineDiscAmt)
            dblVATAmt += Tax.ReturnTotalTax

        Next

        ' The header discount percent applies to the summed exclusive subtotal and is stored
        ' negative. A 200.00 subtotal at 5% gives -10.00.
        Dim dblInvDiscount As Decimal = Math.Round(dblSubTotal * (oSalesOrder.DiscPerc / 100), 2) * -1D

        ' The inclusive invoice discount is computed only when at least one tax-inclusive line
        ' exists; otherwise it stays 0.
        If dblSubTotalIncl <> 0 Then dblInvDiscountIncl = Math.Round(dblSubTotalIncl * (oSalesOrder.DiscPerc / 100), 2) * -1D

        ' VAT is reduced by the same header percent, rounded on its own. 30.00 VAT at 5% loses
        ' 1.50, leaving 28.50, so the example total becomes 200.00 + 28.50 - 10.00 = 218.50.
        dblVATAmt = [Decimal].Add(dblVATAmt, [Decimal].Multiply(Math.Round([Decimal].Multiply(dblVATAmt, oSalesOrder.DiscPerc / 100), 2), -1))

        ' The total here still excludes delivery. It is built from the subtotal, the discounted
        ' VAT and the negative invoice discount.
        Dim dblTotal As Object = dblSubTotal + dblVATAmt + dblInvDiscount
        Dim dblDeliveryCost As Decimal = Nothing
        Dim dblVatOnDeliveryCost As Decimal = Nothing

        Try
            ' dtDeliveryCosts is rebuilt empty with six string columns before FetchDeliveryCosts
            ' and CalcDeliveryCost run. A failure while building it is ignored, and the calls
            ' still go ahead.
            dtDeliveryCosts = New DataTable
            dtDeliveryCosts.Columns.Add("bitIncluded", GetType(String))
            dtDeliveryCosts.Columns.Add("strPartNumber", GetType(String))
            dtDeliveryCosts.Columns.Add("strPartDescription", GetType(String))
            dtDeliveryCosts.Columns.Add("decDeliveryCost", GetType(String))
            dtDeliveryCosts.Columns.Add("strTaxCode", GetType(String))
            dtDeliveryCosts.Columns.Add("intBillingMethod", GetType(String))
        Catch ex As Exception
        End Try

        FetchDeliveryCosts(oSalesOrder)

        ' Both delivery amounts start at zero, since Nothing for a Decimal is 0. They are passed
        ' in and read back afterwards to update DelCost, VAT and the total.
        CalcDeliveryCost(dblDeliveryCost, dblVatOnDeliveryCost, oSalesOrder, Trans)


        oSalesOrder.DelCost = dblDeliveryCost


        ' Delivery VAT is added after the header discount was taken off VAT, so the delivery cost
        ' and its VAT are never discounted.
        dblVATAmt += dblVatOnDeliveryCost
        dblTotal = dblTotal + dblDeliveryCost + dblVatOnDeliveryCost

        ' For a local-currency document the foreign header fields are zeroed, so stale foreign
        ' figures from an earlier calculation cannot remain.
        If oSalesOrder.IsForeign = False Then
            oSalesOrder.SubTotal = dblSubTotal
            oSalesOrder.Total = dblTotal
            oSalesOrder.VAT = dblVATAmt
            oSalesOrder.DiscAmt = dblInvDiscount
            oSalesOrder.DiscAmtIncl = dblInvDiscountIncl

            oSalesOrder.SubTotalF = 0
            oSalesOrder.TotalF = 0
            oSalesOrder.VATF = 0
            oSalesOrder.DiscAmtF = 0
            oSalesOrder.DiscAmtInclF = 0

        Else
            oSalesOrder.SubTotalF = dblSubTotal
            oSalesOrder.TotalF = dblTotal
            oSalesOrder.VATF = dblVATAmt
            oSalesOrder.DiscAmtF = dblInvDiscount
            oSalesOrder.DiscAmtInclF = dblInvDiscountIncl

            ' Each local header figure is converted from its foreign value and rounded separately.
            ' Rounding can therefore leave the local Total a cent away from the sum of its
            ' converted parts.
            oSalesOrder.SubTotal = Math.Round(dblSubTotal * oSalesOrder.Exchange, 2)
            oSalesOrder.Total = Math.Round(dblTotal * oSalesOrder.Exchange, 2)
            oSalesOrder.VAT = Math.Round(dblVATAmt * oSalesOrder.Exchange, 2)
            oSalesOrder.DiscAmt = Math.Round(dblInvDiscount * oSalesOrder.Exchange, 2)
            oSalesOrder.DiscAmtIncl = Math.Round(dblInvDiscountIncl * oSalesOrder.Exchange, 2)

        End If
        ' The returned object is the same instance that was passed in, already updated, including
        ' any discount percent clamped during line checks.
        Return oSalesOrder
    End Function
End Class
End Namespace
