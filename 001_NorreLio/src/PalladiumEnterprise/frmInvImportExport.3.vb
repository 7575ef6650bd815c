' Fills and maintains the import/export grid flxImportExport, and supplies the fixed column
' positions that each grid layout expects. The six column enums give positions from 10 upward, and
' CommonColumns covers columns 1 to 9; column 0 always holds a row number. getCategoryComboListStr
' and the two Kenya handlers share the connection cn: each opens it only if it is not already open
' and closes it in Finally. The Kenya handlers load an InvEntity collection from KenyaTaxHelper,
' rewrite each item's classification code from tblKenyaeTIMSItemClassifications, and write one
' grid row per item in the StdInvColumns order. The two category combos keep the starting index no
' greater than the ending index.
Imports System.ComponentModel
Imports System.Collections.ObjectModel
Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings.mEnums
Imports Palladium.BusinessService.HelperService
Imports Palladium.Entities


Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvImportExport
    Inherits System.Windows.Forms.Form

#Region "Old"
    ''' <summary>
    ''' Column positions for the StdBo layout, starting at 10 because CommonColumns takes 1 to 9.
    ''' There are no serial-type, BOM-notes or forecasting columns, so strRSTTerminalSync sits at 26
    ''' here but at 28 in StdInvColumns.
    ''' </summary>
    Private Enum StdBoColumns
        decBuyToStock = 10
        strSellUnit = 11
        decSellFromStock = 12
        strAddInfo = 13
        strField1 = 14
        strField2 = 15
        strField3 = 16
        strField4 = 17
        strField5 = 18
        strField6 = 19
        decRepairCharge = 20
        decDefSaleQty = 21
        strExtendedDesc = 22
        bitInactive = 23
        bitWebstoreItem = 24
        strDimProCode = 25
        strRSTTerminalSync = 26
        bitUseLPPOnPO = 27
        decCostOnPO = 28
        decStandardCost = 29
        decW = 30
        decH = 31
        decD = 32
        decCube = 33
        decMass = 34
        decVolumetricWeight = 35
        strUnitOfMeasure = 36
        decFactor = 37

        strPOSDesc = 38

        strHSCode = 39
        strHSDesc = 40
        strURACode = 41
        strKenyaItemCode = 42
        strKenyaItemClassificationName = 43
    End Enum

    ''' <summary>
    ''' Same as StdBoColumns, except that six numbering-convention columns (bitItemNumConvUsed, four
    ''' segments, strInvNumConv) follow strDimProCode. Every later column therefore moves up by 6:
    ''' for example, strRSTTerminalSync goes from 26 to 32 and strKenyaItemClassificationName from
    ''' 43 to 49.
    ''' </summary>
    Private Enum NumConvBoColumns
        decBuyToStock = 10
        strSellUnit = 11
        decSellFromStock = 12
        strAddInfo = 13
        strField1 = 14
        strField2 = 15
        strField3 = 16
        strField4 = 17
        strField5 = 18
        strField6 = 19
        decRepairCharge = 20
        decDefSaleQty = 21
        strExtendedDesc = 22
        bitInactive = 23
        bitWebstoreItem = 24
        strDimProCode = 25
        ''' <summary>
        ''' The inserted block starts right after strDimProCode (25). Reading a sheet with the wrong
        ''' enum would shift every value from here on.
        ''' </summary>
        bitItemNumConvUsed = 26
        strItemSegment1 = 27
        strItemSegment2 = 28
        strItemSegment3 = 29
        strItemSegment4 = 30
        strInvNumConv = 31
        strRSTTerminalSync = 32
        bitUseLPPOnPO = 33
        decCostOnPO = 34
        decStandardCost = 35
        decW = 36
        decH = 37
        decD = 38
        decCube = 39
        decMass = 40
        decVolumetricWeight = 41
        strUnitOfMeasure = 42
        decFactor = 43

        strPOSDesc = 44

        strHSCode = 45
        strHSDesc = 46
        strURACode = 47
        strKenyaItemCode = 48
        strKenyaItemClassificationName = 49
    End Enum

    ''' <summary>
    ''' This layout matches the 56-entry header array built by both Kenya handlers, index for index:
    ''' strKenyaItemClassificationName is 55, the last array index. Change both together.
    ''' </summary>
    Private Enum StdInvColumns
        decBuyToStock = 10
        strSellUnit = 11
        decSellFromStock = 12
        strAddInfo = 13
        strField1 = 14
        strField2 = 15
        strField3 = 16
        strField4 = 17
        strField5 = 18
        strField6 = 19
        decRepairCharge = 20
        ''' <summary>
        ''' The two serial-type columns at 21 and 22 push decDefSaleQty to 23, compared with 21 in
        ''' the Bo layouts.
        ''' </summary>
        bitInvSerialType = 21
        strInvSerialType = 22
        decDefSaleQty = 23
        strExtendedDesc = 24
        bitInactive = 25
        bitWebstoreItem = 26
        strDimProCode = 27
        strRSTTerminalSync = 28
        bitUseLPPOnPO = 29
        decCostOnPO = 30
        decStandardCost = 31
        strBOMNotes = 32
        decW = 33
        decH = 34
        decD = 35
        decCube = 36
        decMass = 37
        decVolumetricWeight = 38
        strUnitOfMeasure = 39
        decFactor = 40
        bitInclInvForecast = 41
        bitDimProSales = 42
        bitDimProPurchases = 43
        strInvWCCode = 44
        decSafetyFactorPer = 45
        decOrderLeadTime = 46
        decDaysSalesinStock = 47
        decEconomicOrderQty = 48
        decMinimumOrderQuantity = 49

        ''' <summary>
        ''' The Kenya handlers write an empty string into this position (50), not a value from the
        ''' entity.
        ''' </summary>
        strPOSDesc = 50

        strHSCode = 51
        strHSDesc = 52
        strURACode = 53
        strKenyaItemCode = 54
        strKenyaItemClassificationName = 55
    End Enum


    ''' <summary>
    ''' The StdInvColumns layout with seven columns added after strDimProCode: the
    ''' numbering-convention block plus strVoucherCode. strRSTTerminalSync therefore moves from 28
    ''' to 35, and the last column from 55 to 62.
    ''' </summary>
    Private Enum NumConvInvColumns
        decBuyToStock = 10
        strSellUnit = 11
        decSellFromStock = 12
        strAddInfo = 13
        strField1 = 14
        strField2 = 15
        strField3 = 16
        strField4 = 17
        strField5 = 18
        strField6 = 19
        decRepairCharge = 20
        bitInvSerialType = 21
        strInvSerialType = 22
        decDefSaleQty = 23
        strExtendedDesc = 24
        bitInactive = 25
        bitWebstoreItem = 26
        strDimProCode = 27
        bitItemNumConvUsed = 28
        strItemSegment1 = 29
        strItemSegment2 = 30
        strItemSegment3 = 31
        strItemSegment4 = 32
        strInvNumConv = 33
        ''' <summary>
        ''' strVoucherCode appears only in this layout and the two Svc layouts. It is absent from
        ''' both Bo layouts and from StdInvColumns.
        ''' </summary>
        strVoucherCode = 34
        strRSTTerminalSync = 35
        bitUseLPPOnPO = 36
        decCostOnPO = 37
        decStandardCost = 38
        strBOMNotes = 39
        decW = 40
        decH = 41
        decD = 42
        decCube = 43
        decMass = 44
        decVolumetricWeight = 45
        strUnitOfMeasure = 46
        decFactor = 47
        bitInclInvForecast = 48
        bitDimProSales = 49
        bitDimProPurchases = 50
        strInvWCCode = 51
        decSafetyFactorPer = 52
        decOrderLeadTime = 53
        decDaysSalesinStock = 54
        decEconomicOrderQty = 55
        decMinimumOrderQuantity = 56

        strPOSDesc = 57

        strHSCode = 58
        strHSDesc = 59
        strURACode = 60
        strKenyaItemCode = 61
        strKenyaItemClassificationName = 62
    End Enum

    ''' <summary>
    ''' Unlike StdSvcColumns, this layout keeps decBuyToStock at 10 and decSellFromStock at 12. It
    ''' has no bitWebstoreItem or strDimProCode, so the numbering-convention block starts at 24
    ''' instead of 26.
    ''' </summary>
    Private Enum NumConvSvcColumns
        decBuyToStock = 10
        strSellUnit = 11
        decSellFromStock = 12
        strAddInfo = 13
        strField1 = 14
        strField2 = 15
        strField3 = 16
        strField4 = 17
        strField5 = 18
        strField6 = 19
        decRepairCharge = 20
        decDefSaleQty = 21
        strExtendedDesc = 22
        bitInactive = 23
        bitItemNumConvUsed = 24
        strItemSegment1 = 25
        strItemSegment2 = 26
        strItemSegment3 = 27
        strItemSegment4 = 28
        strInvNumConv = 29
        strVoucherCode = 30
        strRSTTerminalSync = 31
        bitUseLPPOnPO = 32
        decCostOnPO = 33
        decStandardCost = 34
        decW = 35
        decH = 36
        decD = 37
        decCube = 38
        decMass = 39

        decVolumetricWeight = 40
        strUnitOfMeasure = 41
        decFactor = 42


        strPOSDesc = 43

        strHSCode = 44
        strHSDesc = 45
        strURACode = 46
        strKenyaItemCode = 47
        strKenyaItemClassificationName = 48
    End Enum


    ''' <summary>
    ''' This layout starts at strSellUnit = 10 and has no buy-to-stock or sell-from-stock columns,
    ''' so every later column sits two lower than its StdBoColumns position up to strExtendedDesc.
    ''' </summary>
    Private Enum StdSvcColumns
        strSellUnit = 10
        strAddInfo = 11
        strField1 = 12
        strField2 = 13
        strField3 = 14
        strField4 = 15
        strField5 = 16
        strField6 = 17
        decRepairCharge = 18
        decDefSaleQty = 19
        strExtendedDesc = 20
        bitInactive = 21
        strVoucherCode = 22
        strRSTTerminalSync = 23
        bitUseLPPOnPO = 24
        decCostOnPO = 25
        decStandardCost = 26
        decW = 27
        decH = 28
        decD = 29
        decCube = 30
        decMass = 31
        decVolumetricWeight = 32
        strUnitOfMeasure = 33
        decFactor = 34

        strPOSDesc = 35

        strHSCode = 36
        strHSDesc = 37
        strURACode = 38
        strKenyaItemCode = 39
        strKenyaItemClassificationName = 40
    End Enum

    ''' <summary>
    ''' Values 0 to 2 for the three kinds of record: items, services, buyouts.
    ''' </summary>
    Private Enum FilterEnum
        Items = 0
        Services = 1
        Buyouts = 2
    End Enum

    ''' <summary>
    ''' Columns 1 to 9 are shared by every layout; each layout-specific enum continues at 10.
    ''' </summary>
    Private Enum CommonColumns
        strPartnumber = 1
        strBarCode = 2
        strBarCode2 = 3
        strDesc = 4
        strCategory = 5
        strSubCategory = 6
        strSubCategoryGroup = 7
        strBuyUnit = 8
        strStockUnit = 9
    End Enum

    ''' <summary>
    ''' Runs after the user deletes a grid row. It rewrites the row-number column so the numbers
    ''' stay consecutive.
    ''' </summary>
    Private Sub flxImportExport_AfterDeleteRow(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxImportExport.AfterDeleteRow
        '****************************************************************************************
        '*  Description: 
        '*      AfterDeleteRow
        '*  Parameters:
        '*      sender as Object
        '*      e as RowColEventArgs
        '****************************************************************************************
        'Renumber the rows
        For i As Integer = 1 To flxImportExport.Rows.Count - 1
            ' The loop starts at 1 because row 0 is the fixed header. Deleting row 3 of rows 1 to
            ' 5 leaves four rows, renumbered 1 to 4.
            flxImportExport.Item(i, 0) = i
        Next
    End Sub

    ''' <summary>
    ''' Runs one SELECT and joins the first column of each row into a pipe-separated string. Each
    ''' value is preceded by "|", so the values A and B give "|A|B", and an empty result gives "".
    ''' The return type is Object, not String.
    ''' </summary>
    Private Function getCategoryComboListStr(ByVal table As String, ByVal column As String, ByVal constraint As String) As Object
        '****************************************************************************************
        '*  Description: 
        '*      Concatenate the values of a column into a combo list string
        '*  Parameters:
        '*      table as String
        '*      column as String
        '*      constraint as String
        '****************************************************************************************
        Dim strCategories As String = ""

        Try
            ' Opens cn only if needed. The Finally block closes it anyway, so a caller that had cn
            ' open will find it closed after this returns.
            If Not cn.State = ConnectionState.Open Then cn.Open()

            ' The constraint is appended straight after the table name with no separator. Callers
            ' must therefore pass a leading space and the WHERE keyword themselves, e.g. " WHERE x
            ' = 1", or pass "" for no filter.
            Dim selectStr As Object = "SELECT " & column & " FROM  " & table & constraint
            Dim cmd As New SqlCommand(selectStr, cn)
            Using dataRead As SqlDataReader = cmd.ExecuteReader
                While dataRead.Read
                    ' Values that compare equal to Nothing are left out of the list, so they never
                    ' produce an empty entry between pipes.
                    If dataRead.Item(0) <> Nothing Then
                        strCategories = strCategories & "|" & dataRead.Item(0)
                    End If
                End While

                dataRead.Close()
            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            ' On any failure the error is shown and the fixed string "|..." is returned in place
            ' of the list. The Finally block still closes the connection.
            Return "|..."
        Finally
            Try
                ' Failures while closing are swallowed, so they cannot replace the result or the
                ' original error.
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try
        Return strCategories

    End Function


    '*  Description: 
    '*      Handle the changing of the starting categories so that the ending categories will not be less than them
    '*  Parameters:
    '*      sender as Object
    '*      e as EventArgs
    Private Sub cboInvFromCat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInvFromCat.SelectedIndexChanged
        'Move all of the other values ahead to match the first level selected.
        If Me.cboInvFromCat.SelectedIndex > Me.cboInvToCat.SelectedIndex Then
            ' Raising the ending index fires cboInvToCat_SelectedIndexChanged. The indexes are
            ' then equal, so its test is false and no loop follows. Example: from 3 and to 1 gives
            ' to = 3.
            Me.cboInvToCat.SelectedIndex = Me.cboInvFromCat.SelectedIndex
        End If
    End Sub

    '*  Description: 
    '*      Handle the changing of the ending categories so that they will not be less than the starting categories
    '*  Parameters:
    '*      sender as Object
    '*      e as EventArgs
    Private Sub cboInvToCat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInvToCat.SelectedIndexChanged
        'Move all values back to match the lowest level category selected
        If Me.cboInvToCat.SelectedIndex < Me.cboInvFromCat.SelectedIndex Then
            ' Mirror of the handler above. Setting the starting index fires that handler, but its
            ' condition is then false, so the pair settles after one change.
            Me.cboInvFromCat.SelectedIndex = Me.cboInvToCat.SelectedIndex
        End If
    End Sub

