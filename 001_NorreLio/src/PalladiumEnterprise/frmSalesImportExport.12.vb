' Adds delivery-charge lines to a sales document built from the imported grid, and packs a sales
' invoice with its customer's address into a helper entity. DeliveryCostsAdd reads part numbers
' from grid column 54 and measures from column 57, then runs queries on the shared connection cn
' inside the caller's transaction. It prices delivery either from the prepared rows in
' dtDeliveryCosts or from the rate bands of the order's delivery method. It sets the form field
' blnDiscountLine to True while it adds lines and back to False afterwards. FillDataForKenya
' copies invoice totals and converts the lines through CreateListOfDataConverionModelKenya, using
' the same transaction.
Imports Palladium.Controls
Imports Palladium.Entities
Imports NorreLio.Palladium
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesImportExport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Appends delivery lines to oSalesOrder.Lines and returns the same object it was given. Every
    ''' command is bound to cn and Trans, so Trans has to belong to cn.
    ''' </summary>
    Private Function DeliveryCostsAdd(oSalesOrder As clSalesDocument, Trans As SqlClient.SqlTransaction) As clSalesDocument
        ' Running charge for the current group of rate rows in the rate-table path. It is reset to
        ' 0 each time a group is closed.
        Dim decLineDelCost As Decimal = 0.0
        ' strPart through decDeliveryCost hold the previous rate row's values. The loop compares
        ' each new row against them to detect a group change. Because strPart starts empty, the
        ' first row never emits a line.
        Dim strPart As String = ""
        Dim strPartDesc As String = ""
        Dim strTaxCode As String = ""
        Dim decMinCharge As Decimal = 0
        Dim decDelFrom As Decimal = 0
        Dim decDelTo As Decimal = 0
        Dim intBillingMethod As Integer = 0
        Dim intDeliveryRateType As Integer = 0
        Dim decDeliveryCost As Decimal = 0

        ' When the delivery method is Nothing, empty or whitespace, the order comes back unchanged
        ' and blnDiscountLine is not touched.
        If Not String.IsNullOrWhiteSpace(oSalesOrder.DeliveryMethod) Then 'No del method assigned - no charge
            'Loop through lines from invoice/order and classify them as stock, not stock or are pallets
            '***************************************************************************************

            'Proceed to calculate delcosts
            'Get stock items

            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Receives the rate rows for the delivery method so they can be walked after the
            ' reader is closed.
            Dim oDelCostAddTaxExcluded As New DataTable
            Dim drDeliveryCosts As SqlClient.SqlDataReader
            'Get distance

            Dim dblDistance As Decimal = 0
            ' Sum of column 57 over pallet rows only. It drives billing method 7, and the "method
            ' 7 with zero volume" checks suppress those lines.
            Dim dblVolume As Decimal = 0
            ' Sum of column 57 over every grid row, whether or not it is a pallet. It drives
            ' billing method 5.
            Dim dblAreaCovered As Decimal = 0


            ' Part numbers quoted as SQL literals for the IN list below. Row 0 is skipped because
            ' data starts at row 1. An apostrophe is doubled, so a part A'B becomes 'A''B'.
            Dim Pallets As New List(Of String)
            For i As Integer = 1 To flxImportExport.Rows.Count - 1
                Pallets.Add("'" & Convert.ToString(flxImportExport.Rows(i).Item(54)).Replace("'", "''") & "'")
            Next
            ' Customer-level tax exemptions. The same object is passed to every tax line built in
            ' this method.
            Dim oInvExempts As New Global.NorreLio.Palladium.Common.Tax.clTaxExemptions

            If cn.State <> ConnectionState.Open Then cn.Open()


            ' Collects the customer's exemption tax names, one row per name.
            Dim cmdcust As New SqlClient.SqlCommand("SELECT strTaxName FROM tblCustomerEx WHERE strCustName = @SQCustName", cn, Trans)
            cmdcust.Parameters.AddWithValue("@SQCustName", oSalesOrder.CustAcct)


            Using dr As DataTableReader = JSqlCommand.ExecuteReader(cmdcust)
                While dr.Read
                    oInvExempts.Add(dr.Item(0))
                End While
                dr.Close()
            End Using

            If cn.State <> ConnectionState.Open Then cn.Open()


            ' The quoted list from Pallets replaces {0}. For example, parts P1 and P2 give
            ' IN('P1','P2').
            Dim query As String = "SELECT strPartNumber,bitPallet FROM tblInv WHERE strPartNumber IN({0})"
            query = String.Format(query, String.Join(",", Pallets.ToArray))
            Dim cmdpall As New SqlClient.SqlCommand(query, cn, Trans)
            ' Cache of part number to pallet flag. The ContainsKey check and the empty Catch keep
            ' a repeated part from stopping the read.
            Dim packageTypes As New Dictionary(Of String, Boolean)
            Dim bitPallet As Boolean
            Using reader As SqlClient.SqlDataReader = cmdpall.ExecuteReader
                While reader.Read
                    If Not packageTypes.ContainsKey(reader(0)) Then
                        Try
                            packageTypes.Add(reader(0), reader(1))
                        Catch
                        End Try
                    End If
                End While

            End Using


            ' A second pass over the same grid rows, classifying each one as pallet or not and
            ' accumulating the two totals.
            For q = 1 To flxImportExport.Rows.Count - 1
                Try
                    'fetch the if package is pallet
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    ' Reset for each row so one row's pallet flag never carries into the next.
                    bitPallet = False
                    ' The dictionary uses the default case-sensitive string comparer. A part whose
                    ' text differs from the stored key only by case therefore falls through to the
                    ' single-part query below.
                    If (packageTypes.ContainsKey(CStr(flxImportExport.Rows(q).Item(54)))) Then
                        bitPallet = packageTypes(CStr(flxImportExport.Rows(q).Item(54)))
                    Else
                        Dim cmdIfPallet As New SqlClient.SqlCommand("SELECT bitPallet FROM tblInv WHERE strPartNumber = @SQstrPartNumber", cn, Trans)
                        cmdIfPallet.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxImportExport.Rows(q).Item(54)))
                        Try
                            ' When no row is found, ExecuteScalar returns Nothing, which converts
                            ' to False. A conversion failure is caught and also leaves False.
                            bitPallet = cmdIfPallet.ExecuteScalar
                        Catch
                        End Try
                    End If

                    ' Worked example: column 57 holds 2 on a pallet row and 3 on a non-pallet row.
                    ' dblVolume ends at 2 and dblAreaCovered at 5.
                    If bitPallet Then
                        'Calculate volume if stock is pallet
                        Try
                            dblVolume += CDec(flxImportExport.Rows(q).Item(57))
                        Catch
                        End Try
                    End If
                Catch
                End Try
                ' This Try is separate from the pallet Try above, so the area still accumulates
                ' when the pallet lookup fails.
                Try
                    dblAreaCovered += CDec(flxImportExport.Rows(q).Item(57))
                Catch
                End Try
            Next


            ' Distance comes from the customer's location named "<< DEFAULT >>". With no row,
            ' ExecuteScalar returns Nothing and the distance becomes 0. Any failure leaves it at
            ' 0, so method-6 bands then match only if they include 0.
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()

                Dim cmdcustloc As New SqlClient.SqlCommand("SELECT decDistance FROM tblCustomerLoc WHERE strCustName = @SQstrCustName and strLocName = @SQstrLocName", cn, Trans)
                cmdcustloc.Parameters.AddWithValue("@SQstrCustName", oSalesOrder.CustAcct)

                cmdcustloc.Parameters.AddWithValue("@SQstrLocName", "<< DEFAULT >>")

                dblDistance = cmdcustloc.ExecuteScalar
            Catch
            End Try
            ' Stays True while delivery lines are added and is set back to False at the end of the
            ' method.
            blnDiscountLine = True
            'Add delivery cost
            'Start new code
            If dtDeliveryCosts.Rows.Count > 0 Then

                ' Prepared-rows path: each included row of dtDeliveryCosts becomes one line.
                ' Columns are read by index (1 part, 3 amount, 4 tax code, 5 billing method) and
                ' also by name.
                For Each drDelCost As DataRow In dtDeliveryCosts.Rows


                    ' A failure on any row is rethrown and ends the method. Lines already added to
                    ' oSalesOrder stay on it.
                    Try

                        ' Rows with bitIncluded False are skipped entirely.
                        If CBool(drDelCost("bitIncluded")) Then
                            Dim oTaxExemptsD As New Global.NorreLio.Palladium.Common.Tax.clTaxExemptions
                            ' Part-level exemptions for the delivery part. The tax line combines
                            ' them with the customer exemptions and oTaxCodes.
                            Dim cmd As New SqlClient.SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn, Trans)
                            cmd.Parameters.AddWithValue("@SQPart", CStr(drDelCost(1)))
                            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                                While dr.Read
                                    oTaxExemptsD.Add(dr.Item(0))
                                End While
                                dr.Close()
                            End Using
                            ' ReturnTotalTax is read only after InputTaxCode and InputLineAmount
                            ' have been set.
                            Dim oTaxLine As New Global.NorreLio.Palladium.Common.Tax.clTaxLine(oTaxCodes, oInvExempts, oTaxExemptsD)

                            'Set to ex tax amount
                            oTaxLine.InputTaxCode = drDelCost.Item(4)

                            'Note if delivery price is zero delivery charge and all associated info set to zero
                            If CInt(drDelCost.Item(5)) = 7 And dblVolume = 0 Then
                                'Reset values to zero
                                oTaxLine.InputLineAmount = 0
                            Else
                                ' Reached unless the row bills by method 7 while no pallet volume
                                ' was found. In that case no line is added at all, only the tax
                                ' input is zeroed.
                                oTaxLine.InputLineAmount = drDelCost.Item(3)


                                ' The line takes the row's decDeliveryCost as both its exclusive
                                ' and inclusive totals. Tax is kept separately in LineTaxAmt.
                                Dim oNewLine = New clSalesDocumentLine
                                oNewLine.PartNumber = drDelCost("strPartNumber")
                                oNewLine.Qty = 1
                                oNewLine.LineTotExc = drDelCost("decDeliveryCost")
                                oNewLine.LineTotInc = drDelCost("decDeliveryCost")
                                oNewLine.PriceEaInc = drDelCost("decDeliveryCost")
                                oNewLine.TaxCode = drDelCost("strTaxCode")
                                oNewLine.IsDelCost = True
                                oNewLine.BillingMethod = drDelCost("intBillingMethod")
                                ' Numbering continues from the lines already on the order. For
                                ' example, 4 existing lines make this line number 5.
                                oNewLine.LineNo = oSalesOrder.Lines.Count + 1
                                strPart = Convert.ToString(drDelCost("strPartNumber"))
                                ' An empty string results when the part has no description row.
                                Dim cmdDesc As New SqlClient.SqlCommand("SELECT strDesc FROM tblInv WHERE strPartNumber = @SQPart", cn, Trans)
                                cmdDesc.Parameters.AddWithValue("@SQPart", strPart)
                                strPartDesc = Convert.ToString(cmdDesc.ExecuteScalar)
                                ' The location found here also selects the default bin below.
                                oNewLine.Location = FetchInvLocation(strPart, False, "", Trans)
                                oNewLine.PartDesc = strPartDesc
                                oNewLine.SellFromStock = 1
                                oNewLine.LineTaxAmt = oTaxLine.ReturnTotalTax
                                'Add bin
                                Dim newLineBin = New clSalesDocumentLineBin
                                ' Looks up the default bin for the part at that location. If
                                ' several rows match, the last one read wins. If none match, the
                                ' bin keeps the values it was created with.
                                Dim cmdLocBin As New SqlClient.SqlCommand("SELECT strBinCode,lngId FROM tblInvLocBin AS Locbin INNER JOIN tblInvExtBin AS Extbin ON Extbin.lngBinID = Locbin.lngID WHERE Extbin.strPartNumber=@SQstrPartNumber AND Extbin.strLocName =@SQstrLocName AND Extbin.bitDefault=@SQbitDefault", cn, Trans)
                                cmdLocBin.Parameters.AddWithValue("@SQstrPartNumber", oNewLine.PartNumber)
                                cmdLocBin.Parameters.AddWithValue("@SQstrLocName", oNewLine.Location)
                                cmdLocBin.Parameters.AddWithValue("@SQbitDefault", 1)
                                If cn.State <> ConnectionState.Open Then cn.Open()
                                Using drL As SqlClient.SqlDataReader = cmdLocBin.ExecuteReader
                                    While drL.Read

                                        newLineBin.BinCode = drL.Item(0)
                                        newLineBin.BinId = CLng(drL.Item(1))
                                    End While
                                    drL.Close()

                                End Using

                                ' Bin quantity matches the line quantity of 1.
                                newLineBin.Qty = oNewLine.Qty
                                oNewLine.LineBin.Add(newLineBin)
                                oSalesOrder.Lines.Add(oNewLine)
                                'End add bin
                            End If
                        End If

                    Catch ex As Exception
                        ' Rethrown to the caller, unlike the rate-table path, where failures are
                        ' swallowed.
                        Throw ex
                    End Try

                Next

            Else
                ' Rate-table path. A failure anywhere in it is swallowed, and any lines already
                ' appended remain on the order.
                Try
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    ' The ORDER BY on part number then billing method keeps the rows of one group
                    ' adjacent. The grouping in the loop depends on that order.
                    Dim cmdDelRates As New SqlClient.SqlCommand("SELECT tblDeliveryMethodRateBilling.intDeliveryMethodRateBilling, tblDeliveryMethodRatesServices.strPartNumber, tblInv.strDesc, tblDeliveryMethodRateBilling.intDelMethodRateService, tblDeliveryMethodRateBilling.decFrom, tblDeliveryMethodRateBilling.decTo, tblDeliveryMethodRateBilling.decAmount, tblDeliveryMethodRatesServices.strDelMethodCode, tblDeliveryMethodRatesServices.intBillingMethod, tblDeliveryMethodRatesServices.strTaxCode, tblDeliveryMethodRatesServices.decMinCharge, tblDeliveryMethodRatesServices.intDeliveryRateType FROM tblDeliveryMethodRateBilling INNER JOIN tblDeliveryMethodRatesServices ON tblDeliveryMethodRateBilling.intDelMethodRateService = tblDeliveryMethodRatesServices.intDelMethodRateService INNER JOIN tblInv ON tblDeliveryMethodRatesServices.strPartNumber = tblInv.strPartNumber WHERE        (tblDeliveryMethodRatesServices.strDelMethodCode = @SQstrDelMethodCode) ORDER BY tblDeliveryMethodRatesServices.strPartNumber,tblDeliveryMethodRatesServices.intBillingMethod", cn, Trans)
                    cmdDelRates.Parameters.AddWithValue("@SQstrDelMethodCode", oSalesOrder.DeliveryMethod)
                    ' With no rows returned, nothing is loaded and strPart stays empty, so no
                    ' final line is added after the loop.
                    drDeliveryCosts = cmdDelRates.ExecuteReader
                    If drDeliveryCosts.HasRows Then
                        ' DataTable.Load consumes the reader, so the rows can be walked after the
                        ' reader is closed.
                        oDelCostAddTaxExcluded.Load(drDeliveryCosts)
                        drDeliveryCosts.Close()
                        For Each drRate As DataRow In oDelCostAddTaxExcluded.Rows
                            Try
                                ' When part, billing method, minimum charge or tax code differ
                                ' from the previous row, the previous group is closed and emitted.
                                ' Rows that match in all four only add to decLineDelCost.
                                If strPart <> CStr(drRate("strPartNumber")) Or Not intBillingMethod = CInt(drRate("intBillingMethod")) Or decMinCharge <> CDec(drRate("decMinCharge")) Or strTaxCode <> CStr(drRate("strTaxCode")) Then
                                    Dim oTaxExemptsR As New Global.NorreLio.Palladium.Common.Tax.clTaxExemptions
                                    If cn.State <> ConnectionState.Open Then cn.Open()
                                    Dim cmdTaxR As New SqlClient.SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn, Trans)
                                    ' strPart still holds the previous group's part here, which is
                                    ' the part being emitted.
                                    cmdTaxR.Parameters.AddWithValue("@SQPart", strPart)
                                    Dim oTaxLineR As Global.NorreLio.Palladium.Common.Tax.clTaxLine
                                    Using drTaxR As SqlClient.SqlDataReader = cmdTaxR.ExecuteReader
                                        While drTaxR.Read
                                            oTaxExemptsR.Add(CStr(drTaxR.Item(0)))
                                        End While
                                        drTaxR.Close()
                                    End Using
                                    oTaxLineR = New Global.NorreLio.Palladium.Common.Tax.clTaxLine(oTaxCodes, oInvExempts, oTaxExemptsR)
                                    oTaxLineR.InputTaxCode = strTaxCode
                                    If intBillingMethod = 7 And dblVolume = 0 Then
                                        oTaxLineR.InputLineAmount = 0
                                    Else
                                        ' The charge is the larger of the accumulated amount and
                                        ' the minimum. For example, 40 accumulated with a 50
                                        ' minimum gives 50.
                                        oTaxLineR.InputLineAmount = IIf(decLineDelCost > decMinCharge, decLineDelCost, decMinCharge)
                                    End If
                                    ' Skips the empty part of the very first row and method-7
                                    ' groups that have no pallet volume.
                                    If strPart <> "" AndAlso Not (7 = intBillingMethod And dblVolume = 0) Then
                                        Dim oDelLine As New clSalesDocumentLine
                                        oDelLine.PartNumber = strPart
                                        oDelLine.Qty = 1
                                        oDelLine.LineTotExc = IIf(decLineDelCost > decMinCharge, decLineDelCost, decMinCharge)
                                        oDelLine.PriceEaInc = IIf(decLineDelCost > decMinCharge, decLineDelCost, decMinCharge)
                                        oDelLine.LineTotInc = IIf(decLineDelCost > decMinCharge, decLineDelCost, decMinCharge)
                                        oDelLine.TaxCode = strTaxCode
                                        oDelLine.IsDelCost = True
                                        oDelLine.BillingMethod = intBillingMethod
                                        oDelLine.LineNo = oSalesOrder.Lines.Count + 1
                                        oDelLine.Location = FetchInvLocation(strPart, False, "", Trans)
                                        oDelLine.PartDesc = strPartDesc
                                        oDelLine.SellFromStock = 1
                                        oDelLine.LineTaxAmt = oTaxLineR.ReturnTotalTax
                                        oSalesOrder.Lines.Add(oDelLine)
                                    End If
                                    ' Cleared whether or not a line was emitted, so one group's
                                    ' charge never leaks into the next.
                                    decLineDelCost = 0
                                End If
                                ' The current row's values become the "previous" values for the
                                ' next comparison.
                                strPart = CStr(drRate("strPartNumber"))
                                strPartDesc = CStr(drRate("strDesc"))
                                strTaxCode = CStr(drRate("strTaxCode"))
                                decMinCharge = CDec(drRate("decMinCharge"))
                                decDelFrom = CDec(drRate("decFrom"))
                                decDelTo = CDec(drRate("decTo"))
                                intBillingMethod = CInt(drRate("intBillingMethod"))
                                intDeliveryRateType = CInt(drRate("intDeliveryRateType"))
                                decDeliveryCost = CDec(drRate("decAmount"))
                                ' Method 1 adds the amount on every row. Methods 2 to 7 add only
                                ' when the measure lies within decFrom to decTo inclusive. Rate
                                ' type 2 adds the flat amount, rate type 3 adds the amount times
                                ' the measure, and any other rate type adds nothing.
                                Select Case intBillingMethod
                                    Case 1
                                        decLineDelCost += decDeliveryCost
                                    Case 2
                                        ' Method 2 uses weight. Example: weight 12 in band 10–20
                                        ' with amount 3 gives 3 for rate type 2 and 36 for rate
                                        ' type 3.
                                        If oSalesOrder.TotalWeight >= decDelFrom And oSalesOrder.TotalWeight <= decDelTo Then
                                            If intDeliveryRateType = 2 Then
                                                decLineDelCost += decDeliveryCost
                                            ElseIf intDeliveryRateType = 3 Then
                                                decLineDelCost += decDeliveryCost * oSalesOrder.TotalWeight
                                            End If
                                        End If
                                    Case 3
                                        ' Method 3 uses volumetric weight with the same band and
                                        ' rate-type rules.
                                        If oSalesOrder.TotalVolWeight >= decDelFrom And oSalesOrder.TotalVolWeight <= decDelTo Then
                                            If intDeliveryRateType = 2 Then
                                                decLineDelCost += decDeliveryCost
                                            ElseIf intDeliveryRateType = 3 Then
                                                decLineDelCost += decDeliveryCost * oSalesOrder.TotalVolWeight
                                            End If
                                        End If
                                    Case 4
                                        ' Method 4 uses the larger of volumetric weight and
                                        ' weight, and picks volumetric weight on a tie. Example:
                                        ' volumetric 8 and weight 5 test 8 against the band.
                                        If oSalesOrder.TotalVolWeight >= oSalesOrder.TotalWeight Then
                                            If oSalesOrder.TotalVolWeight >= decDelFrom And oSalesOrder.TotalVolWeight <= decDelTo Then
                                                If intDeliveryRateType = 2 Then
                                                    decLineDelCost += decDeliveryCost
                                                ElseIf intDeliveryRateType = 3 Then
                                                    decLineDelCost += decDeliveryCost * oSalesOrder.TotalVolWeight
                                                End If
                                            End If
                                        ElseIf oSalesOrder.TotalWeight >= decDelFrom And oSalesOrder.TotalWeight <= decDelTo Then
                                            If intDeliveryRateType = 2 Then
                                                decLineDelCost += decDeliveryCost
                                            ElseIf intDeliveryRateType = 3 Then
                                                decLineDelCost += decDeliveryCost * oSalesOrder.TotalWeight
                                            End If
                                        End If
                                    Case 5
                                        ' Method 5 uses the grid total dblAreaCovered.
                                        If dblAreaCovered >= decDelFrom And dblAreaCovered <= decDelTo Then
                                            If intDeliveryRateType = 2 Then
                                                decLineDelCost += decDeliveryCost
                                            ElseIf intDeliveryRateType = 3 Then
                                                decLineDelCost += decDeliveryCost * dblAreaCovered
                                            End If
                                        End If
                                    Case 6
                                        Try
                                            ' Method 6 uses dblDistance from the default customer
                                            ' location.
                                            If dblDistance >= decDelFrom And dblDistance <= decDelTo Then
                                                If intDeliveryRateType = 2 Then
                                                    decLineDelCost += decDeliveryCost
                                                ElseIf intDeliveryRateType = 3 Then
                                                    decLineDelCost += decDeliveryCost * dblDistance
                                                End If
                                            End If
                                        Catch ex As Exception
                                        End Try
                                    Case 7
                                        Try
                                            ' Method 7 uses pallet volume and never adds when that
                                            ' volume is 0.
                                            If dblVolume <> 0 AndAlso (dblVolume >= decDelFrom And dblVolume <= decDelTo) Then
                                                If intDeliveryRateType = 2 Then
                                                    decLineDelCost += decDeliveryCost
                                                ElseIf intDeliveryRateType = 3 Then
                                                    decLineDelCost += decDeliveryCost * dblVolume
                                                End If
                                            End If
                                        Catch ex As Exception
                                        End Try
                                End Select
                            Catch
                            End Try
                        Next
                    End If
                    Try
                        ' Closes the reader when no rows came back. When rows did come back it was
                        ' already closed, and the Try guards the second call.
                        drDeliveryCosts.Close()
                    Catch ex As Exception
                    End Try
                    ' A group is emitted only when the next group begins, so the last group is
                    ' added here. For example, rows A, A, B emit A when B is read and B at this
                    ' point.
                    If strPart <> "" AndAlso Not (7 = intBillingMethod And dblVolume = 0) Then
                        Dim oLastLine As New clSalesDocumentLine
                        oLastLine.PartNumber = strPart
                        oLastLine.Qty = 1
                        ' Same larger-of-accumulated-and-minimum rule as inside the loop.
                        oLastLine.LineTotExc = IIf(decLineDelCost > decMinCharge, decLineDelCost, decMinCharge)
                        oLastLine.PriceEaInc = IIf(decLineDelCost > decMinCharge, decLineDelCost, decMinCharge)
                        oLastLine.LineTotInc = IIf(decLineDelCost > decMinCharge, decLineDelCost, decMinCharge)
                        oLastLine.TaxCode = strTaxCode
                        oLastLine.IsDelCost = True
                        oLastLine.BillingMethod = intBillingMethod
                        oLastLine.LineNo = oSalesOrder.Lines.Count + 1
                        oLastLine.Location = FetchInvLocation(strPart, False, "", Trans)
                        oLastLine.PartDesc = strPartDesc
                        oLastLine.SellFromStock = 1
                        Dim oTaxExemptsL As New Global.NorreLio.Palladium.Common.Tax.clTaxExemptions
                        If cn.State <> ConnectionState.Open Then cn.Open()
                        ' Exemptions for the final group's part, built the same way as in the
                        ' loop.
                        Dim cmdTaxL As New SqlClient.SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn, Trans)
                        cmdTaxL.Parameters.AddWithValue("@SQPart", strPart)
                        Dim oTaxLineL As Global.NorreLio.Palladium.Common.Tax.clTaxLine
                        Using drTaxL As SqlClient.SqlDataReader = cmdTaxL.ExecuteReader
                            While drTaxL.Read
                                oTaxExemptsL.Add(CStr(drTaxL.Item(0)))
                            End While
                            drTaxL.Close()
                        End Using
                        oTaxLineL = New Global.NorreLio.Palladium.Common.Tax.clTaxLine(oTaxCodes, oInvExempts, oTaxExemptsL)
                        oTaxLineL.InputTaxCode = strTaxCode
                        If intBillingMethod = 7 And dblVolume = 0 Then
                            oTaxLineL.InputLineAmount = 0
                        Else
                            oTaxLineL.InputLineAmount = IIf(decLineDelCost > decMinCharge, decLineDelCost, decMinCharge)
                        End If
                        oLastLine.LineTaxAmt = oTaxLineL.ReturnTotalTax
                        oSalesOrder.Lines.Add(oLastLine)
                    End If
                Catch ex As Exception
                End Try

            End If
            'END NEW CODE

            blnDiscountLine = False
        End If
        Return oSalesOrder
    End Function
    ''' <summary>
    ''' Builds the country helper entity from the invoice, adding address data from tblCustomers.
    ''' Address fields are empty strings until the lookup fills them.
    ''' </summary>
    Private Function FillDataForKenya(transaction As SqlClient.SqlTransaction, oSalesInvoice As clSalesDocument) As KenyaCountryTransactionHelperEntity
        Dim oKenyaCountryCashSaleHelper As New KenyaCountryTransactionHelperEntity
        oKenyaCountryCashSaleHelper.Address = ""
        oKenyaCountryCashSaleHelper.Headquarters = ""
        oKenyaCountryCashSaleHelper.PostalCode = ""
        ' Address is still empty at this point, so the description defaults to an empty string
        ' when the lookup finds nothing or fails.
        oKenyaCountryCashSaleHelper.CustomerDescription = oKenyaCountryCashSaleHelper.Address

        Try

            ' ISNULL turns NULL columns into empty strings, so the concatenation below never meets
            ' DBNull.
            Dim cmdGetCustData As New SqlClient.SqlCommand("SELECT ISNULL(strCustDesc,'') AS strCustDesc, ISNULL(strStreet1,'') AS strStreet1 ,ISNULL(strStreet2,'') AS strStreet2 , ISNULL(strProvince,'') AS strProvince, ISNULL(strCity,'') AS  strCity, ISNULL(strPostal,'') AS strPostal FROM tblCustomers (nolock) WHERE strCustName=@SQCustName", cn, transaction)
            cmdGetCustData.Parameters.AddWithValue("@SQCustName", oSalesInvoice.CustAcct)
            'Gets the customer data from the criteria
            Using drCust As SqlClient.SqlDataReader = cmdGetCustData.ExecuteReader
                ' Only the first matching customer row is used.
                If drCust.HasRows Then
                    drCust.Read()
                    oKenyaCountryCashSaleHelper.CustomerDescription = drCust("strCustDesc")
                    ' Produces "street1, street2, province". An empty street2 still leaves both
                    ' separators, giving "X, , Y".
                    oKenyaCountryCashSaleHelper.Address = drCust("strStreet1") & ", " & drCust("strStreet2") & ", " & drCust("strProvince")
                    oKenyaCountryCashSaleHelper.Headquarters = drCust("strCity")
                    oKenyaCountryCashSaleHelper.PostalCode = drCust("strPostal")
                    drCust.Close()
                End If
            End Using
        Catch ex As Exception

        End Try
        ' These assignments run whether or not the customer lookup succeeded.
        oKenyaCountryCashSaleHelper.CustomerName = oSalesInvoice.CustAcct
        oKenyaCountryCashSaleHelper.DocNumber = oSalesInvoice.DocID
        oKenyaCountryCashSaleHelper.ExemptionNo = ""
        ' Fixed flags: the helper is always marked as a non-POS invoice, with an empty exemption
        ' number.
        oKenyaCountryCashSaleHelper.IsPOS = False
        oKenyaCountryCashSaleHelper.IsInvoice = True
        oKenyaCountryCashSaleHelper.Total = oSalesInvoice.Total
        oKenyaCountryCashSaleHelper.DocDate = oSalesInvoice.JournalDate
        oKenyaCountryCashSaleHelper.DiscountAmount = oSalesInvoice.DiscAmt
        oKenyaCountryCashSaleHelper.DiscountPer = oSalesInvoice.DiscPerc
        oKenyaCountryCashSaleHelper.SubTotal = oSalesInvoice.SubTotal
        ' The currency comes from the form field strCustCurrencyCode, not from the invoice object.
        oKenyaCountryCashSaleHelper.CurrencyCode = strCustCurrencyCode
        oKenyaCountryCashSaleHelper.TaxAmount = oSalesInvoice.VAT
        ' Line conversion runs inside the same transaction as the customer lookup.
        oKenyaCountryCashSaleHelper.Lines = CreateListOfDataConverionModelKenya(oSalesInvoice.Lines, transaction)
        Return oKenyaCountryCashSaleHelper
    End Function


End Class
End Namespace
