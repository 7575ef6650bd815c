' Loads one manufacturing job into the close screen. It sends the job's XML to a stored procedure
' and turns the first returned table into rows of the BOM grid, and the second table into serial
' numbers for serial-flagged rows. It then works out unit and line costs. If standard costing is
' off, it spreads the job's WIP balance across the lines. It finishes by showing theoretical,
' actual and variance totals for each cost category. The steps run in a fixed order on the shared
' connection `cn` and grid `flxBOM`: every row must exist before the bin and serial passes,
' because those passes read the row id, location and bin columns back out of the grid.
Imports System.ComponentModel
Imports NorreLio.PalladiumEnterprise.clsMasterServices
Imports System.Data.SqlClient
Imports C1.C1Excel
Imports System.Xml
Imports Palladium.UserInterface
Imports Palladium.Controls
Imports NorreLio.PalladiumEnterprise.DatabaseUtility
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureJobClose
    Inherits System.Windows.Forms.Form

#Region "Forms EVENTS"

    ''' <summary>
    ''' Fills the grid from the result of `ReadEN_XML` for `docNumber`. Every later WIP and cost
    ''' query keys on `txtJobNumber.Text` instead of `docNumber`, so both must name the same job for
    ''' the totals to match the grid. Column positions of the procedure's tables are fixed, and the
    ''' code reads them by index.
    ''' </summary>
    Private Sub LoadClosedJobImport(docNumber As String, XMLData As String)

        ' These totals are declared outside the Try because the label code after the Finally reads
        ' them. An exception ends the Sub inside the Catch, so the labels are written only on a
        ' run that completes normally.
        Dim TotMatTheo As Decimal = 0
        Dim TotLabTheo As Decimal = 0
        Dim TotMachTheo As Decimal = 0
        Dim TotOverTheo As Decimal = 0

        ' Actual totals come from WIP postings, while the theoretical ones above come from the
        ' job's component tables. Each label variance is theoretical minus actual.
        Dim TotMatActCost As Decimal = 0
        Dim TotLabActCost As Decimal = 0
        Dim TotMachActCost As Decimal = 0
        Dim TotOverActCost As Decimal = 0

        Try
            ' ---
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' With standard costing, each line's unit cost is taken straight from column 9, so
            ' manual editing of the cost column is switched off.
            If PL_ManStandardCost Then flxBOM.Cols(MAIN_BOM_COMPITEMCOST).AllowEditing = False      ' SEB0008
            ' ---
            Dim TotalLineStandardCost As Decimal
            ' ---
            Dim OneOrMoreLinesAreLot As Boolean
            ' These flags are set in the row loop. The lot flag triggers the lot recalculation
            ' pass. The serial flag lets WIP spreading run even when the grid has several lines.
            Dim OneOrMoreLinesIsSerial As Boolean
            ' ---
            Dim TotalWIPCost As Decimal
            ' SEB0008 Start
            Dim CloseCost As Decimal
            ' `WIPVariance` starts at the WIP total and drops by each earlier line's share, so the
            ' last line can absorb the rounding remainder.
            Dim WIPVariance As Decimal
            ' `AddVar` holds the current line's share of the WIP. `Residual` sums those shares
            ' into `nudManTotal`.
            Dim AddVar As Decimal
            Dim Residual As Decimal = 0
            ' `LineNetTotalTheo` sums column 3 quantities and `LineNetTotalAct` sums column 14
            ' minus column 10. One of them becomes the divisor for the per-unit close cost,
            ' depending on `optClose`.
            Dim LineNetTotalTheo As Decimal
            Dim LineNetTotalAct As Decimal
            ' SEB0008 End
            ' ---
            Dim Description As String
            ' ---
            ' Get Header Doc Values
            ' ---
            Dim GetJBDocNumber As New SqlCommand("SELECT strReference FROM tblManJob WHERE strJBDocID = @SQJBDocID", cn)
            GetJBDocNumber.Parameters.AddWithValue("@SQJBDocID", docNumber)
            ' The job's reference goes into the form-level `strReference`. A NULL reference makes
            ' `CStr` throw, and the outer Catch then reports the error.
            strReference = CStr(GetJBDocNumber.ExecuteScalar)
            ' ---Load the XML Into DataSets---
            Dim dsResults As New DataSet
            ' The procedure takes the raw XML plus the job id. Table 0 holds one row per component
            ' line. Table 1 holds serial or lot rows, which are matched on an `ItemCode` column.
            Dim command As New SqlCommand("ReadEN_XML", cn)
            Dim daDocuments As SqlDataAdapter
            command.CommandType = CommandType.StoredProcedure
            ' The XML text is parsed into a `SqlXml` value through an `XmlTextReader` whose
            ' `XmlResolver` is `Nothing`, so no external resources are fetched while it is read.
            ' Malformed XML throws and reaches the outer Catch.
            command.Parameters.Add(New SqlClient.SqlParameter("@MyXML",
                                                              SqlDbType.Xml,
                                                              0,
                                                              ParameterDirection.Input,
                                                              True,
                                                              0,
                                                              0,
                                                              Nothing,
                                                              DataRowVersion.Current,
                                                              New SqlTypes.SqlXml(New XmlTextReader(XMLData, XmlNodeType.Document, Nothing) With {.XmlResolver = Nothing})))
            command.Parameters.Add(New SqlClient.SqlParameter("@SQJBDocID",
                                                              docNumber))
            daDocuments = New SqlDataAdapter(command)
            daDocuments.Fill(dsResults)
            ' The row counter restarts so the ids given to new grid rows begin at 1 for this load.
            intRowId = 0
            ' All grid work sits inside this test. If no table comes back, the method goes
            ' straight to the Finally and the labels show zeros. An empty table 0 still runs the
            ' WIP and cost queries.
            If Not IsNothing(dsResults) And dsResults.Tables.Count > 0 Then
                ' By index, table 0 provides: 0 item code, 1 description, 2 location, 3 quantity
                ' to be made, 4 unit, 5 and 6 a quantity-per ratio, 7 and 8 an actual ratio, 9 a
                ' cost, 11 and 13 serial conditions, 12 lot release, 14 quantity per, 15 a serial
                ' or lot flag, 17 bin code.
                For Each row As DataRow In dsResults.Tables(0).Rows
                    ' ---
                    Dim UnitCost As Decimal = 0    ' SEB0008
                    ' Unit cost is column 9 under standard costing, otherwise column 7 divided by
                    ' column 8 and rounded to 4 places. For example, 125.50 / 20 gives 6.2750. A
                    ' zero divisor, a NULL or a bad cast falls into the Catch and the cost becomes
                    ' 0.
                    Try ' SEB0008
                        ' ---
                        If PL_ManStandardCost Then ' SEB0008
                            ' ---
                            UnitCost = row(9)    ' SEB0008
                            ' ---
                        Else
                            ' ---
                            UnitCost = Math.Round(CDec(row(7)) / CDec(row(8)), 4)    ' SEB0008
                            ' ---
                        End If ' SEB0008
                        ' ---
                    Catch ' SEB0008
                        ' ---
                        UnitCost = 0    ' SEB0008
                        ' ---
                    End Try ' SEB0008
                    ' ---
                    Description = String.Empty
                    ' ---
                    Dim DefaultSourceLocationBinCode As String = String.Empty
                    ' The bin is chosen per line. When column 15 is true, the part's default bin
                    ' at the location is used. Otherwise it is the bin whose code equals column 17
                    ' at that location. If the reader returns several rows, the loop keeps the
                    ' last one. If none match, the code and id stay empty and 0.
                    Dim DefaultSourceLocationBinId As Long = 0
                    ' ---
                    If CBool(row(15)) Then
                        ' ---
                        Dim GetSourceLocationBinCode As New SqlCommand("", cn)
                        ' The default bin is the `tblInvExtBin` entry for this part and location
                        ' that has `bitDefault` set to 1.
                        GetSourceLocationBinCode.CommandText = "SELECT tblInvLocBin.strBinCode AS BinCode, tblInvLocBin.lngId AS BinId" & _
                           " FROM tblInvLocBin INNER JOIN tblInvExtBin ON tblInvLocBin.lngId = tblInvExtBin.lngBinId" & _
                           " WHERE tblInvExtBin.strPartNumber = @SQstrPartNumber" & _
                           " AND tblInvExtBin.strLocName = @SQstrLocName" & _
                           " AND tblInvExtBin.bitDefault = 1"
                        ' ---
                        GetSourceLocationBinCode.Parameters.AddWithValue("@SQstrPartNumber", CStr(row(0)))
                        GetSourceLocationBinCode.Parameters.AddWithValue("@SQstrLocName", CStr(row(2)))
                        ' ---
                        Using BinCodeDataReader As SqlDataReader = GetSourceLocationBinCode.ExecuteReader
                            While BinCodeDataReader.Read
                                DefaultSourceLocationBinCode = CStr(BinCodeDataReader.Item("BinCode"))
                                DefaultSourceLocationBinId = CLng(BinCodeDataReader.Item("BinId"))
                            End While
                            BinCodeDataReader.Close()
                        End Using
                    Else
                        ' ---
                        Dim GetSourceLocationBinCode As New SqlCommand("", cn)
                        ' ---
                        GetSourceLocationBinCode.CommandText = "SELECT tblInvLocBin.strBinCode AS BinCode, tblInvLocBin.lngId AS BinId" & _
                            " FROM tblInvLocBin INNER JOIN tblInvExtBin ON tblInvLocBin.lngId = tblInvExtBin.lngBinId" & _
                            " WHERE tblInvExtBin.strPartNumber = @SQstrPartNumber" & _
                            " AND tblInvExtBin.strLocName = @SQstrLocName" & _
                            " AND tblInvExtBin.lngBinID = (SELECT BIN.lngID FROM tblInvLocBin BIN WHERE BIN.strLocName = @SQstrLocName AND BIN.strBinCode = @SQstrBinCode)"
                        ' ---
                        GetSourceLocationBinCode.Parameters.AddWithValue("@SQstrPartNumber", CStr(row(0)))
                        GetSourceLocationBinCode.Parameters.AddWithValue("@SQstrLocName", CStr(row(2)))
                        ' The subquery turns the bin code from column 17 into a bin id within the
                        ' same location. SQL Server raises an error if that code matches more than
                        ' one bin there.
                        GetSourceLocationBinCode.Parameters.AddWithValue("@SQstrBinCode", CStr(row(17)))
                        ' ---
                        Using BinCodeDataReader As SqlDataReader = GetSourceLocationBinCode.ExecuteReader
                            ' ---
                            While BinCodeDataReader.Read
                                DefaultSourceLocationBinCode = CStr(BinCodeDataReader.Item("BinCode"))
                                DefaultSourceLocationBinId = CLng(BinCodeDataReader.Item("BinId"))
                            End While
                            BinCodeDataReader.Close()
                            ' ---
                        End Using
                    End If
                    ' ---
                    If String.IsNullOrEmpty(DefaultSourceLocationBinCode) Then
                        Dim GetProductionBinCode As New SqlCommand("", cn)
                        GetProductionBinCode.CommandText = "SELECT tblInvLocBin.strBinCode AS BinCode, tblInvLocBin.lngId AS BinId" & _
                           " FROM tblInvLocBin INNER JOIN tblInvExtBin ON tblInvLocBin.lngId = tblInvExtBin.lngBinId" & _
                           " WHERE tblInvExtBin.strPartNumber = @SQstrPartNumber" & _
                           " AND tblInvExtBin.strLocName = @SQstrLocName" & _
                           " AND tblInvLocBin.bitProductionBin = 1"
                        GetProductionBinCode.Parameters.AddWithValue("@SQstrPartNumber", CStr(row(0)))
                        GetProductionBinCode.Parameters.AddWithValue("@SQstrLocName", CStr(row(2)))
                        Using productiondataReader As SqlDataReader = GetProductionBinCode.ExecuteReader
                            While productiondataReader.Read
                                Dim ProductionBinCode As String = CStr(productiondataReader.Item("BinCode"))
                                Dim ProductionBinId As Long = CLng(productiondataReader.Item("BinId"))
                            End While
                            productiondataReader.Close()
                        End Using
                    End If
                    ' ---
                    If Not String.IsNullOrEmpty(DefaultSourceLocationBinCode) _
                        And Len(DefaultSourceLocationBinCode) > 0 Then
                        ' ---
                    End If
                    ' ---

                    Dim currentRow As C1.Win.C1FlexGrid.Row = flxBOM.Rows.Add
                    ' Row ids are 1-based and unique within this load. The bin helpers below
                    ' receive them to locate their row.
                    intRowId += 1
                    currentRow(MAIN_BOM_ROWID) = intRowId
                    currentRow(MAIN_BOM_ITEMCODE) = CStr(row(0))
                    currentRow(MAIN_BOM_ITEMDESC) = CStr(row(1))
                    currentRow(MAIN_BOM_SOURCELOCATION) = CStr(row(2))
                    ' Source and destination locations are both set to column 2, so a line starts
                    ' out with no transfer between locations.
                    currentRow(MAIN_BOM_DESTLOCNAME) = CStr(row(2))
                    currentRow(MAIN_BOM_UOM) = CStr(row(4))

                    ' Theoretical BOM
                    currentRow(MAIN_BOM_QTYPER) = CDec(row(14))
                    currentRow(MAIN_BOM_TOBEMADEQ) = CDec(row(3))
                    ' Column 3 feeds both the theoretical divisor and, below, the line total.
                    LineNetTotalTheo += CDec(row(3))    ' SEB0008
                    ' ---
                    LineNetTotalAct += CDec(row(14)) - CDec(row(10))
                    ' Under standard costing the unit cost is column 9, and under actual costing
                    ' it is the column 7/8 ratio computed above. The line total is unit cost times
                    ' column 3, rounded to 2 places. For example, 6.2750 × 12 gives 75.30.
                    currentRow(MAIN_BOM_COMPITEMCOST) = UnitCost
                    ' ---
                    currentRow(MAIN_BOM_TotalLineStandardCost) = Math.Round(UnitCost * CDec(row(3)), 2)
                    ' ---
                    If CBool(row(11)) And CBool(row(13)) Then
                        ' ---
                        currentRow(MAIN_BOM_Serial) = "Unassigned"
                        ' A row is marked as needing serials only when both column 11 and column
                        ' 13 are true. `SerialFlag` alone decides which rows the serial pass
                        ' visits.
                        currentRow(MAIN_BOM_SerialFlag) = CBool(row(11))
                    Else
                        currentRow(MAIN_BOM_SerialFlag) = False
                    End If
                    ' ---
                    Try ' SEB0003
                        ' Quantity per is column 5 divided by column 6, rounded to 4 places. For
                        ' example, 3 / 4 gives 0.7500. A zero or NULL divisor gives 0 through the
                        ' Catch.
                        currentRow(MAIN_BOM_QTYPERIN) = Math.Round(CDec(row(5)) / CDec(row(6)), 4) ' SEB0003
                        ' ---
                    Catch ' SEB0003
                        ' ---
                        currentRow(MAIN_BOM_QTYPERIN) = 0D ' SEB0003
                        ' ---
                    End Try ' SEB0003
                    Try
                        ' Actual quantity required is the same column 7/8 ratio used for the unit
                        ' cost, with the same fallback to 0.
                        currentRow(MAIN_BOM_ACTQTYREQ) = Math.Round(CDec(row(7)) / CDec(row(8)), 4)
                    Catch
                        currentRow(MAIN_BOM_ACTQTYREQ) = 0D
                    End Try
                    currentRow(MAIN_BOM_COMPVAROVERCONS) = CDec(row(9))
                    currentRow(MAIN_BOM_USESTANDARD) = PL_ManStandardCost    ' PCON286
                    ' Any line with column 12 true turns on the lot recalculation pass that runs
                    ' after the serial pass.
                    currentRow(MAIN_BOM_ReleasePartLot) = CBool(row(12))
                    ' ---
                    If CBool(row(12)) And OneOrMoreLinesAreLot = False Then
                        OneOrMoreLinesAreLot = True
                    End If
                    ' This running sum becomes `nudManTotal`. The lot pass or the WIP spreading
                    ' below can replace it.
                    TotalLineStandardCost += CDec(currentRow(MAIN_BOM_TotalLineStandardCost))
                    ' ---
                    currentRow(MAIN_BOM_SerialLotFlag) = CBool(row(15))
                    ' ---
                    If CBool(row(15)) And OneOrMoreLinesIsSerial = False Then
                        ' Column 15 is stored per row, and any true value also unlocks WIP
                        ' spreading for grids with several lines.
                        OneOrMoreLinesIsSerial = True
                    End If
                    ' ---
                Next
                ' ------------------
                ' -ResetGridBinInfo-
                ' ------------------
                For iBinRow As Integer = 1 To flxBOM.Rows.Count - 1
                    ' ---
                    Call getAllBinItems(flxBOM(iBinRow, MAIN_BOM_ITEMCODE), flxBOM(iBinRow, MAIN_BOM_SOURCELOCATION), CInt(flxBOM(iBinRow, MAIN_BOM_ROWID)))
                    ' The bin helpers run only after every row exists. Each call receives the item
                    ' code, source location and row id read back from the grid.
                    Call CheckQtyAvailableInBin(CInt(flxBOM(iBinRow, MAIN_BOM_ROWID)))
                    ' ---
                Next
                ' ---
                For i As Integer = 1 To flxBOM.Rows.Count - 1
                    ' ---
                    If CBool(flxBOM(i, MAIN_BOM_SerialFlag)) Then
                        ' This is a Serial Item
                        Dim rwItems As IEnumerator
                        ' ---
                        oSerialNumbers = New clSerialNumbers
                        ' Each serial-flagged row gets a fresh `clSerialNumbers` collection. Table
                        ' 1 is first narrowed to rows whose `ItemCode` equals the grid item code.
                        ' Each candidate is then checked again with a case-insensitive comparison
                        ' on column 1.
                        rwItems = dsResults.Tables(1).Rows.GetEnumerator
                        Dim dRows As List(Of DataRow) = New List(Of DataRow)
                        ' Limit the result set the for each itemcode
                        ' ---
                        While rwItems.MoveNext
                            ' ---
                            If CType(rwItems.Current, DataRow)("ItemCode") = CStr(flxBOM(i, MAIN_BOM_ITEMCODE)) Then
                                ' ---
                                dRows.Add(CType(rwItems.Current, DataRow))
                                ' ---
                            End If
                        End While
                        ' ---
                        If dRows.Count > 0 Then
                            For Each row As DataRow In dRows
                                ' ---
                                If StrComp(CStr(row(1)), CStr(flxBOM(i, MAIN_BOM_ITEMCODE)), CompareMethod.Text) = 0 Then
                                    ' ---
                                    Dim SerialRow As clSerialNumber
                                    SerialRow = New clSerialNumber
                                    ' The collection entry is tied to grid row index `i`. Its
                                    ' location, bin id and bin code come from the grid, which is
                                    ' why the bin pass has to run first.
                                    SerialRow.LineNumber = i
                                    SerialRow.SerialNumber = CStr(row(2))
                                    SerialRow.Location = CStr(flxBOM(i, MAIN_BOM_SOURCELOCATION))
                                    SerialRow.Quantity = CDec(row(3))
                                    SerialRow.Unit = CStr(row(4))
                                    ' Column 6 says whether an expiry date exists. Only then is
                                    ' column 7 parsed.
                                    SerialRow.ExpiryDateExists = CBool(row(6))
                                    If CBool(row(6)) Then
                                        Dim strExpDate As String = CStr(row(7))
                                        Dim iYear As Integer = 0
                                        Dim iMonth As Integer = 0
                                        Dim iDay As Integer = 0
                                        ' Column 7 is read as eight digits: four for the year, two
                                        ' for the month and two for the day. A shorter string or
                                        ' an invalid date throws, and the outer Catch reports it.
                                        iYear = CInt(strExpDate.Substring(0, 4))
                                        iMonth = CInt(strExpDate.Substring(4, 2))
                                        iDay = CInt(strExpDate.Substring(6, 2))
                                        SerialRow.ExpiryDate = New Date(iYear, iMonth, iDay)
                                    End If
                                    SerialRow.InvSerialType = CStr(row(10))
                                    ' Column 10 gives the serial type and column 8 the serial or
                                    ' lot type. Both are copied as they are.
                                    SerialRow.SerialLotType = CInt(row(8))
                                    SerialRow.BinID = CLng(flxBOM(i, MAIN_BOM_BinID))
                                    SerialRow.Bin = CStr(flxBOM(i, MAIN_BOM_BinCode))
                                    ' ---
                                    oSerialNumbers.Add(SerialRow)
                                    ' ---
                                End If
                            Next
                        End If
                        ' ---
                        If oSerialNumbers.Count > 0 Then
                            ' The collection is kept in the row's `UserData` for later use, and
                            ' the status becomes `Assigned`. With no matches, the status stays
                            ' `Unassigned`.
                            flxBOM.Rows(i).UserData = oSerialNumbers
                            flxBOM(i, MAIN_BOM_Serial) = "Assigned"
                        Else
                            If CBool(flxBOM(i, MAIN_BOM_SerialFlag)) Then
                                flxBOM(i, MAIN_BOM_Serial) = "Unassigned"
                            End If
                        End If
                    End If
                Next
                ' ---
                If OneOrMoreLinesAreLot Then     ' SEB0008 Start
                    ' ---
                    TotalLineStandardCost = 0
                    ' ---
                    For intLoop As Integer = 1 To flxBOM.Rows.Count - 1
                        ' ---
                        If CBool(flxBOM(intLoop, MAIN_BOM_ReleasePartLot)) Then FlxAfterEditBOM(MAIN_BOM_TOBEMADEQ, intLoop, False)
                        ' ---
                        TotalLineStandardCost += CDec(flxBOM(intLoop, MAIN_BOM_TotalLineStandardCost))
                        ' ---
                    Next
                    ' ---
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    ' ---
                End If     ' SEB0008 End
                ' ---
                nudManTotal.Value = TotalLineStandardCost
                ' When any lot row exists, the pass just above re-runs `FlxAfterEditBOM` on each
                ' lot row, re-sums the line totals and reopens `cn`, since that call may have
                ' closed it. The WIP total is then postings from the material, labour, machine and
                ' overhead WIP tables, minus amounts already recorded on `tblManJobClose`. For
                ' example, 500 + 200 + 100 + 50 − 300 gives 550. `ISNULL` yields 0 when nothing
                ' was posted.
                TotalWIPCost = 0
                ' -------------------------------------------------------------------------------
                Dim GetJBDocWIPTotal As New SqlCommand( _
                      "SELECT ISNULL(SUM(Z.decPostAmount), 0) AS decPostAmount FROM" & _
                      " (SELECT SUM(tblManWIPCompInv.decPostAmount) AS decPostAmount" & _
                      " FROM tblManWIP INNER JOIN tblManWIPCompInv ON tblManWIP.strWIPDocID = tblManWIPCompInv.strWIPDocID" & _
                      " WHERE tblManWIP.strJBDocID = @SQJobNumber" & _
                      " UNION ALL SELECT SUM(tblManWIPCompLab.decPostAmount) AS decPostAmount" & _
                      " FROM tblManWIP INNER JOIN tblManWIPCompLab ON tblManWIP.strWIPDocID = tblManWIPCompLab.strWIPDocID" & _
                      " WHERE tblManWIP.strJBDocID = @SQJobNumber" & _
                      " UNION ALL SELECT SUM(tblManWIPCompMach.decPostAmount) AS decPostAmount" & _
                      " FROM tblManWIP INNER JOIN tblManWIPCompMach ON tblManWIP.strWIPDocID = tblManWIPCompMach.strWIPDocID" & _
                      " WHERE tblManWIP.strJBDocID = @SQJobNumber" & _
                      " UNION ALL SELECT SUM(tblManWIPCompOverhead.decPostAmount) AS decPostAmount" & _
                      " FROM tblManWIP INNER JOIN tblManWIPCompOverhead ON tblManWIP.strWIPDocID = tblManWIPCompOverhead.strWIPDocID" & _
                      " WHERE tblManWIP.strJBDocID = @SQJobNumber" & _
                      " UNION ALL SELECT SUM(decManAmount * -1) FROM tblManJobClose" & _
                      " WHERE strJBDocID = @SQJobNumber) Z" _
                      , cn)

                GetJBDocWIPTotal.Parameters.AddWithValue("@SQJobNumber", txtJobNumber.Text)
                ' ---
                Try
                    ' If the query fails or returns an unconvertible value, the WIP total falls
                    ' back to 0 and nothing is spread.
                    TotalWIPCost = CDec(GetJBDocWIPTotal.ExecuteScalar)
                Catch
                    TotalWIPCost = 0
                End Try
                ' ---
                nudWIPTotal.Value = TotalWIPCost ' SEB0008

                ' SEB0003 Start
                ' Recalc single line %
                If PL_ManStandardCost = False _
                    And (flxBOM.Rows.Count - 1 = 1 _
                    Or OneOrMoreLinesIsSerial) Then
                    ' ---
                    CloseCost = 0
                    ' Spreading runs only when standard costing is off and the grid has exactly
                    ' one line or any serial line. Every line then gets the same per-unit close
                    ' cost.
                    AddVar = 0
                    WIPVariance = TotalWIPCost
                    Residual = 0
                    ' ---
                    Try
                        ' The close option divides by the theoretical quantity total, and the
                        ' other option divides by `LineNetTotalAct`. The result is rounded to 4
                        ' places. For example, WIP 10 over a total of 3 gives 3.3333. A zero
                        ' divisor gives 0 through the Catch.
                        If optClose.Checked Then
                            ' ---
                            CloseCost = Math.Round(TotalWIPCost / LineNetTotalTheo, 4)
                            ' ---
                        Else
                            ' ---
                            CloseCost = Math.Round(TotalWIPCost / LineNetTotalAct, 4)
                            ' ---
                        End If ' SEB0008
                        ' ---
                    Catch
                        CloseCost = 0
                    End Try

                    ' ---
                    For F As Integer = 1 To flxBOM.Rows.Count - 1
                        ' ---
                        AddVar = Math.Round(CloseCost * CDec(flxBOM(F, MAIN_BOM_TOBEMADEQ)), 2)
                        ' ---
                        If F = flxBOM.Rows.Count - 1 Then ' Last Row
                            ' With the close option, the last row's amount is forced to whatever
                            ' WIP is left. For example, with three lines of quantity 1 and WIP 10,
                            ' the first two get 3.33 each, leaving 3.34. The last row's computed
                            ' 3.33 is replaced by 3.34, so the lines add up to exactly 10.00.
                            flxBOM(F, MAIN_BOM_COMPITEMCOST) = CloseCost ' SEB0008
                            If optClose.Checked Then
                                If AddVar <> WIPVariance Then
                                    AddVar = WIPVariance
                                End If
                                flxBOM(F, MAIN_BOM_TotalLineStandardCost) = AddVar
                            Else
                                ' With the other option, the last row keeps its own rounded
                                ' amount. `Residual` can then differ from the WIP total by the
                                ' rounding.
                                flxBOM(flxBOM.Rows.Count - 1, MAIN_BOM_COMPITEMCOST) = CloseCost
                                flxBOM(flxBOM.Rows.Count - 1, MAIN_BOM_TotalLineStandardCost) = Math.Round(CloseCost * CDec(flxBOM(flxBOM.Rows.Count - 1, MAIN_BOM_TOBEMADEQ)), 2)
                            End If
                        Else
                            ' Each earlier row reduces the WIP still to be placed before its
                            ' amount is written.
                            WIPVariance -= AddVar
                            flxBOM(F, MAIN_BOM_COMPITEMCOST) = CloseCost
                            flxBOM(F, MAIN_BOM_TotalLineStandardCost) = AddVar
                        End If
                        Residual += AddVar
                    Next F
                    ' After spreading, the manufactured total shown is the sum of the spread line
                    ' amounts, not the standard-cost sum.
                    nudManTotal.Value = Residual
                End If
                ' SEB0003 End

                ' ------------------------------------------------------------------------------------------------

                ' ---
                gbxClose.Enabled = True
                ' Close options and the document date become editable only after a load that
                ' reaches this point.
                dtpDocDate.Enabled = True
                ' --------------------------
                ' -SINGLE JOB COST TO DATE-
                ' --------------------------
                ' Get Job Cost Material this Job
                If cn.State <> ConnectionState.Open Then cn.Open()
                ' Each of the four category queries returns one row. Column 0 is the theoretical
                ' sum of `decManAmount` in the job's component table for that category. Column 1
                ' is that category's WIP postings for the job. `ISNULL` makes both 0 when no rows
                ' exist.
                Dim jbtrnMatCmd As New SqlCommand( _
                      "SELECT ISNULL(SUM(decManAmount),0), ISNULL((SELECT ISNULL(SUM(tblManWIPCompInv.decPostAmount),0) FROM tblManWIP INNER JOIN tblManWIPCompInv ON tblManWIP.strWIPDocID = tblManWIPCompInv.strWIPDocID WHERE tblManWIP.strJBDocID = @SQJBDocID),0) FROM tblManJobCompInv WHERE strJBDocID = @SQJBDocID" _
                      , cn)
                ' ---
                jbtrnMatCmd.Parameters.AddWithValue("@SQJBDocID", txtJobNumber.Text)
                ' ---
                Using jbtrnMatReader As SqlDataReader = jbtrnMatCmd.ExecuteReader
                    ' ---
                    While jbtrnMatReader.Read
                        ' ---
                        TotMatTheo = CDec(jbtrnMatReader.Item(0))
                        ' The reader loop reads the single aggregate row. Any later rows would
                        ' overwrite the earlier values.
                        TotMatActCost = CDec(jbtrnMatReader.Item(1))
                        '---
                    End While
                    ' ---
                    jbtrnMatReader.Close()
                    ' ---
                End Using

                ' Get Job Cost Labour this Job
                Dim jbtrnLabCmd As New SqlCommand( _
                      "SELECT ISNULL(SUM(decManAmount),0), ISNULL((SELECT ISNULL(SUM(tblManWIPCompLab.decPostAmount),0) FROM tblManWIP INNER JOIN tblManWIPCompLab ON tblManWIP.strWIPDocID = tblManWIPCompLab.strWIPDocID WHERE tblManWIP.strJBDocID = @SQJBDocID),0) FROM tblManJobCompLab WHERE strJBDocID = @SQJBDocID" _
                      , cn)
                ' ---
                jbtrnLabCmd.Parameters.AddWithValue("@SQJBDocID", txtJobNumber.Text)
                ' ---
                Using jbtrnLabReader As SqlDataReader = jbtrnLabCmd.ExecuteReader
                    ' ---
                    While jbtrnLabReader.Read
                        ' ---
                        TotLabTheo = CDec(jbtrnLabReader.Item(0))
                        ' Labour uses the same pattern as material, with the labour tables.
                        TotLabActCost = CDec(jbtrnLabReader.Item(1))
                        ' ---
                    End While
                    ' ---
                    jbtrnLabReader.Close()
                    ' ---
                End Using
                ' Get Job Cost Machine this Job
                Dim jbtrnMachCmd As New SqlCommand( _
                       "SELECT ISNULL(SUM(decManAmount),0), ISNULL((SELECT ISNULL(SUM(tblManWIPCompMach.decPostAmount),0) FROM tblManWIP INNER JOIN tblManWIPCompMach ON tblManWIP.strWIPDocID = tblManWIPCompMach.strWIPDocID WHERE tblManWIP.strJBDocID = @SQJBDocID),0) FROM tblManJobCompMach WHERE strJBDocID = @SQJBDocID" _
                       , cn)
                ' ---
                jbtrnMachCmd.Parameters.AddWithValue("@SQJBDocID", txtJobNumber.Text)
                ' ---
                Using jbtrnMachReader As SqlDataReader = jbtrnMachCmd.ExecuteReader
                    ' ---
                    While jbtrnMachReader.Read
                        ' ---
                        TotMachTheo = CDec(jbtrnMachReader.Item(0))
                        ' Machine uses the same pattern, with the machine tables.
                        TotMachActCost = CDec(jbtrnMachReader.Item(1))
                        ' ---
                    End While
                    ' ---
                    jbtrnMachReader.Close()
                    ' ---
                End Using
                ' Get Job Cost OVERHEAD this Job
                Dim jbtrnOverCmd As New SqlCommand( _
                       "SELECT ISNULL(SUM(decManAmount),0), ISNULL((SELECT ISNULL(SUM(tblManWIPCompOverhead.decPostAmount),0) FROM tblManWIP INNER JOIN tblManWIPCompOverhead ON tblManWIP.strWIPDocID = tblManWIPCompOverhead.strWIPDocID WHERE tblManWIP.strJBDocID = @SQJBDocID),0) FROM tblManJobCompOverhead WHERE strJBDocID = @SQJBDocID" _
                       , cn)
                ' ---
                jbtrnOverCmd.Parameters.AddWithValue("@SQJBDocID", txtJobNumber.Text)
                ' ---
                Using jbtrnOverReader As SqlDataReader = jbtrnOverCmd.ExecuteReader
                    ' ---
                    While jbtrnOverReader.Read
                        ' ---
                        TotOverTheo = CDec(jbtrnOverReader.Item(0))
                        ' Overhead uses the same pattern, with the overhead tables.
                        TotOverActCost = CDec(jbtrnOverReader.Item(1))
                        ' ---
                    End While
                    ' ---
                    jbtrnOverReader.Close()
                    ' ---
                End Using
                ' ---
                flxBOM.Focus()
                ' Selecting column 2 and then column 1 of the first data row leaves the cursor on
                ' that row's first column.
                flxBOM.Select(1, 2, True)
                flxBOM.Select(1, 1, True)
                ' ---

            End If

            ' ---
        Catch ex As Exception

            ' The error is shown and the Sub exits. The Finally still runs the variance check and
            ' closes the connection, but the label block below is skipped.
            ErrorDialog.Show(ex, Me, False)
            Exit Sub

        Finally
            ' ---
            CheckManWIPVariance()
            ' ---
            Try
                ' Any failure while closing the connection is ignored, so it cannot hide the
                ' original error or stop the variance check.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
            ' ---
        End Try
        ' SEB0008 Start
        lblMAT_THEO.Text = oCurrencyFormat.FormatNumberToCurrency(TotMatTheo,
                                                                  PL_HomeCurrencyCode)
        ' Each category label is formatted in the home currency from the totals gathered above.
        lblLAB_THEO.Text = oCurrencyFormat.FormatNumberToCurrency(TotLabTheo,
                                                                  PL_HomeCurrencyCode)
        lblMACH_THEO.Text = oCurrencyFormat.FormatNumberToCurrency(TotMachTheo,
                                                                   PL_HomeCurrencyCode)
        lblOVER_THEO.Text = oCurrencyFormat.FormatNumberToCurrency(TotOverTheo,
                                                                   PL_HomeCurrencyCode)

        lblMAT_ACT.Text = oCurrencyFormat.FormatNumberToCurrency(TotMatActCost,
                                                                 PL_HomeCurrencyCode)
        lblLAB_ACT.Text = oCurrencyFormat.FormatNumberToCurrency(TotLabActCost,
                                                                 PL_HomeCurrencyCode)
        lblMACH_ACT.Text = oCurrencyFormat.FormatNumberToCurrency(TotMachActCost,
                                                                  PL_HomeCurrencyCode)
        lblOVER_ACT.Text = oCurrencyFormat.FormatNumberToCurrency(TotOverActCost,
                                                                  PL_HomeCurrencyCode)

        ' Variance is theoretical minus actual. For example, material of 400 theoretical and 450
        ' actual shows −50.
        lblMAT_VAR.Text = oCurrencyFormat.FormatNumberToCurrency(TotMatTheo - TotMatActCost,
                                                                 PL_HomeCurrencyCode)
        lblLAB_VAR.Text = oCurrencyFormat.FormatNumberToCurrency(TotLabTheo - TotLabActCost,
                                                                 PL_HomeCurrencyCode)
        lblMACH_VAR.Text = oCurrencyFormat.FormatNumberToCurrency(TotMachTheo - TotMachActCost,
                                                                  PL_HomeCurrencyCode)
        lblOVER_VAR.Text = oCurrencyFormat.FormatNumberToCurrency(TotOverTheo - TotOverActCost,
                                                                  PL_HomeCurrencyCode)

        ' The grand totals add the four categories, and the total variance is their theoretical
        ' minus actual.
        lblTOT_THEO.Text = oCurrencyFormat.FormatNumberToCurrency(TotMatTheo + TotLabTheo + TotMachTheo + TotOverTheo,
                                                                  PL_HomeCurrencyCode)
        lblTOT_ACT.Text = oCurrencyFormat.FormatNumberToCurrency(TotMatActCost + TotLabActCost + TotMachActCost + TotOverActCost,
                                                                 PL_HomeCurrencyCode)
        lblTOT_VAR.Text = oCurrencyFormat.FormatNumberToCurrency((TotMatTheo + TotLabTheo + TotMachTheo + TotOverTheo) - (TotMatActCost + TotLabActCost + TotMachActCost + TotOverActCost),
                                                                 PL_HomeCurrencyCode)
        ' Per-unit figures only make sense for a single line. With several lines the labels show a
        ' marker, and with none they show 0.
        If flxBOM.Rows.Count - 1 > 1 Then
            ' ---
            lblEUC_THEO.Text = "<MULTIPLE>"
            lblEUC_ACT.Text = "<MULTIPLE>"
            lblEUC_VAR.Text = "<MULTIPLE>"
            ' ---
        ElseIf flxBOM.Rows.Count - 1 = 1 Then
            ' ---
            Dim ProdQty As Decimal = CDec(flxBOM(flxBOM.Rows.Count - 1, MAIN_BOM_QTYPER))
            ' Per-unit figures divide by that line's quantity per, which is column 14. For
            ' example, a total of 1000 over 25 gives 40. A zero quantity throws
            ' `DivideByZeroException`, and the label shows 0.
            Try
                lblEUC_THEO.Text = oCurrencyFormat.FormatNumberToCurrency((TotMatTheo + TotLabTheo + TotMachTheo + TotOverTheo) / ProdQty,
                                                                          PL_HomeCurrencyCode)
            Catch
                lblEUC_THEO.Text = oCurrencyFormat.FormatNumberToCurrency(0,
                                                                          PL_HomeCurrencyCode)
            End Try
            Try
                ' Actual per unit is the actual total divided by the same quantity, with the same
                ' zero fallback.
                lblEUC_ACT.Text = oCurrencyFormat.FormatNumberToCurrency((TotMatActCost + TotLabActCost + TotMachActCost + TotOverActCost) / ProdQty,
                                                                         PL_HomeCurrencyCode)
            Catch
                lblEUC_ACT.Text = oCurrencyFormat.FormatNumberToCurrency(0,
                                                                         PL_HomeCurrencyCode)
            End Try
            Try
                ' Variance per unit is the total variance divided by the quantity, with the same
                ' zero fallback.
                lblEUC_VAR.Text = oCurrencyFormat.FormatNumberToCurrency(((TotMatTheo + TotLabTheo + TotMachTheo + TotOverTheo) - (TotMatActCost + TotLabActCost +
                                                                         TotMachActCost + TotOverActCost)) / ProdQty,
                                                                         PL_HomeCurrencyCode)
            Catch
                lblEUC_VAR.Text = oCurrencyFormat.FormatNumberToCurrency(0,
                                                                         PL_HomeCurrencyCode)
            End Try
            ' ----------------
            ' ---
        Else
            ' ---
            lblEUC_THEO.Text = oCurrencyFormat.FormatNumberToCurrency(0,
                                                                      PL_HomeCurrencyCode)
            ' An empty grid has no quantity to divide by, so all per-unit labels show 0.
            lblEUC_ACT.Text = oCurrencyFormat.FormatNumberToCurrency(0,
                                                                     PL_HomeCurrencyCode)
            lblEUC_VAR.Text = oCurrencyFormat.FormatNumberToCurrency(0,
                                                                     PL_HomeCurrencyCode)
            ' ---
        End If
        ' SEB0008 End

    End Sub

#End Region

End Class
End Namespace
