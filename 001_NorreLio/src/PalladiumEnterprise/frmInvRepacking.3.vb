' Loads and prepares inventory repacking data for this form. The BOM button or menu puts one
' source part in the original-items grid and its BOM components, scaled to the chosen quantity, in
' the repackaged-items grid. Each row is priced from stock value at its location, or from a
' purchase-price average. LoadTheForm reads company options, the next document number and
' departments, then clears the form. uFillData gathers a saved document into a typed dataset. All
' of them share the connection cn, opening it only when needed and closing it when done.
Option Explicit On

Imports NorreLio.Palladium.Common.Settings
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvRepacking
    Inherits System.Windows.Forms.Form

#Region "Global declarations"
    'Initialize the DAL

    'declare the module-level variables

    'Initialize the list of bin locations for the Original Items

#End Region

    ''' <summary>
    ''' Handles both the button and the menu item. It rebuilds both grids from the part picked in
    ''' the BOM dialog, then reprices, reweighs and checks stock for every row. Any error clears the
    ''' form again, so a half-loaded BOM is never left in the grids.
    ''' </summary>
    Private Sub btnLoadBOM_Click(sender As System.Object, e As EventArgs) Handles btnLoadBOM.Click, mnuAssemblyLoadBOM.Click

        'Clear the window
        If ClearForm(False, False) = False Then
            ' ClearForm returning False stops the load before the dialog opens, so current grid
            ' contents survive.
            Exit Sub
        End If

        'Show the New BOM window
        Dim frmBOM As New frmInvAssemblyBOM
        ' The dialog is forced into disassembly mode and its mode group is disabled, so the user
        ' can only choose which part to break down and how many.
        frmBOM.optDisAssemble.Checked = True
        frmBOM.gbxAssembly.Enabled = False

        ' Nothing happens unless the dialog returns OK; cancelling leaves the already cleared form
        ' as it is.
        If frmBOM.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then

            'initialize data
            Try
                ' Both row variables stay Nothing until a row is added to the grid they belong to.
                Dim rowBOM As C1.Win.C1FlexGrid.Row
                Dim rowRI As C1.Win.C1FlexGrid.Row
                With Me

                    ' The connection is shared with the rest of the class, so it is opened only if
                    ' it is not already open.
                    If cn.State <> ConnectionState.Open Then
                        cn.Open()
                    End If

                    'Check if we have already have data in the grid, clear it first
                    .flxOriginalIItems.Rows.Count = 1
                    ' Setting Rows.Count to 1 keeps only the header row in each grid. The data
                    ' loops further down therefore start at index 1.
                    .flxRepackagedItems.Rows.Count = 1

                    'Fetch the BOM Qty of the original item and store it in a variable
                    Dim cmdBOMQty As New SqlClient.SqlCommand("SELECT intBOMQty FROM tblInv WHERE strPartNumber = @SQPart", cn)
                    cmdBOMQty.Parameters.AddWithValue("@SQPart", frmBOM.txtPartNumber.Text)
                    ' intBOMQty is the quantity the BOM recipe is written for, and it is the
                    ' divisor of the scaling ratio below. If the part is not found, ExecuteScalar
                    ' returns Nothing, which CInt turns into 0.
                    Dim intBOMQty As Integer = CInt(cmdBOMQty.ExecuteScalar())

                    'Define the extra information for the serialization
                    Dim isSerialized As Boolean = False
                    ' Both flags stay False when the part row is missing. In that case the
                    ' original item is loaded as a plain, non-serialized line.
                    Dim hasDimensions As Boolean = False

                    'Get the unit cost of the original item
                    Dim decOIUnitCost As Decimal = 0
                    ' Both values stay 0 unless the part query below returns a row.
                    Dim decAvgUnitCost As Decimal = 0

                    'Save the primary result in the datareader
                    Dim cmdOI As New SqlClient.SqlCommand("SELECT tblInv.bitInvSerialType, ISNULL(tblInvSerialTypes.bitDimensionExist,0), tblInv.decMass, tblInv.decLastPPUnit, tblInv.decBuyToStock FROM tblInv LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE tblInv.strPartNumber = @SQPart", cn)
                    ' Column order matters here. Index 0 is the serial type, 1 is dimension-exist
                    ' (0 when there is no serial type), 2 is decMass, 3 is last purchase price and
                    ' 4 is buy-to-stock.
                    cmdOI.Parameters.AddWithValue("@SQPart", frmBOM.txtPartNumber.Text)

                    'Get the desired result from the datareader
                    Using drOI As SqlClient.SqlDataReader = cmdOI.ExecuteReader
                        ' Only the first row is read, because strPartNumber is expected to pick
                        ' out a single tblInv record.
                        If drOI.HasRows Then
                            drOI.Read()
                            isSerialized = CBool(drOI(0))
                            hasDimensions = CBool(drOI(1))
                            ' decOIUnitCost actually receives decMass, not a cost. Grid column 6
                            ' is filled from it, and column 7 then becomes quantity times that
                            ' mass.
                            decOIUnitCost = CDec(drOI(2))
                            ' Fallback unit cost is last purchase price divided by buy-to-stock
                            ' units. For example, 12.50 / 10 gives 1.2500. A zero buy-to-stock
                            ' value throws here, and the Catch then clears the form.
                            decAvgUnitCost = Math.Round(CDec(drOI(3)) / CDec(drOI(4)), 4)
                        End If
                        'close the datareader
                        drOI.Close()
                    End Using

                    'Get the ratio of BOM so it can be used to calculate the Qty of the items
                    Dim intRatioBOMQty As Decimal
                    ' The scaling ratio is the requested quantity over the BOM's base quantity.
                    ' Requesting 25 of a BOM written for 10 gives 2.5, so a component using 4 per
                    ' BOM becomes 10. An intBOMQty of 0 throws, and the Catch handles it.
                    intRatioBOMQty = frmBOM.nudBOMQty.Value / intBOMQty

                    'GetInvLocation
                    Dim strLocation As String = FetchInvLocation(frmBOM.txtPartNumber.Text)

                    ' The original-items grid holds exactly one data row after this, because it
                    ' was reset to the header above.
                    rowBOM = .flxOriginalIItems.Rows.Add()
                    ' intOIRowId is a class-level counter that is not reset here. Each original
                    ' row gets a new id, and bin and serial lists are keyed by it through column
                    ' 15.
                    intOIRowId += 1

                    ' The grid has fixed columns. 1 is part, 2 is description, 3 is location, 4 is
                    ' quantity, 6 is unit mass, 7 is total mass, 8 is unit cost, 9 is extended
                    ' cost, 10 is serial text, 11 is the serial flag, 14 is dimensions and 15 is
                    ' the row id.
                    rowBOM.Item(1) = frmBOM.txtPartNumber.Text
                    rowBOM.Item(2) = frmBOM.txtDesc.Text
                    rowBOM.Item(3) = strLocation
                    ' Column 18 keeps a copy of the location as it was loaded, next to the
                    ' editable column 3.
                    rowBOM.Item(18) = rowBOM.Item(3)
                    rowBOM.Item(4) = frmBOM.nudBOMQty.Value
                    ' Column 17 likewise keeps the quantity as it was loaded.
                    rowBOM.Item(17) = rowBOM.Item(4)
                    rowBOM.Item(6) = decOIUnitCost
                    ' Total mass is quantity times unit mass, rounded to 2 places. For example, 25
                    ' × 0.4 = 10.00.
                    rowBOM.Item(7) = Math.Round(CDec(rowBOM.Item(4)) * CDec(rowBOM.Item(6)), 2)


                    ' A row is flagged as serialized only when the part has a serial type and that
                    ' type records dimensions. A serial type without dimensions ends up with
                    ' column 11 False.
                    If isSerialized = True And hasDimensions = True Then
                        'Update the Serial Column
                        rowBOM.Item(10) = "Unassigned"
                        'set the serialize flag
                        rowBOM.Item(11) = isSerialized
                    Else
                        'set the serialize flag
                        rowBOM.Item(11) = False
                    End If

                    ' Column 14 is stored separately from the serial flag. It alone decides
                    ' whether serial numbers are refreshed further down.
                    rowBOM.Item(14) = hasDimensions
                    ' Column 15 links this grid row to its entries in the bin lists.
                    rowBOM.Item(15) = intOIRowId

                    ' Stock at the chosen location gives a weighted unit cost when there is stock
                    ' on hand.
                    Dim cmdUC As New SqlClient.SqlCommand("SELECT decValue, decOnHand FROM tblInvExt WHERE strPartNumber = @SQPart AND strLocName = @SQLoc",
                                                          cn)
                    cmdUC.Parameters.AddWithValue("@SQPart", frmBOM.txtPartNumber.Text)
                    cmdUC.Parameters.AddWithValue("@SQLoc", strLocation)

                    ' With stock on hand, unit cost is decValue / decOnHand. For example, 300 /
                    ' 120 gives 2.5000. With zero or negative stock, or no row at that location,
                    ' the purchase-price average is used instead.
                    Using drUC As SqlClient.SqlDataReader = cmdUC.ExecuteReader
                        If drUC.HasRows Then
                            drUC.Read()
                            If CDec(drUC(1)) <= 0 Then
                                rowBOM.Item(8) = decAvgUnitCost
                            Else
                                rowBOM.Item(8) = Math.Round(CDec(drUC(0)) / CDec(drUC(1)), 4)
                            End If
                        Else
                            rowBOM.Item(8) = decAvgUnitCost
                        End If

                        'close the datareader
                        drUC.Close()
                    End Using

                    ' Extended cost is unit cost times quantity, rounded to cents. For example,
                    ' 2.5 × 25 = 62.50. It must follow the cost lookup above because it reads
                    ' column 8.
                    rowBOM.Item(9) = Math.Round(rowBOM.Item(8) * rowBOM.Item(4), 2)

                    ' The last argument is 1 for the original-items grid and 0 for repackaged
                    ' items. Right after the bin lookup, listInvBinExtOIRowId drops every entry
                    ' tagged with this row's id.
                    getAllBinItems(rowBOM.Item(1), rowBOM.Item(3), rowBOM.Item(15), 1)

                    'Remove the Bin Location items of the current item
                    listInvBinExtOIRowId.RemoveAll(Function(x) x.intRowId = rowBOM.Item(15))
                    'Check the quantity available

                    CheckQuantityAvailable(.flxOriginalIItems.Rows.Count - 1, GridType.OriginalItem)

                    'Get the serial when the item is serialized
                    If CBool(rowBOM.Item(14)) = True Then
                        ' The row index is Rows.Count - 1, which is the single row just added.
                        RefreshSerialNumbersOriginalItems(.flxOriginalIItems.Rows.Count - 1)
                    End If

                    ' The helpers called above work with the same cn, so its state is checked
                    ' again before the component query.
                    If cn.State <> ConnectionState.Open Then
                        cn.Open()
                    End If

                    'Return all items that is from the BOM
                    Dim strPartItemNumber As String = ""

                    ' There is one result row per BOM component. The columns are part,
                    ' description, quantity per BOM, serial type, location, dimension-exist (0 if
                    ' no serial type), mass, last purchase price and buy-to-stock.
                    Dim cmdRI As New SqlClient.SqlCommand("SELECT tblInvBOM.strPartItemNumber, tblInv.strDesc, " & _
                                                          "tblInvBOM.intQtyToUse, tblInv.bitInvSerialType, " & _
                                                          "tblInvBOM.strLocName, ISNULL(tblInvSerialTypes.bitDimensionExist,0), tblInv.decMass, tblInv.decLastPPUnit, " & _
                                                          "tblInv.decBuyToStock " & _
                                                          "FROM tblInvBOM " & _
                                                          "INNER JOIN tblInv ON tblInvBOM.strPartItemNumber = tblInv.strPartNumber " & _
                                                          "LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " & _
                                                          "WHERE tblInvBOM.strPartNumber = @SQPart", cn)
                    cmdRI.Parameters.AddWithValue("@SQPart", frmBOM.txtPartNumber.Text)

                    ' Rows are read in whatever order the server returns them. A BOM with no
                    ' components leaves the repackaged grid with only its header.
                    Using drRI As SqlClient.SqlDataReader = cmdRI.ExecuteReader
                        While drRI.Read
                            rowRI = .flxRepackagedItems.Rows.Add()
                            ' intRIRowId is the class-level counter for repackaged rows and works
                            ' like intOIRowId.
                            intRIRowId += 1

                            strPartItemNumber = CStr(drRI(0))

                            rowRI.Item(1) = strPartItemNumber
                            rowRI.Item(2) = CStr(drRI(1))
                            ' Each component keeps the location stored on its BOM line, not the
                            ' original item's location.
                            rowRI.Item(3) = CStr(drRI(4))
                            rowRI.Item(18) = rowRI.Item(3)

                            ' Component quantity is BOM quantity-to-use times the ratio, rounded
                            ' to 4 places. For example, 4 × 2.5 = 10.0000.
                            rowRI.Item(4) = Math.Round(CDec(drRI(2)) * CDec(intRatioBOMQty), 4)
                            rowRI.Item(17) = rowRI.Item(4)

                            ' Column 6 takes the component's decMass, so column 7 is again the
                            ' total mass.
                            rowRI.Item(6) = drRI(6)

                            rowRI.Item(7) = Math.Round(CDec(rowRI.Item(4)) * CDec(rowRI.Item(6)), 2)

                            ' This purchase-price average is only a starting value. The pricing
                            ' loop below replaces it when the location has stock on hand. A zero
                            ' buy-to-stock value throws here.
                            rowRI.Item(8) = Math.Round(CDec(drRI(7)) / CDec(drRI(8)), 4)

                            ' The serial rule matches the original item: the row is flagged only
                            ' when there is both a serial type and recorded dimensions.
                            If CBool(drRI(3)) = True And CBool(drRI(5)) = True Then
                                'Update the Serial Column
                                rowRI.Item(10) = "Unassigned"
                                ' set the serialize flag
                                rowRI.Item(11) = CBool(drRI(3))
                            Else
                                ' set the serialize flag
                                rowRI.Item(11) = False
                            End If

                            ' As for the original item, column 14 rather than the serial flag
                            ' later triggers the serial refresh.
                            rowRI.Item(14) = CBool(drRI(5))
                            ' Column 15 ties the row to listInvBinExtRIRowId entries.
                            rowRI.Item(15) = intRIRowId

                        End While
                        ' The reader is closed before the per-row queries below reuse the same
                        ' connection.
                        drRI.Close()
                    End Using

                    'Rows in the repackage grid
                    For i As Integer = 1 To .flxRepackagedItems.Rows.Count - 1

                        ' Each repackaged row is priced from the stock at its own location. Rows
                        ' with no stock at that location keep the purchase-price average set
                        ' above.
                        Dim cmdUC2 As New SqlClient.SqlCommand("SELECT decValue, decOnHand FROM tblInvExt WHERE strPartNumber = @SQPart AND strLocName = @SQLoc", cn)
                        ' Both parameters are typed NVarChar explicitly, and the values are read
                        ' back from grid columns 1 and 3.
                        cmdUC2.Parameters.AddWithValue("@SQPart", CStr(.flxRepackagedItems(i, 1))).SqlDbType = SqlDbType.NVarChar
                        cmdUC2.Parameters.AddWithValue("@SQLoc", CStr(.flxRepackagedItems(i, 3))).SqlDbType = SqlDbType.NVarChar

                        ' SingleRow tells the provider only one record is wanted for this part and
                        ' location.
                        Using drUC2 As SqlClient.SqlDataReader = cmdUC2.ExecuteReader(CommandBehavior.SingleRow)
                            If drUC2.HasRows Then
                                drUC2.Read()
                                ' Unlike the original item, there is no else branch here. Zero or
                                ' negative on-hand stock simply leaves column 8 unchanged.
                                If CDec(drUC2(1)) > 0 Then
                                    .flxRepackagedItems(i, 8) = Math.Round(CDec(drUC2(0)) / CDec(drUC2(1)), 4)
                                End If
                            End If

                            drUC2.Close()
                        End Using

                        ' Extended cost for each row is recomputed after the cost lookup, as unit
                        ' cost times quantity rounded to 2 places.
                        .flxRepackagedItems(i, 9) = Math.Round(.flxRepackagedItems(i, 8) * .flxRepackagedItems(i, 4), 2)

                        ' The flag 0 marks this lookup as belonging to the repackaged-items grid.
                        ' The matching RemoveAll then clears listInvBinExtRIRowId entries carrying
                        ' this row's id.
                        getAllBinItems(.flxRepackagedItems(i, 1), .flxRepackagedItems(i, 3), .flxRepackagedItems(i, 15), 0)

                        'Remove the Bin Location items of the current item
                        listInvBinExtRIRowId.RemoveAll(Function(x) x.intRowId = .flxRepackagedItems(i, 15))

                        'Check the quantity available
                        CheckQuantityAvailable(i, GridType.RepackagingItem)

                        'Get the serial when the item is serialized
                        If CBool(.flxRepackagedItems(i, 14)) = True Then
                            ' Serial numbers are refreshed per row, only for rows whose column 14
                            ' shows dimensions.
                            RefreshSerialNumbersRepackagedItems(i)
                        End If
                    Next

                    If chkUnitCost.Checked = True Then
                        ' UnitCostChange runs only when the unit-cost option is ticked, after
                        ' every row has its quantity and cost.
                        UnitCostChange()
                    End If

                    ' Weights are recalculated after both grids are fully loaded.
                    CalcWeight()

                    'Always have an empty row
                    ValidateGridAddNewIfNeeded()

                    If .flxOriginalIItems.Rows.Count > 1 Then
                        ' Selecting column 3 and then column 1 of the first data row leaves the
                        ' cursor on the part number. The True argument scrolls that cell into
                        ' view.
                        .flxOriginalIItems.Select(1, .flxOriginalIItems.Cols(3).Index, True)
                        .flxOriginalIItems.Select(1, .flxOriginalIItems.Cols(1).Index, True)
                    End If
                    If .flxRepackagedItems.Rows.Count > 1 Then
                        ' The same two-step selection is applied to the repackaged grid, but only
                        ' when it received component rows.
                        .flxRepackagedItems.Select(1, .flxRepackagedItems.Cols(3).Index, True)
                        .flxRepackagedItems.Select(1, .flxRepackagedItems.Cols(1).Index, True)
                    End If

                End With

            Catch ex As Exception
                ' On any error both grids are cleared and the error is shown non-fatally, so the
                ' user sees an empty form rather than partial data.
                ClearForm(True, True)
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Finally
                ' Errors while closing the connection are swallowed, so they cannot hide the
                ' original exception or escape the handler.
                Try
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                Catch
                End Try
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Sets up the form when it opens. The data layer is created and company options are read over
    ''' cn. The date limits are applied after the connection is closed, and the form is cleared last
    ''' so it starts empty.
    ''' </summary>
    Public Sub LoadTheForm()

        'db
        dal = New DAL(Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)

        ' If any query in this block fails, the error is shown and the remaining setup inside the
        ' Try is skipped. The date limits and the clear below still run.
        Try

            'open connection
            If cn.State <> ConnectionState.Open Then
                ' The connection is opened once for all the option, document-number, department
                ' and serial-type queries.
                cn.Open()
            End If

            'get allow negative qty on order option
            Dim cmdNegQty As New SqlClient.SqlCommand("SELECT bitNegInv FROM tblCoOpts", cn)
            ' ExecuteScalar takes bitNegInv from the first row of tblCoOpts, and blnAllowNegInv
            ' keeps it for stock checks elsewhere in the class.
            blnAllowNegInv = CBool(cmdNegQty.ExecuteScalar())

            'company name
            tslCoName.Text = mSysVariables.PL_CurrentCompanyName

            'button names
            btnRecord.Text = PL_NameRecord

            'menu option names
            mnuFileRecord.Text = mnuFileRecord.Text.Replace("#Rec#", CStr(IIf(PL_NameRecord.StartsWith("R"), "&" & PL_NameRecord, PL_NameRecord)))

            'set the start and cut off date values
            dtePickerStartDate = DateAdd(DateInterval.Month, -1, dteSessionDate)
            ' The picker range runs from one month before the session date to the end of the
            ' current year.
            dtePickerEndDate = dteCurrentYearEnds

            ' The document date defaults to the session date.
            dtpDate.Value = dteSessionDate

            'set the doc number
            Dim cmdNextDocNumber As New SqlClient.SqlCommand("SELECT ISNULL(MAX(intRepackDocID), 0) + 1 FROM tblInvRepackDoc", cn)
            ' The next document number is the highest stored intRepackDocID plus one. So 57 gives
            ' 58, and an empty table gives 1 because of ISNULL.
            lngNextDocNumber = CLng(cmdNextDocNumber.ExecuteScalar())

            'get default opton for project code auto generate
            Dim cmdProjOpt As New SqlClient.SqlCommand("SELECT bitProjInvRepack FROM tblCoOpts", cn)
            ' blnAutoProjects holds the company default for generating a project code on
            ' repacking.
            blnAutoProjects = CBool(cmdProjOpt.ExecuteScalar())

            ' "- None -" is added first in every case, so index 0 always means no department.
            cboDepartment.Items.Add("- None -")
            ' Departments are loaded only when they are enabled. Otherwise the combo and its label
            ' are hidden, but the combo still holds the "- None -" entry.
            If PL_DepartmentsEnabled = True Then
                'load departments names
                Dim cmdDepartments As New SqlClient.SqlCommand("SELECT intDept, strDesc FROM tblDepartments", cn)
                Using reader As SqlClient.SqlDataReader = cmdDepartments.ExecuteReader
                    While reader.Read()
                        ' Each entry is the department number and description joined by a space,
                        ' for example "3 Warehouse". Any code that reads the number back has to
                        ' split on that first space.
                        cboDepartment.Items.Add(CStr(reader(0)) & " " & CStr(reader(1)))
                    End While

                    'close the datareader
                    reader.Close()
                End Using
            Else
                cboDepartment.Visible = False
                lblDepartment.Visible = False
            End If
            ' Index 0 is selected in both branches, so the combo always starts at "- None -".
            cboDepartment.SelectedIndex = 0

            'Check SerialType table if exists at least a record
            Dim cmdSerialExists As New SqlClient.SqlCommand("SELECT COUNT(strInvSerialType) FROM tblInvSerialTypes", cn)
            ' With no serial types defined, the serial column 10 is hidden in both grids. The
            ' remaining columns are widened and the form is set to 1080 pixels wide to fill the
            ' space.
            If CInt(cmdSerialExists.ExecuteScalar()) = 0 Then
                flxOriginalIItems.Cols(10).Visible = False
                flxOriginalIItems.Cols(1).Width = 105
                flxOriginalIItems.Cols(3).Width = 105
                flxOriginalIItems.Cols(4).Width = 100
                flxOriginalIItems.Cols(2).Width = 200
                flxOriginalIItems.Cols(5).Width = 100
                flxOriginalIItems.Cols(6).Width = 110
                flxOriginalIItems.Cols(7).Width = 110
                flxOriginalIItems.Cols(8).Width = 100
                flxOriginalIItems.Cols(9).Width = 110
                flxRepackagedItems.Cols(10).Visible = False
                flxRepackagedItems.Cols(1).Width = 105
                flxRepackagedItems.Cols(3).Width = 105
                flxRepackagedItems.Cols(4).Width = 100
                flxRepackagedItems.Cols(2).Width = 200
                flxRepackagedItems.Cols(5).Width = 100
                flxRepackagedItems.Cols(6).Width = 110
                flxRepackagedItems.Cols(7).Width = 110
                flxRepackagedItems.Cols(8).Width = 100
                flxRepackagedItems.Cols(9).Width = 110
                Me.Width = 1080
            End If

        Catch ex As Exception
            ' The error is shown without closing the form. Setup continues after the Finally.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            'make sure each time, either through completion
            'or error that the connection is closed
            Try
                If cn.State <> ConnectionState.Closed Then
                    ' Close failures are ignored, so the Finally itself cannot throw.
                    cn.Close()
                End If
            Catch
            End Try
        End Try

        'limit min/max dates
        dtpDate.MinDate = dteEarliestAllowed
        ' The minimum and maximum dates are set outside the Try, so they apply even when the
        ' database reads above failed.
        dtpDate.MaxDate = dteMaximumAllowed

        'clear form

        ClearForm(True, True)

    End Sub

    ''' <summary>
    ''' Builds a dsInvRepackaging dataset for the document whose id is shown in lblDocNumber. It
    ''' fills the header, lines, line serials, line bins, and the inventory records for each part
    ''' and location used. The summary table is filled only when the document has exactly one
    ''' original-item line.
    ''' </summary>
    Private Function uFillData() As dsInvRepackaging
        ' Any exception is rethrown to the caller, which has to handle it.
        Try
            ' A new dataset is built on every call, so filling it twice for one document never
            ' duplicates rows.
            Dim ds As New dsInvRepackaging

            'Table RepackagedDoc
            Dim cmdRepackagingDT As New SqlClient.SqlCommand("SELECT " & _
                                                                "[strRepackDocID]," & _
                                                                "[intLineNo]," & _
                                                                "[bitOriginalItem]," & _
                                                                "[strPartNumber]," & _
                                                                "[decQty]," & _
                                                                "[decWeight]," & _
                                                                "[decTotalWeight]," & _
                                                                "[strLocName] " & _
                                                        "FROM [tblInvRepackDocDT] " & _
                                                        "WHERE strRepackDocID = @SQDocNumber", cn)
            ' Every query is keyed by the string document id taken from lblDocNumber.Text, not by
            ' the numeric intRepackDocID.
            cmdRepackagingDT.Parameters.AddWithValue("@SQDocNumber", lblDocNumber.Text)

            'Table tblAdjust
            Dim cmdRepackaging As New SqlClient.SqlCommand("SELECT " & _
                                                            " [strRepackDocID]," & _
                                                            "[intRepackDocID]," & _
                                                            "[lngInvTrackID]," & _
                                                            "[lngJourID]," & _
                                                            "[dteSystemDate]," & _
                                                            "[dteJournalDate]," & _
                                                            "[strUserName]," & _
                                                            "[strComment]," & _
                                                            "[decTotalWeightOriginal]," & _
                                                            "[decTotalWeightRepackaged]," & _
                                                            "[intDept] " & _
                                                       "FROM [tblInvRepackDoc] " & _
                                                       "WHERE strRepackDocID = @SQDocNumber", cn)
            ' The header query returns at most one document row per id, with both weight totals
            ' and the department.
            cmdRepackaging.Parameters.AddWithValue("@SQDocNumber", lblDocNumber.Text)

            'Table RepackagedDocDTSerial
            Dim cmdRepackagedSerial As New SqlClient.SqlCommand("SELECT " & _
                                                                    "tblInvRepackDocDTSerial.[lngID], " & _
                                                                    "tblInvRepackDocDTSerial.[strRepackDocID], " & _
                                                                    "tblInvRepackDocDTSerial.[intLineNo], " & _
                                                                    "tblInvRepackDocDTSerial.[bitOriginalItem], " & _
                                                                    "tblInvRepackDocDTSerial.[strSerialNumber], " & _
                                                                    "tblInvRepackDocDTSerial.[decQty], " & _
                                                                    "tblInvRepackDocDTSerial.[strUnit], " & _
                                                                    "tblInvRepackDocDTSerial.[bitExpiryDate], " & _
                                                                    "tblInvRepackDocDTSerial.[dteExpiryDate], " & _
                                                                    "tblInvRepackDocDTSerial.[intSerialLotType], " & _
                                                                    "ISNULL(tblInvSerialExt.bitDimensionExist,0) AS bitDimensionExist, " & _
                                                                    "ISNULL(tblInvSerialExt.strDimension,'') AS strDimension " & _
                                                                 "FROM [tblInvRepackDocDTSerial] " & _
                                                                 "INNER JOIN tblInvRepackDocDT ON tblInvRepackDocDTSerial.strRepackDocID = tblInvRepackDocDT.strRepackDocID " & _
                                                                    "AND tblInvRepackDocDTSerial.intLineNo = tblInvRepackDocDT.intLineNo " & _
                                                                 "LEFT JOIN tblInvSerialExt ON tblInvRepackDocDT.strPartNumber = tblInvSerialExt.strPartNumber " & _
                                                                    "AND tblInvRepackDocDTSerial.strSerialNumber = tblInvSerialExt.strSerialNumber " & _
                                                                 "WHERE tblInvRepackDocDTSerial.strRepackDocID = @SQDocNumber", cn)
            ' The part number for each serial comes from its line, joined on document and line
            ' number. Serials without an extension record get dimension flag 0 and an empty
            ' dimension through ISNULL.
            cmdRepackagedSerial.Parameters.AddWithValue("@SQDocNumber", lblDocNumber.Text)

            'Table tblInv
            Dim cmdInv As New SqlClient.SqlCommand("SELECT DISTINCT tblInv.* " & _
                                                   "FROM tblInvRepackDocDT " & _
                                                   "INNER JOIN dbo.fnTblInvForLocJoin() tblInv " & _
                                                      "ON tblInvRepackDocDT.strPartNumber = tblInv.strPartNumber " & _
                                                      "AND tblInvRepackDocDT.strLocName = tblInv.strLocName " & _
                                                   "WHERE strRepackDocID = @SQDocNumber", cn)
            ' DISTINCT gives one inventory row per part and location, even when the same part
            ' appears on several lines.
            cmdInv.Parameters.AddWithValue("@SQDocNumber", lblDocNumber.Text)

            'For the report summary
            Dim cmdRepackSummary As New SqlClient.SqlCommand("SELECT tblInvRepackDocDT.strRepackDocID, " & _
                                                             "tblInvRepackDocDT.intLineNo, " & _
                                                             "tblInvRepackDocDT.strPartNumber as PartNumber, " & _
                                                             "tblInv.strDesc AS [Description]," & _
                                                             "CASE WHEN tblInvRepackDocDT.bitOriginalItem = 1 THEN 'Original Item' ELSE 'Repackaged Item' END AS ItemType," & _
                                                             "ISNULL(tblInvBOM.intQtyToUse, 0) AS EcoQuantity, " & _
                                                             "tblInvRepackDocDT.decWeight AS EcoUnitWeight," & _
                                                             "ISNULL((tblInvBOM.intQtyToUse * tblInvRepackDocDT.decWeight), 0) AS EcoWeight, " & _
                                                             "ISNULL(tblInvBOM.intQtyToUse, 0) / (SELECT intBOMQty FROM tblInv WHERE strPartNumber = (SELECT strPartNumber FROM tblInvRepackDocDT WHERE bitOriginalItem = 1 AND strRepackDocID = @SQDocNumber)) AS BaseQuantity, " & _
                                                             "tblInvRepackDocDT.decWeight AS BaseUnitWeight, " & _
                                                             "ISNULL((tblInvBOM.intQtyToUse * tblInvRepackDocDT.decWeight), 0) / (SELECT intBOMQty FROM tblInv WHERE strPartNumber = (SELECT strPartNumber FROM tblInvRepackDocDT WHERE bitOriginalItem = 1 AND strRepackDocID = @SQDocNumber)) AS BaseWeight, " & _
                                                             "(SELECT intBOMQty FROM tblInv WHERE strPartNumber = (SELECT strPartNumber FROM tblInvRepackDocDT WHERE bitOriginalItem = 1 AND strRepackDocID = @SQDocNumber)) AS BOMQty " & _
                                                             "FROM tblInvRepackDocDT INNER JOIN tblInv ON tblInvRepackDocDT.strPartNumber = tblInv.strPartNumber " & _
                                                             "LEFT OUTER JOIN tblInvBOM ON tblInvRepackDocDT.strPartNumber = tblInvBOM.strPartItemNumber AND tblInvBOM.strPartNumber = (SELECT strPartNumber FROM tblInvRepackDocDT WHERE bitOriginalItem = 1 AND strRepackDocID = @SQDocNumber) " & _
                                                             "WHERE tblInvRepackDocDT.strRepackDocID = @SQDocNumber " & _
                                                             "ORDER BY tblInvRepackDocDT.intLineNo", cn)

            ' Eco columns are per-BOM figures and Base columns divide them by the original item's
            ' intBOMQty. For example, 4 per BOM at weight 0.5 gives EcoWeight 2.0. With BOMQty 2,
            ' BaseQuantity is 2 and BaseWeight is 1.0. Lines not in that BOM get 0 through ISNULL.
            cmdRepackSummary.Parameters.AddWithValue("@SQDocNumber", lblDocNumber.Text)

            'Test for the existence of this record in the tblRepackSummary
            Dim cmdRepackSummaryExists As New SqlClient.SqlCommand("SELECT ISNULL(COUNT(*), 0) FROM tblInvRepackDocDT WHERE bitOriginalItem = 1 AND strRepackDocID = @SQDocNumber", cn)
            ' COUNT never returns NULL, so the ISNULL wrapper always passes the count through.
            cmdRepackSummaryExists.Parameters.AddWithValue("@SQDocNumber", lblDocNumber.Text)

            'tblInvRepackDocDTBin
            Dim cmdRepackBin As New SqlClient.SqlCommand("SELECT strRepackDocID,intLineNo,lngBinId,strBinCode=(SELECT strBinCode FROM tblInvLocBin WHERE lngId=tblInvRepackDocDTBin.lngBinId),decQty FROM tblInvRepackDocDTBin WHERE strRepackDocID = @SQDocNumber", cn)
            cmdRepackBin.Parameters.AddWithValue("@SQDocNumber", lblDocNumber.Text)

            'open connection
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' Only this count is read while cn is open by hand. The connection is then closed
            ' before the adapters run.
            Dim intSummaryExists As Integer = CInt(cmdRepackSummaryExists.ExecuteScalar())
            If cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If
            'data adapters
            Dim da As New SqlClient.SqlDataAdapter(cmdRepackagingDT)
            ' Each adapter is bound to one of the prepared commands. Fill opens the closed
            ' connection and closes it again for each call.
            Dim da2 As New SqlClient.SqlDataAdapter(cmdRepackaging)
            Dim da3 As New SqlClient.SqlDataAdapter(cmdRepackagedSerial)
            Dim da4 As New SqlClient.SqlDataAdapter(cmdInv)
            Dim da5 As New SqlClient.SqlDataAdapter(cmdRepackSummary)
            Dim da6 As New SqlClient.SqlDataAdapter(cmdRepackBin)

            'get the data and put it in the correct table of the dataset
            da.Fill(ds, "tblInvRepackDocDT")
            ' The table names given to Fill must match the dsInvRepackaging table names, so the
            ' rows land in the typed tables.
            da2.Fill(ds, "tblInvRepackDoc")
            da3.Fill(ds, "tblInvRepackDocDTSerial")
            da4.Fill(ds, "tblInv")
            da6.Fill(ds, "tblInvRepackDocDTBin")

            'Check if the item exists in the tblRepackSummary
            If intSummaryExists = 1 Then
                ' The summary's scalar subqueries select the single original-item line, so the
                ' summary is filled only when the count is exactly 1. With 0 or several original
                ' lines, the summary table stays empty.
                da5.Fill(ds, "tblRepackagingSummary")
            End If

            'return dataset
            Return ds

        Catch ex As Exception
            'Main error handler here
            Throw ex
        End Try

    End Function

#Region "Form Elements"

#End Region

End Class
End Namespace
