' Loads and saves the markup-on-cost and link-to-other-pricelist settings of one price list on
' this form. SetPriceAutoUpdateData reads the selected list's header row and sets the option
' buttons and check boxes from it. It then fills the category grid, the per-item grid and the link
' panels through SetMarkupByCategoryData, SetMarkupByItemsData and GetDataForLinkToOtherPricelist.
' Every read uses the form connection cn, strSelectedPriceList and the price base id in column 4
' of the selected flxValueBased row. Saving starts at SaveMarkupOnCostData, which picks a category
' or item path from the object's price list type. All save commands run on the caller's connection
' and transaction, so the caller commits or rolls back the whole save.
Imports NorreLio.PalladiumEnterprise.UtilityClass
Imports NorreLio.PalladiumEnterprise.DataAccess
Imports NorreLio.PalladiumEnterprise.Utilities
Imports NorreLio.PalladiumEnterprise.Common
Imports C1.Win.C1FlexGrid
Imports Palladium.Entities
Imports Palladium.BusinessService
Imports Palladium.DAL
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvPricelist
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills flxPriceListByItem with one row per item. When blnIsLoadDefaultData is True, each
    ''' active item whose intType is not 5 gets markup off, zero markup and an empty price level.
    ''' When False, the stored markups of the selected list and base are loaded. If no master row
    ''' exists for them, the grid keeps whatever rows it already had. Callers must have cn open;
    ''' SetPriceAutoUpdateData opens it before either of its paths reaches this method.
    ''' </summary>
    Private Sub SetMarkupByItemsData(blnIsLoadDefaultData As Boolean)
        Try
            If blnIsLoadDefaultData Then
                ' Trimming the grid back to its single fixed row drops rows from an earlier load,
                ' so repeated calls do not append duplicates.
                flxPriceListByItem.Rows.Count = 1 'default blank row
                ' The constant columns give every item the same starting values, and the aliases
                ' match the names read in the loop below.
                Dim cmd As New SqlClient.SqlCommand("SELECT tblInv.strPartNumber AS PartNumber, tblInv.strDesc AS Description, CONVERT(bit,0) AS IsMarkupOnCostAvailable, CONVERT(money,0) AS MarkupPrice, CONVERT(nvarchar(20),'') AS PriceLevel from tblInv where (tblInv.intType <> 5) AND (bitInactive = 0)", cn)
                ' The ORDER BY is appended after the WHERE clause, so it must stay the last text
                ' added to the command.
                If PL_InvSortDescription = False Then
                    cmd.CommandText = cmd.CommandText & " ORDER BY tblInv.strPartNumber"
                Else
                    cmd.CommandText = cmd.CommandText & " ORDER BY tblInv.strDesc"
                End If

                Using cmdReader As SqlClient.SqlDataReader = cmd.ExecuteReader()
                    While (cmdReader.Read() = True)
                        ' Rows.Add appends after the fixed row, and cells are set by column name,
                        ' so the grid must define these five column names.
                        Dim nRow As C1.Win.C1FlexGrid.Row = flxPriceListByItem.Rows.Add()
                        nRow("strPartNumber") = CStr(cmdReader("PartNumber"))
                        nRow("strDesc") = CStr(cmdReader("Description"))
                        nRow("blnIsMarkup") = CBool(cmdReader("IsMarkupOnCostAvailable"))
                        nRow("decMarkup") = CDec(cmdReader("MarkupPrice"))
                        nRow("strPriceLevel") = CStr(cmdReader("PriceLevel"))
                    End While
                    cmdReader.Close()
                End Using
            Else
                ' Looks up the items master row for the list name and base id, and only its first
                ' row is used below.
                Dim cmd As New SqlClient.SqlCommand("Select intPricelistMasterId As PricelistMasterId, intType As PricelistType from tblPricelistsItemsMaster WHERE strPricelist=@SqlPricelist And uidPriceBasedID=@SqlUidPriceBaseId", cn)
                cmd.Parameters.AddWithValue("@SqlPricelist", SqlDbType.NVarChar).Value = strSelectedPriceList
                ' Column 4 of the selected flxValueBased row holds the price base id, so RowSel
                ' must point at a data row when this runs.
                cmd.Parameters.AddWithValue("@SqlUidPriceBaseId", SqlDbType.UniqueIdentifier).Value = flxValueBased(flxValueBased.RowSel, 4)
                Using da As New SqlClient.SqlDataAdapter(cmd)
                    Using dt As New DataTable
                        da.Fill(dt)
                        If dt.Rows.Count <> 0 Then
                            Dim nCmdByItems As SqlClient.SqlCommand
                            ' For any master type other than 4, the markups come per item from
                            ' tblPricelistsItems. For type 4, a single markup and price level
                            ' stored on the master row are applied to every item.
                            If CInt(dt.Rows(0)("PricelistType")) <> 4 Then
                                ' The left join to tblPricelistsItems keeps items that have no
                                ' stored markup, and ISNULL turns them into 0 with the flag off.
                                ' For example, a stored markup of 12.5 gives the flag True and
                                ' 12.5, while NULL or 0 gives False and 0. The WHERE on
                                ' tblInvPrice limits the list to items that have a price row for
                                ' the selected base.
                                nCmdByItems = New SqlClient.SqlCommand("Select tblInv.strPartNumber As PartNumber, tblInv.strDesc As Description,(Case When ISNULL(tblPricelistsItems.decMarkupPrice,0) = 0 Then CONVERT(bit,0) Else CONVERT(bit,1) End) As IsMarkupOnCostAvailable, ISNULL(tblPricelistsItems.decMarkupPrice,0) As MarkupPrice, ISNULL(tblPricelistsItems.strPriceLevel,'') AS PriceLevel FROM tblInv LEFT JOIN tblInvPrice on tblInv.strPartNumber = tblInvPrice.strPartNumber LEFT JOIN tblPricelistsItems on tblInvPrice.strPartNumber = tblPricelistsItems.strPartNumber and tblPricelistsItems.intPricelistMasterId = @SqlPricelistMasterId WHERE tblInvPrice.uidPriceBasedID=@SqlUidPriceBaseId", cn)
                                nCmdByItems.Parameters.AddWithValue("@SqlPricelistMasterId", SqlDbType.Int).Value = CInt(dt.Rows(0)("PricelistMasterId"))
                                nCmdByItems.Parameters.AddWithValue("@SqlUidPriceBaseId", SqlDbType.UniqueIdentifier).Value = flxValueBased(flxValueBased.RowSel, 4)
                            Else
                                ' Here the flag is the constant 1 and the markup and level come
                                ' from the master row. The inner join on the master's base id
                                ' keeps only items priced under that base.
                                nCmdByItems = New SqlClient.SqlCommand("SELECT tblInv.strPartNumber AS PartNumber, tblInv.strDesc AS Description, CONVERT(bit,1) AS IsMarkupOnCostAvailable, tblPricelistsItemsMaster.decMarkupPrice AS MarkupPrice, tblPricelistsItemsMaster.strPriceLevel AS PriceLevel from tblInv LEFT JOIN tblInvPrice on tblInv.strPartNumber = tblInvPrice.strPartNumber INNER JOIN tblPricelistsItemsMaster on tblInvPrice.uidPriceBasedID = tblPricelistsItemsMaster.uidPriceBasedID and tblPricelistsItemsMaster.intPricelistMasterId = @SqlPricelistMasterId where tblInvPrice.uidPriceBasedID=@SqlUidPriceBaseId", cn)
                                nCmdByItems.Parameters.AddWithValue("@SqlPricelistMasterId", SqlDbType.Int).Value = CInt(dt.Rows(0)("PricelistMasterId"))
                                nCmdByItems.Parameters.AddWithValue("@SqlUidPriceBaseId", SqlDbType.UniqueIdentifier).Value = flxValueBased(flxValueBased.RowSel, 4)
                            End If
                            If PL_InvSortDescription = False Then
                                nCmdByItems.CommandText = nCmdByItems.CommandText & " ORDER BY tblInv.strPartNumber"
                            Else
                                nCmdByItems.CommandText = nCmdByItems.CommandText & " ORDER BY tblInv.strDesc"
                            End If
                            Using nCmdReader As SqlClient.SqlDataReader = nCmdByItems.ExecuteReader()
                                ' The grid is cleared only here, after a master row has been
                                ' found, so a missing master leaves the previous rows on screen.
                                flxPriceListByItem.Rows.Count = 1 'default blank row
                                While (nCmdReader.Read() = True)
                                    Dim nRow As C1.Win.C1FlexGrid.Row = flxPriceListByItem.Rows.Add()
                                    nRow("strPartNumber") = CStr(nCmdReader("PartNumber"))
                                    nRow("strDesc") = CStr(nCmdReader("Description"))
                                    nRow("blnIsMarkup") = CBool(nCmdReader("IsMarkupOnCostAvailable"))
                                    nRow("decMarkup") = CDec(nCmdReader("MarkupPrice"))
                                    nRow("strPriceLevel") = CStr(nCmdReader("PriceLevel"))
                                End While
                            End Using
                        End If
                    End Using
                End Using
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Restores the saved settings of the selected price list into the form. In New or Copy mode it
    ''' loads defaults and returns early. Otherwise it reads the tblPricelists header first, then
    ''' the items master row, and passes the values it found to the grid and link loaders.
    ''' </summary>
    Private Sub SetPriceAutoUpdateData()
        If cn.State <> ConnectionState.Open Then
            cn.Open()
        End If
        ' In New or Copy mode nothing is read from the saved settings. The True, True flags match
        ' what the load path below passes for a list that is neither type 3 nor type 4, and the
        ' ids and level types are left empty.
        If tsDetails.Tag = "New" Or tsDetails.Tag = "Copy" Then
            BindDefaultDataForMarkupOnCost()
            GetDataForLinkToOtherPricelist(txtItem.Text.Trim(), True, True, Guid.Empty, String.Empty, String.Empty, Guid.Empty)
            Exit Sub
        End If
        Dim intPriceListType As Integer = 0
        Dim dt As New DataTable
        ' The inner join with tblPriceData means that a list without a tblPriceData row returns
        ' nothing. In that case the whole settings block is skipped and intPriceListType stays 0.
        Dim cmdPriceListType As New SqlClient.SqlCommand("Select pl.intPriceListType As PriceListType,pl.decPercentage,pl.intRoundPrices As RoundPrices,pl.bitUpdateSellingPrice,pl.bitOnlySellingPriceIncrease,pl.bitShowZeroSellingPrice, pl.uidLinkPricelistId AS LinkPricelistId" & " FROM tblPricelists pl INNER JOIN tblPriceData pd On pl.strPricelist = pd.strPricelist" & " WHERE pl.strPricelist = @SQCatName And pl.uidPriceBasedID = @uidPriceBasedID", cn)
        cmdPriceListType.Parameters.AddWithValue("@SQCatName", SqlDbType.NVarChar).Value = strSelectedPriceList
        cmdPriceListType.Parameters.AddWithValue("@uidPriceBasedID", SqlDbType.UniqueIdentifier).Value = flxValueBased(flxValueBased.RowSel, 4)
        Using MarkupAuto As New SqlClient.SqlDataAdapter(cmdPriceListType)
            MarkupAuto.Fill(dt)
        End Using
        Dim uidLinkPriceBaseId As Guid
        ' The settings are applied only when exactly one row comes back. Several matching
        ' tblPriceData rows also skip the block.
        If dt.Rows.Count = 1 Then
            intPriceListType = CInt(dt.Rows(0)("PriceListType"))
            _intPricelistType = intPriceListType
            ' A NULL LinkPricelistId converts to an empty string, so it maps to Guid.Empty.
            ' Otherwise the stored Guid is unboxed from the Object that IIf returns.
            uidLinkPriceBaseId = CType(IIf(String.IsNullOrWhiteSpace(dt.Rows(0)("LinkPricelistId").ToString()), Guid.Empty, dt.Rows(0)("LinkPricelistId")), Guid)
            _uidLinkPriceBaseId = uidLinkPriceBaseId
            ' Each type code shows its own group of controls: 0 selects the list option, 1 markup
            ' by category, 2 markup by item, 3 link by category and 4 link by items. Any other
            ' value leaves the controls as they were.
            Select Case intPriceListType
                Case 0
                    gbPricelistType.Visible = True
                    optList.Checked = True
                    flxPricelistCategory.Enabled = False
                    gbLinkToOtherPricelist.Visible = False
                Case 1
                    gbPricelistType.Visible = True
                    optMarkup.Checked = True
                    optByCategory.Checked = True
                    flxPricelistCategory.Enabled = True
                    gbLinkToOtherPricelist.Visible = False
                Case 2
                    gbPricelistType.Visible = True
                    optMarkup.Checked = True
                    optByItem.Checked = True
                    flxPricelistCategory.Visible = False
                    flxPriceListByItem.Visible = True
                    gbLinkToOtherPricelist.Visible = False
                Case 3
                    gbLinkToOtherPricelist.Visible = True
                    gbPricelistType.Visible = False
                    optLinkToOtherPricelist.Checked = True
                    optLinkByCategory.Checked = True
                    flxLinkByCategory.Visible = True
                    flxLinkByItems.Visible = False
                Case 4
                    gbLinkToOtherPricelist.Visible = True
                    gbPricelistType.Visible = False
                    optLinkToOtherPricelist.Checked = True
                    optLinkByItems.Checked = True
                    flxLinkByItems.Visible = True
                    flxLinkByCategory.Visible = False
            End Select
            ' The round-price code is applied to whichever option group the type selected. Both
            ' groups use the same mapping (0, 4, 1, 2, 3 to their five buttons), so a change in
            ' one mapping must be mirrored in the other.
            If optMarkup.Checked = True Then
                Dim RoundPrices As Integer = CInt(dt.Rows(0)("RoundPrices"))
                Select Case RoundPrices
                    Case 0
                        optWholePL.Checked = True
                    Case 4
                        optFiftyPL.Checked = True
                    Case 1
                        optFivePL.Checked = True
                    Case 2
                        optOnePL.Checked = True
                    Case 3
                        optZeroOnePL.Checked = True
                End Select
            ElseIf optLinkToOtherPricelist.Checked = True Then
                Dim RoundPrices As Integer = CInt(dt.Rows(0)("RoundPrices"))
                Select Case RoundPrices
                    Case 0
                        optLinkWholeNumber.Checked = True
                    Case 4
                        optLinkPTFiveZero.Checked = True
                    Case 1
                        optLinkPTZeroFive.Checked = True
                    Case 2
                        optLinkPTZeroOne.Checked = True
                    Case 3
                        optLinkPTThreeZeroOne.Checked = True
                End Select
            End If
            If optMarkup.Checked = True Then
                ' Ordinals 3, 4 and 5 are bitUpdateSellingPrice, bitOnlySellingPriceIncrease and
                ' bitShowZeroSellingPrice in the SELECT order, so reordering that list breaks
                ' these reads. For type 0 neither option is checked, and these check boxes are not
                ' loaded.
                chkUpdateSellingPrice.Checked = CBool(dt.Rows(0)(3))
            ElseIf optLinkToOtherPricelist.Checked = True Then
                chkLinkStockReceive.Checked = CBool(dt.Rows(0)(3))
            End If
            If optMarkup.Checked = True Then
                chkOnlySellingPriceIncrease.Checked = CBool(dt.Rows(0)(4))
            ElseIf optLinkToOtherPricelist.Checked = True Then
                chkLinkPriceIncreaseOnly.Checked = CBool(dt.Rows(0)(4))
            End If
            If optMarkup.Checked = True Then
                chkShowZeroSellingPrice.Checked = CBool(dt.Rows(0)(5))
            ElseIf optLinkToOtherPricelist.Checked = True Then
                chkLinkZeroQty.Checked = CBool(dt.Rows(0)(5))
            End If
        End If

        ' The category grid is loaded for every list, even when the header row was not found.
        SetMarkupByCategoryData()

        ' This lookup is keyed by price base id and price list name, and only the first row is
        ' read.
        Dim cmdMarkupSecond As New SqlClient.SqlCommand("Select intType As Type,strPriceLevelType As PriceLevelType,strPriceLevel As PriceLevel," & "ISNULL(decMarkupPrice,0) As MarkupPrice FROM tblPricelistsItemsMaster WHERE uidPriceBasedID=@SqlUidPriceBaseId AND strPricelist=@SqlPricelist", cn)
        cmdMarkupSecond.Parameters.AddWithValue("@SqlPricelist", SqlDbType.NVarChar).Value = strSelectedPriceList
        cmdMarkupSecond.Parameters.AddWithValue("@SqlUidPriceBaseId", SqlDbType.UniqueIdentifier).Value = flxValueBased(flxValueBased.RowSel, 4)
        Dim dtTblMarkup As New DataTable
        Using dAdapterMarkupSecond As New SqlClient.SqlDataAdapter(cmdMarkupSecond)
            dAdapterMarkupSecond.Fill(dtTblMarkup)
        End Using
        Dim strPriceLevelType As String = String.Empty
        Dim strLinkPriceLevelType As String = String.Empty
        ' Master types 1 and 2 select the specific-items option, while 3 and 4 select the
        ' all-items option. Only 2 and 4 enable the level and markup inputs and load their stored
        ' values. List type 2 drives the markup controls, and every other list type drives the
        ' link controls. For example, a master row with Type 4, level Increase and markup 10 on a
        ' type 4 list checks optLinkAllItems, keeps Increase in strLinkPriceLevelType and sets
        ' numLinkMarkupPrice to 10.
        If dtTblMarkup.Rows.Count <> 0 Then
            Select Case CInt(dtTblMarkup.Rows(0)("Type"))
                Case 1
                    If intPriceListType = 2 Then
                        optSpecificItems.Checked = True
                        cboPriceLevel.Enabled = False
                        numMarkupPrice.Enabled = False
                    Else
                        optLinkSpecificItems.Checked = True
                        cboLinkPriceLevel.Enabled = False
                        numLinkMarkupPrice.Enabled = False
                    End If
                Case 2
                    If intPriceListType = 2 Then
                        optSpecificItems.Checked = True
                        cboPriceLevel.Enabled = True
                        numMarkupPrice.Enabled = True
                        cboPriceLevel.SelectedItem = CStr(dtTblMarkup.Rows(0)("PriceLevel"))
                        ' NumericUpDown throws if the stored markup is outside the control's
                        ' Minimum and Maximum.
                        numMarkupPrice.Value = CDec(dtTblMarkup.Rows(0)("MarkupPrice"))
                    Else
                        optLinkSpecificItems.Checked = True
                        cboLinkPriceLevel.Enabled = True
                        numLinkMarkupPrice.Enabled = True
                        ' On the link path the level is not put into a combo here. It is kept and
                        ' passed to GetDataForLinkToOtherPricelist below.
                        strLinkPriceLevelType = CStr(dtTblMarkup.Rows(0)("PriceLevel"))
                        numLinkMarkupPrice.Value = CDec(dtTblMarkup.Rows(0)("MarkupPrice"))
                    End If
                Case 3
                    If intPriceListType = 2 Then
                        optAllItems.Checked = True
                        cboPriceLevel.Enabled = False
                        numMarkupPrice.Enabled = False
                    Else
                        optLinkAllItems.Checked = True
                        cboLinkPriceLevel.Enabled = False
                        numLinkMarkupPrice.Enabled = False
                    End If
                Case 4
                    If intPriceListType = 2 Then
                        optAllItems.Checked = True
                        cboPriceLevel.Enabled = True
                        numMarkupPrice.Enabled = True
                        cboPriceLevel.SelectedItem = CStr(dtTblMarkup.Rows(0)("PriceLevel"))
                        numMarkupPrice.Value = CDec(dtTblMarkup.Rows(0)("MarkupPrice"))
                    Else
                        optLinkAllItems.Checked = True
                        cboLinkPriceLevel.Enabled = True
                        numLinkMarkupPrice.Enabled = True
                        strLinkPriceLevelType = CStr(dtTblMarkup.Rows(0)("PriceLevel"))
                        numLinkMarkupPrice.Value = CDec(dtTblMarkup.Rows(0)("MarkupPrice"))
                    End If
            End Select
            ' The level type goes straight into the combo only for list type 2. For every other
            ' type it is held in strPriceLevelType for the link loader.
            If intPriceListType = 2 Then
                cboPriceLevelType.SelectedItem = dtTblMarkup.Rows(0)("PriceLevelType").ToString()
            Else
                strPriceLevelType = dtTblMarkup.Rows(0)("PriceLevelType").ToString()
            End If
        End If
        ' Only list type 2 loads the stored per-item markups (False). Every other type, including
        ' a missing header where the type stays 0, gets the default item grid.
        SetMarkupByItemsData(If(intPriceListType = 2, False, True))
        ' The second argument is False only for type 3 and the third only for type 4. For example,
        ' type 3 passes False, True, and type 0 passes True, True.
        GetDataForLinkToOtherPricelist(strSelectedPriceList, If(intPriceListType = 3, False, True), If(intPriceListType = 4, False, True), uidLinkPriceBaseId, strPriceLevelType, strLinkPriceLevelType, flxValueBased(flxValueBased.RowSel, 4))

    End Sub

    ''' <summary>
    ''' Resets the markup-on-cost inputs for a list that has no saved settings. Each combo is
    ''' cleared before its fixed choices are added, so repeated calls do not duplicate entries, and
    ''' the first choice is selected. The method then starts a new empty lstMarkupRows and loads the
    ''' category grid and the default item grid.
    ''' </summary>
    Private Sub BindDefaultDataForMarkupOnCost()
        optSpecificItems.Checked = True

        cboPriceLevelType.Items.Clear()
        cboPriceLevelType.Items.Add("Per Item")
        cboPriceLevelType.Items.Add("Fixed %")
        cboPriceLevelType.SelectedItem = "Per Item"
        cboPriceLevel.Items.Clear()
        cboPriceLevel.Items.Add("Increase")
        cboPriceLevel.Items.Add("Decrease")
        cboPriceLevel.SelectedItem = "Increase"
        lstMarkupRows = New List(Of String)
        SetMarkupByCategoryData()
        SetMarkupByItemsData(True)
    End Sub
    ''' <summary>
    ''' Writes the markup-on-cost settings inside the caller's transaction. The path is chosen from
    ''' objPricelistMarkupOnCost.intPricelistType, and types other than 0, 1 and 2 write nothing
    ''' here.
    ''' </summary>
    Private Sub SaveMarkupOnCostData(objPricelistMarkupOnCost As PriceListMarkupOnCost, connection As SqlClient.SqlConnection, transaction As SqlClient.SqlTransaction)
        Dim cmdCheckPriceListType As New SqlClient.SqlCommand("SELECT intPriceListType as PricelistType FROM tblPricelists WITH (NOLOCK) where uidPriceBasedID=@SqlUidPriceBaseId", connection, transaction)
        cmdCheckPriceListType.Parameters.AddWithValue("@SqlUidPriceBaseId", SqlDbType.UniqueIdentifier).Value = objPricelistMarkupOnCost.uidPriceBaseId
        Dim intPriceListType As Integer
        Using MarkupAuto As New SqlClient.SqlDataAdapter(cmdCheckPriceListType)
            Using dt As New DataTable
                MarkupAuto.Fill(dt)
                If dt.Rows.Count <> 0 Then
                    intPriceListType = CInt(dt.Rows(0)("PricelistType"))
                End If
            End Using
        End Using
        If objPricelistMarkupOnCost.intPricelistType = 0 Then
            ' A type 0 list in New or Copy mode takes the category path, which inserts category
            ' rows when none exist yet. An existing type 0 list goes through
            ' SaveMarkupOnCostForStandard.
            If tsDetails.Tag = "New" Or tsDetails.Tag = "Copy" Then
                SaveMarkupOnCostByCategory(objPricelistMarkupOnCost, connection, transaction)
            Else
                SaveMarkupOnCostForStandard(objPricelistMarkupOnCost, connection, transaction)
            End If

        ElseIf objPricelistMarkupOnCost.intPricelistType = 1 Then
            SaveMarkupOnCostByCategory(objPricelistMarkupOnCost, connection, transaction)
        ElseIf objPricelistMarkupOnCost.intPricelistType = 2 Then
            SaveMarkupOnCostByItem(objPricelistMarkupOnCost, connection, transaction)
        End If
    End Sub

    ''' <summary>
    ''' Runs the category step and then the item step on the same transaction. The item step deletes
    ''' the stored item master and its rows, so a failure in either step propagates and lets the
    ''' caller roll back both.
    ''' </summary>
    Private Sub SaveMarkupOnCostForStandard(objPricelistMarkup As PriceListMarkupOnCost, connection As SqlClient.SqlConnection, transaction As SqlClient.SqlTransaction)
        Try
            SetMarkupOnCostByCategory(objPricelistMarkup, connection, transaction)
            SetMarkupOnCostByItem(objPricelistMarkup, connection, transaction)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Saves the category grid for the list and base. If no category rows are stored yet, every
    ''' grid row is inserted. Otherwise only rows flagged 1 in column 4 are updated. Afterwards
    ''' SetMarkupOnCostByItem removes any item master stored under the list name and base id.
    ''' </summary>
    Private Sub SaveMarkupOnCostByCategory(objPricelistMarkupOnCost As PriceListMarkupOnCost, connection As SqlClient.SqlConnection, transaction As SqlClient.SqlTransaction)
        Try
            Dim cmdExsistenceCategoryVerification As New SqlClient.SqlCommand("SELECT COUNT(1) AS recordCount FROM tblPricelistsCat WHERE uidPriceBasedID=@SqlUidPriceBaseId AND strPricelist=@SqlStrPricelist", connection, transaction)
            cmdExsistenceCategoryVerification.Parameters.AddWithValue("@SqlUidPriceBaseId", SqlDbType.UniqueIdentifier).Value = objPricelistMarkupOnCost.uidPriceBaseId
            cmdExsistenceCategoryVerification.Parameters.AddWithValue("@SqlStrPricelist", SqlDbType.NVarChar).Value = objPricelistMarkupOnCost.strPriceList
            Using daExsistenceCategoryVerification As New SqlClient.SqlDataAdapter(cmdExsistenceCategoryVerification)
                Using dtExsistenceCategoryVerification As New DataTable
                    daExsistenceCategoryVerification.Fill(dtExsistenceCategoryVerification)
                    ' COUNT(1) returns exactly one row even when nothing matches, so Rows(0)
                    ' exists here.
                    If CInt(dtExsistenceCategoryVerification.Rows(0)("recordCount")) = 0 Then
                        ' The loop starts at 1 to skip the fixed row. Column 1 holds the category
                        ' and column 3 holds the markup.
                        For x As Integer = 1 To flxPricelistCategory.Rows.Count - 1
                            ' The INSERT has no column list, so it depends on the table's column
                            ' order: base id, list name, category, markup, then the row date.
                            Dim cmdInsertCategoryData As New SqlClient.SqlCommand("INSERT INTO tblPricelistsCat VALUES (@SQuidPriceBasedID, @SQPriceList,@SQstrCategory, @SQdecMarkup,GetDate())", connection, transaction)
                            cmdInsertCategoryData.Parameters.AddWithValue("@SQuidPriceBasedID", SqlDbType.UniqueIdentifier).Value = objPricelistMarkupOnCost.uidPriceBaseId
                            cmdInsertCategoryData.Parameters.AddWithValue("@SQPriceList", SqlDbType.NVarChar).Value = objPricelistMarkupOnCost.strPriceList
                            cmdInsertCategoryData.Parameters.AddWithValue("@SQstrCategory", SqlDbType.NVarChar).Value = CStr(flxPricelistCategory(x, 1))
                            cmdInsertCategoryData.Parameters.AddWithValue("@SQdecMarkup", SqlDbType.Money).Value = CDec((flxPricelistCategory(x, 3)))
                            cmdInsertCategoryData.ExecuteNonQuery()
                        Next x
                    Else
                        For x As Integer = 1 To flxPricelistCategory.Rows.Count - 1
                            ' Rows whose column 4 is not 1 are left unchanged in the table.
                            If (CInt(flxPricelistCategory(x, 4)) = 1) Then
                                ' The WHERE matches the previously selected name, and the SET
                                ' writes the name from the object, so a renamed list carries its
                                ' category rows along. For example, with the selection Retail and
                                ' the object Retail2, the matching Retail rows for that category
                                ' become Retail2.
                                Dim cmdUpdateCategoryData As New SqlClient.SqlCommand("UPDATE tblPricelistsCat SET decMarkup = @SQdecMarkup , " & "strPricelist = @SQstrPricelist , dteRowUpdated = GETDATE() " & "WHERE strPricelist = @SQOldstrPricelist AND strCategory = @SQstrCategory " & "AND uidPriceBasedID = @SQuidPriceBasedID", connection, transaction)
                                cmdUpdateCategoryData.Parameters.AddWithValue("@SQstrPricelist", SqlDbType.NVarChar).Value = objPricelistMarkupOnCost.strPriceList
                                cmdUpdateCategoryData.Parameters.AddWithValue("@SQOldstrPricelist", SqlDbType.NVarChar).Value = strSelectedPriceList
                                cmdUpdateCategoryData.Parameters.AddWithValue("@SQstrCategory", SqlDbType.NVarChar).Value = CStr(flxPricelistCategory(x, 1))
                                cmdUpdateCategoryData.Parameters.AddWithValue("@SQdecMarkup", SqlDbType.Money).Value = CDec(flxPricelistCategory(x, 3))
                                cmdUpdateCategoryData.Parameters.AddWithValue("@SQuidPriceBasedID", SqlDbType.NVarChar).Value = objPricelistMarkupOnCost.uidPriceBaseId
                                cmdUpdateCategoryData.ExecuteNonQuery()
                            End If
                        Next x
                    End If
                End Using
            End Using
            SetMarkupOnCostByItem(objPricelistMarkupOnCost, connection, transaction)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Removes the item-level markup stored for the list name and base id. It first finds the
    ''' master id, treating 0 as none found, and uses only the first matching row. It then deletes
    ''' the child rows in tblPricelistsItems before the master row, so no child row is left with
    ''' that removed master id.
    ''' </summary>
    Private Sub SetMarkupOnCostByItem(objPricelistMarkupOnCost As PriceListMarkupOnCost, connection As SqlClient.SqlConnection, transaction As SqlClient.SqlTransaction)
        Try
            Dim intMasterId As Integer = 0
            Dim cmdGetPriceListMasterId As New SqlClient.SqlCommand("SELECT intPricelistMasterId FROM tblPricelistsItemsMaster WHERE uidPriceBasedID=@SqlUidPriceBaseId AND strPricelist=@SqlPricelist", connection, transaction)
            cmdGetPriceListMasterId.Parameters.AddWithValue("@SqlUidPriceBaseId", SqlDbType.UniqueIdentifier).Value = objPricelistMarkupOnCost.uidPriceBaseId
            ' The lookup uses the list name from the object, which after a rename is the new name
            ' rather than strSelectedPriceList.
            cmdGetPriceListMasterId.Parameters.AddWithValue("@SqlPricelist", SqlDbType.NVarChar).Value = objPricelistMarkupOnCost.strPriceList
            Using da As New SqlClient.SqlDataAdapter(cmdGetPriceListMasterId)
                Using dt As New DataTable
                    da.Fill(dt)
                    If dt.Rows.Count <> 0 Then
                        intMasterId = CInt(dt.Rows(0)("intPricelistMasterId"))
                    End If
                End Using
            End Using
            cmdGetPriceListMasterId.Dispose()

            If intMasterId <> 0 Then
                ' Child rows are deleted before their master row, and both deletes run in the same
                ' transaction so a rollback restores both.
                Dim cmdDeletePricelistsItemsVerification As New SqlClient.SqlCommand("DELETE FROM tblPricelistsItems WHERE intPricelistMasterId=@SqlMasterId", connection, transaction)
                cmdDeletePricelistsItemsVerification.Parameters.AddWithValue("@SqlMasterId", SqlDbType.Int).Value = intMasterId
                cmdDeletePricelistsItemsVerification.ExecuteNonQuery()
                cmdDeletePricelistsItemsVerification.Dispose()
                Dim cmdDeletePricelistsItemsMasterVerification As New SqlClient.SqlCommand("DELETE FROM tblPricelistsItemsMaster where intPricelistMasterId=@SqlMasterId", connection, transaction)
                cmdDeletePricelistsItemsMasterVerification.Parameters.AddWithValue("@SqlMasterId", SqlDbType.Int).Value = intMasterId
                cmdDeletePricelistsItemsMasterVerification.ExecuteNonQuery()
                cmdDeletePricelistsItemsMasterVerification.Dispose()
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

End Class
End Namespace
