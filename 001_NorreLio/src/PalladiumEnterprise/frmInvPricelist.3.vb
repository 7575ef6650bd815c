' Filters three price grids by search words, sets the form up on load, and saves the "link to
' other price list" settings inside a connection and transaction supplied by the caller.
' SaveLinkToOtherPricelistData upserts the master row in tblPricelistsItemsMaster and stores its
' id on the LinkToOtherPricelist object. It then hands that object to the category saver or the
' item saver. Each saver replaces its own child rows for that master id and deletes the other
' table's rows, so only one kind is kept. Save errors are rethrown to the caller, which owns the
' transaction. FlxGrid_AfterEdit keeps the link checkboxes, the price fields and the all/specific
' option buttons in step, using the shared IsRequiredToUnselect flags.
Imports System.Data.SqlClient
Imports Palladium.Entities
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvPricelist
    Inherits System.Windows.Forms.Form

#Region "FilterRecords"
    ''' <summary>
    ''' Builds a ConditionFilter from up to two search words, joined by OR because AndConditions is
    ''' False, and hides each grid row whose searched cell matches neither word. Errors are shown in
    ''' a dialog and not thrown, and the function returns no value.
    ''' </summary>
    Public Function FilterMarkupOnCostByItemRecords()
        Try

            Dim filter As New C1.Win.C1FlexGrid.ConditionFilter
            filter.Condition1.Parameter = ""
            filter.Condition2.Parameter = ""

            filter.Condition1.Operator = C1.Win.C1FlexGrid.ConditionOperator.Contains
            filter.AndConditions = False

            ' Unlike the other two filters, this grid searches column 1 for number and column 2
            ' for description, not columns 0 and 1.
            Dim intfilterbynumber As Integer = 0
            If optMarkupSearchByNumber.Checked = True Then
                intfilterbynumber = 1
            Else
                intfilterbynumber = 2
            End If

            Dim strSearch As String = txtMarkupOnCostByItemSearch.Text
            ' Splitting on single spaces gives empty entries for repeated spaces. An empty text
            ' gives one empty entry, so both parameters stay "".
            Dim searchitems() As String = strSearch.Split(" "c)

            If searchitems.Length > 0 Then
                Dim iCounter As Integer = 0
                Dim SearchItem As String
                For Each SearchItem In searchitems
                    If SearchItem <> "" Then
                        If iCounter = 0 Then
                            filter.Condition1.Parameter = SearchItem
                        ElseIf iCounter = 1 Then
                            filter.Condition2.Parameter = SearchItem
                        End If
                        ' The counter advances only for non-empty words. So only the first two
                        ' words count: "a  b" with two spaces uses "a" and "b", and a third word is
                        ' ignored.
                        iCounter += 1
                    End If
                Next
            End If

            ' Condition2 gets the Contains operator only when a second word exists. With one word,
            ' for example "bolt", only Condition1 holds a search term.
            If filter.Condition2.Parameter <> "" And filter.Condition2.Parameter IsNot Nothing Then
                filter.Condition2.Operator = C1.Win.C1FlexGrid.ConditionOperator.Contains
            End If

            ' BeginUpdate and EndUpdate stop the grid from repainting while every row's visibility
            ' changes, and the loop sits between them.
            flxPriceListByItem.BeginUpdate()
            ' Starts at Rows.Fixed so header rows are never hidden. Every data row has its Visible
            ' set, so rows hidden by an earlier search show again when they match the new one.
            For i As Integer = flxPriceListByItem.Rows.Fixed To flxPriceListByItem.Rows.Count - 1
                Dim rowVisible As Boolean = False
                If filter.Apply(flxPriceListByItem(i, intfilterbynumber)) Then
                    rowVisible = True
                End If
                flxPriceListByItem.Rows(i).Visible = rowVisible
            Next
            flxPriceListByItem.EndUpdate()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Same search as FilterMarkupOnCostByItemRecords, but on flxSpecialPricing with
    ''' txtPromotionalSearch. Column 0 is searched for number and column 1 otherwise.
    ''' </summary>
    Public Function FilterPromotionalRecords()
        Try

            Dim filter As New C1.Win.C1FlexGrid.ConditionFilter
            filter.Condition1.Parameter = ""
            filter.Condition2.Parameter = ""

            filter.Condition1.Operator = C1.Win.C1FlexGrid.ConditionOperator.Contains
            filter.AndConditions = False

            ' The number option selects column 0 here, where the markup filter uses column 1.
            Dim intfilterbynumber As Integer = 0
            If optPromotionalSearchNumber.Checked = True Then
                intfilterbynumber = 0
            Else
                intfilterbynumber = 1
            End If

            Dim strSearch As String = txtPromotionalSearch.Text
            Dim searchitems() As String = strSearch.Split(" "c)

            If searchitems.Length > 0 Then
                Dim iCounter As Integer = 0
                Dim SearchItem As String
                For Each SearchItem In searchitems
                    If SearchItem <> "" Then
                        If iCounter = 0 Then
                            filter.Condition1.Parameter = SearchItem
                        ElseIf iCounter = 1 Then
                            filter.Condition2.Parameter = SearchItem
                        End If
                        iCounter += 1
                    End If
                Next
            End If

            If filter.Condition2.Parameter <> "" And filter.Condition2.Parameter IsNot Nothing Then
                filter.Condition2.Operator = C1.Win.C1FlexGrid.ConditionOperator.Contains
            End If

            flxSpecialPricing.BeginUpdate()
            For i As Integer = flxSpecialPricing.Rows.Fixed To flxSpecialPricing.Rows.Count - 1
                Dim rowVisible As Boolean = False
                If filter.Apply(flxSpecialPricing(i, intfilterbynumber)) Then
                    rowVisible = True
                End If
                flxSpecialPricing.Rows(i).Visible = rowVisible
            Next
            flxSpecialPricing.EndUpdate()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Same two-word OR search on the main flxPricing grid, driven by txtSearch and the
    ''' optSearchNumber option.
    ''' </summary>
    Public Function FilterRecords()
        Try

            Dim filter As New C1.Win.C1FlexGrid.ConditionFilter
            filter.Condition1.Parameter = ""
            filter.Condition2.Parameter = ""

            filter.Condition1.Operator = C1.Win.C1FlexGrid.ConditionOperator.Contains
            filter.AndConditions = False

            Dim intfilterbynumber As Integer = 0
            ' The option that is checked here is set on load from PL_InvSortDescription, so the
            ' first search uses the user's preferred column.
            If optSearchNumber.Checked = True Then
                intfilterbynumber = 0
            Else
                intfilterbynumber = 1
            End If

            Dim strSearch As String = txtSearch.Text
            Dim searchitems() As String = strSearch.Split(" "c)

            If searchitems.Length > 0 Then
                Dim iCounter As Integer = 0
                Dim SearchItem As String
                For Each SearchItem In searchitems
                    If SearchItem <> "" Then
                        If iCounter = 0 Then
                            filter.Condition1.Parameter = SearchItem
                        ElseIf iCounter = 1 Then
                            filter.Condition2.Parameter = SearchItem
                        End If
                        iCounter += 1
                    End If
                Next
            End If

            If filter.Condition2.Parameter <> "" And filter.Condition2.Parameter IsNot Nothing Then
                filter.Condition2.Operator = C1.Win.C1FlexGrid.ConditionOperator.Contains
            End If

            flxPricing.BeginUpdate()
            For i As Integer = flxPricing.Rows.Fixed To flxPricing.Rows.Count - 1
                Dim rowVisible As Boolean = False
                If filter.Apply(flxPricing(i, intfilterbynumber)) Then
                    rowVisible = True
                End If
                flxPricing.Rows(i).Visible = rowVisible
            Next
            flxPricing.EndUpdate()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally

        End Try
    End Function
#End Region

    Private Sub frmInvPricelist_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cboDirection.SelectedIndex = 0
        ' Opened with no price list named (as the Inventory panel opens it), the card makes a new one.
        If strSelectedPriceList Is Nothing AndAlso txtItem.Text.Length = 0 Then bNew = True
        ' PL_InvSortDescription picks which search option starts checked. That choice decides
        ' whether FilterRecords searches column 0 or column 1.
        If Not PL_InvSortDescription Then
            optSearchNumber.Checked = True
        Else
            optSearchDescription.Checked = True
        End If
        GoodToGo()

        ' The horizontal DPI decides below whether fonts get resized.
        Dim iDPI As Integer
        Using gfx As Graphics = CreateGraphics()
            iDPI = gfx.DpiX
            Dim iDPIY As Integer = gfx.DpiY
        End Using

        ' The bounds are exclusive. A 120 DPI screen (125% scaling) gets resized fonts, while 96
        ' DPI or 144 DPI screens are left as they are.
        If 100 < iDPI And iDPI < 125 Then
            Dim lstControls As New List(Of String)
            Dim ChangeFonts As New FontResize
            ChangeFonts.ChangeFontSize(Me, lstControls)
        End If

        pnlDetails.Visible = False
        ' Edit and delete are enabled from the current user's value-based price permissions, not
        ' from the selected record.
        btnEdit.Enabled = PL_oCurrentUser.InvValueBasedPriceEdit
        btnDelete.Enabled = PL_oCurrentUser.InvValueBasedPriceRemove
        RefreshDetails(Nothing)
        LoadDateGrid("")
    End Sub

    ''' <summary>
    ''' Replaces all tblPricelistsItems rows for the master id with the checked rows of
    ''' flxLinkByItems. It then removes any category rows for the same master. It must run after
    ''' SaveLinkToOtherPricelistData has set intPricelistMasterId.
    ''' </summary>
    Private Sub SaveLinkToOtherPricelistByItems(objLinkToOtherPricelist As LinkToOtherPricelist, connection As SqlClient.SqlConnection, ByVal transaction As SqlTransaction)
        Try
            Dim intPriceBaseType As Integer = 0
            Dim count As Integer = 0
            ' COUNT(1) always returns exactly one row, so Rows(0) below exists even when the list
            ' has no items.
            Dim cmd As New SqlCommand("SELECT COUNT(1) as RecordCount FROM tblPricelistsItems WHERE intPricelistMasterId=@SqlPricelistMasterId", connection, transaction)
            cmd.Parameters.AddWithValue("@SqlPricelistMasterId", SqlDbType.Int).Value = objLinkToOtherPricelist.intPricelistMasterId
            Using dataAdapter As New SqlDataAdapter(cmd)
                Using dtTempData As New DataTable
                    dataAdapter.Fill(dtTempData)
                    count = dtTempData.Rows(0)("RecordCount")
                End Using
            End Using

            ' The existing item rows are deleted before validation. If validation then fails, the
            ' delete has already run inside the caller's transaction.
            If count <> 0 Then
                cmd = New SqlCommand("DELETE FROM tblPricelistsItems WHERE intPricelistMasterId=@SqlPricelistMasterId", connection, transaction)
                cmd.Parameters.AddWithValue("@SqlPricelistMasterId", SqlDbType.Int).Value = objLinkToOtherPricelist.intPricelistMasterId
                cmd.ExecuteNonQuery()
            End If

            ' Codes: specific with Per Item = 1, specific with Fixed % = 2, all with Per Item = 3,
            ' all with Fixed % = 4, anything else = 0. These read the same optLink and
            ' cboLinkPriceLevelType controls that SaveLinkToOtherPricelistData uses for intType.
            If optLinkSpecificItems.Checked AndAlso cboLinkPriceLevelType.SelectedItem = "Per Item" Then
                intPriceBaseType = 1
            ElseIf optLinkSpecificItems.Checked AndAlso cboLinkPriceLevelType.SelectedItem = "Fixed %" Then
                intPriceBaseType = 2
            ElseIf optLinkAllItems.Checked AndAlso cboLinkPriceLevelType.SelectedItem = "Per Item" Then
                intPriceBaseType = 3
            ElseIf optLinkAllItems.Checked AndAlso cboLinkPriceLevelType.SelectedItem = "Fixed %" Then
                intPriceBaseType = 4
            End If

            'Only "link all" with fixed percentage type will not store with items
            If intPriceBaseType <> 4 Then

                ' Runs only when the code is not 4. For example, "all items" with "Fixed %" gives
                ' 4, so this save leaves no item rows and does not touch category rows.
                If ValidateLinkByItemsData() Then

                    ' Starts at row 1, treating row 0 as the grid header. Only rows whose
                    ' blnIsMarkup cell is checked are inserted. Each row is stored with its own
                    ' price level and markup.
                    For intRow As Integer = 1 To flxLinkByItems.Rows.Count - 1

                        If CBool(flxLinkByItems(intRow, "blnIsMarkup")) Then
                            cmd = New SqlCommand("INSERT INTO tblPricelistsItems (intPricelistMasterId,strPartNumber,strPriceLevel,decMarkupPrice,dteRowUpdated) VALUES (@SqlPricelistMasterId,@SqlPartNumber,@SqlPriceLevel,@SqlMarkupPrice,GETDATE())", connection, transaction)
                            cmd.Parameters.AddWithValue("@SqlPricelistMasterId", SqlDbType.Int).Value = CInt(objLinkToOtherPricelist.intPricelistMasterId)
                            cmd.Parameters.AddWithValue("@SqlPartNumber", SqlDbType.NVarChar).Value = flxLinkByItems(intRow, "strPartNumber")
                            cmd.Parameters.AddWithValue("@SqlPriceLevel", SqlDbType.NVarChar).Value = flxLinkByItems(intRow, "strPriceLevel")
                            cmd.Parameters.AddWithValue("@SqlMarkupPrice", SqlDbType.Money).Value = CDec(flxLinkByItems(intRow, "decMarkup"))
                            cmd.ExecuteNonQuery()
                        End If
                    Next

                    cmd.Dispose()

                    ' Once item rows are saved, any category rows for the same master id are
                    ' removed, so a list never keeps both kinds of link.
                    Dim selectCmd As New SqlCommand("SELECT COUNT(1) AS RecordCount FROM tblPricelistsLinkCategory where intPricelistMasterId=@SqlPricelistMasterId", connection, transaction)
                    selectCmd.Parameters.AddWithValue("@SqlPricelistMasterId", SqlDbType.Int).Value = CInt(objLinkToOtherPricelist.intPricelistMasterId)

                    Using dataAdapter As New SqlDataAdapter(selectCmd)
                        Using dtPricelistLinkCategoryData As New DataTable
                            dataAdapter.Fill(dtPricelistLinkCategoryData)

                            Dim rowsCount As Integer = CInt(dtPricelistLinkCategoryData.Rows(0)("RecordCount"))

                            If Not rowsCount = 0 Then
                                selectCmd = New SqlCommand("DELETE FROM tblPricelistsLinkCategory WHERE intPricelistMasterId=@SqlPricelistMasterId", connection, transaction)
                                selectCmd.Parameters.AddWithValue("@SqlPricelistMasterId", SqlDbType.Int).Value = CInt(objLinkToOtherPricelist.intPricelistMasterId)
                                selectCmd.ExecuteNonQuery()
                            End If

                        End Using
                    End Using

                    selectCmd.Dispose()
                Else
                    ' On failed validation, txtItem.Tag is cleared and an exception is thrown, so
                    ' the caller's transaction sees a failure and the save stops.
                    Me.txtItem.Tag = String.Empty
                    Throw New Exception("Validation Exception")
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of SaveLinkToOtherPricelistByItems for categories. It deletes the master's category
    ''' rows, validates flxLinkByCategory, inserts its rows, then deletes the master's item rows.
    ''' </summary>
    Private Sub SaveLinkToOtherPricelistByCategory(objLinkToOtherPricelist As LinkToOtherPricelist, connection As SqlClient.SqlConnection, ByVal transaction As SqlTransaction)
        Try
            Dim count As Integer = 0
            Dim cmd As New SqlCommand("SELECT COUNT(1) AS RecordCount FROM tblPricelistsLinkCategory where intPricelistMasterId=@SqlPricelistMasterId", connection, transaction)
            cmd.Parameters.AddWithValue("@SqlPricelistMasterId", SqlDbType.Int).Value = CInt(objLinkToOtherPricelist.intPricelistMasterId)

            Using dataAdapter As New SqlDataAdapter(cmd)
                Using dtTempData As New DataTable
                    dataAdapter.Fill(dtTempData)
                    count = dtTempData.Rows(0)("RecordCount")
                End Using
            End Using

            If count <> 0 Then
                cmd = New SqlCommand("DELETE FROM tblPricelistsLinkCategory WHERE intPricelistMasterId=@SqlPricelistMasterId", connection, transaction)
                cmd.Parameters.AddWithValue("@SqlPricelistMasterId", SqlDbType.Int).Value = CInt(objLinkToOtherPricelist.intPricelistMasterId)
                cmd.ExecuteNonQuery()
            End If

            ' The category rows are deleted before this check. A validation failure therefore
            ' throws after that delete has run in the same transaction.
            If ValidateLinkByCategoryData() Then

                ' Every data row from row 1 is inserted here. No checkbox is tested, unlike the
                ' item saver, which keeps only rows with blnIsMarkup checked.
                For intRow As Integer = 1 To flxLinkByCategory.Rows.Count - 1
                    cmd = New SqlCommand("INSERT INTO tblPricelistsLinkCategory (intPricelistMasterId,strCategory,strPriceLevel,decMarkupPrice,dteRowUpdated) VALUES (@SqlIntPricelistMasterId,@SqlStrCategory,@SqlStrPriceLevel,@SqlDecMarkupPrice,GETDATE())", connection, transaction)
                    cmd.Parameters.AddWithValue("@SqlIntPricelistMasterId", SqlDbType.Int).Value = CInt(objLinkToOtherPricelist.intPricelistMasterId)
                    cmd.Parameters.AddWithValue("@SqlStrCategory", SqlDbType.NVarChar).Value = flxLinkByCategory(intRow, "strCategory")
                    cmd.Parameters.AddWithValue("@SqlStrPriceLevel", SqlDbType.NVarChar).Value = flxLinkByCategory(intRow, "strPriceLevel")
                    cmd.Parameters.AddWithValue("@SqlDecMarkupPrice", SqlDbType.Money).Value = CDec(flxLinkByCategory(intRow, "decMarkup"))
                    cmd.ExecuteNonQuery()
                Next

                cmd.Dispose()

                ' Removes item rows for the master after the categories are saved, so only
                ' category links stay.
                Dim selectCmd As New SqlCommand("SELECT COUNT(1) AS RecordCount FROM tblPricelistsItems WHERE intPricelistMasterId=@SqlIntPricelistMasterId", connection, transaction)
                selectCmd.Parameters.AddWithValue("@SqlIntPricelistMasterId", SqlDbType.Int).Value = CInt(objLinkToOtherPricelist.intPricelistMasterId)

                Using dataAdapter As New SqlDataAdapter(selectCmd)
                    Using dtPricelistLinkCategoryData As New DataTable
                        dataAdapter.Fill(dtPricelistLinkCategoryData)

                        Dim rowsCount As Integer = CInt(dtPricelistLinkCategoryData.Rows(0)("RecordCount"))

                        If Not rowsCount = 0 Then
                            selectCmd = New SqlCommand("DELETE FROM tblPricelistsItems WHERE intPricelistMasterId=@SqlPricelistMasterId", connection, transaction)
                            selectCmd.Parameters.AddWithValue("@SqlPricelistMasterId", SqlDbType.Int).Value = CInt(objLinkToOtherPricelist.intPricelistMasterId)
                            selectCmd.ExecuteNonQuery()
                        End If

                    End Using
                End Using

                selectCmd.Dispose()
            Else
                ' Clears txtItem.Tag and throws, so nothing after this runs and the caller
                ' receives the failure.
                Me.txtItem.Tag = String.Empty
                Throw New Exception("Validation Exception")
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Upserts the master link row for the pair uidPriceBaseId and strPricelist. It writes the
    ''' resulting id back to objLinkToOtherPricelist, then saves category or item rows depending on
    ''' the list type and the selected option.
    ''' </summary>
    Private Sub SaveLinkToOtherPricelistData(objLinkToOtherPricelist As LinkToOtherPricelist, connection As SqlClient.SqlConnection, ByVal transaction As SqlTransaction)
        Try
            Dim intPricelistMasterId As Integer = 0

            Dim cmd As New SqlCommand("Select intPricelistMasterId FROM tblPricelistsItemsMaster WHERE uidPriceBasedID=@SqluidPriceBaseId And strPricelist=@SqlPricelist", connection, transaction)
            cmd.Parameters.AddWithValue("@SqluidPriceBaseId", SqlDbType.UniqueIdentifier).Value = objLinkToOtherPricelist.uidPriceBaseId
            cmd.Parameters.AddWithValue("@SqlPricelist", SqlDbType.NVarChar).Value = objLinkToOtherPricelist.strPricelist

            Using dataAdapter As New SqlDataAdapter(cmd)
                Using dtTempData As New DataTable
                    dataAdapter.Fill(dtTempData)
                    ' No matching row leaves intPricelistMasterId at 0. A value of 0 marks the
                    ' insert path below.
                    If dtTempData.Rows.Count <> 0 Then
                        intPricelistMasterId = CInt(dtTempData.Rows(0)("intPricelistMasterId"))
                    End If
                End Using
            End Using

            ' Same four-way code as in SaveLinkToOtherPricelistByItems. Any other mix of options,
            ' such as no price-level type selected, stores 0.
            Dim intPriceBaseType As Integer = 0
            If optLinkSpecificItems.Checked AndAlso cboLinkPriceLevelType.SelectedItem = "Per Item" Then
                intPriceBaseType = 1
            ElseIf optLinkSpecificItems.Checked AndAlso cboLinkPriceLevelType.SelectedItem = "Fixed %" Then
                intPriceBaseType = 2
            ElseIf optLinkAllItems.Checked AndAlso cboLinkPriceLevelType.SelectedItem = "Per Item" Then
                intPriceBaseType = 3
            ElseIf optLinkAllItems.Checked AndAlso cboLinkPriceLevelType.SelectedItem = "Fixed %" Then
                intPriceBaseType = 4
            End If

            Dim strPriceLevel As String
            strPriceLevel = Nothing
            ' The If operator evaluates only the chosen branch, so
            ' cboLinkPriceLevel.SelectedItem.ToString runs only for "Fixed %". The price
            ' level is kept only for "Fixed %"; otherwise it stays Nothing and is written as
            ' DBNull below.
            strPriceLevel = If(cboLinkPriceLevelType.SelectedItem = "Fixed %", cboLinkPriceLevel.SelectedItem.ToString, Nothing)


            cmd = New SqlCommand
            If intPricelistMasterId = 0 Then
                ' OUTPUT Inserted.intPricelistMasterId returns the new identity as a one-row
                ' result, which ExecuteScalar reads below.
                cmd.CommandText = "INSERT INTO tblPricelistsItemsMaster (uidPriceBasedID, strPricelist, intType, strPriceLevelType, strPriceLevel, decMarkupPrice, dteRowUpdated) OUTPUT Inserted.intPricelistMasterId VALUES (@SqlUidPriceBaseId, @SqlStrPricelist, @SqlIntType, @SqlStrPriceLevelType, @SqlStrPriceLevel, @SqlDecMarkupPrice, GETDATE())"
            Else
                ' The update finds the row by the same uidPriceBasedID and strPricelist pair used
                ' in the lookup, so the key columns themselves are never changed.
                cmd.CommandText = "UPDATE tblPricelistsItemsMaster Set intType=@SqlIntType, strPriceLevelType=@SqlStrPriceLevelType, strPriceLevel=@SqlStrPriceLevel, decMarkupPrice=@SqlDecMarkupPrice, dteRowUpdated=GETDATE() WHERE uidPriceBasedID=@SqlUidPriceBaseId And strPricelist=@SqlStrPricelist"
            End If
            cmd.Connection = connection
            cmd.Transaction = transaction
            cmd.Parameters.AddWithValue("@SqlIntType", SqlDbType.Int).Value = intPriceBaseType
            ' The price-level type text, such as "Per Item" or "Fixed %", is stored next to the
            ' numeric intType code.
            cmd.Parameters.AddWithValue("@SqlStrPriceLevelType", SqlDbType.NVarChar).Value = cboLinkPriceLevelType.SelectedItem
            If IsNothing(strPriceLevel) Then
                cmd.Parameters.AddWithValue("@SqlStrPriceLevel", SqlDbType.NVarChar).Value = DBNull.Value
            Else
                cmd.Parameters.AddWithValue("@SqlStrPriceLevel", SqlDbType.NVarChar).Value = strPriceLevel
            End If
            ' The markup from numLinkMarkupPrice is written for every type, even when per-item or
            ' per-category rows carry their own markups.
            cmd.Parameters.AddWithValue("@SqlDecMarkupPrice", SqlDbType.Money).Value = numLinkMarkupPrice.Value
            cmd.Parameters.AddWithValue("@SqlUidPriceBaseId", SqlDbType.UniqueIdentifier).Value = objLinkToOtherPricelist.uidPriceBaseId
            cmd.Parameters.AddWithValue("@SqlStrPricelist", SqlDbType.NVarChar).Value = objLinkToOtherPricelist.strPricelist

            If intPricelistMasterId = 0 Then
                intPricelistMasterId = CInt(cmd.ExecuteScalar())
            Else
                cmd.ExecuteNonQuery()
            End If

            ' The child savers read intPricelistMasterId from this object, so this assignment must
            ' come before either is called.
            objLinkToOtherPricelist.intPricelistMasterId = intPricelistMasterId

            ' Category rows are saved only for type 3 with the category option checked, and item
            ' rows only for type 4 with the item option checked. Any other pairing updates the
            ' master row only and leaves the child tables as they were.
            If objLinkToOtherPricelist.intPricelistType = 3 AndAlso optLinkByCategory.Checked Then
                'Save record for category
                SaveLinkToOtherPricelistByCategory(objLinkToOtherPricelist, connection, transaction)
            ElseIf objLinkToOtherPricelist.intPricelistType = 4 AndAlso optLinkByItems.Checked Then
                SaveLinkToOtherPricelistByItems(objLinkToOtherPricelist, connection, transaction)
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Handles edits of column 3, the link checkbox, on either link grid. Other columns return at
    ''' once.
    ''' </summary>
    Private Sub FlxGrid_AfterEdit(flxGrid As C1.Win.C1FlexGrid.C1FlexGrid, isRequiredToUncheckAll As Boolean, e As C1.Win.C1FlexGrid.RowColEventArgs)
        Try
            If e.Col = 3 Then
                ' The flag stays False while this method may switch the options. If an exception
                ' is thrown before the end, the Catch sets it back to True.
                If flxGrid.Name = "flxLinkByCategory" Then
                    IsRequiredToUnselectAllCheckboxForLinkCategory = False
                ElseIf flxGrid.Name = "flxLinkByItems" Then
                    IsRequiredToUnselectAllCheckboxForLinkItems = False
                End If

                ' With "Fixed %", checking a row copies the chosen price level and markup from the
                ' top controls into that row. Unchecking clears them to an empty level and a
                ' markup of 0.
                If cboLinkPriceLevelType.SelectedItem = "Fixed %" Then
                    If CBool(flxGrid(e.Row, e.Col)) Then
                        flxGrid(e.Row, "strPriceLevel") = cboLinkPriceLevel.SelectedItem
                        flxGrid(e.Row, "decMarkup") = numLinkMarkupPrice.Value
                    Else
                        flxGrid(e.Row, "strPriceLevel") = String.Empty
                        flxGrid(e.Row, "decMarkup") = 0
                    End If
                End If

                ' Unchecking any row while "all items" is selected switches to "specific items".
                If optLinkAllItems.Checked Then
                    If Not CBool(flxGrid(e.Row, e.Col)) Then
                        optLinkSpecificItems.Checked = True
                    End If
                Else
                    ' Counts the checked blnIsMarkup cells across the data rows, starting at row
                    ' 1. For example, a grid of 6 rows has 5 data rows, and 5 checked ones equal
                    ' Rows.Count - 1, so "all items" is selected.
                    Dim iCheck As Integer = 0
                    For CurRow As Integer = 1 To flxGrid.Rows.Count - 1
                        If CBool(flxGrid(CurRow, "blnIsMarkup")) Then
                            iCheck += 1
                        End If
                    Next
                    If iCheck = flxGrid.Rows.Count - 1 AndAlso CBool(flxGrid(e.Row, e.Col)) Then
                        optLinkAllItems.Checked = True
                    End If
                End If

                ' The flag for the grid that was edited is set back to True only after any option
                ' switching above is done.
                If flxGrid.Name = "flxLinkByCategory" Then
                    IsRequiredToUnselectAllCheckboxForLinkCategory = True
                ElseIf flxGrid.Name = "flxLinkByItems" Then
                    IsRequiredToUnselectAllCheckboxForLinkItems = True
                End If
            End If

        Catch
            ' Any error cancels the edit and sets the flag for that grid back to True, so it is
            ' not left False.
            e.Cancel = True
            If flxGrid.Name = "flxLinkByCategory" Then
                IsRequiredToUnselectAllCheckboxForLinkCategory = True
            ElseIf flxGrid.Name = "flxLinkByItems" Then
                IsRequiredToUnselectAllCheckboxForLinkItems = True
            End If
        End Try

    End Sub

End Class
End Namespace
