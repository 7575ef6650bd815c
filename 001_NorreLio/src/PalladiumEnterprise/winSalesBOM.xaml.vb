' Dialog that shows and edits the component lines of a kit part on one line of a sales document.
' It prices each component and, for the four bin-tracked document types, spreads each component's
' quantity over inventory bins. The constructor only stores the kit part, location, kit quantity
' and any components already on the document. Window_Loaded then decides editability and reads the
' negative-stock option, and LoadBOM either expands the kit from the database or regroups stored
' per-bin rows into one row per line. Grid edits go through tableView1_CellValueChanged and
' CheckQuantityAvailable, openInvLocationBinPicker and the UpdateBinQtyAssignList family, which
' keep listInvBinExt (bin availability) and listInvBinExtRowId (per-row bin issues) in step, keyed
' by grid row handle plus one. All rounding uses intDecPlaces, which holds whatever SetDecimal
' last read, and blnResult, lstBOM and listInvBinExtRowId are public and hold the outcome once the
' dialog closes.
Imports System.Data.SqlClient
Imports System.Windows
Imports Palladium.DAL
Imports NorreLio.Palladium.Common.Settings


Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Interaction logic for winSalesBOM.xaml
''' </summary>
Public Class winSalesBOM
    Inherits System.Windows.Window

#Region " Var's "

    ''' <summary>
    ''' Data-access object created in the constructor and created again at the start of LoadBOM; it
    ''' supplies the kit's component list there and the bin searches in getAllBinItems.
    ''' </summary>
    Dim oDal As Global.Palladium.DAL.DAL
    Dim mstrPartNumber As String = ""
    ''' <summary>
    ''' Location of the kit. Window_Loaded and the database branch of LoadBOM read it, and the
    ''' part-number branch of tableView1_CellValueChanged overwrites it with the edited row's
    ''' location before the cost query, so later reads see that row's location instead.
    ''' </summary>
    Dim strLocation As String = ""
    ''' <summary>
    ''' Kit quantity on the document line. Component quantities are the per-kit BOM quantity times
    ''' this value, e.g. BOM 2 per kit and 3 kits give 6, and the used-quantity rule in
    ''' tableView1_CellValueChanged uses the same product as a lower limit.
    ''' </summary>
    Dim decItemQty As Decimal
    Dim strAutoSearch As String = ""
    Dim strDefaultInvLocation As String = ""
    Dim intRowId As Integer = 0
    ''' <summary>
    ''' Bins each grid row may draw from, as returned by BinExt_Search and tagged with intRowId =
    ''' grid row handle + 1 and strDocId. The decAvail of these entries is lowered and raised as
    ''' quantities are assigned, so it reflects stock after this dialog's own assignments.
    ''' </summary>
    Dim listInvBinExt As New List(Of InvBinExt)
    ''' <summary>
    ''' Raw result of the latest bin search in getAllBinItems, before its entries are tagged and
    ''' copied into listInvBinExt.
    ''' </summary>
    Dim listInvBinExtTemp As New List(Of InvBinExt)
    ''' <summary>
    ''' Quantity assigned to each bin per grid row (decIssueQty), matched to listInvBinExt by
    ''' intRowId, location, part and bin code. Each entry is stamped with intMainLineNo as
    ''' intMainRowId; the list is public and keeps its content after the dialog closes.
    ''' </summary>
    Public listInvBinExtRowId As New List(Of InvBinExt)
    ''' <summary>
    ''' Company negative-stock option, read in Window_Loaded for the bin-tracked types only. When
    ''' True, a bin counts as having enough stock for any non-serial item in the automatic bin
    ''' choice, except on credit notes.
    ''' </summary>
    Dim blnAllowNegInv As Boolean = False
    Public TransactionType As frmSales.SalesType
    Public strDocNumber As String = ""
    ''' <summary>
    ''' Decimal places of the part last passed to SetDecimal. Every rounding in the form uses this
    ''' one value, so SetDecimal must run for a row's part before that row's quantities or amounts
    ''' are rounded.
    ''' </summary>
    Dim intDecPlaces As New Integer
    ''' <summary>
    ''' Component rows bound to dgDocItems. Several methods index it by grid row handle, so grid row
    ''' order must match list order.
    ''' </summary>
    Public lstBOM As ComponentModel.BindingList(Of InvBOM)
#End Region

    ''' <summary>
    ''' True only when btnSave_Click closes the dialog; btnCancel_Click sets it False.
    ''' </summary>
    Public blnResult As Boolean = False
    ''' <summary>
    ''' Number of the sales-document line the kit belongs to; it is written onto every bin
    ''' assignment as intMainRowId and is the main line used to match per-bin rows in LoadBOM.
    ''' </summary>
    Dim intMainLineNo As Integer = 0
    ''' <summary>
    ''' Starts from the constructor argument, but Window_Loaded forces it False whenever btnSave
    ''' ends up disabled; LoadBOM reads it to decide on the blank entry row.
    ''' </summary>
    Private bitEditable As Boolean = True
    ''' <summary>
    ''' Re-entry guard for the two quantity branches of tableView1_CellValueChanged, which write
    ''' back into the same cells they react to.
    ''' </summary>
    Private blnFormatting As Boolean = False
    Private dtpDocDate As Date
    Public GPCalcLPP As mEntEnums.PL_GPCalcLPP
    ''' <summary>
    ''' Customer pricelist passed to GetPricebyDocDate when a component is entered by part number.
    ''' </summary>
    Dim mstrPricelist As String = ""
    ''' <summary>
    ''' While True, tableView1_CellValueChanged returns at once; it is set around the blocks that
    ''' fill several cells of one row.
    ''' </summary>
    Private blnLoading As Boolean = False

    ''' <summary>
    ''' Stores the arguments only; nothing is read from the database until Window_Loaded. An omitted
    ''' DocDate is Date.MinValue, and an omitted pricelist is an empty string.
    ''' </summary>
    Public Sub New(ByVal PartNumber As String, ByVal Location As String, _
                   ByVal ItemQty As Decimal, ByVal strTransType As frmSales.SalesType, _
                   ByVal intMainLineNo As Integer, ByVal IsEditable As Boolean, Optional lstBOMList As List(Of InvBOM) = Nothing, Optional ByVal DocDate As Date = Nothing, Optional ByVal strCustomerPricelist As String = "")

        ' This call is required by the designer.
        InitializeComponent()
        oDal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
        ' Add any initialization after the InitializeComponent() call.
        Me.mstrPartNumber = PartNumber
        Me.strLocation = Location
        decItemQty = ItemQty
        TransactionType = strTransType
        Me.intMainLineNo = intMainLineNo
        ' A new BindingList is built and filled from lstBOMList, so the Clear and Add calls in
        ' LoadBOM act on this list and never change the caller's List.
        lstBOM = New ComponentModel.BindingList(Of InvBOM)
        ' With no list given, lstBOM stays empty and LoadBOM will expand the kit from the database
        ' instead of regrouping stored rows.
        If Not lstBOMList Is Nothing Then
            For Each item In lstBOMList
                lstBOM.Add(item)
            Next
        End If
        bitEditable = IsEditable
        dtpDocDate = DocDate
        mstrPricelist = strCustomerPricelist
    End Sub

    ''' <summary>
    ''' Loads intDecimalQuantity of one part into intDecPlaces. Any exception is swallowed, which
    ''' leaves intDecPlaces at its previous value; a part with no row makes ExecuteScalar return
    ''' Nothing, which CInt turns into 0.
    ''' </summary>
    Private Sub SetDecimal(strPartNumber As String)
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim sqlQuery As New SqlCommand("SELECT intDecimalQuantity FROM tblInv WHERE strPartNumber = @SQPartNumber", cn)
            sqlQuery.Parameters.AddWithValue("@SQPartNumber", If(strPartNumber, ""))
            intDecPlaces = CInt(sqlQuery.ExecuteScalar)
        Catch ex As Exception
        Finally
            ' The close has its own Try so a failure while closing cannot escape the Finally.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Decides whether components may be edited, reads the negative-stock option for bin-tracked
    ''' types, fills the grid through LoadBOM and locks the grid when editing is not allowed. Any
    ''' error, including a missing kit part, is shown in ErrorDialog and the window stays open.
    ''' </summary>
    Private Sub Window_Loaded(sender As Object, e As RoutedEventArgs)
        Try
            Dim bitAutoBuild As Boolean

            If cn.State <> ConnectionState.Open Then cn.Open()
            ' The joins are LEFT joins so a part without a location extension or account set still
            ' returns a row; the location filter also accepts rows whose strLocName is NULL.
            Dim sqlQuery As New SqlCommand("SELECT intType, bitAutoBuild, ISNULL(intGLRevenue,0), bitAutoBuildSameLoc " & _
                                            ", bitAllowAdjustKitCompOnDoc" & _
                                            " FROM fnTblInvForLocJoin() tblInv" & _
                                            " LEFT JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber AND tblInv.strLocName = tblInvExt.strLocName" & _
                                            " LEFT JOIN tblAccountSets ON  tblInvExt.strAcctSet = tblAccountSets.strAcctSet" & _
                                            " WHERE tblInv.strPartNumber = @SQPartNumber AND (tblInv.strLocName = @SQstrLocName OR tblInv.strLocName IS NULL)", cn)

            sqlQuery.Parameters.AddWithValue("@SQPartNumber", mstrPartNumber)

            sqlQuery.Parameters.AddWithValue("@SQstrLocName", strLocation)

            Using sdr As SqlDataReader = sqlQuery.ExecuteReader
                ' No row means the kit part was not found; the exception jumps straight to the
                ' Catch, so LoadBOM never runs and the grid stays empty.
                If sdr.HasRows = False Then
                    Throw New InventoryNotFoundException("Part: " & mstrPartNumber)
                Else
                    sdr.Read()
                    bitAutoBuild = CBool(sdr("bitAutoBuild"))

                    If bitAutoBuild = True Then
                        ' Save is allowed only for auto-build kits, and then only when the current
                        ' user has ARSoftBOMConfiguration and the account set allows kit component
                        ' changes on documents. And, unlike AndAlso, evaluates every operand.
                        btnSave.IsEnabled = Not IsNothing(mstrPartNumber) And mSystemVariables.PL_oCurrentUser.ARSoftBOMConfiguration And CBool(sdr("bitAllowAdjustKitCompOnDoc"))
                    Else
                        btnSave.IsEnabled = False
                    End If
                    sdr.Close()
                End If
            End Using

            ' Editing is tied to the Save button: if Save is off, the grid becomes read-only below
            ' even when the caller passed IsEditable = True.
            If btnSave.IsEnabled = False Then
                If bitEditable = True Then bitEditable = False
            End If

            ' Only these four document types track bins, so only they need the negative-stock
            ' option.
            If TransactionType = frmSales.SalesType.Invoice Or TransactionType = frmSales.SalesType.CreditNote Or TransactionType = frmSales.SalesType.DeliveryAdvice Or TransactionType = frmSales.SalesType.StockPick Then
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim sqlQuerynegINV As New SqlCommand("SELECT bitNegInv FROM tblCoOpts", cn)
                blnAllowNegInv = CBool(sqlQuerynegINV.ExecuteScalar)
            End If

            ' LoadBOM reads bitEditable to decide whether to append a blank entry row, so
            ' bitEditable has to be final before this call.
            LoadBOM()

            ' Read-only mode locks every editable column and hides Save, so the dialog can only be
            ' cancelled.
            If Not bitEditable Then

                dgDocItems.Columns("strItemPartNumber").AllowEditing = DevExpress.Utils.DefaultBoolean.False
                dgDocItems.Columns("strItemPartNumberDesc").AllowEditing = DevExpress.Utils.DefaultBoolean.False
                dgDocItems.Columns("strLocName").AllowEditing = DevExpress.Utils.DefaultBoolean.False
                dgDocItems.Columns("strBinCode").AllowEditing = DevExpress.Utils.DefaultBoolean.False
                dgDocItems.Columns("decQty").AllowEditing = DevExpress.Utils.DefaultBoolean.False
                dgDocItems.Columns("decUsedQty").AllowEditing = DevExpress.Utils.DefaultBoolean.False
                btnSave.Visibility = Visibility.Hidden
            End If

        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form(), False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub


    Private Sub btnCancel_Click(sender As Object, e As RoutedEventArgs) Handles btnCancel.Click
        Me.DialogResult = False
        blnResult = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' txtName is filled with the kit part number by LoadBOM, so this check fails only when that is
    ''' empty or the user cleared it. DialogResult True closes the dialog as accepted, leaving the
    ''' edited rows in lstBOM.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As RoutedEventArgs) Handles btnSave.Click
        Try

            If txtName.Text.Length = 0 Then
                Throw New InvalidUserOperationException("Please enter Name.")
            End If

            Me.DialogResult = True
            blnResult = True

            Me.Close()
        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form(), False)
        End Try
    End Sub
    ''' <summary>
    ''' Deletes the row under the context menu, gives its bin quantities back through
    ''' AdjustQtyOnRowDelete and refreshes the totals.
    ''' </summary>
    Private Sub deleteRowItem_ItemClick(sender As Object, e As DevExpress.Xpf.Bars.ItemClickEventArgs)
        Try
            Dim menu As DevExpress.Xpf.Grid.GridCellMenuInfo = TryCast(tableView1.GridMenu.MenuInfo, DevExpress.Xpf.Grid.GridCellMenuInfo)
            If menu IsNot Nothing AndAlso menu.Row IsNot Nothing Then
                Dim intDeletedRow As Integer
                ' With more than one visible row the focused row is deleted; with only one, the
                ' menu's row is deleted and a new row is added so the grid always keeps an entry
                ' row.
                If dgDocItems.VisibleRowCount <> 1 Then
                    intDeletedRow = tableView1.FocusedRowHandle
                    tableView1.DeleteRow(intDeletedRow)
                    tableView1.UpdateLayout()
                Else
                    intDeletedRow = menu.Row.RowHandle.Value
                    tableView1.DeleteRow(intDeletedRow)
                    tableView1.AddNewRow()
                End If
                ' The handle of the deleted row is passed on; AdjustQtyOnRowDelete turns it into
                ' intRowId = handle + 1 and renumbers the rows that remain.
                AdjustQtyOnRowDelete(intDeletedRow)
            End If

            CalculateBomQtyAndTotalQty()

        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form(), False)
        End Try
    End Sub

    ''' <summary>
    ''' Fills lstBOM in one of two ways. With no components passed in, it expands the kit from the
    ''' database and scales each BOM quantity by decItemQty. With components passed in, these can
    ''' hold one row per bin for the same line; they are grouped by intLineNo into one row per line,
    ''' after each bin assignment is registered again for bin-tracked types.
    ''' </summary>
    Private Sub LoadBOM()
        oDal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)

        If lstBOM Is Nothing OrElse lstBOM.Count <= 0 Then

            lstBOM = New ComponentModel.BindingList(Of InvBOM)


            ' The DAL result replaces the list created just above; the document date, kit part and
            ' location are passed and the remaining arguments are fixed.
            lstBOM = oDal.GetItemBOMBind(dtpDocDate, mstrPartNumber, strLocation, "", "", 0, 0, 0, "")

            ' Example: decBOMQty 2 and decItemQty 3 give decQty and decUsedQty 6, and decOldQty 6
            ' marks that quantity as already applied. SetDecimal runs before the amount so each
            ' row is rounded to its own part's decimal places.
            For Each dr As InvBOM In lstBOM
                dr.decQty = dr.decBOMQty * decItemQty
                dr.decUsedQty = dr.decBOMQty * decItemQty
                dr.decBOMQty = dr.decBOMQty
                dr.decOldQty = dr.decQty
                SetDecimal(dr.strItemPartNumber)
                dr.decAmount = Math.Round(dr.decQty.Value * dr.decSelling.Value, intDecPlaces)
            Next
        Else

            Dim query = From row In lstBOM Group By row.intLineNo Into invBOMGroup = Group _
                                Select intLineNo, _
                                strPartNumber = invBOMGroup(0).strPartNumber, strDesc = invBOMGroup(0).strDesc, decBOMQty = invBOMGroup(0).decBOMQty, strUOM = invBOMGroup(0).strUOM, decOldQty = invBOMGroup.Sum(Function(r) r.decQty), _
                                decGLCalc = invBOMGroup(0).decGLCalc, _
                                IsAutoBuildSameLoc = invBOMGroup(0).IsAutoBuildSameLoc, _
                                strItemPartNumberDesc = invBOMGroup(0).strItemPartNumberDesc, _
                                strLocName = invBOMGroup(0).strLocName, _
                                strItemPartNumber = invBOMGroup(0).strItemPartNumber, _
                                decQty = invBOMGroup.Sum(Function(r) r.decQty), _
                                decUsedQty = invBOMGroup.Sum(Function(r) r.decUsedQty), _
                                intMainLineNo = invBOMGroup(0).intMainLineNo, _
                                strBinLocation = String.Join(",", invBOMGroup.Select(Function(fg) fg.strBinLocation).ToArray), _
                                lngBinId = String.Join(",", invBOMGroup.Select(Function(fs) fs.lngBinId.ToString).ToArray), _
                                decSelling = invBOMGroup(0).decSelling


            ' The grouped result is materialised now because lstBOM is cleared further down; it is
            ' held as Object, so the reads in the rebuild loop are late-bound.
            Dim list As Object = query.ToList
            ' The ungrouped rows stay bound while bins are registered, because
            ' UpdateBinQtyAssignList reads location cells from the grid and searches lstBOM for
            ' the matching per-bin row.
            dgDocItems.ItemsSource = lstBOM

            If TransactionType = frmSales.SalesType.CreditNote Or TransactionType = frmSales.SalesType.Invoice Or _
               TransactionType = frmSales.SalesType.DeliveryAdvice Or TransactionType = frmSales.SalesType.StockPick Then
                ' Each ungrouped row reloads its line's bins (intRowId = intLineNo) and assigns
                ' its quantity again; intLineNo - 1 is passed as the row so that the handler's row
                ' + 1 equals intLineNo.
                For index = 0 To lstBOM.Count - 1

                    getAllBinItems(lstBOM(index).strItemPartNumber, lstBOM(index).strLocName, lstBOM(index).intLineNo)
                    Dim values() As String = lstBOM(index).strBinLocation.Split(",")
                    Dim bin() As String = lstBOM(index).lngBinId.Split(",")

                    ' values and bin are split from the same row, so their entries are paired by
                    ' position.
                    For i As Integer = 0 To bin.Length - 1
                        UpdateBinQtyAssignList(lstBOM(index).intLineNo - 1, lstBOM(index).strItemPartNumber, values(i), lstBOM(index).decQty, CLng(bin(i)), lstBOM(index).intLineNo, lstBOM(index).intMainLineNo)
                    Next
                Next
            Else
                ' Types without bins hide the bin column and widen the others to fill the space.
                dgDocItems.Columns("strBinCode").Visible = False
                dgDocItems.Columns("strItemPartNumber").Width = 110
                dgDocItems.Columns("strItemPartNumberDesc").Width = 225
                dgDocItems.Columns("strLocName").Width = 110
                dgDocItems.Columns("decQty").Width = 90
                dgDocItems.Columns("decBOMQty").Width = 90
                dgDocItems.Columns("decUsedQty").Width = 90
                dgDocItems.Columns("decAmount").Width = 90
            End If

            ' Rebuilds lstBOM from the grouped list; every numeric field is rounded to the decimal
            ' places of that row's own component part.
            lstBOM.Clear()
            For i As Integer = 0 To list.Count - 1

                Dim dr As New InvBOM

                dr.strPartNumber = list(i).strPartNumber
                dr.strItemPartNumber = list(i).strItemPartNumber
                SetDecimal(dr.strItemPartNumber)
                dr.strDesc = list(i).strDesc
                dr.decBOMQty = Math.Round(CDec(list(i).decBOMQty), intDecPlaces)
                dr.strUOM = list(i).strUOM
                dr.decOldQty = list(i).decOldQty
                dr.decSelling = Math.Round(CDec(list(i).decSelling), intDecPlaces)
                dr.decGLCalc = Math.Round(CDec(list(i).decGLCalc), intDecPlaces)
                dr.IsAutoBuildSameLoc = list(i).IsAutoBuildSameLoc
                dr.strItemPartNumberDesc = list(i).strItemPartNumberDesc
                dr.strLocName = list(i).strLocName
                dr.decUsedQty = Math.Round(CDec(list(i).decUsedQty), intDecPlaces)
                dr.decQty = Math.Round(CDec(list(i).decQty), intDecPlaces)
                dr.intMainLineNo = list(i).intMainLineNo


                dr.strBinLocation = list(i).strBinLocation

                ' A comma in the joined ids means more than one bin, shown as <Multiple>; the full
                ' lists stay in strBinLocation and lngBinId.
                If list(i).lngBinId.Contains(",") Then
                    dr.strBinCode = "<Multiple>"
                Else
                    dr.strBinCode = list(i).strBinLocation
                End If

                dr.lngBinId = list(i).lngBinId
                dr.intLineNo = list(i).intLineNo


                ' Amount is issued quantity times selling price, rounded to the component's
                ' decimal places.
                dr.decAmount = Math.Round(dr.decQty.Value * dr.decSelling.Value, intDecPlaces)

                lstBOM.Add(dr)
            Next


        End If

        ' Rebinding is needed because the database branch may have replaced lstBOM with a new
        ' list.
        dgDocItems.ItemsSource = lstBOM
        txtName.Text = mstrPartNumber
        CalculateBomQtyAndTotalQty()

        ' The blank entry row is appended only when editing is allowed.
        If bitEditable Then ValidateGridAddNewIfNeeded()
    End Sub
    ''' <summary>
    ''' Sums only rows that have a component part number, so the blank entry row is ignored. BOM
    ''' amount is selling price times per-kit BOM quantity; total amount is the sum of row amounts.
    ''' Example: rows (BOM 2, qty 6, selling 1.5) and (BOM 1, qty 3, selling 4) give BOM quantity 3,
    ''' total quantity 9, total amount 21 and BOM amount 7.
    ''' </summary>
    Private Sub CalculateBomQtyAndTotalQty()
        Dim BomQty As Decimal = 0
        Dim totalQty As Decimal = 0
        Dim totalAmt As Decimal = 0
        Dim BOMtotalAmt As Decimal = 0


        For index As Integer = 0 To lstBOM.Count - 1
            Dim strItemPartNumber As String = lstBOM(index).strItemPartNumber
            If Not String.IsNullOrWhiteSpace(strItemPartNumber) Then
                BomQty += lstBOM(index).decBOMQty
                totalQty += lstBOM(index).decQty
                totalAmt += lstBOM(index).decAmount
                BOMtotalAmt += lstBOM(index).decSelling * lstBOM(index).decBOMQty
            End If
        Next

        ' Rounding uses intDecPlaces as last set, that is the decimal places of whichever part
        ' SetDecimal read most recently, not a per-row value.
        BomQty = Math.Round(BomQty, intDecPlaces)
        totalQty = Math.Round(totalQty, intDecPlaces)
        totalAmt = Math.Round(totalAmt, intDecPlaces)
        BOMtotalAmt = Math.Round(BOMtotalAmt, intDecPlaces)

        lblBOMQty.Value = CDec(BomQty.ToString)
        lblTotalQty.Value = CDec(totalQty.ToString)
        lblTotalAmount.Value = CDec(totalAmt.ToString)
        lblBOMAmount.Value = CDec(BOMtotalAmt.ToString)

    End Sub

    ''' <summary>
    ''' Appends one blank InvBOM unless a row already has both strItemPartNumber and decQty unset; a
    ''' partly filled row does not count as blank. Each call therefore adds at most one row.
    ''' </summary>
    Friend Sub ValidateGridAddNewIfNeeded()
        Try
            If Not lstBOM Is Nothing Then
                For iPos As Integer = 0 To lstBOM.Count - 1
                    If lstBOM(iPos).strItemPartNumber Is Nothing And lstBOM(iPos).decQty Is Nothing Then
                        Exit Sub
                    End If
                Next
            End If

            Dim aRow As New InvBOM
            lstBOM.Add(aRow)
        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form(), False)
        End Try
    End Sub


    ''' <summary>
    ''' Opens the item picker seeded with the focused row's part and the kit part, then writes each
    ''' selected item into consecutive rows starting at the focused row.
    ''' </summary>
    Private Sub btnPartNumber_Click(sender As Object, e As RoutedEventArgs)
        Try
            Dim itemSearch As New frmInvPickerNew(frmInvPickerNew.InvTypeFind.Item, "", CStr(dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strItemPartNumber"))), False, "REGULAR", txtName.Text, True, False, "", False, "")


            itemSearch.ShowList = True

            If itemSearch.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim intCount As Integer = 0

                For Each Item In itemSearch.SelectedItems

                    ' A blank row is requested before each item; rows are addressed as focused row
                    ' + intCount, so with row 2 focused and three items picked, rows 2, 3 and 4
                    ' are filled.
                    ValidateGridAddNewIfNeeded()
                    PopulateResultsToGrid(tableView1.FocusedRowHandle + intCount, Item)

                    intCount = intCount + 1
                Next
            End If
            ' The picker is disposed only when no exception occurred before this line.
            itemSearch.Dispose()

        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form(), False)
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing for a row without a part; otherwise writes the picked location into the focused
    ''' row and checks bin stock for the row again through CheckQuantityAvailable.
    ''' </summary>
    Private Sub btnLocation_Click(sender As Object, e As RoutedEventArgs)
        Try
            If Len(CStr(dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strItemPartNumber")))) = 0 Then Exit Sub
            Dim frmPick As New frmInvLocationPicker(CStr(dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strItemPartNumber"))), True, 0, False)
            If frmPick.ShowDialog = Windows.Forms.DialogResult.OK Then
                dgDocItems.SetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strLocName"), frmPick.lvwInventory.SelectedItems(0).Text)
                CheckQuantityAvailable(tableView1.FocusedRowHandle)
            End If

        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form(), False)
        End Try
    End Sub
    ''' <summary>
    ''' Writes one picked item into a grid row with default quantities: BOM quantity 0 marks a
    ''' component added on the document, and used and issued quantities start at 1. Serial or lot
    ''' stock items get a warning and leave the row unchanged.
    ''' </summary>
    Private Sub PopulateResultsToGrid(ByVal Row As Integer, ByVal _item As frmInvPickerNew.SelectedItem)
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' The filter intType = 1 means a part of another type returns no row; CBool of that
            ' Nothing is False, so such a part passes this check.
            Dim CheckSerialLotcmd As New SqlClient.SqlCommand("SELECT bitInvSerialType FROM tblInv WHERE intType = 1 AND strPartNumber = @SQPartNumber", cn)
            CheckSerialLotcmd.Parameters.Clear()
            CheckSerialLotcmd.Parameters.AddWithValue("@SQPartNumber", _item.ItemCode)

            Dim bitInvSerialType As Boolean = CBool(CheckSerialLotcmd.ExecuteScalar)

            If bitInvSerialType Then
                System.Windows.MessageBox.Show("Auto Build Feature can't Contain Serial / Lot Items within Bill Of Material Components - " & _item.ItemCode, System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Warning)
            Else
                dgDocItems.SetCellValue(Row, dgDocItems.Columns("strItemPartNumberDesc"), _item.ItemDescription)
                dgDocItems.SetCellValue(Row, dgDocItems.Columns("strItemPartNumber"), _item.ItemCode)

                ' blnLoading is set only after the part cells are written; while it is True,
                ' tableView1_CellValueChanged returns at once for the quantity and amount writes
                ' below.
                blnLoading = True
                ' SetDecimal runs for this part so the amount below is rounded to its decimal
                ' places.
                SetDecimal(_item.ItemCode)
                dgDocItems.SetCellValue(Row, dgDocItems.Columns("decBOMQty"), 0D)
                dgDocItems.SetCellValue(Row, dgDocItems.Columns("decUsedQty"), 1D)
                dgDocItems.SetCellValue(Row, dgDocItems.Columns("decQty"), 1D)

                Dim value As Decimal
                value = 0
                ' decSelling is not written in this method, so the amount uses whatever selling
                ' value the row already carries, times the quantity 1.
                value = CDec(dgDocItems.GetCellValue(Row, "decSelling"))
                Dim qty As Decimal
                qty = 0
                qty = CDec(dgDocItems.GetCellValue(Row, "decQty"))

                dgDocItems.SetCellValue(Row, dgDocItems.Columns("decAmount"), Math.Round(value * qty, intDecPlaces))
            End If

        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form(), False)
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        ' The totals are recomputed from lstBOM only after the row edit is committed.
        tableView1.CommitEditing()

        blnLoading = False

        CalculateBomQtyAndTotalQty()
    End Sub

    Private Sub btnBinLocation_Click(sender As Object, e As RoutedEventArgs)
        openInvLocationBinPicker(tableView1.FocusedRowHandle)
    End Sub
    ''' <summary>
    ''' Central edit handler. A part-number edit looks up the part, fills defaults, cost and price
    ''' and registers the default bin; location and quantity edits run the bin stock check again for
    ''' bin-tracked types; quantity edits also recompute the amount and the totals. Nothing runs
    ''' while blnLoading is True.
    ''' </summary>
    Private Sub tableView1_CellValueChanged(sender As Object, e As DevExpress.Xpf.Grid.CellValueChangedEventArgs) Handles tableView1.CellValueChanged
        If blnLoading Then Exit Sub
        If e.Column.FieldName = "strItemPartNumber" Then
            Try
                ' The typed value may be a part number or either barcode. It is kept because the
                ' cell is overwritten with the real part number below, and the cost and price
                ' lookups still search by the typed value; only the cost query also matches
                ' barcodes.
                Dim strOrgPartNumber As String = CStr(dgDocItems.GetCellValue(e.RowHandle, "strItemPartNumber"))
                blnLoading = True
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim sqlQuery As New SqlCommand
                sqlQuery.Connection = cn
                ' Needs a default location and a default bin at it; without both the INNER JOINs
                ' return no row and the item picker opens instead. Type 5 parts are excluded, and
                ' SingleRow limits the reader to the first match.
                sqlQuery.CommandText = "SELECT tblInv.strDesc, tblInv.strPartNumber, tblInv.intType,tblInvExt.strLocName,lngBinID, strBinCode,bitInvSerialType,strUnitOfMeasure FROM tblInv" & _
            " INNER JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber AND tblInvExt.bitDefault = 1" & _
            " INNER JOIN tblInvExtBin ON tblInv.strPartNumber = tblInvExtBin.strPartNumber AND tblInvExt.strLocName = tblInvExtBin.strLocName AND tblInvExtBin.bitDefault = 1" & _
            " INNER JOIN tblInvLocBin ON tblInvExtBin.lngBinID = tblInvLocBin.lngID" & _
            " WHERE (tblInv.strPartNumber = @SQPart OR tblInv.strBarCode = @SQPart OR tblInv.strBarCode2 = @SQPart)" & _
            " AND (tblInv.intType <> 5)"

                With sqlQuery.Parameters
                    .AddWithValue("@SQPart", strOrgPartNumber).SqlDbType = SqlDbType.NVarChar
                End With

                Using sdr As SqlDataReader = sqlQuery.ExecuteReader(CommandBehavior.SingleRow)

                    If sdr.HasRows = False Then
                        ' blnLoading is cleared before the picker opens because Exit Sub skips the
                        ' reset further down.
                        Beep()
                        sdr.Close()
                        blnLoading = False
                        btnPartNumber_Click(Nothing, Nothing)
                        Exit Sub
                    Else
                        Try
                            sdr.Read()

                            ' Serial or lot items are refused: the cell is cleared and the
                            ' exception is caught by the inner Catch, which shows its message and
                            ' resets blnLoading.
                            If CBool(sdr("bitInvSerialType")) Then
                                dgDocItems.SetCellValue(e.RowHandle, strItemPartNumber, "")
                                Throw New InvalidUserOperationException("Auto Build Feature can't Contain Serial / Lot Items within Bill Of Material Components - " & strOrgPartNumber)
                            Else

                                dgDocItems.SetCellValue(e.RowHandle, strItemPartNumberDesc, CStr(sdr("strDesc")))
                                dgDocItems.SetCellValue(e.RowHandle, strItemPartNumber, CStr(sdr("strPartNumber")))
                                dgDocItems.SetCellValue(e.RowHandle, strLocName, CStr(sdr("strLocName")))
                                ' Defaults as in PopulateResultsToGrid, plus decOldQty 1 so the
                                ' starting quantity counts as already applied to the bin assigned
                                ' below.
                                dgDocItems.SetCellValue(e.RowHandle, decBOMQty, Math.Round(0D, intDecPlaces))
                                dgDocItems.SetCellValue(e.RowHandle, decUsedQty, Math.Round(1D, intDecPlaces))
                                dgDocItems.SetCellValue(e.RowHandle, decQty, Math.Round(1D, intDecPlaces))
                                dgDocItems.SetCellValue(e.RowHandle, decOldQty, 1D)
                                dgDocItems.SetCellValue(e.RowHandle, bitSerialType, sdr("bitInvSerialType"))
                                dgDocItems.SetCellValue(e.RowHandle, strUOM, sdr("strUnitOfMeasure"))

                                ' For bin-tracked types the default bin goes into the cells, the
                                ' part's bins are loaded for this row (intRowId = handle + 1) and
                                ' the quantity 1 is assigned to that bin.
                                If TransactionType = frmSales.SalesType.CreditNote Or TransactionType = frmSales.SalesType.Invoice Or TransactionType = frmSales.SalesType.DeliveryAdvice Or TransactionType = frmSales.SalesType.StockPick Then
                                    dgDocItems.SetCellValue(e.RowHandle, strBinCode, CStr(sdr("strBinCode")))
                                    dgDocItems.SetCellValue(e.RowHandle, strBinLocation, CStr(sdr("strBinCode")))
                                    dgDocItems.SetCellValue(e.RowHandle, lngBinId, CStr(sdr("lngBinID")))
                                    getAllBinItems(CStr(dgDocItems.GetCellValue(e.RowHandle, "strItemPartNumber")), CStr(dgDocItems.GetCellValue(e.RowHandle, "strLocName")), e.RowHandle + 1)
                                    UpdateBinQtyAssignList(CInt(e.RowHandle), CStr(dgDocItems.GetCellValue(e.RowHandle, "strItemPartNumber")), CStr(dgDocItems.GetCellValue(e.RowHandle, "strBinCode")), CDec(dgDocItems.GetCellValue(e.RowHandle, "decQty")), CType(CStr(dgDocItems.GetCellValue(e.RowHandle, "lngBinId")), Long))

                                Else
                                    ' Other types carry no bin: the column is hidden and the bin
                                    ' fields are blanked, with id 0.
                                    dgDocItems.Columns("strBinCode").Visible = False
                                    dgDocItems.SetCellValue(e.RowHandle, strBinCode, "")
                                    dgDocItems.SetCellValue(e.RowHandle, strBinLocation, "")
                                    dgDocItems.SetCellValue(e.RowHandle, lngBinId, "0")
                                End If

                            End If

                            sdr.Close()
                            Dim sqlQueryGPCalc As New SqlCommand

                            Dim strCMD As String = ""
                            ' Reassigns the form-level location to this row's location, which the
                            ' cost query uses as @SQLocName.
                            strLocation = CStr(dgDocItems.GetCellValue(e.RowHandle, "strLocName"))
                            sqlQueryGPCalc.Connection = cn
                            ' Returns one cost figure, GPCalc. Parts of intType 4 always use
                            ' standard cost. Otherwise @SQGPCalcLPP selects: 0 last purchase
                            ' price; 1 standard cost; 2 the higher of last purchase price and the
                            ' average cost at @SQLocName (value / on hand, 0 when on hand is 0); 3
                            ' that location average, or last purchase price when it is 0; any
                            ' other value last purchase price.
                            strCMD = "SELECT CASE WHEN tblInv.intType = 4 THEN tblInv.decStandardCost ELSE" & _
                                    " CASE @SQGPCalcLPP" & _
                                    " WHEN 0 THEN tblInv.decLastPPUnit" & _
                                    " WHEN 1 THEN tblInv.decStandardCost" & _
                                    " WHEN 2 THEN" & _
                                    " CASE 0" & _
                                    " WHEN 0 THEN" & _
                                    " CASE" & _
                                    " WHEN tblInv.decLastPPUnit > ISNULL((SELECT" & _
                                    " CASE EXT.decOnHand" & _
                                    " WHEN 0 THEN 0" & _
                                    " ELSE EXT.decValue / EXT.decOnHand" & _
                                    " END" & _
                                    " FROM tblInvExt EXT" & _
                                    " WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName" & _
                                    " ), 0) THEN tblInv.decLastPPUnit" & _
                                    " ELSE" & _
                                    " CASE" & _
                                    "  WHEN tblInv.decLastPPUnit < ISNULL((SELECT CASE EXT.decOnHand" & _
                                    " WHEN 0 THEN 0" & _
                                    " ELSE EXT.decValue / EXT.decOnHand" & _
                                    " END" & _
                                    " FROM tblInvExt EXT" & _
                                    " WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName), 0) THEN ISNULL((SELECT CASE EXT.decOnHand" & _
                                    " WHEN 0 THEN 0" & _
                                    " ELSE EXT.decValue / EXT.decOnHand" & _
                                    " END" & _
                                    " FROM tblInvExt EXT" & _
                                    " WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName" & _
                                    " ), 0)" & _
                                    " ELSE" & _
                                    " CASE WHEN ISNULL((SELECT CASE EXT.decOnHand" & _
                                    " WHEN 0 THEN 0" & _
                                    " ELSE EXT.decValue / EXT.decOnHand" & _
                                    " END" & _
                                    " FROM tblInvExt EXT" & _
                                    " WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName" & _
                                    " ), 0) = 0 THEN tblInv.decLastPPUnit" & _
                                    " ELSE ISNULL((SELECT CASE EXT.decOnHand" & _
                                    " WHEN 0 THEN 0" & _
                                    " ELSE EXT.decValue / EXT.decOnHand" & _
                                    " END" & _
                                    " FROM tblInvExt EXT" & _
                                    " WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName" & _
                                    " ), 0)" & _
                                    " END" & _
                                    " END" & _
                                    " END" & _
                                    " WHEN 1 THEN" & _
                                    " CASE" & _
                                    "  WHEN tblInv.decLastPPUnit > ISNULL((" & _
                                    " CASE tblInv.decSumOnHand" & _
                                    " WHEN 0 THEN 0" & _
                                    " ELSE tblInv.decSumValue / tblInv.decSumOnHand" & _
                                    " END" & _
                                    " ), 0)" & _
                                    " THEN tblInv.decLastPPUnit" & _
                                    " ELSE" & _
                                    " CASE" & _
                                    "  WHEN tblInv.decLastPPUnit < ISNULL((" & _
                                    " CASE tblInv.decSumOnHand" & _
                                    " WHEN 0 THEN 0" & _
                                    " ELSE tblInv.decSumValue / tblInv.decSumOnHand" & _
                                    " END" & _
                                    " ), 0)" & _
                                    " THEN ISNULL((" & _
                                    " CASE tblInv.decSumOnHand" & _
                                    " WHEN 0 THEN 0" & _
                                    " ELSE tblInv.decSumValue / tblInv.decSumOnHand" & _
                                    " END" & _
                                    " ), 0)" & _
                                    " ELSE" & _
                                    " CASE" & _
                                    "  WHEN CASE tblInv.decSumOnHand" & _
                                    " WHEN 0 THEN 0" & _
                                    " ELSE tblInv.decSumValue / tblInv.decSumOnHand" & _
                                    " END = 0" & _
                                    " THEN tblInv.decLastPPUnit" & _
                                    " ELSE ISNULL((CASE tblInv.decSumOnHand" & _
                                    " WHEN 0 THEN 0" & _
                                    " ELSE tblInv.decSumValue / tblInv.decSumOnHand" & _
                                    " END" & _
                                    " ), 0)" & _
                                    " END" & _
                                    " END" & _
                                    " END" & _
                                    " ELSE" & _
                                    " tblInv.decLastPPUnit" & _
                                    " END" & _
                                    " WHEN 3 THEN" & _
                                    " CASE 0" & _
                                    " WHEN 0 THEN" & _
                                    " CASE WHEN ISNULL((SELECT CASE EXT.decOnHand" & _
                                    " WHEN 0 THEN 0" & _
                                    " ELSE EXT.decValue / EXT.decOnHand" & _
                                    " END" & _
                                    " FROM tblInvExt EXT" & _
                                    " WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName" & _
                                    " ), 0) = 0 THEN tblInv.decLastPPUnit" & _
                                    " ELSE ISNULL(( SELECT CASE EXT.decOnHand" & _
                                    " WHEN 0 THEN 0" & _
                                    " ELSE EXT.decValue / EXT.decOnHand" & _
                                    " END" & _
                                    " FROM tblInvExt EXT" & _
                                    " WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName ), 0)" & _
                                    " END" & _
                                    " WHEN 1 THEN" & _
                                    " CASE" & _
                                    "  WHEN CASE tblInv.decSumOnHand" & _
                                    " WHEN 0 THEN 0" & _
                                    " ELSE tblInv.decSumValue / tblInv.decSumOnHand" & _
                                    " END = 0" & _
                                    " THEN tblInv.decLastPPUnit" & _
                                    " ELSE ISNULL((" & _
                                    " CASE tblInv.decSumOnHand" & _
                                    " WHEN 0 THEN 0" & _
                                    " ELSE tblInv.decSumValue / tblInv.decSumOnHand" & _
                                    " END" & _
                                    " ), 0)" & _
                                    " END" & _
                                    " ELSE" & _
                                    " tblInv.decLastPPUnit" & _
                                    " END" & _
                                    " ELSE tblInv.decLastPPUnit" & _
                                    " END" & _
                                    " END AS GPCalc" & _
                                    " FROM tblInv WHERE ( tblInv.strPartNumber = @SQPart OR tblInv.strBarCode = @SQBarCode OR tblInv.strBarCode2 = @SQBarCode )" & _
                                    " AND (tblInv.bitInactive = 0) AND tblInv.bitOtherCmp = 0 "

                            ' Inside options 2 and 3 the literal CASE 0 WHEN 0 always takes the
                            ' location-average branch, so the branches using decSumValue /
                            ' decSumOnHand are not selected. Example for option 2: last purchase
                            ' 10 and location value 120 over 10 on hand give average 12, so GPCalc
                            ' is 12; with 0 on hand the average is 0 and GPCalc is 10.
                            sqlQueryGPCalc.CommandText = strCMD


                            sqlQueryGPCalc.Parameters.AddWithValue("@SQPart", strOrgPartNumber).SqlDbType = SqlDbType.NVarChar
                            sqlQueryGPCalc.Parameters.AddWithValue("@SQBarCode", strOrgPartNumber).SqlDbType = SqlDbType.NVarChar
                            sqlQueryGPCalc.Parameters.AddWithValue("@SQLocName", strLocation).SqlDbType = SqlDbType.NVarChar
                            sqlQueryGPCalc.Parameters.AddWithValue("@SQGPCalcLPP", GPCalcLPP)
                            If cn.State = ConnectionState.Closed Then cn.Open()
                            Using reader As SqlDataReader = sqlQueryGPCalc.ExecuteReader


                                ' An inactive part, or one with bitOtherCmp set, returns no row,
                                ' and decGLCalc keeps its earlier value.
                                If reader.HasRows Then
                                    reader.Read()
                                    dgDocItems.SetCellValue(e.RowHandle, decGLCalc, Math.Round(CDec(reader.Item("GPCalc")), intDecPlaces))
                                End If
                            End Using

                            ' The selling price comes from the date-ranged prices of the
                            ' customer's pricelist; no matching range, or any error in the lookup,
                            ' gives 0.
                            Dim Price As Decimal?
                            Try
                                ' The document date is turned into a string here and parsed back
                                ' inside GetPricebyDocDate, so both conversions use the current
                                ' culture.
                                Price = GetPricebyDocDate(strOrgPartNumber, Convert.ToString(dtpDocDate), mstrPricelist)
                            Catch
                                Price = Nothing
                            End Try

                            If Not Price.HasValue Then
                                Price = 0
                            End If
                            dgDocItems.SetCellValue(e.RowHandle, dgDocItems.Columns("decSelling"), Math.Round(Price.Value, intDecPlaces))

                            Dim value As Decimal
                            value = 0
                            value = CDec(dgDocItems.GetCellValue(e.RowHandle, "decSelling"))
                            Dim qty As Decimal
                            qty = 0
                            qty = CDec(dgDocItems.GetCellValue(e.RowHandle, "decQty"))

                            ' Amount is the new price times the row's quantity, which is 1 after
                            ' the defaults above.
                            dgDocItems.SetCellValue(e.RowHandle, decAmount, Math.Round(value * qty, intDecPlaces))
                            tableView1.CommitEditing()
                            ' After a successful lookup a new blank row is appended if none is
                            ' left, so the user can keep typing part numbers.
                            ValidateGridAddNewIfNeeded()
                        Catch ex As Exception
                            System.Windows.MessageBox.Show(ex.Message, System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Warning)
                            blnLoading = False
                            ' Any error while filling the row ends the handler after a warning;
                            ' the reader is disposed by Using and the connection is closed by the
                            ' outer Finally.
                            Exit Sub
                        End Try
                    End If
                End Using
                blnLoading = False

            Catch ex As Exception
                blnLoading = False
                ErrorDialog.StartPosition = FormStartPosition.CenterScreen
                ErrorDialog.Show(ex, New Form(), False)
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try

        End If
        ' A location change matters only for bin-tracked types, where the row needs a bin at the
        ' new location.
        If e.Column.FieldName = "strLocName" Then
            If TransactionType = frmSales.SalesType.CreditNote Or TransactionType = frmSales.SalesType.Invoice Or TransactionType = frmSales.SalesType.DeliveryAdvice Or TransactionType = frmSales.SalesType.StockPick Then
                CheckQuantityAvailable(e.RowHandle)
            End If
        ElseIf e.Column.FieldName = "decUsedQty" Then

            ' The guard stops this branch from running again when its own writes reach this
            ' handler.
            If blnFormatting Then Exit Sub
            blnFormatting = True
            SetDecimal(CStr(dgDocItems.GetCellValue(e.RowHandle, "strItemPartNumber")))
            dgDocItems.SetCellValue(e.RowHandle, decUsedQty, Math.Round(CDec(dgDocItems.GetCellValue(e.RowHandle, "decUsedQty")), intDecPlaces))
            Dim DetailedqtyV1 As Decimal = 1

            ' BOM quantity 0 marks a component added on the document, so the issued quantity
            ' simply follows the used quantity.
            If CDec(dgDocItems.GetCellValue(e.RowHandle, "decBOMQty")) = 0 Then
                dgDocItems.SetCellValue(e.RowHandle, decQty, Math.Round(Math.Round(CDec(dgDocItems.GetCellValue(e.RowHandle, "decUsedQty")), intDecPlaces), intDecPlaces))
            Else


                ' For kit components the used quantity may not fall below the requirement
                ' decItemQty × decBOMQty: a lower entry is raised back to it, a higher one is
                ' kept. Example: 3 kits × BOM 2 need 6; entering 4 sets used and issued to 6,
                ' entering 8 gives 8.
                If Math.Round(decItemQty * CDec(dgDocItems.GetCellValue(e.RowHandle, "decBOMQty")), intDecPlaces) - CDec(dgDocItems.GetCellValue(e.RowHandle, "decUsedQty")) > 0 Then

                    DetailedqtyV1 = Math.Round(decItemQty * CDec(dgDocItems.GetCellValue(e.RowHandle, "decBOMQty")), intDecPlaces)
                    dgDocItems.SetCellValue(e.RowHandle, decUsedQty, Math.Round(DetailedqtyV1, intDecPlaces))

                Else
                    DetailedqtyV1 = Math.Round(CDec(dgDocItems.GetCellValue(e.RowHandle, "decUsedQty")), intDecPlaces)

                End If
                dgDocItems.SetCellValue(e.RowHandle, decQty, DetailedqtyV1)

            End If


            ' The amount is computed from the rounded quantity and rounded price, and is not
            ' itself rounded again.
            dgDocItems.SetCellValue(e.RowHandle, decAmount, (Math.Round(CDec(dgDocItems.GetCellValue(e.RowHandle, "decQty")), intDecPlaces) * Math.Round(CDec(dgDocItems.GetCellValue(e.RowHandle, "decSelling")), intDecPlaces)))

            ' Bin-tracked types check the new quantity against bin stock, which may open the bin
            ' picker.
            If TransactionType = frmSales.SalesType.CreditNote Or TransactionType = frmSales.SalesType.Invoice Or TransactionType = frmSales.SalesType.DeliveryAdvice Or TransactionType = frmSales.SalesType.StockPick Then CheckQuantityAvailable(e.RowHandle)

            CalculateBomQtyAndTotalQty()

            blnFormatting = False
        ElseIf e.Column.FieldName = "decQty" Then
            If blnFormatting Then Exit Sub
            blnFormatting = True
            ' decQty is rounded to this part's decimal places before the amount and the bin check
            ' use it.
            SetDecimal(CStr(dgDocItems.GetCellValue(e.RowHandle, "strItemPartNumber")))
            dgDocItems.SetCellValue(e.RowHandle, decQty, Math.Round(CDec(dgDocItems.GetCellValue(e.RowHandle, "decQty")), intDecPlaces))
            dgDocItems.SetCellValue(e.RowHandle, decAmount, (Math.Round(CDec(dgDocItems.GetCellValue(e.RowHandle, "decQty")), intDecPlaces) * Math.Round(CDec(dgDocItems.GetCellValue(e.RowHandle, "decSelling")), intDecPlaces)))
            If TransactionType = frmSales.SalesType.CreditNote Or TransactionType = frmSales.SalesType.Invoice Or TransactionType = frmSales.SalesType.DeliveryAdvice Or TransactionType = frmSales.SalesType.StockPick Then CheckQuantityAvailable(e.RowHandle)
            CalculateBomQtyAndTotalQty()

            blnFormatting = False
        End If
    End Sub

    ''' <summary>
    ''' Loads every date-ranged price of the part on the pricelist, ordered by start date, and
    ''' returns the first range whose start and finish both enclose the document date, ends
    ''' inclusive; Nothing when none does. When ranges overlap the date, the one with the earlier
    ''' start wins.
    ''' </summary>
    Public Function GetPricebyDocDate(ByVal strPartNumber As String, strDocDate As String, strPriceList As String) As Decimal?
        Dim itmReturn As Decimal? = Nothing
        Dim listPriceList As New List(Of PriceListByStartEndDate)
        Dim itmPricelist As New PriceListByStartEndDate

        If cn.State <> ConnectionState.Open Then cn.Open()
        Dim sqlQuery As New SqlCommand("SELECT tblPriceListsByDate.uidPriceBasedID, tblPriceListsByDate.strPricelist, tblPriceListsByDate.dteStartDate, tblPriceListsByDate.dteFinishDate, tblInvPrice.decSelling FROM tblPriceListsByDate" & _
                                       " INNER JOIN tblInvPrice ON tblInvPrice.uidPriceBasedID = tblPriceListsByDate.uidPriceBasedID WHERE" & _
                                       " tblInvPrice.strPartNumber = @SQstrPartNumber AND tblInvPrice.strPricelist = @SQstrPriceList" & _
                                       " ORDER BY tblPriceListsByDate.dteStartDate", cn)
        sqlQuery.Parameters.AddWithValue("@SQstrPartNumber", strPartNumber)
        sqlQuery.Parameters.AddWithValue("@SQstrPriceList", strPriceList)
        Using sdr As SqlDataReader = sqlQuery.ExecuteReader
            While sdr.Read
                itmPricelist = New PriceListByStartEndDate
                itmPricelist.strGuid = Convert.ToString(sdr.Item(0))
                itmPricelist.strPricelist = Convert.ToString(sdr.Item(1))
                ' Dates are kept as strings and parsed below; a NULL finish date becomes an empty
                ' string, which makes Convert.ToDateTime throw, and the caller in
                ' tableView1_CellValueChanged turns that into price 0.
                itmPricelist.strStartDate = Convert.ToString(sdr.Item(2))
                itmPricelist.strEndDate = Convert.ToString(sdr.Item(3))
                itmPricelist.decPrice = Convert.ToDecimal(sdr.Item(4))
                listPriceList.Add(itmPricelist)
            End While
            sdr.Close()
        End Using

        For Each obj In listPriceList
            Dim startDate As Date = Convert.ToDateTime(obj.strStartDate)
            Dim strEndDate As Date = Convert.ToDateTime(obj.strEndDate)
            Dim docDate As Date = Convert.ToDateTime(strDocDate)

            If docDate >= startDate AndAlso docDate <= strEndDate Then
                itmReturn = obj.decPrice
                Exit For
            End If
        Next

        Return itmReturn
    End Function
    Private Sub ClearFocusedRow()
        dgDocItems.SetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strItemPartNumber"), "")
        dgDocItems.SetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strItemPartNumberDesc"), "")
        dgDocItems.SetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strLocName"), "")
        dgDocItems.SetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strBinCode"), "")
        dgDocItems.SetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("decBOMQty"), 0D)
        dgDocItems.SetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("decQty"), 0D)
        dgDocItems.SetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("lngBinId"), "0")
        dgDocItems.SetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("lngId"), "0")
        dgDocItems.SetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("decOldQty"), 0D)
        dgDocItems.SetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("decSelling"), 0D)
    End Sub
    ''' <summary>
    ''' Reloads the bins one grid row may draw from into listInvBinExt. Entries already there for
    ''' the same intRowId and strDocId are removed first, so repeated calls for a row replace its
    ''' bins rather than duplicate them. Errors are shown in ErrorDialog and not rethrown, so
    ''' callers carry on with whatever bins are loaded.
    ''' </summary>
    Public Sub getAllBinItems(ByVal strPartNumber As String, ByVal strLocName As String, ByVal intRowId As Integer, Optional ByVal strDocId As String = "")
        Try
            Dim listTemp As New List(Of InvBinExt)
            Dim blnAllowPrivilege As Boolean = False
            Dim itmBinName As New InvBinExt
            itmBinName.bitAllowed = True
            itmBinName.strPartNumber = strPartNumber
            itmBinName.strLocName = strLocName
            itmBinName.intRowId = intRowId
            itmBinName.strDocId = strDocId
            If Not listInvBinExt Is Nothing Then
                listInvBinExt.RemoveAll(Function(x) x.intRowId = intRowId And x.strDocId = strDocId)
            End If
            ' For a user other than the default user, the user name is added to the search key;
            ' the default user searches without it.
            If Not mSystemVariables.PL_oCurrentUser.IsDefaultUser Then
                blnAllowPrivilege = True
                itmBinName.strUserName = mSystemVariables.PL_oCurrentUser.UserName
            End If

            listInvBinExtTemp = oDal.BinExt_Search(itmBinName, String.Empty)

            ' An empty result is an error only when bin use (PL_BinAllow) is on; otherwise the row
            ' simply gets no bins.
            If mSystemVariables.PL_BinAllow = True And listInvBinExtTemp.Count = 0 Then
                ' If the search with the user name found nothing but the same search without it
                ' finds bins, the bins exist and the user is refused, so the privilege exception
                ' names the first of them.
                If blnAllowPrivilege Then
                    itmBinName.strUserName = vbNullString
                    listTemp = oDal.BinExt_Search(itmBinName, String.Empty)
                    If listTemp.Count > 0 Then
                        Throw New UserPrivilegeException("Bin Location Security Enforced: Bin Location - " & listTemp(0).strBinCode)
                    Else
                        Throw New InvalidUserOperationException("Bin Locations not setup for the Part Number: " & strPartNumber)
                    End If
                Else
                    Throw New InvalidUserOperationException("Bin Locations not setup for the Part Number: " & strPartNumber)
                End If

            Else
                ' Each found bin is tagged with this row's id and document id, the key that the
                ' removal above and the later searches rely on.
                For Each dr As InvBinExt In listInvBinExtTemp
                    dr.intRowId = intRowId
                    dr.strDocId = strDocId
                    listInvBinExt.Add(dr)
                Next

            End If
        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form(), False)
        End Try
    End Sub

    ''' <summary>
    ''' Chooses or checks again the bin for one grid row after its part, location or quantity
    ''' changed. A row without a bin code gets a suitable bin chosen automatically, a row with one
    ''' bin is checked against that bin's stock, and a row split over several bins is left alone
    ''' unless its quantity changed. If the code settles on the bin picker it opens it; otherwise
    ''' decOldQty is set to decQty, marking the quantity as applied.
    ''' </summary>
    Public Sub CheckQuantityAvailable(ByVal row As Integer)
        Try
            Dim strLocName As String = CStr(dgDocItems.GetCellValue(row, "strLocName"))
            Dim strPartNumber As String = CStr(dgDocItems.GetCellValue(row, "strItemPartNumber"))
            Dim decQty As Decimal = CDec(dgDocItems.GetCellValue(row, "decQty"))
            Dim decOldQty As Decimal = CDec(dgDocItems.GetCellValue(row, "decOldQty"))
            Dim strBinCode As String = CStr(dgDocItems.GetCellValue(row, "strBinCode"))
            Dim intCurrentRowId As Integer = row + 1
            Dim bitSerialItemEnabled As Boolean = CBool(dgDocItems.GetCellValue(row, "bitSerialType"))
            Dim indexExt As Integer = -1
            Dim blnOpenBinPicker As Boolean = False
            Dim strTempBinCode As String = CStr(dgDocItems.GetCellValue(row, "strBinCode"))
            Dim strBinLocation As String = CStr(dgDocItems.GetCellValue(row, "strBinCode"))

            ' With bin use on, the first stocking bin with enough available stock is preferred,
            ' then the default bin; for the type with value 0 and delivery advices, negative stock
            ' counts as enough for non-serial items when the company allows it. Any other type,
            ' including StockPick, finds no bin in this block.
            If String.IsNullOrEmpty(strBinCode) Then
                'get first if any row available and assign to one Item
                If mSystemVariables.PL_BinAllow = True Then
                    If TransactionType = 0 Then
                        indexExt = listInvBinExt.FindIndex(Function(x) x.strLocName.Equals(strLocName) And x.strPartNumber.Equals(strPartNumber) And x.bitStockingBin = True And (x.decAvail >= decQty Or (blnAllowNegInv And Not bitSerialItemEnabled)))
                        If indexExt < 0 Then
                            indexExt = listInvBinExt.FindIndex(Function(x) x.strLocName.Equals(strLocName) And x.strPartNumber.Equals(strPartNumber) And x.bitDefault = True And (x.decAvail >= decQty Or (blnAllowNegInv And Not bitSerialItemEnabled)))
                        End If
                    ElseIf TransactionType = frmSales.SalesType.CreditNote Then
                        indexExt = listInvBinExt.FindIndex(Function(x) x.strLocName.Equals(strLocName) And x.strPartNumber.Equals(strPartNumber) And x.bitStockingBin = True And x.decAvail >= decQty)
                        If indexExt < 0 Then
                            indexExt = listInvBinExt.FindIndex(Function(x) x.strLocName.Equals(strLocName) And x.strPartNumber.Equals(strPartNumber) And x.bitDefault = True And x.decAvail >= decQty)
                        End If
                    ElseIf TransactionType = frmSales.SalesType.DeliveryAdvice Then
                        indexExt = listInvBinExt.FindIndex(Function(x) x.strLocName.Equals(strLocName) And x.strPartNumber.Equals(strPartNumber) And x.bitStockingBin = True And (x.decAvail >= decQty Or (blnAllowNegInv And Not bitSerialItemEnabled)))
                        If indexExt < 0 Then
                            indexExt = listInvBinExt.FindIndex(Function(x) x.strLocName.Equals(strLocName) And x.strPartNumber.Equals(strPartNumber) And x.bitDefault = True And (x.decAvail >= decQty Or (blnAllowNegInv And Not bitSerialItemEnabled)))
                        End If
                    End If
                Else
                    ' With bin use off, stock is not checked: the stocking bin is taken, else the
                    ' default bin.
                    indexExt = listInvBinExt.FindIndex(Function(x) x.strLocName.Equals(strLocName) And x.strPartNumber.Equals(strPartNumber) And x.bitStockingBin = True)
                    If indexExt < 0 Then
                        indexExt = listInvBinExt.FindIndex(Function(x) x.strLocName.Equals(strLocName) And x.strPartNumber.Equals(strPartNumber) And x.bitDefault = True)
                    End If
                End If


                ' A bin was found: its code and id go into the cells, the quantity is assigned to
                ' it, and the lstBOM row at the same index is updated.
                If indexExt > -1 Then
                    dgDocItems.SetCellValue(row, "strBinLocation", listInvBinExt(indexExt).strBinCode)
                    dgDocItems.SetCellValue(row, "strBinCode", listInvBinExt(indexExt).strBinCode)
                    dgDocItems.SetCellValue(row, "lngBinId", CStr(listInvBinExt(indexExt).lngBinId))

                    UpdateBinQtyAssignList(row, strPartNumber, listInvBinExt(indexExt).strBinCode, decQty, CType(listInvBinExt(indexExt).lngBinId, Long))

                    lstBOM(row).lngBinId = CStr(listInvBinExt(indexExt).lngBinId)
                    lstBOM(row).strBinCode = listInvBinExt(indexExt).strBinCode
                Else

                    ' No bin had enough stock: the stocking or default bin is still shown, with no
                    ' quantity assigned to it, and with bin use on the picker opens so the user
                    ' can split the quantity.
                    indexExt = listInvBinExt.FindIndex(Function(x) x.strLocName.Equals(strLocName) And x.strPartNumber.Equals(strPartNumber) And x.bitStockingBin = True)
                    If indexExt < 0 Then
                        indexExt = listInvBinExt.FindIndex(Function(x) x.strLocName.Equals(strLocName) And x.strPartNumber.Equals(strPartNumber) And x.bitDefault = True)
                    End If

                    If indexExt > -1 Then
                        dgDocItems.SetCellValue(row, "strBinLocation", listInvBinExt(indexExt).strBinCode)
                        dgDocItems.SetCellValue(row, "strBinCode", listInvBinExt(indexExt).strBinCode)
                        dgDocItems.SetCellValue(row, "lngBinId", CStr(listInvBinExt(indexExt).lngBinId))

                        lstBOM(row).lngBinId = CStr(listInvBinExt(indexExt).lngBinId)
                        lstBOM(row).strBinCode = listInvBinExt(indexExt).strBinCode
                    Else
                        dgDocItems.SetCellValue(row, "strBinLocation", String.Empty)
                        dgDocItems.SetCellValue(row, "strBinCode", String.Empty)
                        dgDocItems.SetCellValue(row, "lngBinId", "0")
                        lstBOM(row).lngBinId = "0"
                        lstBOM(row).strBinCode = ""


                    End If
                    If mSystemVariables.PL_BinAllow = True Then
                        blnOpenBinPicker = True
                    End If




                End If
            Else
                ' An id list without a comma means one bin. IIf evaluates both branches, and an
                ' empty id is read as 0.
                Dim bin As String = CStr(IIf(String.IsNullOrEmpty(CStr(dgDocItems.GetCellValue(row, "lngBinId"))), 0, dgDocItems.GetCellValue(row, "lngBinId")))
                If bin.Contains(",") = False Then
                    Dim bin_Id As Long = CLng(IIf(String.IsNullOrEmpty(CStr(dgDocItems.GetCellValue(row, "lngBinId"))), 0, dgDocItems.GetCellValue(row, "lngBinId")))
                    ' Counts this row's assignments to exactly this bin; only a count of exactly
                    ' one lets the bin be checked here, any other count sends the row to the
                    ' picker.
                    Dim rowCount As Integer = (From A In listInvBinExtRowId Where A.intRowId.Equals(row + 1) And A.strLocName.Equals(strLocName) And A.strPartNumber.ToLower.Equals(strPartNumber.ToLower) And A.strBinCode.Equals(strBinCode)).ToList.Count

                    If rowCount = 1 Then
                        If mSystemVariables.PL_BinAllow = True Then

                            ' decOldQty is added back because that quantity is already counted
                            ' against decAvail by the earlier assignment. Example: 3 available and
                            ' 2 already issued from this bin, new quantity 5: 3 + 2 = 5, so the
                            ' bin still fits.
                            indexExt = listInvBinExt.FindIndex(Function(x) x.strLocName.Equals(strLocName) And x.strPartNumber.ToLower.Equals(strPartNumber.ToLower) And x.strBinCode.Equals(strBinCode) And (x.decAvail + decOldQty >= decQty Or (blnAllowNegInv And Not bitSerialItemEnabled)))
                        Else
                            indexExt = listInvBinExt.FindIndex(Function(x) x.strLocName.Equals(strLocName) And x.strPartNumber.ToLower.Equals(strPartNumber.ToLower) And x.strBinCode.Equals(strBinCode))
                        End If

                        If indexExt > -1 Then
                            dgDocItems.SetCellValue(row, "strBinLocation", listInvBinExt(indexExt).strBinCode)
                            dgDocItems.SetCellValue(row, "strBinCode", listInvBinExt(indexExt).strBinCode)
                            dgDocItems.SetCellValue(row, "lngBinId", CStr(listInvBinExt(indexExt).lngBinId))
                            UpdateBinQtyAssignList(row, strPartNumber, strBinCode, decQty, bin_Id)
                        Else
                            If mSystemVariables.PL_BinAllow = True Then
                                blnOpenBinPicker = True
                            End If
                        End If
                    Else
                        blnOpenBinPicker = True
                    End If

                Else

                    'Open Picker
                    If CDec(dgDocItems.GetCellValue(row, "decQty")) <> CDec(dgDocItems.GetCellValue(row, "decOldQty")) Then
                        ' Several bins: the split is kept unless the quantity differs from
                        ' decOldQty, the last quantity applied to the bins.
                        blnOpenBinPicker = True
                    End If
                End If
            End If

            ' decOldQty is set here only when no picker is needed; the picker path sets it on OK
            ' and restores decQty from it on cancel.
            If blnOpenBinPicker Then
                openInvLocationBinPicker(row)
            Else
                dgDocItems.SetCellValue(row, "decOldQty", decQty)
            End If
            tableView1.CommitEditing()
        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form(), False)
        End Try
    End Sub
    ''' <summary>
    ''' Routes a bin assignment by document type. Credit notes get the quantity negated; the type
    ''' with value 0, delivery advices and stock picks share the invoice handler. Any other type
    ''' assigns nothing.
    ''' </summary>
    Private Sub UpdateBinQtyAssignList(ByVal row As Integer, ByVal strPartNumber As String, ByVal strBinCode As String, ByVal decQty As Decimal, ByVal lngBinId As Long, Optional ByVal introwLineID As Integer = -1, Optional ByVal introwMainLineID As Integer = -1)

        If TransactionType = 0 Then
            UpdateBinQtyAssignListForSalesInvoice(row, strPartNumber, strBinCode, decQty, lngBinId, introwLineID, introwMainLineID)
        ElseIf TransactionType = frmSales.SalesType.CreditNote Then
            UpdateBinQtyAssignListForCreditNote(row, strPartNumber, strBinCode, decQty * -1, lngBinId)
        ElseIf TransactionType = frmSales.SalesType.DeliveryAdvice Then
            UpdateBinQtyAssignListForSalesInvoice(row, strPartNumber, strBinCode, decQty, lngBinId, introwLineID, introwMainLineID)
        ElseIf TransactionType = frmSales.SalesType.StockPick Then
            UpdateBinQtyAssignListForSalesInvoice(row, strPartNumber, strBinCode, decQty, lngBinId, introwLineID, introwMainLineID)
        End If

    End Sub
    ''' <summary>
    ''' Moves decAvail of this row's entry for the bin by decQty and takes the previously assigned
    ''' quantity back out, so the net change is new minus previous. Example: 10 available, previous
    ''' -2 and new -5 give 10 - 5 + 2 = 7, and -5 is recorded.
    ''' </summary>
    Private Sub UpdateBinQtyAssignListForCreditNote(ByVal row As Integer, ByVal strPartNumber As String, ByVal strBinCode As String, ByVal decQty As Decimal, ByVal lngBinId As Long)
        Try
            Dim itmclsBinExtTemp As New InvBinExt
            itmclsBinExtTemp.intRowId = row + 1
            itmclsBinExtTemp.strPartNumber = strPartNumber
            itmclsBinExtTemp.strBinCode = strBinCode
            itmclsBinExtTemp.strLocName = CStr(dgDocItems.GetCellValue(row, "strLocName"))
            itmclsBinExtTemp.decIssueQty = decQty
            itmclsBinExtTemp.lngBinId = lngBinId

            ' Only the entry loaded for this row (intRowId = row + 1) is used; if the bin is not
            ' among the row's bins, no assignment is recorded.
            Dim index As Integer = listInvBinExt.FindIndex(Function(x) x.strLocName.Equals(itmclsBinExtTemp.strLocName) And x.strPartNumber.ToLower.Equals(itmclsBinExtTemp.strPartNumber.ToLower) And x.strBinCode.Equals(itmclsBinExtTemp.strBinCode) And x.intRowId.Equals(itmclsBinExtTemp.intRowId))
            Dim indexRowId As Integer
            If index > -1 Then
                listInvBinExt(index).decAvail += decQty
                indexRowId = listInvBinExtRowId.FindIndex(Function(x) x.intRowId.Equals(itmclsBinExtTemp.intRowId) And x.strLocName.Equals(itmclsBinExtTemp.strLocName) And x.strPartNumber.ToLower.Equals(itmclsBinExtTemp.strPartNumber.ToLower) And x.strBinCode.Equals(itmclsBinExtTemp.strBinCode))
                If indexRowId > -1 Then
                    listInvBinExt(index).decAvail = listInvBinExt(index).decAvail - listInvBinExtRowId(indexRowId).decIssueQty
                    listInvBinExtRowId(indexRowId).decIssueQty = decQty
                    listInvBinExtRowId(indexRowId).decAvail = listInvBinExt(index).decAvail
                    listInvBinExtRowId(indexRowId).intMainRowId = intMainLineNo
                Else
                    itmclsBinExtTemp.decAvail = listInvBinExt(index).decAvail
                    itmclsBinExtTemp.intMainRowId = intMainLineNo
                    ' First assignment of this row to this bin: it records the bin's decAvail
                    ' after the change.
                    listInvBinExtRowId.Add(itmclsBinExtTemp)
                End If
            End If

            ' Whatever bin was passed in, the cells then show the row's stocking bin, else its
            ' default bin, else blanks with id 0.
            Dim indexExt As Integer = -1
            indexExt = listInvBinExt.FindIndex(Function(x) x.strLocName.Equals(CStr(dgDocItems.GetCellValue(row, "strLocName"))) And x.strPartNumber.Equals(strPartNumber) And x.bitStockingBin = True)
            If indexExt < 0 Then
                indexExt = listInvBinExt.FindIndex(Function(x) x.strLocName.Equals(CStr(dgDocItems.GetCellValue(row, "strLocName"))) And x.strPartNumber.Equals(strPartNumber) And x.bitDefault = True)
            End If
            If indexExt > -1 Then
                dgDocItems.SetCellValue(row, "strBinLocation", listInvBinExt(indexExt).strBinCode)
                dgDocItems.SetCellValue(row, "strBinCode", listInvBinExt(indexExt).strBinCode)
                dgDocItems.SetCellValue(row, "lngBinId", CStr(listInvBinExt(indexExt).lngBinId))
            Else
                dgDocItems.SetCellValue(row, "strBinLocation", String.Empty)
                dgDocItems.SetCellValue(row, "strBinCode", String.Empty)
                dgDocItems.SetCellValue(row, "lngBinId", "0")
            End If
            tableView1.CommitEditing()
        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form(), False)
        End Try
    End Sub
    ''' <summary>
    ''' Records that decQty of a component is issued from one bin for one grid row and moves the
    ''' bin's decAvail to match. Example: 10 available, 2 issued before for this row and bin, new
    ''' quantity 5: 10 - 5 + 2 = 7 available and 5 recorded. When the bin is not among the row's
    ''' loaded bins, only decOldQty changes.
    ''' </summary>
    Private Sub UpdateBinQtyAssignListForSalesInvoice(ByVal row As Integer, ByVal strPartNumber As String, ByVal strBinCode As String, ByVal decQty As Decimal, ByVal lngBinId As Long, Optional ByVal introwLineID As Integer = -1, Optional ByVal introwMainLineID As Integer = -1)
        Try
            Dim itmclsBinExtTemp As New InvBinExt
            itmclsBinExtTemp.intRowId = row + 1
            itmclsBinExtTemp.strPartNumber = strPartNumber
            itmclsBinExtTemp.strBinCode = strBinCode
            itmclsBinExtTemp.strLocName = CStr(dgDocItems.GetCellValue(row, "strLocName"))
            itmclsBinExtTemp.decIssueQty = decQty
            itmclsBinExtTemp.lngBinId = lngBinId

            Dim index As Integer = listInvBinExt.FindIndex(Function(x) x.strLocName.Equals(itmclsBinExtTemp.strLocName) And x.strPartNumber.ToLower.Equals(itmclsBinExtTemp.strPartNumber.ToLower) And x.strBinCode.Equals(itmclsBinExtTemp.strBinCode) And x.intRowId.Equals(itmclsBinExtTemp.intRowId))
            Dim indexRowId As Integer
            Dim intLineNo As Integer
            If index > -1 Then

                listInvBinExt(index).decAvail = listInvBinExt(index).decAvail - decQty


                indexRowId = listInvBinExtRowId.FindIndex(Function(x) x.intRowId.Equals(itmclsBinExtTemp.intRowId) And x.strLocName.Equals(itmclsBinExtTemp.strLocName) And x.strPartNumber.ToLower.Equals(itmclsBinExtTemp.strPartNumber.ToLower) And x.strBinCode.Equals(itmclsBinExtTemp.strBinCode))
                intLineNo = row

                ' When called from LoadBOM with a line number, the lstBOM row to update is found
                ' by line, main line, location, part and bin, because lstBOM still holds one row
                ' per bin at that point; an error in that search leaves intLineNo at row.
                If introwLineID >= 0 Then
                    Try
                        intLineNo = lstBOM.ToList.FindIndex(Function(x) x.intLineNo.Equals(introwLineID) And x.intMainLineNo.Equals(introwMainLineID) And x.strLocName.Equals(itmclsBinExtTemp.strLocName) And x.strItemPartNumber.ToLower.Equals(itmclsBinExtTemp.strPartNumber.ToLower) And x.strBinLocation.Equals(itmclsBinExtTemp.strBinCode))
                    Catch ex As Exception

                    End Try

                End If

                If indexRowId > -1 Then
                    listInvBinExt(index).decAvail = listInvBinExt(index).decAvail + listInvBinExtRowId(indexRowId).decIssueQty
                    listInvBinExtRowId(indexRowId).decIssueQty = decQty
                    listInvBinExtRowId(indexRowId).decAvail = listInvBinExt(index).decAvail
                    listInvBinExtRowId(indexRowId).intMainRowId = intMainLineNo
                    lstBOM(intLineNo).lngBinId = CStr(listInvBinExt(index).lngBinId)
                Else

                    itmclsBinExtTemp.decAvail = listInvBinExt(index).decAvail
                    itmclsBinExtTemp.intMainRowId = intMainLineNo
                    listInvBinExtRowId.Add(itmclsBinExtTemp)
                    lstBOM(intLineNo).lngBinId = CStr(listInvBinExt(index).lngBinId)
                End If

            End If
            ' decOldQty now equals the quantity just applied, so later checks can tell whether the
            ' quantity changed.
            dgDocItems.SetCellValue(row, "decOldQty", decQty)
            tableView1.CommitEditing()
        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form(), False)
        End Try
    End Sub
    Private Sub UpdateBinQtyAssignListForSalesDA(ByVal row As Integer, ByVal strPartNumber As String, ByVal strBinCode As String, ByVal decQty As Decimal, ByVal lngBinId As Long)
        Try
            Dim itmclsBinExtTemp As New InvBinExt
            itmclsBinExtTemp.intRowId = row + 1
            itmclsBinExtTemp.strPartNumber = strPartNumber
            itmclsBinExtTemp.strBinCode = strBinCode
            itmclsBinExtTemp.strLocName = CStr(dgDocItems.GetCellValue(row, "strLocName"))
            itmclsBinExtTemp.decIssueQty = decQty
            itmclsBinExtTemp.lngBinId = lngBinId

            Dim index As Integer = listInvBinExt.FindIndex(Function(x) x.strLocName.Equals(itmclsBinExtTemp.strLocName) And x.strPartNumber.Equals(itmclsBinExtTemp.strPartNumber) And x.strBinCode.Equals(itmclsBinExtTemp.strBinCode) And x.intRowId.Equals(itmclsBinExtTemp.intRowId))
            Dim indexRowId As Integer

            If index > -1 Then

                listInvBinExt(index).decAvail = listInvBinExt(index).decAvail - decQty

                indexRowId = listInvBinExtRowId.FindIndex(Function(x) x.intRowId.Equals(itmclsBinExtTemp.intRowId) And x.strLocName.Equals(itmclsBinExtTemp.strLocName) And x.strPartNumber.Equals(itmclsBinExtTemp.strPartNumber) And x.strBinCode.Equals(itmclsBinExtTemp.strBinCode))
                If indexRowId > -1 Then
                    listInvBinExt(index).decAvail = listInvBinExt(index).decAvail + listInvBinExtRowId(indexRowId).decIssueQty
                    listInvBinExtRowId(indexRowId).decIssueQty = decQty
                    listInvBinExtRowId(indexRowId).decAvail = listInvBinExt(index).decAvail
                    listInvBinExtRowId(indexRowId).intMainRowId = intMainLineNo
                Else
                    itmclsBinExtTemp.decAvail = listInvBinExt(index).decAvail
                    itmclsBinExtTemp.intMainRowId = intMainLineNo
                    listInvBinExtRowId.Add(itmclsBinExtTemp)
                End If

            End If
            tableView1.CommitEditing()
        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form(), False)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the bin picker for one row, passing only that row's bins and assignments, and applies
    ''' the user's split. Issue mode is used for the type with value 0 and for stock picks, add mode
    ''' for credit notes and delivery advices, and stock picks also pass one extra flag as True.
    ''' </summary>
    Private Sub openInvLocationBinPicker(ByVal row As Integer)
        Try
            If Len(dgDocItems.GetCellValue(row, "strItemPartNumber")) = 0 Then Exit Sub
            Dim strLocName As String = CStr(dgDocItems.GetCellValue(row, "strLocName"))
            Dim strPartNumber As String = CStr(dgDocItems.GetCellValue(row, "strItemPartNumber"))
            Dim decQty As Decimal = CDec(dgDocItems.GetCellValue(row, "decQty"))
            Dim strBinLocation As String = CStr(dgDocItems.GetCellValue(row, "strBinLocation"))
            Dim lngBinId As String = CStr(dgDocItems.GetCellValue(row, "lngBinId"))

            Dim strBinCode As String = String.Empty
            Dim strLngBinId As String = String.Empty
            Dim frmLocBin As winInvLocBinPicker

            If TransactionType = 0 Then
                frmLocBin = New winInvLocBinPicker(InvLocationBinPickerModuleType.MultipleIssueQty, strPartNumber, strLocName, decQty, listInvBinExtRowId.Where(Function(x) x.intRowId.Equals(row + 1)).ToList, listInvBinExt.Where(Function(x) x.intRowId.Equals(row + 1)).ToList, False, "", "", False, False, False, False, False, False, 0D)
            ElseIf TransactionType = frmSales.SalesType.CreditNote Then
                frmLocBin = New winInvLocBinPicker(InvLocationBinPickerModuleType.MultipleAddQty, strPartNumber, strLocName, decQty, listInvBinExtRowId.Where(Function(x) x.intRowId.Equals(row + 1)).ToList, listInvBinExt.Where(Function(x) x.intRowId.Equals(row + 1)).ToList, False, "", "", False, False, False, False, False, False, 0D)
            ElseIf TransactionType = frmSales.SalesType.DeliveryAdvice Then
                frmLocBin = New winInvLocBinPicker(InvLocationBinPickerModuleType.MultipleAddQty, strPartNumber, strLocName, decQty, listInvBinExtRowId.Where(Function(x) x.intRowId.Equals(row + 1)).ToList, listInvBinExt.Where(Function(x) x.intRowId.Equals(row + 1)).ToList, False, "", "", False, False, False, False, False, False, 0D)
            ElseIf TransactionType = frmSales.SalesType.StockPick Then
                frmLocBin = New winInvLocBinPicker(InvLocationBinPickerModuleType.MultipleIssueQty, strPartNumber, strLocName, decQty, listInvBinExtRowId.Where(Function(x) x.intRowId.Equals(row + 1)).ToList, listInvBinExt.Where(Function(x) x.intRowId.Equals(row + 1)).ToList, False, "", "", False, True, False, False, False, False, 0D)

            End If

            ' On OK every picker row is assigned again; rows with a quantity add their bin code
            ' and id to comma-joined lists, and rows without one drop their assignment.
            If frmLocBin.ShowDialog Then
                For rowInv As Integer = 0 To frmLocBin.dtLocationBin.Rows.Count - 1
                    If TransactionType = frmSales.SalesType.Invoice Or TransactionType = frmSales.SalesType.StockPick Or TransactionType = frmSales.SalesType.DeliveryAdvice Then
                        UpdateBinQtyAssignList(row, strPartNumber, CStr(frmLocBin.dtLocationBin.Rows(rowInv)("strBinCode")), CDec(frmLocBin.dtLocationBin.Rows(rowInv)("decIssueQty")), CType(frmLocBin.dtLocationBin.Rows(rowInv)("lngBinId"), Long))
                        If CDec(frmLocBin.dtLocationBin.Rows(rowInv)("decIssueQty")) > 0 Then
                            strBinCode &= "," & CStr(frmLocBin.dtLocationBin.Rows(rowInv)("strBinCode"))
                            strLngBinId &= "," & CStr(frmLocBin.dtLocationBin.Rows(rowInv)("lngBinId"))
                        Else
                            Dim index As Integer = listInvBinExtRowId.FindIndex(Function(x) x.intRowId.Equals(row + 1) And x.strLocName.Equals(CStr(frmLocBin.dtLocationBin.Rows(rowInv)("strLocName"))) And x.strPartNumber.ToLower.Equals(CType(frmLocBin.dtLocationBin.Rows(rowInv)("strpartNumber"), String).ToLower) And x.strBinCode.Equals(CStr(frmLocBin.dtLocationBin.Rows(rowInv)("strBinCode"))))
                            If index > -1 Then
                                listInvBinExtRowId.Remove(listInvBinExtRowId(index))
                            End If
                        End If
                    ElseIf TransactionType = frmSales.SalesType.CreditNote Then
                        ' The picker quantity is negated here and negated again by
                        ' UpdateBinQtyAssignList, so the credit-note handler receives it with its
                        ' original sign; any non-zero quantity, negative included, keeps the bin.
                        UpdateBinQtyAssignList(row, strPartNumber, CStr(frmLocBin.dtLocationBin.Rows(rowInv)("strBinCode")), CDec(frmLocBin.dtLocationBin.Rows(rowInv)("decIssueQty")) * -1, CType(frmLocBin.dtLocationBin.Rows(rowInv)("lngBinId"), Long))
                        If CDec(frmLocBin.dtLocationBin.Rows(rowInv)("decIssueQty")) <> 0 Then
                            strBinCode &= "," & CStr(frmLocBin.dtLocationBin.Rows(rowInv)("strBinCode"))
                            strLngBinId &= "," & CStr(frmLocBin.dtLocationBin.Rows(rowInv)("lngBinId"))
                        Else
                            Dim index As Integer = listInvBinExtRowId.FindIndex(Function(x) x.intRowId.Equals(row + 1) And x.strLocName.Equals(CStr(frmLocBin.dtLocationBin.Rows(rowInv)("strLocName"))) And x.strPartNumber.ToLower.Equals(CType(frmLocBin.dtLocationBin.Rows(rowInv)("strpartNumber"), String).ToLower) And x.strBinCode.Equals(CStr(frmLocBin.dtLocationBin.Rows(rowInv)("strBinCode"))))
                            If index > -1 Then
                                listInvBinExtRowId.Remove(listInvBinExtRowId(index))
                            End If
                        End If

                    End If
                Next

                frmLocBin = Nothing

                ' Both lists start with a comma, trimmed here: picks in bins B1 and B2 give B1,B2,
                ' shown as <Multiple>, while a single bin is shown by its code.
                strBinCode = strBinCode.Trim(",")
                strLngBinId = strLngBinId.Trim(",")
                dgDocItems.SetCellValue(row, "strBinLocation", strBinCode)
                If strBinCode.Contains(",") Then
                    dgDocItems.SetCellValue(row, "strBinCode", "<Multiple>")
                Else
                    dgDocItems.SetCellValue(row, "strBinCode", strBinCode)
                End If
                dgDocItems.SetCellValue(row, "lngBinId", strLngBinId)
                ' decOldQty now equals decQty, marking the split as applied; assignments left at 0
                ' are removed.
                dgDocItems.SetCellValue(row, "decOldQty", decQty)
                listInvBinExtRowId.RemoveAll(Function(x) x.decIssueQty = 0)
            Else
                ' Cancelling puts back the last applied quantity, so the grid never shows a
                ' quantity the bins were not assigned.
                dgDocItems.SetCellValue(row, "decQty", dgDocItems.GetCellValue(row, "decOldQty"))
            End If
            tableView1.CommitEditing()
        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form(), False)
        End Try
    End Sub

    ''' <summary>
    ''' Reverses a deleted row's bin assignments: each assigned quantity is added back to the
    ''' matching bin's decAvail, the assignments are removed, and the remaining lstBOM rows are
    ''' renumbered. The argument is a grid handle, hence row + 1 as the row id.
    ''' </summary>
    Private Sub AdjustQtyOnRowDelete(ByVal row As Integer)

        For Each item As InvBinExt In listInvBinExtRowId.Where(Function(x) x.intRowId = row + 1).ToList
            ' The match includes intRowId, so the quantity goes back to the deleted row's own
            ' listInvBinExt entry for that location, part and bin.
            Dim index As Integer = listInvBinExt.FindIndex(Function(x) x.strLocName.Equals(item.strLocName) And x.strPartNumber.ToLower.Equals(item.strPartNumber.ToLower) And x.strBinCode.Equals(item.strBinCode) And x.intRowId.Equals(item.intRowId))
            If index > -1 Then
                listInvBinExt(index).decAvail += item.decIssueQty
            End If
        Next

        ' Removal comes after the loop because the loop reads the assignments it gives back.
        listInvBinExtRowId.RemoveAll(Function(x) x.intRowId = row + 1)

        For index As Integer = 0 To lstBOM.Count - 1
            lstBOM(index).intLineNo = index + 1
        Next

    End Sub


End Class
End Namespace