#End Region

#Region "KenyaTax"


    ''' <summary>
    ''' Fetches imported-item details through KenyaTaxHelper and replaces the whole grid contents
    ''' with one row per item in the StdInvColumns layout. A progress dialog is shown while the rows
    ''' are written.
    ''' </summary>
    Private Sub btnGetImportedItemKenya_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGetImportedItemKenya.Click

        Dim dlg As New frmProgressDialog

        Try
            Dim myHelper As New KenyaTaxHelper
            Dim myImportItems As ObservableCollection(Of InvEntity)
            Try
                ' Any error from the helper is rethrown to the outer Catch. There the dialog is
                ' closed and the error is shown.
                myImportItems = myHelper.KenyaGetImportItemsDetails()
            Catch ex As Exception
                Throw ex
            End Try

            ' An empty collection leaves the grid exactly as it was. No columns are reset and no
            ' dialog is shown.
            If myImportItems.Count > 0 Then
                With flxImportExport
                    .Redraw = False
                    ' Cutting the grid to one row and one column drops all earlier data but keeps
                    ' the header row. The next steps widen it back to the full layout.
                    .Rows.Count = 1
                    .Cols.Count = 1

                    'Initialize the progress dialog
                    dlg.proStatusBar.Value = 0
                    Dim count As Integer = myImportItems.Count
                    dlg.proStatusBar.Maximum = count
                    dlg.Show()

                    Dim columns As String() = {"", "strPartNumber", "strBarCode", "strBarCode2", "strDesc", "strCategory", _
                                               "strSubCategory", "strSubCategoryGroup", "strBuyUnit", "strStockUnit", "decBuyToStock", _
                                               "strSellUnit", "decSellFromStock", "strAddInfo", "strField1", "strField2", _
                                               "strField3", "strField4", "strField5", "strField6", "decRepairCharge", _
                                               "bitInvSerialType", "strInvSerialType", "decDefSaleQty", "strExtendedDesc", _
                                               "bitInactive", "bitWebstoreItem", "strDimProCode", _
                                               "strRSTTerminalSync", "bitUseLPPOnPO", "decCostOnPO", "decStandardCost", _
                                               "strBOMNotes", "decW", "decH", "decD", "decCube", "decMass", _
                                               "decVolumetricWeight", "strUnitOfMeasure", "decFactor", "bitInclInvForecast", _
                                               "bitDimProSales", "bitDimProPurchases", "strInvWCCode", "decSafetyFactorPer", _
                                               "decOrderLeadTime", "decDaysSalesinStock", "decEconomicOrderQty", "decMinimumOrderQuantity", _
                                               "strPOSDesc", _
                                               "strHSCode", "strHSDesc", "strURACode", "strKenyaItemCode", "strKenyaItemClassificationName"}
                    ' Widens the grid to the 56 names in the array. Column i gets name columns(i),
                    ' and header cell (0, i) shows the same text.
                    If .Cols.Count < columns.Length Then .Cols.Count = columns.Length
                    ' Row 0 is fixed, so the header stays in place when the rows are scrolled or
                    ' sorted.
                    .Rows.Fixed = 1
                    For i As Integer = 0 To columns.Length - 1
                        .Cols(i).Name = columns(i)
                        .Item(0, i) = columns(i)
                    Next
                    ' Batches the row additions into one update. EndUpdate is only reached when
                    ' the loop finishes, while Finally restores Redraw on every path.
                    .BeginUpdate()
                    Dim itemsCount As Integer = myImportItems.Count

                    ' Integer division sets a progress update about every 1% of items. 250 items
                    ' gives a step of 2 (updates at 0, 2, 4 ...). Any count under 200 gives 1, so
                    ' every item updates.
                    Dim step1 As Integer = Math.Max(1, itemsCount \ 100)
                    ' Opened once before the loop because each item runs its own classification
                    ' query on cn. Finally closes it.
                    If Not cn.State = ConnectionState.Open Then cn.Open()

                    For i As Integer = 0 To itemsCount - 1
                        ' DoEvents lets the dialog repaint during this long loop on the UI thread.
                        ' The label counts from 1, so i = 0 shows "1 of N".
                        If i Mod step1 = 0 Then
                            dlg.proStatusBar.Value = i
                            dlg.lblStatus.Text = String.Format("Reading Items ({0} of {1})", i + 1, itemsCount)
                            Application.DoEvents()
                        End If

                        ' Looks up the item's classification code with a parameter. The query
                        ' returns the name in column 0 and the code in column 1.
                        Dim cmdkenya As New SqlCommand("select strItemClsNm,strItemClsCd, * from tblKenyaeTIMSItemClassifications WHERE strItemClsCd = @SQItemClsCd", cn)
                        cmdkenya.Parameters.AddWithValue("@SQItemClsCd", myImportItems(i).KenyaItemClassificationCode)
                        Using dataRead As SqlDataReader = cmdkenya.ExecuteReader
                            While dataRead.Read
                                ' Replaces the entity's code with "code(name)" built from columns
                                ' 1 and 0. With no matching row the code stays unchanged; with
                                ' several rows the last one wins. The entity in the collection is
                                ' changed too, not just the grid.
                                myImportItems(i).KenyaItemClassificationCode = dataRead.Item(1) & "(" & dataRead.Item(0) & ")"
                            End While
                            dataRead.Close()
                        End Using

                        ' Rows.Add appends after the header. The first data row therefore has
                        ' index 1, and that index is written as its row number.
                        Dim myRow As C1.Win.C1FlexGrid.Row = .Rows.Add

                        ' The cell positions below follow the header array and StdInvColumns
                        ' exactly. Adding or moving a column means changing all three.
                        myRow(0) = myRow.Index 'Row Number
                        myRow(1) = myImportItems(i).PartNumber
                        myRow(2) = myImportItems(i).BarCode
                        myRow(3) = myImportItems(i).BarCode2
                        myRow(4) = myImportItems(i).Desc
                        myRow(5) = myImportItems(i).Category
                        myRow(6) = myImportItems(i).SubCategory
                        myRow(7) = myImportItems(i).SubCategoryGroup
                        myRow(8) = myImportItems(i).BuyUnit
                        myRow(9) = myImportItems(i).StockUnit
                        myRow(10) = myImportItems(i).BuyToStock
                        myRow(11) = myImportItems(i).SellUnit
                        myRow(12) = myImportItems(i).SellFromStock
                        myRow(13) = myImportItems(i).AddInfo
                        myRow(14) = myImportItems(i).Field1
                        myRow(15) = myImportItems(i).Field2
                        myRow(16) = myImportItems(i).Field3
                        myRow(17) = myImportItems(i).Field4
                        myRow(18) = myImportItems(i).Field5
                        myRow(19) = myImportItems(i).Field6
                        myRow(20) = myImportItems(i).RepairCharge
                        myRow(21) = myImportItems(i).IsSerialType
                        myRow(22) = myImportItems(i).SerialType
                        myRow(23) = myImportItems(i).DefaultSaleQty
                        myRow(24) = myImportItems(i).ExtendedDesc
                        myRow(25) = myImportItems(i).IsInactive
                        myRow(26) = myImportItems(i).IsWebstoreItem
                        myRow(27) = myImportItems(i).DimProCode
                        myRow(28) = myImportItems(i).RSTTerminalSync
                        myRow(29) = myImportItems(i).UseLPPOnPO
                        myRow(30) = myImportItems(i).CostOnPO
                        myRow(31) = myImportItems(i).StandardCost
                        myRow(32) = myImportItems(i).BOMNotes
                        myRow(33) = myImportItems(i).Width
                        myRow(34) = myImportItems(i).Height
                        myRow(35) = myImportItems(i).Depth
                        myRow(36) = myImportItems(i).Cube
                        myRow(37) = myImportItems(i).Mass
                        myRow(38) = myImportItems(i).VolumetricWeight
                        myRow(39) = myImportItems(i).UnitOfMeasure
                        myRow(40) = myImportItems(i).Factor
                        myRow(41) = myImportItems(i).IsInclInvForecast
                        myRow(42) = myImportItems(i).IsDimProSales
                        myRow(43) = myImportItems(i).IsDimProPurchases
                        myRow(44) = myImportItems(i).InvWCCode
                        myRow(45) = myImportItems(i).SafetyFactorPer
                        myRow(46) = myImportItems(i).OrderLeadTime
                        myRow(47) = myImportItems(i).DaysSalesinStock
                        myRow(48) = myImportItems(i).EconomicOrderQty
                        myRow(49) = myImportItems(i).MinimumOrderQuantity

                        ' Position 50 is strPOSDesc. It is set to an empty string rather than
                        ' filled from the entity.
                        myRow(50) = ""
                        myRow(51) = myImportItems(i).HSCode
                        myRow(52) = myImportItems(i).HSDesc
                        myRow(53) = myImportItems(i).URACode
                        myRow(54) = myImportItems(i).KenyaItemCode
                        ' This holds the "code(name)" text built above, under the
                        ' strKenyaItemClassificationName heading.
                        myRow(55) = myImportItems(i).KenyaItemClassificationCode

                    Next

                    ' Moves the bar to its maximum, because the throttled updates in the loop may
                    ' stop short of the final item.
                    dlg.proStatusBar.Value = itemsCount
                    dlg.lblStatus.Text = "Import Completed!"

                    .EndUpdate()

                End With
            End If


        Catch ex As Exception
            ' The dialog is closed before the error box appears, so it does not stay on screen
            ' behind it. Finally closes it again on every path.
            dlg.Close()
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' Restored here so the grid repaints even when an exception interrupted filling.
            flxImportExport.Redraw = True
            dlg.Close()

            Try
                ' Close errors are ignored so they cannot hide an earlier exception in the Catch
                ' above.
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch : End Try

        End Try
    End Sub

    ''' <summary>
    ''' Does the same as btnGetImportedItemKenya_Click, but the items come from
    ''' KenyaGetItemsDetails. The grid reset, column layout, classification rewrite and cleanup are
    ''' the same, so a change to one handler's columns usually belongs in both.
    ''' </summary>
    Private Sub btnGetItemKenya_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGetItemKenya.Click
        Dim dlg As New frmProgressDialog

        Try
            Dim myHelper As New KenyaTaxHelper
            Dim myImportItems As ObservableCollection(Of InvEntity)
            Try
                ' Helper errors go to the outer Catch, which closes the dialog and shows the
                ' error.
                myImportItems = myHelper.KenyaGetItemsDetails()
            Catch ex As Exception
                Throw ex
            End Try

            ' With no items returned, the current grid contents are kept.
            If myImportItems.Count > 0 Then
                With flxImportExport
                    .Redraw = False
                    .Rows.Count = 1
                    .Cols.Count = 1

                    'Initialize the progress dialog
                    dlg.proStatusBar.Value = 0
                    Dim count As Integer = myImportItems.Count
                    dlg.proStatusBar.Maximum = count
                    dlg.Show()

                    Dim columns As String() = {"", "strPartNumber", "strBarCode", "strBarCode2", "strDesc", "strCategory", _
                                               "strSubCategory", "strSubCategoryGroup", "strBuyUnit", "strStockUnit", "decBuyToStock", _
                                               "strSellUnit", "decSellFromStock", "strAddInfo", "strField1", "strField2", _
                                               "strField3", "strField4", "strField5", "strField6", "decRepairCharge", _
                                               "bitInvSerialType", "strInvSerialType", "decDefSaleQty", "strExtendedDesc", _
                                               "bitInactive", "bitWebstoreItem", "strDimProCode", _
                                               "strRSTTerminalSync", "bitUseLPPOnPO", "decCostOnPO", "decStandardCost", _
                                               "strBOMNotes", "decW", "decH", "decD", "decCube", "decMass", _
                                               "decVolumetricWeight", "strUnitOfMeasure", "decFactor", "bitInclInvForecast", _
                                               "bitDimProSales", "bitDimProPurchases", "strInvWCCode", "decSafetyFactorPer", _
                                               "decOrderLeadTime", "decDaysSalesinStock", "decEconomicOrderQty", "decMinimumOrderQuantity", _
                                               "strPOSDesc", _
                                               "strHSCode", "strHSDesc", "strURACode", "strKenyaItemCode", "strKenyaItemClassificationName"}
                    If .Cols.Count < columns.Length Then .Cols.Count = columns.Length
                    .Rows.Fixed = 1
                    For i As Integer = 0 To columns.Length - 1
                        .Cols(i).Name = columns(i)
                        .Item(0, i) = columns(i)
                    Next
                    .BeginUpdate()
                    Dim itemsCount As Integer = myImportItems.Count

                    ' One progress update per roughly 1% of items, and at least every item. For
                    ' example, 1,000 items update every 10.
                    Dim step1 As Integer = Math.Max(1, itemsCount \ 100)
                    If Not cn.State = ConnectionState.Open Then cn.Open()

                    For i As Integer = 0 To itemsCount - 1
                        If i Mod step1 = 0 Then
                            dlg.proStatusBar.Value = i
                            dlg.lblStatus.Text = String.Format("Reading Items ({0} of {1})", i + 1, itemsCount)
                            Application.DoEvents()
                        End If
                        ' Runs one query per item on the already opened cn, matching on the item's
                        ' current classification code.
                        Dim cmdkenya As New SqlCommand("select strItemClsNm,strItemClsCd, * from tblKenyaeTIMSItemClassifications WHERE strItemClsCd = @SQItemClsCd", cn)
                        cmdkenya.Parameters.AddWithValue("@SQItemClsCd", myImportItems(i).KenyaItemClassificationCode)
                        Using dataRead As SqlDataReader = cmdkenya.ExecuteReader
                            While dataRead.Read
                                ' Turns the code into "code(name)" when a row matches. The change
                                ' is made in place on the entity, and the last matching row wins.
                                myImportItems(i).KenyaItemClassificationCode = dataRead.Item(1) & "(" & dataRead.Item(0) & ")"
                            End While
                            dataRead.Close()
                        End Using

                        ' New rows follow the fixed header, so myRow.Index starts at 1 and serves
                        ' as the row number.
                        Dim myRow As C1.Win.C1FlexGrid.Row = .Rows.Add

                        myRow(0) = myRow.Index 'Row Number
                        myRow(1) = myImportItems(i).PartNumber
                        myRow(2) = myImportItems(i).BarCode
                        myRow(3) = myImportItems(i).BarCode2
                        myRow(4) = myImportItems(i).Desc
                        myRow(5) = myImportItems(i).Category
                        myRow(6) = myImportItems(i).SubCategory
                        myRow(7) = myImportItems(i).SubCategoryGroup
                        myRow(8) = myImportItems(i).BuyUnit
                        myRow(9) = myImportItems(i).StockUnit
                        myRow(10) = myImportItems(i).BuyToStock
                        myRow(11) = myImportItems(i).SellUnit
                        myRow(12) = myImportItems(i).SellFromStock
                        myRow(13) = myImportItems(i).AddInfo
                        myRow(14) = myImportItems(i).Field1
                        myRow(15) = myImportItems(i).Field2
                        myRow(16) = myImportItems(i).Field3
                        myRow(17) = myImportItems(i).Field4
                        myRow(18) = myImportItems(i).Field5
                        myRow(19) = myImportItems(i).Field6
                        myRow(20) = myImportItems(i).RepairCharge
                        myRow(21) = myImportItems(i).IsSerialType
                        myRow(22) = myImportItems(i).SerialType
                        myRow(23) = myImportItems(i).DefaultSaleQty
                        myRow(24) = myImportItems(i).ExtendedDesc
                        myRow(25) = myImportItems(i).IsInactive
                        myRow(26) = myImportItems(i).IsWebstoreItem
                        myRow(27) = myImportItems(i).DimProCode
                        myRow(28) = myImportItems(i).RSTTerminalSync
                        myRow(29) = myImportItems(i).UseLPPOnPO
                        myRow(30) = myImportItems(i).CostOnPO
                        myRow(31) = myImportItems(i).StandardCost
                        myRow(32) = myImportItems(i).BOMNotes
                        myRow(33) = myImportItems(i).Width
                        myRow(34) = myImportItems(i).Height
                        myRow(35) = myImportItems(i).Depth
                        myRow(36) = myImportItems(i).Cube
                        myRow(37) = myImportItems(i).Mass
                        myRow(38) = myImportItems(i).VolumetricWeight
                        myRow(39) = myImportItems(i).UnitOfMeasure
                        myRow(40) = myImportItems(i).Factor
                        myRow(41) = myImportItems(i).IsInclInvForecast
                        myRow(42) = myImportItems(i).IsDimProSales
                        myRow(43) = myImportItems(i).IsDimProPurchases
                        myRow(44) = myImportItems(i).InvWCCode
                        myRow(45) = myImportItems(i).SafetyFactorPer
                        myRow(46) = myImportItems(i).OrderLeadTime
                        myRow(47) = myImportItems(i).DaysSalesinStock
                        myRow(48) = myImportItems(i).EconomicOrderQty
                        myRow(49) = myImportItems(i).MinimumOrderQuantity

                        ' strPOSDesc is written empty here too, not taken from the entity.
                        myRow(50) = ""
                        myRow(51) = myImportItems(i).HSCode
                        myRow(52) = myImportItems(i).HSDesc
                        myRow(53) = myImportItems(i).URACode
                        myRow(54) = myImportItems(i).KenyaItemCode
                        myRow(55) = myImportItems(i).KenyaItemClassificationCode

                    Next

                    ' Sets the bar to full at the end, because the last in-loop update may have
                    ' fallen short of itemsCount.
                    dlg.proStatusBar.Value = itemsCount
                    dlg.lblStatus.Text = "Import Completed!"

                    .EndUpdate()

                End With
            End If


        Catch ex As Exception
            ' The dialog closes before the error box shows. Finally's second Close and connection
            ' cleanup still run.
            dlg.Close()
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' Redraw is turned back on on every path, including when the helper call failed.
            flxImportExport.Redraw = True
            dlg.Close()

            Try
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch : End Try

        End Try
    End Sub

#End Region

End Class

End Namespace
