' Fills and files the inventory item card through the shared connection cn. PrepareCard readies an
' empty card for a new item. New(strPartNumber) calls LoadItem, which reads the tblInv row into
' the controls, loads the attached files into oFileList in memory, sets strPartNumberInDB, and
' then fills the location matrix and the price grid. The flags blnIsNew and strPartNumberInDB
' decide throughout whether queries use the typed number or the stored one, and whether SaveItem
' inserts or updates. SaveItem writes tblInv, tblInvExt, the matrix, tblInvPrice and tblInvF in
' one transaction and, on success, turns the card into an existing item so a later save updates
' it.
Imports System.Data.SqlClient
Imports System.IO

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The item card's own filling and filing, and the private fields the card's other parts read
''' (blnIsNew, blnLoadForm, blnLoadingForm, strPartNumberInDB, oFileList):
''' the lists the card chooses from, the location matrix, one item loaded from tblInv, and the
''' item filed to tblInv, tblInvExt (one row per location), tblInvPrice (the price grid) and tblInvF
''' when OK is pressed.
''' The Inventory panel opens the card empty (a new item); New(strPartNumber) opens an item.
''' </summary>
Partial Public Class frmInvItem

    ''' <summary>
    ''' Holds designer-created components, which Dispose releases.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Dim blnTpgLocationLoaded As Boolean = False

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose. Finally makes the base Form
            ' dispose even if that step throws.
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''' <summary>Opens the card on an existing item.</summary>
    Friend Sub New(ByVal strPartNumber As String)
        ' The parameterless constructor runs first so the card is set up before LoadItem fills it.
        ' An exception from LoadItem, such as an unknown part number, reaches this constructor's
        ' caller.
        Me.New()
        LoadItem(strPartNumber)
    End Sub

    ''' <summary>The company's default number of quantity decimals (tblCoOpts).</summary>
    Private ReadOnly Property PL_DecimalQuantiy As String
        Get
            ' Queried again on every read. ISNULL turns a null setting into 0, and a missing row
            ' or no result gives "0".
            Dim dt As DataTable = GetDBRecordsasDataset("SELECT ISNULL(intDecimalQuantity, 0) FROM tblCoOpts")
            Return If(dt IsNot Nothing AndAlso dt.Rows.Count > 0, CStr(dt.Rows(0)(0)), "0")
        End Get
    End Property

    ''' <summary>Fills the lists the card chooses from; the card starts as a new item.</summary>
    Private Sub PrepareCard()
        ' blnIsNew sends populateLocationFg and RefreshPricing down the new-item path.
        blnIsNew = True
        blnLoadForm = False
        BindCategory()
        ' FindStringExact returns -1 when strDefaultInvCat isn't listed, which leaves no category
        ' selected.
        cboCategory.SelectedIndex = cboCategory.FindStringExact(strDefaultInvCat)
        RefreshItemNumConv()
        cboDimensionProfile.Items.Clear()
        ' "None" sits at index 0. SaveItem treats index 0 as no profile, and LoadItem falls back
        ' to it.
        cboDimensionProfile.Items.Add("None")
        cboSerialType.Items.Clear()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Using rdr As SqlDataReader = New SqlCommand("SELECT strDescription FROM tblDimensionProfiles WHERE ISNULL(bitInactive, 0) = 0 ORDER BY strDescription", cn).ExecuteReader
                While rdr.Read
                    cboDimensionProfile.Items.Add(CStr(rdr(0)))
                End While
            End Using
            Using rdr As SqlDataReader = New SqlCommand("SELECT strInvSerialType FROM tblInvSerialTypes ORDER BY strInvSerialType", cn).ExecuteReader
                While rdr.Read
                    cboSerialType.Items.Add(CStr(rdr(0)))
                End While
            End Using
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            ' cn is closed even after an error, so the lists may be left partly filled.
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
        ' Set after the Try so "None" is chosen even if the profile query failed.
        cboDimensionProfile.SelectedIndex = 0
        SetCoulmnForPricing()
        ' With blnIsNew set, this lists every active price period.
        RefreshPricing()
    End Sub

    ''' <summary>Fills cboInvNumConv with the active item numbering conventions.</summary>
    Friend Sub RefreshItemNumConv()
        ' The current text is kept so the same convention is selected again after the refill, or
        ' -1 if it no longer exists.
        Dim strCurrent As String = cboInvNumConv.Text
        cboInvNumConv.Items.Clear()
        Dim dt As DataTable = GetDBRecordsasDataset("SELECT strInvNumConv FROM tblInvNumConv WHERE ISNULL(bitInactive, 0) = 0 ORDER BY strInvNumConv")
        ' When the query returns nothing, the list stays empty and the previous choice is lost.
        If dt Is Nothing Then Exit Sub
        For Each r As DataRow In dt.Rows
            cboInvNumConv.Items.Add(CStr(r(0)))
        Next
        cboInvNumConv.SelectedIndex = cboInvNumConv.FindStringExact(strCurrent)
    End Sub

    ''' <summary>
    ''' Fills the location matrix: one row per location, with the item's account set, bin and
    ''' quantities where it already has a tblInvExt row; account sets already chosen on the card
    ''' are kept when the matrix is filled again (blnKeepChosen, after a category change).
    ''' cboDefaultLoc lists the locations.
    ''' </summary>
    Friend Sub populateLocationFg(ByVal blnKeepChosen As Boolean)
        ' Keyed by location name without regard to case.
        Dim chosen As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For i As Integer = 1 To fgAcctSetLoc.Rows.Count - 1
            ' Read before Rows.Count = 1 below clears the grid. Only non-empty account sets are
            ' carried over.
            If blnKeepChosen AndAlso Not String.IsNullOrEmpty(CStr(fgAcctSetLoc(i, "Account Set"))) Then chosen(CStr(fgAcctSetLoc(i, "Location Name"))) = CStr(fgAcctSetLoc(i, "Account Set"))
        Next
        ' A default location already chosen on the card wins over the stored one.
        Dim strDefault As String = If(cboDefaultLoc.SelectedIndex >= 0, cboDefaultLoc.Text, "")
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim strSets As String = ""
            Using rdr As SqlDataReader = New SqlCommand("SELECT strAcctSet FROM tblAccountSets WHERE ISNULL(blnInactive, 0) = 0 ORDER BY strAcctSet", cn).ExecuteReader
                While rdr.Read
                    ' Builds a pipe-separated list for the grid's combo editor: sets A and B give
                    ' "|A|B".
                    strSets &= "|" & CStr(rdr(0))
                End While
            End Using
            fgAcctSetLoc.Cols("Account Set").ComboList = strSets
            ' The LEFT JOIN lists every location. Where the item has no tblInvExt row, the
            ' quantities come back 0, the account set and bin come back null, and the inactive and
            ' default flags come back 0.
            Dim cmd As New SqlCommand("SELECT l.strLocName, l.strDesc, e.strAcctSet, e.strBinLoc, ISNULL(e.decOnHand, 0), ISNULL(e.decAlloc, 0), ISNULL(e.decAvail, 0), ISNULL(e.decOnOrder, 0), ISNULL(e.decValue, 0), ISNULL(e.bitInactive, 0), ISNULL(e.bitDefault, 0), ISNULL(e.decMinimumLevel, 0), ISNULL(e.decMaxLevel, 0) " &
                                      "FROM tblInvLoc l LEFT JOIN tblInvExt e ON e.strLocName = l.strLocName AND e.strPartNumber = @SQPart ORDER BY l.strLocName", cn)
            ' A new item has no stored number yet, so the typed one is used.
            cmd.Parameters.AddWithValue("@SQPart", If(blnIsNew, mskPartNumber.Text, strPartNumberInDB))
            fgAcctSetLoc.Rows.Count = 1
            cboDefaultLoc.Items.Clear()
            Using rdr As SqlDataReader = cmd.ExecuteReader
                While rdr.Read
                    Dim r As C1.Win.C1FlexGrid.Row = fgAcctSetLoc.Rows.Add()
                    Dim strLoc As String = CStr(rdr(0))
                    r("Part number") = mskPartNumber.Text
                    r("Location Name") = strLoc
                    r("Description") = If(IsDBNull(rdr(1)), "", CStr(rdr(1)))
                    ' An account set kept from before the refill overrides the stored one.
                    r("Account Set") = If(chosen.ContainsKey(strLoc), chosen(strLoc), If(IsDBNull(rdr(2)), "", CStr(rdr(2))))
                    r("Bin Location") = If(IsDBNull(rdr(3)), "", CStr(rdr(3)))
                    r("On Hand") = rdr(4)
                    r("Allocated") = rdr(5)
                    r("Available") = rdr(6)
                    r("On Order") = rdr(7)
                    r("Value") = rdr(8)
                    ' Active is the inverse of tblInvExt.bitInactive, so a location without a row
                    ' shows as active.
                    r("Active") = Not CBool(rdr(9))
                    r("Default") = CBool(rdr(10))
                    r("Minimum Level") = rdr(11)
                    r("Maximum Level") = rdr(12)
                    cboDefaultLoc.Items.Add(strLoc)
                    ' The first location flagged as default in tblInvExt is taken, unless a
                    ' default was already chosen.
                    If strDefault = "" AndAlso CBool(rdr(10)) Then strDefault = strLoc
                End While
            End Using
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
        ' The last fallback is the company default location. IndexOf returns -1 when that isn't a
        ' listed location, leaving none selected.
        If strDefault = "" Then strDefault = If(strDefaultLocation, "")
        cboDefaultLoc.SelectedIndex = cboDefaultLoc.Items.IndexOf(strDefault)
        blnTpgLocationLoaded = True
        GoodToGo()
    End Sub

    ''' <summary>A location's account set or active flag changed: the card checks again whether it can be filed.</summary>
    Private Sub fgAcctSetLoc_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgAcctSetLoc.AfterEdit
        GoodToGo()
    End Sub

    ''' <summary>Every active location of the matrix has an account set.</summary>
    Private Function AccountSetPerLocPopulated() As Boolean
        For i As Integer = 1 To fgAcctSetLoc.Rows.Count - 1
            ' Inactive locations may lack an account set, and an empty matrix passes.
            If CBool(fgAcctSetLoc(i, "Active")) AndAlso String.IsNullOrEmpty(CStr(fgAcctSetLoc(i, "Account Set"))) Then Return False
        Next
        Return True
    End Function

    ''' <summary>The cube is W × H × D; the cube's change handler works out the volumetric weight.</summary>
    Private Sub CalculateInfo()
        Try
            ' The three controls hold W, H and D (LoadItem loads decW, decH and decD into them),
            ' so 2 × 3 × 4 gives 24. A product outside nudCubeCL's Minimum to Maximum range makes
            ' the setter throw, and the cube falls back to 0.
            nudCubeCL.Value = nudWeightCL.Value * nudHeightCL.Value * nudDimensionCL.Value
        Catch
            nudCubeCL.Value = 0
        End Try
    End Sub

    ''' <summary>Fills the card from the item's tblInv row and its files.</summary>
    Friend Sub LoadItem(ByVal strPartNumber As String)
        ' blnLoadingForm stays true until Finally, covering every control change below. There is
        ' no Catch, so errors reach the caller after cn is closed.
        blnLoadingForm = True
        blnIsNew = False
        blnLoadForm = True
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlCommand("SELECT strPartNumber, strDesc, intType, strCategory, strSubCategory, strSubCategoryGroup, strStockUnit, strBuyUnit, strSellUnit, decBuyToStock, decSellFromStock, strBarCode, strBarCode2, " &
                                      "strField1, strField2, strField3, strField4, strField5, strField6, decStandardCost, decCostOnPO, bitUseLPPOnPO, bitAllowPriceChg, strAddInfo, bitInactive, strDimProCode, strUnitOfMeasure, " &
                                      "decMass, decVolumetricWeight, decW, decH, decD, decCube, decFactor, intDecimalQuantity, bitInvSerialType, strInvSerialType, strInvNumConv, decDefSaleQty, decRepairCharge FROM tblInv WHERE strPartNumber = @SQPart", cn)
            cmd.Parameters.AddWithValue("@SQPart", strPartNumber)
            Dim dt As New DataTable
            ' Read first: filling the category lists below runs its own readers on cn.
            Using da As New SqlDataAdapter(cmd)
                da.Fill(dt)
            End Using
            ' Thrown inside the Try, so Finally still closes cn and clears blnLoadingForm.
            If dt.Rows.Count = 0 Then Throw New Palladium.Common.Settings.InvalidUserOperationException("Item " & strPartNumber & " does not exist.")
            Dim row As DataRow = dt.Rows(0)
            ' Null-safe readers by column index: null gives "" or 0, which the controls below rely
            ' on. The indexes must follow the order of the SELECT list.
            Dim s = Function(i As Integer) If(IsDBNull(row(i)), "", CStr(row(i)))
            Dim d = Function(i As Integer) If(IsDBNull(row(i)), 0D, CDec(row(i)))
            mskPartNumber.Text = s(0)
            txtDescription.Text = s(1)
            ' Any type other than service or buyout shows as a stock item.
            Select Case CInt(d(2))
                Case mEnums.PL_InvItemType.Service : optService.Checked = True
                Case mEnums.PL_InvItemType.Buyout : optBuyout.Checked = True
                Case Else : optItem.Checked = True
            End Select
            cboCategory.SelectedValue = s(3)
            ' Each dependent list is refilled after its parent is set and before its own value is
            ' chosen.
            PopulateSubCategory()
            cboSubCategory.SelectedValue = s(4)
            PopulateSubCategoryGroup()
            cboSubCategoryGroup.SelectedValue = s(5)
            txtStockUnits.Text = s(6)
            txtBuyUnits.Text = s(7)
            txtSellUnits.Text = s(8)
            ' Clamped to the control's Minimum, because a stored value below it would make the
            ' setter throw; with Minimum 1 and 0 stored, the card shows 1.
            nudBuyToStock.Value = Math.Max(nudBuyToStock.Minimum, d(9))
            nudSellFromStock.Value = Math.Max(nudSellFromStock.Minimum, d(10))
            txtBarCode.Text = s(11)
            txtBarCode2.Text = s(12)
            txtField1.Text = s(13) : txtField2.Text = s(14) : txtField3.Text = s(15)
            txtField4.Text = s(16) : txtField5.Text = s(17) : txtField6.Text = s(18)
            nudStandardCost.Value = d(19)
            nudCostUsedPOs.Value = d(20)
            ' A null flag reads as 0 and so as False.
            chkUseLLP.Checked = CBool(d(21))
            chkAllowChgSellingPrice.Checked = CBool(d(22))
            txtNotes.Text = s(23)
            chkInactive.Checked = CBool(d(24))
            Dim strProfile As String = s(25)
            txtUnitofMeasureCL.Text = s(26)
            nudMassCL.Value = d(27) : nudVolWeightCL.Value = d(28)
            nudWeightCL.Value = d(29) : nudHeightCL.Value = d(30) : nudDimensionCL.Value = d(31)
            nudCubeCL.Value = d(32) : nudFactorCL.Value = d(33)
            ' The whole number as text, so 2 gives "2".
            cboDecimalQuantity.Text = CStr(CInt(d(34)))
            chkSerialTypes.Checked = CBool(d(35))
            cboSerialType.SelectedIndex = cboSerialType.FindStringExact(s(36))
            cboInvNumConv.SelectedIndex = cboInvNumConv.FindStringExact(s(37))
            nudDefSaleQty.Value = Math.Max(nudDefSaleQty.Minimum, d(38))
            nudRepairCharge.Value = d(39)
            ' Reopened in case the list refills above closed cn, since the readers below need it
            ' open.
            If cn.State <> ConnectionState.Open Then cn.Open()
            If strProfile <> "" Then
                Dim c As New SqlCommand("SELECT strDescription FROM tblDimensionProfiles WHERE strDimProCode = @SQCode", cn)
                c.Parameters.AddWithValue("@SQCode", strProfile)
                ' ExecuteScalar gives Nothing for an unknown code, which CStr turns into "".
                strProfile = CStr(c.ExecuteScalar)
            End If
            ' A description not found in the list falls back to index 0, "None".
            cboDimensionProfile.SelectedIndex = Math.Max(0, cboDimensionProfile.FindStringExact(strProfile))
            ' Files are held in memory with their bytes, and SaveItem writes back exactly this
            ' list.
            oFileList.Clear()
            cmd = New SqlCommand("SELECT strFileName, dteModified, strType, intSize, strUserName, bitEnc, intAttachOn, imgFile FROM tblInvF WHERE strPartNumber = @SQPart ORDER BY strFileName", cn)
            cmd.Parameters.AddWithValue("@SQPart", strPartNumber)
            Using rdr As SqlDataReader = cmd.ExecuteReader
                While rdr.Read
                    oFileList.Add(New clFile With {.strFileName = CStr(rdr(0)), .dteModified = CDate(rdr(1)), .strType = CStr(rdr(2)), .intSize = CInt(rdr(3)),
                                                   .strUserName = CStr(rdr(4)), .bitEnc = CBool(rdr(5)), .intAttachOn = CInt(rdr(6)), .imgFile = CType(rdr(7), Byte())})
                End While
            End Using
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
            blnLoadingForm = False
        End Try
        ' Set before populateLocationFg and RefreshPricing, which read it for an existing item.
        strPartNumberInDB = strPartNumber
        ' The number is changed by renumbering (frmInvNumberRenameMap), not on the card.
        mskPartNumber.Enabled = False
        populateLocationFg(False)
        RefreshFiles()
        RefreshPricing()
    End Sub

    ''' <summary>
    ''' Fills the price grid, one row a price list period (lstPricelist: every active period for a
    ''' new item, the item's tblInvPrice rows otherwise); each row keeps its period as UserData.
    ''' </summary>
    Private Sub RefreshPricing()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' cn is open while the price periods are queried and is closed before the grid is
            ' filled.
            If blnIsNew Then LoadQueryNew() Else LoadQueryEdit(strPartNumberInDB)
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
        ' Cleared to the header row before one row is added per period.
        flxPricing.Rows.Count = 1
        For Each o As PriceListInfo In lstPricelist
            Dim r As C1.Win.C1FlexGrid.Row = flxPricing.Rows.Add()
            ' SavePricing reads the period back from UserData to get its price list name and Guid.
            r.UserData = o
            r("Pricelist") = o.strPricelist
            r("Effective Date") = CDate(o.strStartDate).ToString("dd-MMM-yy") & " - " & CDate(o.strEndDate).ToString("dd-MMM-yy")
            r("Selling Price") = CDec(o.decSelling) : r("Estimated Local Cost") = CDec(o.decEstLocalCost) : r("Estimated Import Cost") = CDec(o.decEstImportCost) : r("Old Selling Price") = CDec(o.decOldSelling)
        Next
    End Sub

    ''' <summary>
    ''' Files the price grid as the price list form and its updater do: each period's prices on the
    ''' item's tblInvPrice row (added when it has none), a changed selling price tracked.
    ''' </summary>
    Private Sub SavePricing(ByVal strPart As String, ByVal trans As SqlTransaction)
        ' Commits a cell still being edited so its typed value is read.
        flxPricing.FinishEditing()
        For i As Integer = 1 To flxPricing.Rows.Count - 1
            Dim o As PriceListInfo = CType(flxPricing.Rows(i).UserData, PriceListInfo)
            Dim decSell As Decimal = CDec(flxPricing(i, "Selling Price")), decOld As Decimal = CDec(flxPricing(i, "Old Selling Price"))
            ' Keyed by part, price list and period Guid. The same command and parameters are
            ' reused for the insert when no row was updated.
            Dim cmd As New SqlCommand("UPDATE tblInvPrice SET decSelling = @SQSell, decEstLocalCost = @SQLocal, decEstImportCost = @SQImport, dteLastUpdated = GETDATE() WHERE strPartNumber = @SQPart AND strPricelist = @SQPricelist AND uidPriceBasedID = @SQuid", cn, trans)
            cmd.Parameters.AddWithValue("@SQSell", decSell)
            cmd.Parameters.AddWithValue("@SQLocal", CDec(flxPricing(i, "Estimated Local Cost")))
            cmd.Parameters.AddWithValue("@SQImport", CDec(flxPricing(i, "Estimated Import Cost")))
            cmd.Parameters.AddWithValue("@SQPart", strPart)
            cmd.Parameters.AddWithValue("@SQPricelist", o.strPricelist)
            ' A malformed Guid throws here, and SaveItem's Catch then rolls back.
            cmd.Parameters.AddWithValue("@SQuid", Guid.Parse(o.strGuid))
            ' Zero rows affected means the item has no price row for this period yet.
            If cmd.ExecuteNonQuery() = 0 Then
                cmd.CommandText = "INSERT INTO tblInvPrice (uidPriceBasedID, strPartNumber, strPricelist, decSelling, decEstLocalCost, decEstImportCost, dteLastUpdated) VALUES (@SQuid, @SQPart, @SQPricelist, @SQSell, @SQLocal, @SQImport, GETDATE())"
                cmd.ExecuteNonQuery()
            End If
            ' Only a changed price is tracked: a change from 10.00 to 12.50 records a "Manual"
            ' change from 10.00 to 12.50 within the same transaction.
            If decSell <> decOld Then Call New clPricelistTracking().Save(trans, strPart, "Manual", o.strPricelist, decOld, decSell, Guid.Parse(o.strGuid))
        Next
    End Sub

    ''' <summary>
    ''' Files the card: tblInv (a new item is refused when its number is taken), a tblInvExt row
    ''' for each location that has none, the matrix's account sets, bins and default location
    ''' (SaveLocations), the price grid (SavePricing) and the files. One transaction; False when
    ''' nothing was filed.
    ''' </summary>
    Friend Function SaveItem() As Boolean
        Dim trans As SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' The typed number is what the child tables and file rows are written under.
            Dim strPart As String = mskPartNumber.Text
            If blnIsNew Then
                ' Checked before the transaction starts; throwing here reaches Catch while trans
                ' is still Nothing.
                Dim chk As New SqlCommand("SELECT COUNT(*) FROM tblInv WHERE strPartNumber = @SQPart", cn)
                chk.Parameters.AddWithValue("@SQPart", strPart)
                If CInt(chk.ExecuteScalar) > 0 Then Throw New Palladium.Common.Settings.InvalidUserOperationException("Item " & strPart & " already exists.")
            End If
            Dim strProfile As String = ""
            ' Index 0 is "None", which files an empty profile code.
            If cboDimensionProfile.SelectedIndex > 0 Then
                Dim c As New SqlCommand("SELECT strDimProCode FROM tblDimensionProfiles WHERE strDescription = @SQDesc", cn)
                c.Parameters.AddWithValue("@SQDesc", cboDimensionProfile.Text)
                strProfile = CStr(c.ExecuteScalar)
            End If
            Dim strDefAcctSet As String = ""
            For i As Integer = 1 To fgAcctSetLoc.Rows.Count - 1
                ' The default location's account set becomes the item's tblInv.strAcctSet, matched
                ' without regard to case. With no matching default it stays "".
                If StrComp(CStr(fgAcctSetLoc(i, "Location Name")), cboDefaultLoc.Text, CompareMethod.Text) = 0 Then strDefAcctSet = CStr(fgAcctSetLoc(i, "Account Set"))
            Next

            trans = cn.BeginTransaction
            ' The column list and the values array below must match position for position. Each
            ' name becomes a parameter, so strDesc becomes @SQstrDesc, bound to the value at the
            ' same index.
            Dim strCols As String = "strDesc, intType, strCategory, strSubCategory, strSubCategoryGroup, strAcctSet, strStockUnit, strBuyUnit, strSellUnit, decBuyToStock, decSellFromStock, strBarCode, strBarCode2, " &
                                    "strField1, strField2, strField3, strField4, strField5, strField6, decStandardCost, decCostOnPO, bitUseLPPOnPO, bitAllowPriceChg, strAddInfo, bitInactive, strDimProCode, strUnitOfMeasure, " &
                                    "decMass, decVolumetricWeight, decW, decH, decD, decCube, decFactor, intDecimalQuantity, bitInvSerialType, strInvSerialType, strInvNumConv, decDefSaleQty, decRepairCharge, bitAutoBuild, dteLastUpdated"
            Dim names As String() = strCols.Split(","c).Select(Function(n) n.Trim()).ToArray()
            Dim cmd As New SqlCommand("", cn, trans)
            If blnIsNew Then
                ' Insert and update share these names, so adding a column means adding it to
                ' strCols and its value at the same place in values.
                cmd.CommandText = "INSERT INTO tblInv (strPartNumber, " & strCols & ") VALUES (@SQPart, " & String.Join(", ", names.Select(Function(n) "@SQ" & n)) & ")"
            Else
                cmd.CommandText = "UPDATE tblInv SET " & String.Join(", ", names.Select(Function(n) n & " = @SQ" & n)) & " WHERE strPartNumber = @SQPart"
            End If
            ' With neither option checked, the item is filed as Stock.
            Dim intType As Integer = If(optService.Checked, mEnums.PL_InvItemType.Service, If(optBuyout.Checked, mEnums.PL_InvItemType.Buyout, mEnums.PL_InvItemType.Stock))
            ' CInt(Val(...)) turns an empty decimal-quantity box into 0 and "2" into 2.
            ' dteLastUpdated gets the client's Now.
            Dim values As Object() = {txtDescription.Text, intType, If(cboCategory.SelectedValue, ""), If(cboSubCategory.SelectedValue, ""), If(cboSubCategoryGroup.SelectedValue, ""), strDefAcctSet,
                                      txtStockUnits.Text, txtBuyUnits.Text, txtSellUnits.Text, nudBuyToStock.Value, nudSellFromStock.Value, txtBarCode.Text, txtBarCode2.Text,
                                      txtField1.Text, txtField2.Text, txtField3.Text, txtField4.Text, txtField5.Text, txtField6.Text, nudStandardCost.Value, nudCostUsedPOs.Value, chkUseLLP.Checked, chkAllowChgSellingPrice.Checked,
                                      txtNotes.Text, chkInactive.Checked, strProfile, txtUnitofMeasureCL.Text, nudMassCL.Value, nudVolWeightCL.Value, nudWeightCL.Value, nudHeightCL.Value, nudDimensionCL.Value, nudCubeCL.Value, nudFactorCL.Value,
                                      CInt(Val(cboDecimalQuantity.Text)), chkSerialTypes.Checked, cboSerialType.Text, cboInvNumConv.Text, nudDefSaleQty.Value, nudRepairCharge.Value, chkAutoBuild.Checked, Now}
            ' For an existing item, the WHERE uses the stored number.
            cmd.Parameters.AddWithValue("@SQPart", If(blnIsNew, strPart, strPartNumberInDB))
            For i As Integer = 0 To names.Length - 1
                cmd.Parameters.AddWithValue("@SQ" & names(i), values(i))
            Next
            cmd.ExecuteNonQuery()

            ' Each location without a tblInvExt row gets one with zero quantities, so
            ' SaveLocations finds a row for every location in the matrix.
            For i As Integer = 1 To fgAcctSetLoc.Rows.Count - 1
                fgAcctSetLoc(i, "Part number") = strPart
                Dim ins As New SqlCommand("IF NOT EXISTS (SELECT 1 FROM tblInvExt WHERE strPartNumber = @SQPart AND strLocName = @SQLoc) " &
                                          "INSERT INTO tblInvExt (strPartNumber, strLocName, decOnHand, decAlloc, decAvail, decOnOrder, decValue, bitInactive, bitDefault) VALUES (@SQPart, @SQLoc, 0, 0, 0, 0, 0, 0, 0)", cn, trans)
                ins.Parameters.AddWithValue("@SQPart", strPart)
                ins.Parameters.AddWithValue("@SQLoc", CStr(fgAcctSetLoc(i, "Location Name")))
                ins.ExecuteNonQuery()
            Next
            SaveLocations(trans)
            ' SaveLocations rolls the transaction back and says so itself when a row fails.
            If trans.Connection Is Nothing Then Return False
            SavePricing(strPart, trans)

            ' Files are replaced wholesale: every row is deleted and oFileList is inserted again,
            ' so a file removed from the list is gone after commit.
            Dim del As New SqlCommand("DELETE FROM tblInvF WHERE strPartNumber = @SQPart", cn, trans)
            del.Parameters.AddWithValue("@SQPart", strPart)
            del.ExecuteNonQuery()
            For Each f As clFile In oFileList
                Dim insF As New SqlCommand("INSERT INTO tblInvF (strFileName, imgFile, bitEnc, strPartNumber, intAttachOn, dteModified, strType, intSize, strUserName) VALUES (@SQName, @SQImg, @SQEnc, @SQPart, @SQOn, @SQMod, @SQType, @SQSize, @SQUser)", cn, trans)
                insF.Parameters.AddWithValue("@SQName", f.strFileName)
                ' A size of -1 declares varbinary(max), so large files aren't cut short.
                insF.Parameters.Add("@SQImg", SqlDbType.VarBinary, -1).Value = f.imgFile
                insF.Parameters.AddWithValue("@SQEnc", f.bitEnc)
                insF.Parameters.AddWithValue("@SQPart", strPart)
                insF.Parameters.AddWithValue("@SQOn", f.intAttachOn)
                insF.Parameters.AddWithValue("@SQMod", f.dteModified)
                insF.Parameters.AddWithValue("@SQType", f.strType)
                insF.Parameters.AddWithValue("@SQSize", f.intSize)
                insF.Parameters.AddWithValue("@SQUser", f.strUserName)
                insF.ExecuteNonQuery()
            Next
            trans.Commit()
            ' After commit the card becomes an existing item, so the next save updates tblInv
            ' under this number.
            blnIsNew = False
            strPartNumberInDB = strPart
            Return True
        Catch ex As Exception
            Try
                ' Skipped when the transaction is already over, for example after SaveLocations
                ' rolled it back. Rollback errors are swallowed so the original exception is
                ' shown.
                If trans IsNot Nothing AndAlso trans.Connection IsNot Nothing Then trans.Rollback()
            Catch
            End Try
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Return False
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
    End Function

    ''' <summary>Adds a file from disk to the item's files (filed with the item).</summary>
    Private Sub AddFile(ByVal PathAndName As String, ByVal AttachOn As Settings.mEntEnums.PL_AttachInvFilesOn)
        Dim fi As New FileInfo(PathAndName)
        ' The whole file is read into memory; nothing reaches the database until SaveItem.
        Dim data As Byte() = File.ReadAllBytes(PathAndName)
        ' Encrypted with the password in the box when the file is added; ExtractFile needs the
        ' same toggle and password to get the plain bytes back.
        If btnFEncryption.Checked Then data = New clEncryption2().EncryptOrDecrypt(data, txtFPassword.Text, clEncryption2.CryptoAction.ActionEncrypt)
        ' A file of the same name replaces the earlier one.
        oFileList.RemoveAll(Function(p) p.strFileName = fi.Name)
        ' The type is the upper-cased extension, so report.pdf gives PDF. CInt(fi.Length) throws
        ' OverflowException for files beyond Int32 range.
        oFileList.Add(New clFile With {.strFileName = fi.Name, .dteModified = fi.LastWriteTime, .strType = fi.Extension.Replace(".", "").ToUpper(), .intSize = CInt(fi.Length),
                                       .strUserName = mSystemVariables.PL_oCurrentUser.UserName, .bitEnc = btnFEncryption.Checked, .intAttachOn = AttachOn, .imgFile = data})
    End Sub

    ''' <summary>Lists the item's files of the chosen document type (index 0: all).</summary>
    Private Sub RefreshFiles()
        lvwFiles.BeginUpdate()
        Try
            lvwFiles.Items.Clear()
            ' SelectedIndex 0 or -1 lists all files; otherwise the combo's index must equal the
            ' file's intAttachOn value.
            For Each f As clFile In oFileList.Where(Function(p) cboDocTypes.SelectedIndex <= 0 OrElse p.intAttachOn = cboDocTypes.SelectedIndex).OrderBy(Function(p) p.strFileName)
                Dim li As ListViewItem = lvwFiles.Items.Add(f.strFileName)
                li.SubItems.Add(Format(f.dteModified, "GENERAL DATE"))
                li.SubItems.Add(f.strType)
                ' Shown in KB, rounded by CLng: 1536 bytes is 1.5 and shows as "2 KB".
                li.SubItems.Add(Format(CLng(f.intSize / 1024), "#,##0") & " KB")
                li.SubItems.Add(f.strUserName)
                ' Image 1 marks encrypted files and image 0 plain ones.
                li.ImageIndex = If(f.bitEnc, 1, 0)
                ' Shows the enum member's name with underscores replaced by spaces.
                li.SubItems.Add(System.Enum.GetName(GetType(Settings.mEntEnums.PL_AttachInvFilesOn), f.intAttachOn).Replace("_", " "))
            Next
        Finally
            lvwFiles.EndUpdate()
        End Try
    End Sub

    ''' <summary>Writes one of the item's files to disk (decrypted with the password when encryption is on).</summary>
    Private Sub ExtractFile(ByVal FileName As String, ByVal PathAndName As String, Optional ByVal WithEject As Boolean = False)
        Try
            ' First throws when no file has that name, and the Catch shows the error.
            Dim data As Byte() = oFileList.First(Function(p) p.strFileName = FileName).imgFile
            ' The bytes are decrypted only when encryption is on and a password is typed;
            ' otherwise they are written as stored.
            If btnFEncryption.Checked And Len(txtFPassword.Text) > 0 Then data = New clEncryption2().EncryptOrDecrypt(data, txtFPassword.Text, clEncryption2.CryptoAction.ActionDecrypt)
            File.WriteAllBytes(PathAndName, data)
            ' Removed only after a successful write, since a failed write jumps to the Catch.
            If WithEject Then oFileList.RemoveAll(Function(p) p.strFileName = FileName)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    ''' <summary>The up-sell grid's find button: picks the item for the row, as the BOM grid's does.</summary>
    Private Sub flxItemUpsell_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxItemUpsell.CellButtonClick
        Try
            ' Only the item column opens the picker.
            If e.Col <> 1 Then Exit Sub
            Dim frm As New frmInvPickerNew(frmInvPickerNew.InvTypeFind.Item, "", strAutoSearch, False, "REGULAR", "", False, False, "", False, "")
            ' The pending search text is used for this one picker and then cleared.
            strAutoSearch = ""
            frm.ShowList = True
            If frm.ShowDialog(Me) <> DialogResult.OK OrElse frm.SelectedItems.Count = 0 Then Exit Sub
            Dim itm As frmInvPickerNew.SelectedItem = frm.SelectedItems(0)
            flxItemUpsell(e.Row, 1) = itm.ItemCode
            ' A picked quantity of 0 is passed on as 1.
            FlxAfterEdit(1, e.Row, If(itm.Quantity = 0, 1D, itm.Quantity))
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

End Class
End Namespace
