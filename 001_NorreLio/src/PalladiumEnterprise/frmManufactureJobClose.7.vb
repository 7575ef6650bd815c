' Loads one manufacturing job into the close form. It reads the job's by-product lines into the
' flxBOM grid, where row 0 is the header and data rows start at 1. Each line gets the quantity
' still to produce and a unit and line cost, then the form fills the WIP total, the amount to
' close and the theoretical, actual and variance cost labels. Unit cost comes from the standard
' cost when PL_ManStandardCost is set, otherwise from stock value over on-hand quantity. In that
' actual-cost mode each line's amount is replaced by its unclosed WIP postings. Every query runs
' on the shared connection cn, which is opened on entry and closed in the Finally block.
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureJobClose
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Rows are only appended here, never cleared, so any rows already in flxBOM are kept and
    ''' counted in every later loop and total. On an exception the error dialog is shown and the
    ''' method returns before the cost labels are written, but the Finally block still runs
    ''' CheckManWIPVariance and closes cn.
    ''' </summary>
    Private Sub LoadJob(ByVal strJobNumber As String)

        ' These eight totals are declared outside the Try so the label code after it can read
        ' them; the cost queries aggregate, so each normally returns one row and overwrites them.
        Dim decMatTheo As Decimal = 0
        Dim decLabTheo As Decimal = 0
        Dim decMachTheo As Decimal = 0
        Dim decOverTheo As Decimal = 0
        Dim decMatAct As Decimal = 0
        Dim decLabAct As Decimal = 0
        Dim decMachAct As Decimal = 0
        Dim decOverAct As Decimal = 0

        ' Stores the job number in the form-level strTempGuid before any database work, so it is
        ' set even if a later step throws.
        strTempGuid = strJobNumber

        Try

            ' Every command below is bound to cn, so it must be open before the first
            ' ExecuteScalar.
            If cn.State <> ConnectionState.Open Then cn.Open()

            '---------------------------------------formatting the COSTOF colum
            If PL_ManStandardCost = True Then
                ' In standard-cost mode the unit cost in column 8 comes from
                ' tblInv.decStandardCost, so the column is made read-only; nothing here turns
                ' editing back on when the mode is off.
                flxBOM.Cols(8).AllowEditing = False
            End If

            Dim decWIPTot           As Decimal = 0
            Dim decManTot           As Decimal = 0
            Dim decTotalProduce     As Decimal = 0
            ' Set when any line's serial type has bitDimensionExist, which is also shown in grid
            ' column 16; it triggers the recalculation pass after the bin lookups.
            Dim bolHasBatchQty      As Boolean = False

            '---get the Reference---
            Dim sqlGetRef           As New SqlClient.SqlCommand("SELECT strReference FROM tblManJob WHERE strJBDocID = @SQJBDocID", cn)
            sqlGetRef.Parameters.AddWithValue("@SQJBDocID", strJobNumber)
            ' If no tblManJob row matches, ExecuteScalar returns Nothing and strReference becomes
            ' Nothing.
            strReference = sqlGetRef.ExecuteScalar

            '---get the total production---
            Dim sqlTotProd      As New SqlClient.SqlCommand("SELECT ISNULL(SUM(decQty),0) FROM tblInvTrackingDT WHERE strSource = @SQJBDocID", cn)
            sqlTotProd.Parameters.AddWithValue("@SQJBDocID", strJobNumber)
            ' ISNULL makes the sum 0 when the job has no tracking rows; a net negative sum is then
            ' clamped to 0.
            decTotalProduce = sqlTotProd.ExecuteScalar
            If decTotalProduce < 0 Then decTotalProduce = 0

            ' Reader columns are: 0 part, 1 description, 2 location, 3 decManQty, 4 stock unit, 5
            ' last purchase price, 6 buy-to-stock factor, 7 stock value, 8 on hand, 9 standard
            ' cost, 10 quantity already tracked for this job and part, 11 serial flag, 12
            ' dimension flag and 13 method flag. The inner joins drop any by-product line without
            ' a matching tblInvExt row at its location.
            Dim getBOM                  As New SqlClient.SqlCommand("SELECT tblManJobByProd.strPartNumber," & _
                                                                    " tblManJobByProd.strDesc," & _
                                                                    " tblManJobByProd.strLocation," & _
                                                                    " tblManJobByProd.decManQty," & _
                                                                    " tblInv.strStockUnit," & _
                                                                    " tblInv.decLastPPUnit," & _
                                                                    " tblInv.decBuyToStock," & _
                                                                    " tblInvExt.decValue," & _
                                                                    " tblInvExt.decOnHand," & _
                                                                    " tblInv.decStandardCost," & _
                                                                    " ISNULL((SELECT SUM(tblInvTrackingDT.decQty) FROM tblInvTrackingDT WHERE tblInvTrackingDT.strSource = @SQJBDocID AND tblInvTrackingDT.strPartNumber = tblInv.strPartNumber),0)," & _
                                                                    " tblInv.bitInvSerialType," & _
                                                                    " ISNULL(tblInvSerialTypes.bitDimensionExist,0)," & _
                                                                    " ISNULL(tblInvSerialTypes.bitMethod,0)" & _
                                                                    " FROM tblManJobByProd" & _
                                                                    " INNER JOIN tblInvExt ON tblManJobByProd.strPartNumber = tblInvExt.strPartNumber" & _
                                                                    " AND tblManJobByProd.strLocation = tblInvExt.strLocName" & _
                                                                    " INNER JOIN tblInv ON tblInvExt.strPartNumber = tblInv.strPartNumber" & _
                                                                    " LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType" & _
                                                                    " WHERE strJBDocID = @SQJBDocID", cn)
            getBOM.Parameters.AddWithValue("@SQJBDocID", strJobNumber)

            ' intRowId is a form-level counter reset here so the loaded lines get ids 1, 2, 3… in
            ' column 17, which the bin lookups below use as their key.
            intRowId                    = 0
            Dim decTotalProduceByLoc    As Decimal = 0

            Using drBOM As SqlClient.SqlDataReader = getBOM.ExecuteReader

                Do While drBOM.Read

                    Dim decUnitCost     As Decimal = 0
                    decTotalProduceByLoc = 0

                    Try
                        If PL_ManStandardCost = True Then
                            ' In standard mode an empty standard cost makes the conversion throw,
                            ' and the Catch turns it into 0.
                            decUnitCost = drBOM.Item(9)
                        Else
                            ' Average cost is stock value over on hand, rounded to 4 places:
                            ' 1234.5 / 100 gives 12.345. Zero on hand raises a divide-by-zero, and
                            ' null values raise a cast error; both land in the Catch as 0.
                            decUnitCost = Math.Round(CDec(drBOM.Item(7)) / CDec(drBOM.Item(8)), 4)
                        End If
                    Catch
                        decUnitCost = 0
                    End Try

                    ' Quantity still to produce is the planned quantity minus what is already
                    ' tracked: 100 - 60 = 40. Over-production such as 100 - 120 = -20 is clamped
                    ' to 0.
                    decTotalProduceByLoc = CDec(drBOM.Item(3)) - CDec(drBOM.Item(10))
                    If decTotalProduceByLoc < 0 Then decTotalProduceByLoc = 0

                    ' Grid columns filled here are 17 row id, 1 part, 2 description, 3 and 20
                    ' location, 4 unit, 5 planned quantity, and 6 and 23 the remaining quantity.
                    Dim R As C1.Win.C1FlexGrid.Row = flxBOM.Rows.Add
                    intRowId += 1
                    R.Item(17) = intRowId
                    R.Item(1) = CStr(drBOM.Item(0))
                    R.Item(2) = CStr(drBOM.Item(1))
                    R.Item(3) = CStr(drBOM.Item(2))
                    R.Item(20) = CStr(drBOM.Item(2))
                    R.Item(4) = CStr(drBOM.Item(4))
                    R.Item(5) = CDec(drBOM.Item(3))
                    R.Item(6) = decTotalProduceByLoc
                    R.Item(23) = decTotalProduceByLoc
                    'collection cost for total Produced by Batch
                    R.Item(8) = decUnitCost
                    ' Line cost is unit cost times remaining quantity, rounded to cents: 12.345 ×
                    ' 40 = 493.80.
                    R.Item(9) = Math.Round(decUnitCost * decTotalProduceByLoc, 2)

                    ' Only when both the serial flag and the method flag are set does column 10
                    ' read "Unassigned" and column 11 become True; otherwise column 11 is False
                    ' and column 10 is left empty. And evaluates both sides, so both values are
                    ' always converted.
                    If CBool(drBOM.Item(11)) And CBool(drBOM.Item(13)) Then
                        R.Item(10) = "Unassigned"
                        R.Item(11) = CBool(drBOM.Item(11))
                    Else
                        R.Item(11) = False
                    End If

                    Try
                        ' Column 12 is the last purchase price divided by the buy-to-stock factor,
                        ' rounded to 4 places, or 0 when either is null or the factor is 0.
                        R.Item(12) = Math.Round(CDec(drBOM.Item(5)) / CDec(drBOM.Item(6)), 4)
                    Catch
                        R.Item(12) = 0D
                    End Try

                    Try
                        ' Column 13 always holds the average cost, worked out the same way as the
                        ' actual-cost unit cost, even in standard mode.
                        R.Item(13) = Math.Round(CDec(drBOM.Item(7)) / CDec(drBOM.Item(8)), 4)
                    Catch
                        R.Item(13) = 0D
                    End Try

                    ' Column 14 is the standard cost with null read as 0, and column 15 records
                    ' which costing mode was in effect for the row.
                    R.Item(14) = If(drBOM.IsDBNull(9), 0D, CDec(drBOM.Item(9)))
                    R.Item(15) = PL_ManStandardCost
                    R.Item(16) = CBool(drBOM.Item(12))

                    If CBool(drBOM.Item(12)) And bolHasBatchQty = False Then
                        bolHasBatchQty = True
                    End If

                    ' Running total of line costs; it is replaced below if any row needs the
                    ' dimension recalculation.
                    decManTot = decManTot + CDec(R.Item(9))

                Loop
                drBOM.Close()
            End Using

            Dim intTot      As Integer
            ' Rows.Count includes the header row, so the data rows are 1 to Rows.Count - 1; with
            ' no lines the loop does not run.
            intTot = flxBOM.Rows.Count - 1

            For intLoop = 1 To intTot
                ' This runs after the reader is closed, so the rows exist and cn no longer has an
                ' open reader. Each row passes its part, location and row id.
                getAllBinItems(CStr(flxBOM.Item(intLoop, 1)), CStr(flxBOM.Item(intLoop, 3)), CInt(flxBOM.Item(intLoop, 17)))
                CheckQtyAvailableInBin(CInt(flxBOM.Item(intLoop, 17)))
            Next

            If bolHasBatchQty = True Then

                ' The total is rebuilt from scratch, because FlxAfterEditBOM is called as though
                ' column 6 of each flagged row had been edited, and that can change the row's
                ' column 9.
                decManTot = 0

                Dim intTot1     As Integer
                intTot1 = flxBOM.Rows.Count - 1

                For intLoop1 = 1 To intTot1
                    If CBool(flxBOM.Item(intLoop1, 16)) = True Then
                        FlxAfterEditBOM(6, intLoop1, False)
                    End If
                    ' Every row is summed, not only the flagged ones, so the total matches the
                    ' grid after the recalculation.
                    decManTot = decManTot + CDec(flxBOM.Item(intLoop1, 9))
                Next

                ' Reopens cn if anything above left it closed; otherwise the check does nothing.
                If cn.State <> ConnectionState.Open Then cn.Open()

            End If

            ' nudManTotal is set here and again after the WIP query with the same value. A
            ' NumericUpDown raises an exception for a value outside its range, which would land in
            ' the Catch.
            nudManTotal.Value = decManTot

            '----------------------------------------------------------------
            Dim sqlManWIPAmount     As New SqlClient.SqlCommand("SELECT SUM(Z.decPostAmount) AS decPostAmount" & _
                                                                " FROM (SELECT SUM(tblManWIPCompInv.decPostAmount) AS decPostAmount" & _
                                                                " FROM tblManWIP" & _
                                                                " INNER JOIN tblManWIPCompInv ON tblManWIP.strWIPDocID = tblManWIPCompInv.strWIPDocID" & _
                                                                " WHERE tblManWIP.strJBDocID = @SQJobNumber" & _
                                                                " UNION ALL" & _
                                                                " SELECT SUM(tblManWIPCompLab.decPostAmount) AS decPostAmount" & _
                                                                " FROM tblManWIP" & _
                                                                " INNER JOIN tblManWIPCompLab ON tblManWIP.strWIPDocID = tblManWIPCompLab.strWIPDocID" & _
                                                                " WHERE tblManWIP.strJBDocID = @SQJobNumber" & _
                                                                " UNION ALL" & _
                                                                " SELECT SUM(tblManWIPCompMach.decPostAmount) AS decPostAmount" & _
                                                                " FROM tblManWIP" & _
                                                                " INNER JOIN tblManWIPCompMach ON tblManWIP.strWIPDocID = tblManWIPCompMach.strWIPDocID" & _
                                                                " WHERE tblManWIP.strJBDocID = @SQJobNumber" & _
                                                                " UNION ALL" & _
                                                                " SELECT SUM(tblManWIPCompOverhead.decPostAmount) AS decPostAmount" & _
                                                                " FROM tblManWIP" & _
                                                                " INNER JOIN tblManWIPCompOverhead ON tblManWIP.strWIPDocID = tblManWIPCompOverhead.strWIPDocID" & _
                                                                " WHERE tblManWIP.strJBDocID = @SQJobNumber" & _
                                                                " UNION ALL" & _
                                                                " SELECT SUM(decManAmount * -1)" & _
                                                                " FROM tblManJobClose" & _
                                                                " WHERE strJBDocID = @SQJobNumber) Z", cn)
            ' This query uses the text box's job number rather than the parameter. It sums the
            ' posted WIP amounts across the four component tables and subtracts amounts already
            ' closed for the job. For example, 1000 + 300 + 200 + 100 − 400 = 1200.
            sqlManWIPAmount.Parameters.AddWithValue("@SQJobNumber", txtJobNumber.Text)

            Try
                ' When every branch is null, the outer SUM is null and CDec raises an error, so
                ' the Catch gives 0; a negative result is kept as is.
                decWIPTot = CDec(sqlManWIPAmount.ExecuteScalar)
            Catch
                decWIPTot = 0
            End Try

            '--close other line and production--
            nudWIPTotal.Value = decWIPTot
            nudManTotal.Value = decManTot

            ' In actual-cost mode with at least one line, each line's amount and unit cost are
            ' replaced by its own unclosed WIP postings, and the total is rebuilt from them.
            If PL_ManStandardCost = False And flxBOM.Rows.Count - 1 >= 1 Then

                nudManTotal.Value = 0
                For intLoop = 1 To flxBOM.Rows.Count - 1

                    ' This is the same five-way sum as the job WIP query, narrowed to one line by
                    ' strBOMNumber and, for closed amounts, by strPartNumber.
                    Dim sqlManAmount As New SqlClient.SqlCommand("SELECT SUM(Z.decPostAmount) AS decPostAmount" & _
                                                                  " FROM ( SELECT SUM(tblManWIPCompInv.decPostAmount) AS decPostAmount	" & _
                                                                  "FROM tblManWIP INNER JOIN tblManWIPCompInv ON tblManWIP.strWIPDocID = tblManWIPCompInv.strWIPDocID WHERE tblManWIP.strJBDocID = @SQJobNumber and strBOMNumber=@SQPartNumber	" & _
                                                                  "UNION ALL	" & _
                                                                  "SELECT SUM(tblManWIPCompLab.decPostAmount) AS decPostAmount	" & _
                                                                  "FROM tblManWIP	" & _
                                                                  "INNER JOIN tblManWIPCompLab ON tblManWIP.strWIPDocID = tblManWIPCompLab.strWIPDocID	" & _
                                                                  "WHERE tblManWIP.strJBDocID = @SQJobNumber and strBOMNumber=@SQPartNumber UNION ALL 	" & _
                                                                  "SELECT SUM(tblManWIPCompMach.decPostAmount) AS decPostAmount	" & _
                                                                  "FROM tblManWIP	" & _
                                                                  "INNER JOIN tblManWIPCompMach ON tblManWIP.strWIPDocID = tblManWIPCompMach.strWIPDocID	" & _
                                                                  "WHERE tblManWIP.strJBDocID = @SQJobNumber and strBOMNumber=@SQPartNumber	" & _
                                                                  "UNION ALL	" & _
                                                                  "SELECT SUM(tblManWIPCompOverhead.decPostAmount) AS decPostAmount	" & _
                                                                  "FROM tblManWIP	" & _
                                                                  "INNER JOIN tblManWIPCompOverhead ON tblManWIP.strWIPDocID = tblManWIPCompOverhead.strWIPDocID	" & _
                                                                  "WHERE tblManWIP.strJBDocID = @SQJobNumber and strBOMNumber=@SQPartNumber	" & _
                                                                  "UNION ALL	" & _
                                                                  "SELECT SUM(decManAmount * - 1) FROM tblManJobClose	" & _
                                                                  "WHERE strJBDocID = @SQJobNumber and strPartNumber=@SQPartNumber	" & _
                                                                  ") Z", cn)

                    sqlManAmount.Parameters.AddWithValue("@SQJobNumber", txtJobNumber.Text)
                    ' Parameters are created fresh on each loop pass, since the command is rebuilt
                    ' for every row.
                    sqlManAmount.Parameters.AddWithValue("@SQPartNumber", CStr(flxBOM(intLoop, 1)))

                    Dim decManAmount    As Decimal = 0
                    decManAmount = 0

                    Using drManAmount As SqlClient.SqlDataReader = sqlManAmount.ExecuteReader
                        Do While drManAmount.Read
                            Try
                                ' A null sum throws on assignment to Decimal and becomes 0; a
                                ' negative net amount is clamped to 0, unlike the job-level WIP
                                ' total.
                                decManAmount = drManAmount.Item(0)
                                If decManAmount < 0 Then decManAmount = 0
                            Catch
                                decManAmount = 0
                            End Try

                            flxBOM.Item(intLoop, 9) = decManAmount
                            ' The aggregate query gives one row, so each grid line adds its amount
                            ' once.
                            nudManTotal.Value = nudManTotal.Value + decManAmount
                            Try
                                ' Unit cost is recovered as amount over remaining quantity: 493.80
                                ' / 40 = 12.345. Zero remaining quantity throws, and the Catch
                                ' stores 0.
                                flxBOM.Item(intLoop, 8) = Math.Round(decManAmount / CDec(flxBOM.Item(intLoop, 6)), 4)
                            Catch
                                flxBOM.Item(intLoop, 8) = 0D
                            End Try
                        Loop
                        drManAmount.Close()
                    End Using
                Next

            End If

            ' The close controls and document date are enabled only if loading gets this far
            ' without an exception.
            gbxClose.Enabled = True
            dtpDocDate.Enabled = True

            ' Reopens cn in case the per-line loop or earlier calls closed it.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Column 0 is the planned (theoretical) material amount from tblManJobCompInv, and
            ' column 1 is the actual material posted through WIP. The ISNULL calls make both 0
            ' when there are no rows.
            Dim getTotalLabCost     As New SqlClient.SqlCommand("SELECT ISNULL(SUM(decManAmount),0)," & _
                                                                " ISNULL((SELECT ISNULL(SUM(tblManWIPCompInv.decPostAmount),0)" & _
                                                                " FROM tblManWIP" & _
                                                                " INNER JOIN tblManWIPCompInv ON tblManWIP.strWIPDocID = tblManWIPCompInv.strWIPDocID" & _
                                                                " WHERE tblManWIP.strJBDocID = @SQJBDocID),0)" & _
                                                                " FROM tblManJobCompInv" & _
                                                                " WHERE strJBDocID = @SQJBDocID", cn)
            getTotalLabCost.Parameters.AddWithValue("@SQJBDocID", txtJobNumber.Text)

            Using drgetTotalLabCost As SqlClient.SqlDataReader = getTotalLabCost.ExecuteReader
                Do While drgetTotalLabCost.Read
                    ' The Do While reads the single aggregate row; the labour, machine and
                    ' overhead queries below repeat this pattern with their own component tables.
                    decMatTheo = drgetTotalLabCost.Item(0)
                    decMatAct = drgetTotalLabCost.Item(1)
                Loop
                drgetTotalLabCost.Close()
            End Using

            '----------------Labour cost

            Dim getLabCost  As New SqlClient.SqlCommand("SELECT ISNULL(SUM(decManAmount),0)," & _
                                                        " ISNULL((SELECT ISNULL(SUM(tblManWIPCompLab.decPostAmount),0)" & _
                                                        " FROM tblManWIP" & _
                                                        " INNER JOIN tblManWIPCompLab ON tblManWIP.strWIPDocID = tblManWIPCompLab.strWIPDocID" & _
                                                        " WHERE tblManWIP.strJBDocID = @SQJBDocID),0)" & _
                                                        " FROM tblManJobCompLab" & _
                                                        " WHERE strJBDocID = @SQJBDocID", cn)
            ' Labour: theoretical amount from tblManJobCompLab, actual from tblManWIPCompLab
            ' postings.
            getLabCost.Parameters.AddWithValue("@SQJBDocID", txtJobNumber.Text)

            Using drgetLabCost As SqlClient.SqlDataReader = getLabCost.ExecuteReader
                Do While drgetLabCost.Read
                    decLabTheo = drgetLabCost.Item(0)
                    decLabAct = drgetLabCost.Item(1)
                Loop
                drgetLabCost.Close()
            End Using

            '----------------Machine cost
            Dim getMachCost         As New SqlClient.SqlCommand("SELECT ISNULL(SUM(decManAmount),0)," & _
                                                                " ISNULL((SELECT ISNULL(SUM(tblManWIPCompMach.decPostAmount),0)" & _
                                                                " FROM tblManWIP" & _
                                                                " INNER JOIN tblManWIPCompMach ON tblManWIP.strWIPDocID = tblManWIPCompMach.strWIPDocID" & _
                                                                " WHERE tblManWIP.strJBDocID = @SQJBDocID),0)" & _
                                                                " FROM tblManJobCompMach" & _
                                                                " WHERE strJBDocID = @SQJBDocID", cn)
            ' Machine: theoretical amount from tblManJobCompMach, actual from tblManWIPCompMach
            ' postings.
            getMachCost.Parameters.AddWithValue("@SQJBDocID", txtJobNumber.Text)

            Using drgetMachCost As SqlClient.SqlDataReader = getMachCost.ExecuteReader
                Do While drgetMachCost.Read
                    decMachTheo = drgetMachCost.Item(0)
                    decMachAct = drgetMachCost.Item(1)
                Loop
                drgetMachCost.Close()
            End Using

            '----------------Overhead cost
            Dim getOverCost         As New SqlClient.SqlCommand("SELECT ISNULL(SUM(decManAmount),0)," & _
                                                                " ISNULL((SELECT ISNULL(SUM(tblManWIPCompOverhead.decPostAmount),0)" & _
                                                                " FROM tblManWIP" & _
                                                                " INNER JOIN tblManWIPCompOverhead ON tblManWIP.strWIPDocID = tblManWIPCompOverhead.strWIPDocID" & _
                                                                " WHERE tblManWIP.strJBDocID = @SQJBDocID),0)" & _
                                                                " FROM tblManJobCompOverhead" & _
                                                                " WHERE strJBDocID = @SQJBDocID", cn)
            ' Overhead: theoretical amount from tblManJobCompOverhead, actual from
            ' tblManWIPCompOverhead postings.
            getOverCost.Parameters.AddWithValue("@SQJBDocID", txtJobNumber.Text)

            Using drgetOverCost As SqlClient.SqlDataReader = getOverCost.ExecuteReader
                Do While drgetOverCost.Read
                    decOverTheo = drgetOverCost.Item(0)
                    decOverAct = drgetOverCost.Item(1)
                Loop
                drgetOverCost.Close()
            End Using

            ' Selects column 2 and then column 1 of the first data row, leaving the cursor on the
            ' part number cell.
            flxBOM.Focus()
            flxBOM.Select(1, 2, True)
            flxBOM.Select(1, 1, True)

        Catch ex As Exception
            ' Return skips the label updates below, so the labels keep their previous text;
            ' Finally still runs first.
            ErrorDialog.Show(ex, Me, False)
            Return
        Finally

            ' This runs after every load, successful or not, and while cn may still be open.
            CheckManWIPVariance()

            Try
                ' Closing is wrapped so that a failure here cannot hide the original exception or
                ' block the return.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try

        End Try

        ' Theoretical and actual amounts are shown in the home currency.
        lblMAT_THEO.Text = oCurrencyFormat.FormatNumberToCurrency(decMatTheo, PL_HomeCurrencyCode)
        lblLAB_THEO.Text = oCurrencyFormat.FormatNumberToCurrency(decLabTheo, PL_HomeCurrencyCode)
        lblMACH_THEO.Text = oCurrencyFormat.FormatNumberToCurrency(decMachTheo, PL_HomeCurrencyCode)
        lblOVER_THEO.Text = oCurrencyFormat.FormatNumberToCurrency(decOverTheo, PL_HomeCurrencyCode)

        lblMAT_ACT.Text = oCurrencyFormat.FormatNumberToCurrency(decMatAct, PL_HomeCurrencyCode)
        lblLAB_ACT.Text = oCurrencyFormat.FormatNumberToCurrency(decLabAct, PL_HomeCurrencyCode)
        lblMACH_ACT.Text = oCurrencyFormat.FormatNumberToCurrency(decMachAct, PL_HomeCurrencyCode)
        lblOVER_ACT.Text = oCurrencyFormat.FormatNumberToCurrency(decOverAct, PL_HomeCurrencyCode)

        ' Variance is theoretical minus actual, so overspending is negative: 500 planned − 620
        ' posted = −120.
        lblMAT_VAR.Text = oCurrencyFormat.FormatNumberToCurrency(decMatTheo - decMatAct, PL_HomeCurrencyCode)
        lblLAB_VAR.Text = oCurrencyFormat.FormatNumberToCurrency(decLabTheo - decLabAct, PL_HomeCurrencyCode)
        lblMACH_VAR.Text = oCurrencyFormat.FormatNumberToCurrency(decMachTheo - decMachAct, PL_HomeCurrencyCode)
        lblOVER_VAR.Text = oCurrencyFormat.FormatNumberToCurrency(decOverTheo - decOverAct, PL_HomeCurrencyCode)

        ' The total labels add the four categories on each side, and the total variance is their
        ' difference.
        lblTOT_THEO.Text = oCurrencyFormat.FormatNumberToCurrency((decMatTheo + decLabTheo + decMachTheo + decOverTheo), PL_HomeCurrencyCode)
        lblTOT_ACT.Text = oCurrencyFormat.FormatNumberToCurrency((decMatAct + decLabAct + decMachAct + decOverAct), PL_HomeCurrencyCode)
        lblTOT_VAR.Text = oCurrencyFormat.FormatNumberToCurrency((decMatTheo + decLabTheo + decMachTheo + decOverTheo) - (decMatAct + decLabAct + decMachAct + decOverAct), PL_HomeCurrencyCode)

        ' Per-unit cost is shown only when the job has exactly one line; with several lines the
        ' quantities cannot be combined, so the labels read "<MULTIPLE>".
        If flxBOM.Rows.Count - 1 > 1 Then
            lblEUC_THEO.Text = "<MULTIPLE>"
            lblEUC_ACT.Text = "<MULTIPLE>"
            lblEUC_VAR.Text = "<MULTIPLE>"
        ElseIf flxBOM.Rows.Count - 1 = 1 Then

            Dim decTotalProduce As Decimal = 0
            ' The divisor is the planned quantity in column 5, not the remaining quantity: a
            ' theoretical total of 2000 over 50 units gives 40.00 per unit.
            decTotalProduce = CDec(flxBOM.Item(flxBOM.Rows.Count - 1, 5))

            Try
                ' A planned quantity of 0 raises a divide-by-zero, and each of these three labels
                ' then falls back to a formatted 0.
                lblEUC_THEO.Text = oCurrencyFormat.FormatNumberToCurrency((decMatTheo + decLabTheo + decMachTheo + decOverTheo) / decTotalProduce, PL_HomeCurrencyCode)
            Catch
                lblEUC_THEO.Text = oCurrencyFormat.FormatNumberToCurrency(0D, PL_HomeCurrencyCode)
            End Try

            Try
                lblEUC_ACT.Text = oCurrencyFormat.FormatNumberToCurrency((decMatAct + decLabAct + decMachAct + decOverAct) / decTotalProduce, PL_HomeCurrencyCode)
            Catch
                lblEUC_ACT.Text = oCurrencyFormat.FormatNumberToCurrency(0D, PL_HomeCurrencyCode)
            End Try

            Try
                lblEUC_VAR.Text = oCurrencyFormat.FormatNumberToCurrency(((decMatTheo + decLabTheo + decMachTheo + decOverTheo) - (decMatAct + decLabAct + decMachAct + decOverAct)) / decTotalProduce, PL_HomeCurrencyCode)
            Catch
                lblEUC_VAR.Text = oCurrencyFormat.FormatNumberToCurrency(0D, PL_HomeCurrencyCode)
            End Try

        Else
            ' With no lines loaded, all three per-unit labels show a formatted 0.
            lblEUC_THEO.Text = oCurrencyFormat.FormatNumberToCurrency(0D, PL_HomeCurrencyCode)
            lblEUC_ACT.Text = oCurrencyFormat.FormatNumberToCurrency(0D, PL_HomeCurrencyCode)
            lblEUC_VAR.Text = oCurrencyFormat.FormatNumberToCurrency(0D, PL_HomeCurrencyCode)
        End If
    End Sub

End Class
End Namespace
