' Fills the "link to other price list" and "markup by category" parts of the price list form from
' SQL Server, through the shared connection cn. GetDataForLinkToOtherPricelist is the entry point
' for linking. It resets the price level combos and calls SetPricelistsWithDates, which fills
' lstBasePricelistData and the base pricelist combo and passes the selected name to
' SetPricelistDates for the period combo. It then fills the category and item link grids. Each
' grid loader either shows default rows (active categories or inventory items with no markup) or
' the link rows saved for a pricelist and price base id, and SetMarkupByCategoryData does the same
' for the category markup grid.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports Palladium.DAL
Imports Palladium.Controls

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvPricelist
    Inherits System.Windows.Forms.Form

#Region "Link to Other Price List"

    ' Set and get data from Database for all categories
    Private Sub SetLinkByCategoryData(strPricelist As String, ByVal blnIsLoadDefaultData As Boolean, Optional uidPriceBaseId As Guid = Nothing)
        Try
            ' Setting Rows.Count to 1 removes every data row but keeps the fixed header row, so
            ' each load replaces the grid contents instead of appending to them.
            flxLinkByCategory.Rows.Count = 1
            ' Default mode lists every active category with no markup and an empty price level.
            ' This branch does not open cn itself, so the connection must already be open;
            ' GetDataForLinkToOtherPricelist ensures this by calling SetPricelistsWithDates first.
            If blnIsLoadDefaultData Then
                Dim cmdLinkByCategory As New SqlClient.SqlCommand("Select tblInvCat.strCategory, tblInvCat.strDesc FROM tblInvCat WHERE bitInactive = 0 ORDER BY strCategory", cn)
                Using rdrLinkByCategory As SqlClient.SqlDataReader = cmdLinkByCategory.ExecuteReader
                    Do While rdrLinkByCategory.Read
                        Dim RowCategoryData As Row = flxLinkByCategory.Rows.Add()
                        RowCategoryData("strCategory") = CStr(rdrLinkByCategory("strCategory"))
                        RowCategoryData("strDesc") = CStr(rdrLinkByCategory("strDesc"))
                        RowCategoryData("blnIsMarkup") = False
                        RowCategoryData("strPriceLevel") = String.Empty
                        RowCategoryData("decMarkup") = 0D
                    Loop
                    rdrLinkByCategory.Close()
                    cmdLinkByCategory.Dispose()
                End Using
            Else
                flxLinkByCategory.Rows.Count = 1
                ' Saved mode returns only categories that have a link row under the master
                ' matching both the pricelist name and the price base id, so a category that was
                ' never saved does not appear. IsMarkup is derived from the stored markup: 0 gives
                ' false and a NULL price level, while 5 gives true and the stored level.
                Dim cmdLinkByCategory As New SqlClient.SqlCommand("SELECT tblInvCat.strCategory AS Category" & _
                 " ,tblInvCat.strDesc AS Description" & _
                 " ,( CASE WHEN tblPricelistsLinkCategory.decMarkupPrice = 0 THEN CONVERT(BIT, 0) ELSE CONVERT(BIT, 1) END) AS IsMarkup" & _
                 " ,( CASE WHEN tblPricelistsLinkCategory.decMarkupPrice = 0 THEN NULL ELSE tblPricelistsLinkCategory.strPriceLevel END ) AS PriceLevel" & _
                 " ,tblPricelistsLinkCategory.decMarkupPrice AS MarkupPrice" & _
                 " FROM tblPricelistsLinkCategory" & _
                 " INNER JOIN tblInvCat ON tblPricelistsLinkCategory.strCategory = tblInvCat.strCategory" & _
                 " INNER JOIN tblPricelistsItemsMaster ON tblPricelistsLinkCategory.intPricelistMasterId = tblPricelistsItemsMaster.intPricelistMasterId" & _
                 " WHERE tblPricelistsItemsMaster.uidPriceBasedID = @SqlPriceBaseId" & _
                 " AND tblPricelistsItemsMaster.strPricelist = @SqlPricelist", cn)
                cmdLinkByCategory.Parameters.AddWithValue("@SqlPriceBaseId", SqlDbType.UniqueIdentifier).Value = uidPriceBaseId
                cmdLinkByCategory.Parameters.AddWithValue("@SqlPricelist", SqlDbType.NVarChar).Value = strPricelist

                Using rdrLinkByCategory As SqlClient.SqlDataReader = cmdLinkByCategory.ExecuteReader
                    Do While rdrLinkByCategory.Read
                        Dim RowCategoryData As Row = flxLinkByCategory.Rows.Add()
                        RowCategoryData("strCategory") = CStr(rdrLinkByCategory("Category"))
                        RowCategoryData("strDesc") = CStr(rdrLinkByCategory("Description"))
                        RowCategoryData("blnIsMarkup") = CBool(rdrLinkByCategory("IsMarkup"))
                        ' A NULL price level is read as DBNull, whose ToString is empty, so the
                        ' cell receives String.Empty instead of DBNull.
                        RowCategoryData("strPriceLevel") = IIf(String.IsNullOrEmpty(rdrLinkByCategory("PriceLevel").ToString), String.Empty, rdrLinkByCategory("PriceLevel"))
                        RowCategoryData("decMarkup") = CDec(rdrLinkByCategory("MarkupPrice"))
                    Loop
                End Using
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ' Set and get inventory data for specific selected record and all items
    Private Sub SetLinkByItemsData(strPricelist As String, ByVal blnIsLoadDefaultData As Boolean, Optional uidPriceBaseId As Guid = Nothing)
        Try
            ' Opens the shared connection only when it is not already open, and leaves it open for
            ' the queries that follow and for later callers.
            If cn.State <> ConnectionState.Open Then cn.Open()
            If blnIsLoadDefaultData Then
                flxLinkByItems.Rows.Count = 1
                ' Default mode lists every inventory item except those with intType 5, each with
                ' no markup and an empty price level.
                Dim cmdInvLinkPriceData As New SqlClient.SqlCommand("SELECT strPartNumber AS PartNumber, strDesc AS Description FROM tblInv WHERE intType<>5", cn)
                ' The PL_InvSortDescription system setting chooses between description order and
                ' part-number order; the ORDER BY is appended after the command is built.
                If mSystemVariables.PL_InvSortDescription = True Then
                    cmdInvLinkPriceData.CommandText &= " ORDER BY tblInv.strDesc"
                Else
                    cmdInvLinkPriceData.CommandText &= " ORDER BY tblInv.strPartNumber"
                End If
                Using rdrInvLinkPriceData As SqlClient.SqlDataReader = cmdInvLinkPriceData.ExecuteReader
                    Do While rdrInvLinkPriceData.Read
                        Dim RowInvData As Row = flxLinkByItems.Rows.Add()
                        RowInvData("strPartNumber") = CStr(rdrInvLinkPriceData("PartNumber"))
                        RowInvData("strDesc") = CStr(rdrInvLinkPriceData("Description"))
                        RowInvData("blnIsMarkup") = False
                        RowInvData("decMarkup") = 0
                        RowInvData("strPriceLevel") = String.Empty
                    Loop
                    rdrInvLinkPriceData.Close()
                End Using
                cmdInvLinkPriceData.Dispose()
            Else
                ' Saved mode first finds the master row for this pricelist name and price base id.
                ' The master's id and type decide which item query runs.
                Dim cmdPricelistDataMaster As New SqlClient.SqlCommand("Select intPricelistMasterId As PricelistMasterId, intType As PricelistType from tblPricelistsItemsMaster WHERE strPricelist=@SqlPricelist And uidPriceBasedID=@SqlUidPriceBaseId", cn)
                cmdPricelistDataMaster.Parameters.AddWithValue("@SqlPricelist", SqlDbType.NVarChar).Value = strPricelist
                cmdPricelistDataMaster.Parameters.AddWithValue("@SqlUidPriceBaseId", SqlDbType.UniqueIdentifier).Value = uidPriceBaseId

                Using daPricelistDataMaster As New SqlClient.SqlDataAdapter(cmdPricelistDataMaster)
                    Using dtPricelistDataMaster As New DataTable
                        daPricelistDataMaster.Fill(dtPricelistDataMaster)
                        ' Any nonzero row count counts as True. When no master row exists, nothing
                        ' else runs and the items grid keeps the rows it already held, because the
                        ' grid is only cleared inside the reader block below.
                        If dtPricelistDataMaster.Rows.Count Then
                            Dim cmdLinkByItemsData As SqlClient.SqlCommand
                            ' For types other than 4, the markup is set per item. Every item
                            ' priced under the price base id is listed, and the left join to
                            ' tblPricelistsItems supplies its saved values. An item with no saved
                            ' row gets markup 0, IsMarkup false and an empty level, while an item
                            ' saved at 10 gets IsMarkup true.
                            If CInt(dtPricelistDataMaster.Rows(0)("PricelistType")) <> 4 Then
                                cmdLinkByItemsData = New SqlClient.SqlCommand("Select tblInv.strPartNumber As PartNumber, tblInv.strDesc As Description," & _
                                                                            "(Case When ISNULL(tblPricelistsItems.decMarkupPrice,0) = 0 Then CONVERT(bit,0) Else CONVERT(bit,1) End) As IsMarkupOnCostAvailable, " & _
                                                                             "ISNULL(tblPricelistsItems.decMarkupPrice,0) As MarkupPrice, " & _
                                                                            "ISNULL(tblPricelistsItems.strPriceLevel,'') AS PriceLevel" & _
                                                                            " FROM tblInv" & _
                                                                            " LEFT JOIN tblInvPrice on tblInv.strPartNumber = tblInvPrice.strPartNumber" & _
                                                                            " LEFT JOIN tblPricelistsItems on tblInvPrice.strPartNumber = tblPricelistsItems.strPartNumber and tblPricelistsItems.intPricelistMasterId = @SqlPricelistMasterId" & _
                                                                           " WHERE tblInvPrice.uidPriceBasedID=@SqlUidPriceBaseId", cn)
                                cmdLinkByItemsData.Parameters.AddWithValue("@SqlPricelistMasterId", SqlDbType.Int).Value = CInt(dtPricelistDataMaster.Rows(0)("PricelistMasterId"))
                                ' The item query takes the price base id from column 4 of the
                                ' selected flxValueBased row; only the master lookup above uses
                                ' the uidPriceBaseId argument.
                                cmdLinkByItemsData.Parameters.AddWithValue("@SqlUidPriceBaseId", SqlDbType.UniqueIdentifier).Value = flxValueBased(flxValueBased.RowSel, 4)
                            Else
                                ' Type 4 applies the master's single markup and price level to
                                ' every item, so every row is flagged as a markup whatever its
                                ' value.
                                cmdLinkByItemsData = New SqlClient.SqlCommand("SELECT tblInv.strPartNumber AS PartNumber, tblInv.strDesc AS Description, CONVERT(bit,1) AS IsMarkupOnCostAvailable, " &
                                                                              "tblPricelistsItemsMaster.decMarkupPrice AS MarkupPrice, tblPricelistsItemsMaster.strPriceLevel AS PriceLevel" &
                                                                              " from tblInv" &
                                                                                " LEFT JOIN tblInvPrice on tblInv.strPartNumber = tblInvPrice.strPartNumber" &
                                                                                " INNER JOIN tblPricelistsItemsMaster on tblInvPrice.uidPriceBasedID = tblPricelistsItemsMaster.uidPriceBasedID" &
                                                                              " where tblInvPrice.uidPriceBasedID=@SqlUidPriceBaseId", cn)
                                cmdLinkByItemsData.Parameters.AddWithValue("@SqlUidPriceBaseId", SqlDbType.UniqueIdentifier).Value = flxValueBased(flxValueBased.RowSel, 4)
                            End If


                            ' Both item queries use the same sort rule as default mode.
                            If mSystemVariables.PL_InvSortDescription = True Then
                                cmdLinkByItemsData.CommandText &= " ORDER BY tblInv.strDesc"
                            Else
                                cmdLinkByItemsData.CommandText &= " ORDER BY tblInv.strPartNumber"
                            End If


                            Using rdrInvPriceLinkData As SqlClient.SqlDataReader = cmdLinkByItemsData.ExecuteReader
                                ' The grid is cleared only after the query has executed, so a
                                ' query that throws leaves the previous rows in place.
                                flxLinkByItems.Rows.Count = 1
                                Do While rdrInvPriceLinkData.Read
                                    Dim RowInvData As Row = flxLinkByItems.Rows.Add()
                                    RowInvData("strPartNumber") = CStr(rdrInvPriceLinkData("PartNumber"))
                                    RowInvData("strDesc") = CStr(rdrInvPriceLinkData("Description"))
                                    RowInvData("blnIsMarkup") = CBool(rdrInvPriceLinkData("IsMarkupOnCostAvailable"))
                                    RowInvData("decMarkup") = CDec(rdrInvPriceLinkData("MarkupPrice"))
                                    RowInvData("strPriceLevel") = CStr(rdrInvPriceLinkData("PriceLevel"))
                                Loop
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
    ''' Collects the dated periods of other active pricelists that fall within the form's date range
    ''' into lstBasePricelistData. It binds their distinct names to cboLinkPricelist, preselects the
    ''' name for uidLinkPricelistId and fills the date combo for the selected name. When the link
    ''' option is checked, it also switches between the link group box and the no-pricelists group
    ''' box.
    ''' </summary>
    Private Sub SetPricelistsWithDates(strPricelist As String, uidLinkPricelistId As Guid)

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' A period qualifies only if it lies wholly inside the range: it must start on or
            ' after dtpStart and finish on or before dtpEnd. A period that begins one day before
            ' the start date is therefore excluded even though it overlaps. The current pricelist
            ' is excluded by name.
            Dim cmdPricelistData As New SqlClient.SqlCommand("SELECT tblPriceListsByDate.uidPriceBasedID," & _
                                                           " tblPriceListsByDate.strPricelist, tblPriceListsByDate.dteStartDate," & _
                                                           "tblPriceListsByDate.dteFinishDate FROM tblPriceData" & _
                                                           " INNER JOIN tblPriceListsByDate on tblPriceData.strPricelist = tblPriceListsByDate.strPricelist" & _
                                                           " WHERE tblPriceListsByDate.dteStartDate>=@SqlStartDate AND" & _
                                                           " tblPriceListsByDate.dteFinishDate<=@SqlEndDate AND tblPriceData.strPricelist!=@SqlPricelist AND tblPriceData.bitInactive=0", cn)
            cmdPricelistData.Parameters.AddWithValue("@SqlPricelist", strPricelist)
            cmdPricelistData.Parameters.AddWithValue("@SqlStartDate", dtpStart.Value)
            cmdPricelistData.Parameters.AddWithValue("@SqlEndDate", dtpEnd.Value)
            Using daPricelistData As New SqlClient.SqlDataAdapter(cmdPricelistData)
                Using dtPricelistData As New DataTable
                    daPricelistData.Fill(dtPricelistData)
                    If dtPricelistData.Rows.Count Then
                        ' The list is rebuilt from scratch on every call, and emptied when nothing
                        ' matches, because SetPricelistDates later filters it by name.
                        lstBasePricelistData.Clear()
                        For intPLRow As Integer = 0 To dtPricelistData.Rows.Count - 1
                            Dim objBasePricelistData As New BasePricelistData()
                            objBasePricelistData.uidPriceBaseId = dtPricelistData.Rows(intPLRow)("uidPriceBasedID")
                            objBasePricelistData.strPricelist = dtPricelistData.Rows(intPLRow)("strPricelist")
                            objBasePricelistData.dtStartDate = dtPricelistData.Rows(intPLRow)("dteStartDate")
                            objBasePricelistData.dtEndDate = dtPricelistData.Rows(intPLRow)("dteFinishDate")
                            lstBasePricelistData.Add(objBasePricelistData)
                        Next
                    Else
                        lstBasePricelistData.Clear()
                    End If
                End Using
            End Using
            cmdPricelistData.Dispose()

            If lstBasePricelistData.Count Then
                If optLinkToOtherPricelist.Checked Then
                    gbLinkToOtherPricelist.Visible = True
                    gbNoPricelistsAvailable.Visible = False
                End If
                ' For setting only distinct pricelists in the dropdown
                Dim arrLstBasePricelistData() As String = lstBasePricelistData.Select(Function(x) x.strPricelist).Distinct.OrderBy(Function(x) x).ToArray()
                Dim dtLstBasePriceListData As New DataTable()
                dtLstBasePriceListData.Columns.Add("strPricelist", GetType(String))
                For index As Integer = 0 To arrLstBasePricelistData.Length - 1
                    dtLstBasePriceListData.Rows.Add(arrLstBasePricelistData(index))
                Next
                ' The flag is lowered while the combo is rebound and preselected, and raised again
                ' at the end. The catch block also raises it, so a failure does not leave it
                ' False.
                IsRequiredToCallSelectionChange = False
                cboLinkPricelist.DataSource = dtLstBasePriceListData
                cboLinkPricelist.DisplayMember = "strPricelist"
                cboLinkPricelist.ValueMember = "strPricelist"

                ' When a link is saved, its pricelist name is looked up and selected.
                ' FindStringExact returns -1 for a name that is not in the list, which leaves
                ' nothing selected. Rows(0) requires the id to exist in tblPriceListsByDate.
                If uidLinkPricelistId <> Guid.Empty Then

                    Dim cmdBasePricelistName As New SqlClient.SqlCommand("SELECT strPricelist FROM tblPriceListsByDate WHERE uidPriceBasedID=@SqlBasePricelistId", cn)
                    cmdBasePricelistName.Parameters.AddWithValue("@SqlBasePricelistId", uidLinkPricelistId)
                    Using daBasePricelistName As New SqlClient.SqlDataAdapter(cmdBasePricelistName)
                        Using dtBasePricelistName As New DataTable
                            daBasePricelistName.Fill(dtBasePricelistName)

                            cboLinkPricelist.SelectedIndex = cboLinkPricelist.FindStringExact(dtBasePricelistName.Rows(0)("strPricelist"))
                        End Using
                    End Using

                End If
                ' The period combo is filled for whichever name is now selected: the linked name
                ' when one was found, otherwise the binding's current item.
                SetPricelistDates(cboLinkPricelist.SelectedValue)
                IsRequiredToCallSelectionChange = True
            Else
                ' When there are no candidates, the name combo is unbound; the date combo keeps
                ' its previous contents.
                cboLinkPricelist.DataSource = Nothing
                If optLinkToOtherPricelist.Checked Then
                    gbLinkToOtherPricelist.Visible = False
                    gbNoPricelistsAvailable.Visible = True
                End If
            End If
        Catch ex As Exception
            IsRequiredToCallSelectionChange = True
            Throw ex
        End Try

    End Sub
    ''' <summary>
    ''' Lists every stored period of the given pricelist name in cboLinkPricelistDates. Each entry
    ''' shows the start and finish as short dates joined by " - ", and its value is that period's
    ''' price base id, so two periods of one name give two entries pointing to different price
    ''' bases. It reads only lstBasePricelistData, so SetPricelistsWithDates must have filled that
    ''' list first.
    ''' </summary>
    Private Sub SetPricelistDates(strPricelist As String)
        Try
            Dim allDates = (
            From Pricelist In lstBasePricelistData
            Where Pricelist.strPricelist = strPricelist
            Select New Tuple(Of Date, Date, Guid)(Pricelist.dtStartDate, Pricelist.dtEndDate, Pricelist.uidPriceBaseId)).ToList()

            ' convert to strings only
            Dim ddlDates As New List(Of String)
            ' The display strings are built in a separate pass but in the same order as allDates,
            ' so index i in both lists describes the same period.
            For index As Integer = 0 To allDates.Count - 1
                ddlDates.Add(String.Join(" - ", allDates(index).Item1.ToShortDateString(), allDates(index).Item2.ToShortDateString()))
            Next

            Dim dtBaseDatesList As New DataTable()
            dtBaseDatesList.Columns.Add("strPricelistDates", GetType(String))
            dtBaseDatesList.Columns.Add("uidPriceBaseId", GetType(Guid))
            For intIndex As Integer = 0 To allDates.Count - 1
                dtBaseDatesList.Rows.Add(ddlDates(intIndex), allDates(intIndex).Item3)
            Next

            cboLinkPricelistDates.DataSource = dtBaseDatesList
            cboLinkPricelistDates.DisplayMember = "strPricelistDates"
            cboLinkPricelistDates.ValueMember = "uidPriceBaseId"

        Catch ex As Exception
            ' Raises the selection flag again on failure, because this method runs while
            ' SetPricelistsWithDates holds the flag lowered.
            IsRequiredToCallSelectionChange = True
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Prepares the whole link tab: it resets the two price level combos to their fixed choices,
    ''' then loads the base pricelists, the category link grid and the item link grid, in that
    ''' order. The order matters because SetPricelistsWithDates opens cn, and the default category
    ''' load relies on an open connection.
    ''' </summary>
    Private Sub GetDataForLinkToOtherPricelist(strPricelist As String, ByVal blnIsLoadDefaultDataForCategory As Boolean, ByVal blnIsLoadDefaultDataForItems As Boolean, uidLinkPricelistId As Guid, strSelectedPriceLevelTye As String, strSelectedPriceLevel As String, Optional uidPriceBaseId As Guid = Nothing)
        Try
            cboLinkPriceLevelType.Items.Clear()
            cboLinkPriceLevelType.Items.Add("Per Item")
            cboLinkPriceLevelType.Items.Add("Fixed %")
            ' An empty or missing selection falls back to "Per Item"; the same rule below falls
            ' back to "Increase".
            cboLinkPriceLevelType.SelectedItem = IIf(String.IsNullOrEmpty(strSelectedPriceLevelTye), "Per Item", strSelectedPriceLevelTye)

            cboLinkPriceLevel.Items.Clear()
            cboLinkPriceLevel.Items.Add("Increase")
            cboLinkPriceLevel.Items.Add("Decrease")
            cboLinkPriceLevel.SelectedItem = IIf(String.IsNullOrEmpty(strSelectedPriceLevel), "Increase", strSelectedPriceLevel)

            ' Load Link by Categories and Items
            If tsDetails.Tag = "New" OrElse tsDetails.Tag = "Copy" Then
                ' For a new or copied pricelist, the category grid is shown and the item grid
                ' hidden; in other modes, visibility is left as it was.
                flxLinkByCategory.Visible = True
                flxLinkByItems.Visible = False
            End If
            SetPricelistsWithDates(strPricelist, uidLinkPricelistId)
            ' Each grid has its own default flag, so categories and items can be loaded from
            ' different sources in one call; both loaders receive the same uidPriceBaseId.
            SetLinkByCategoryData(strPricelist, blnIsLoadDefaultDataForCategory, uidPriceBaseId)
            SetLinkByItemsData(strPricelist, blnIsLoadDefaultDataForItems, uidPriceBaseId)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "Set Markup By Category"
    ' Set all categories and their markups in the category markup grid
    Private Sub SetMarkupByCategoryData()
        Try
            ' New and copied pricelists start from every active category with a markup of 0; other
            ' modes load the saved markups.
            If tsDetails.Tag = "New" Or tsDetails.Tag = "Copy" Then
' The GoTo below also targets this label, so an existing pricelist with no saved category markups
' falls back to this default list.
SetData:
                ' Redraw is switched off while rows are added and switched back on afterwards, so
                ' the grid repaints once instead of once per row.
                flxPricelistCategory.Redraw = False
                flxPricelistCategory.Rows.Count = 1
                Dim cmdMarkupByCategory As New SqlClient.SqlCommand("SELECT tblInvCat.strCategory AS Category, tblInvCat.strDesc AS Description" &
                    " FROM tblInvCat WHERE bitInactive = 0 ORDER BY strCategory", cn)
                Using rdrLinkByCategory As SqlClient.SqlDataReader = cmdMarkupByCategory.ExecuteReader
                    Do While rdrLinkByCategory.Read
                        Dim RowCategoryData As Row = flxPricelistCategory.Rows.Add()
                        ' Cells are addressed by index: column 1 holds the category, 2 the
                        ' description and 3 the markup.
                        RowCategoryData(1) = CStr(rdrLinkByCategory("Category"))
                        RowCategoryData(2) = CStr(rdrLinkByCategory("Description"))
                        RowCategoryData(3) = 0D
                    Loop
                    rdrLinkByCategory.Close()
                End Using
                flxPricelistCategory.Redraw = True
                cmdMarkupByCategory.Dispose()
            Else
                flxPricelistCategory.Redraw = False
                flxPricelistCategory.Rows.Count = 1
                ' Saved markups are those stored under the selected row's price base id (column 4
                ' of flxValueBased) whose dated entry belongs to strSelectedPriceList; categories
                ' that are now inactive are left out.
                Dim cmdMarkupByCategory As New SqlClient.SqlCommand("Select tblPricelistsCat.strCategory AS Category,tblInvCat.strDesc AS Description," & _
                                                                  "tblPricelistsCat.decMarkup AS Markup FROM tblPricelistsCat" & _
                                                                  " INNER JOIN tblInvCat On tblPricelistsCat.strCategory = tblInvCat.strCategory" & _
                                                                  " INNER JOIN tblPriceListsByDate On tblPriceListsByDate.uidPriceBasedID = tblPricelistsCat.uidPriceBasedID" & _
                                                                  " WHERE tblInvCat.bitInactive = 0 And tblPriceListsByDate.strPricelist = @SQPriceList And tblPricelistsCat.uidPriceBasedID = @uidPriceBasedID" & _
                                                                  " ORDER BY tblPricelistsCat.strCategory", cn)
                cmdMarkupByCategory.Parameters.AddWithValue("@uidPriceBasedID", flxValueBased(flxValueBased.RowSel, 4))
                cmdMarkupByCategory.Parameters.AddWithValue("@SQPriceList", strSelectedPriceList)
                Using daMarkupByCategory As New SqlClient.SqlDataAdapter(cmdMarkupByCategory)
                    Using dtMarkupByCategory As New DataTable

                        Dim RowCategoryData As Row
                        daMarkupByCategory.Fill(dtMarkupByCategory)
                        If dtMarkupByCategory.Rows.Count > 0 Then
                            For i As Integer = 0 To dtMarkupByCategory.Rows.Count - 1
                                RowCategoryData = flxPricelistCategory.Rows.Add()
                                RowCategoryData(1) = CStr(dtMarkupByCategory.Rows(i)("Category"))
                                RowCategoryData(2) = CStr(dtMarkupByCategory.Rows(i)("Description"))
                                RowCategoryData(3) = CDec(dtMarkupByCategory.Rows(i)("Markup"))
                            Next
                        Else
                            ' Jumping to SetData leaves both Using blocks, which disposes the
                            ' adapter and the table, and loads the default category list into the
                            ' grid, which is still empty.
                            GoTo SetData
                        End If
                    End Using
                End Using
                flxPricelistCategory.Redraw = True
                cmdMarkupByCategory.Dispose()
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

End Class
End Namespace
