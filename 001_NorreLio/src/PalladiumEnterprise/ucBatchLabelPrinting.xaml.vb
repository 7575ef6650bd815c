' Lets the user choose inventory items, or single serial and lot numbers, enter how many labels
' each one needs, and print them through a Crystal Reports label layout. RefreshForm fills a paged
' grid from DAL queries driven by the filter combos or, in bulk mode, from the receipt lines
' passed to the constructor. preLabelQty keeps the typed quantities across pages and filter
' changes, with StoreOldRecord merging grid edits into it. On OK, each kept row with a positive
' amount goes to PrintLabel or PrintLabelSerialLot. Those load the chosen layout, fill a
' dsProdLabels dataset with the item row and generated QR, Code 128 and EAN-13 images, set the
' company and receipt parameters, and print one copy per label. Nothing refreshes until Loaded has
' bound the combos and set isLoadedProperty, and the lookups share the connection cn, opening it
' on demand and closing it in Finally blocks.
Imports System.Runtime.CompilerServices
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Forms.Integration
Imports System.Windows.Media
Imports System.Windows.Media.Animation
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Editors.Settings
Imports DevExpress.Xpf.Grid
Imports KeepAutomation.Barcode.Crystal
Imports Palladium.DAL
Imports NorreLio.Palladium.Common.Settings
Imports System.Data.SqlClient
Namespace NorreLio.PalladiumEnterprise
Partial Class ucBatchLabelPrinting

    ''' <summary>
    ''' Label layouts read in BindData; both print methods look up the selected layout's report file
    ''' and printer here by the name shown in cboLabels.
    ''' </summary>
    Friend oFormLabelDocSets As clFormLabelDocSets

    ''' <summary>
    ''' Windows Forms window that hosts this control through an ElementHost, found on Loaded. It
    ''' owns the error dialogs and is closed by Cancel, so it stays Nothing until Loaded has run.
    ''' </summary>
    Dim parentForm As System.Windows.Forms.Form = Nothing
    ''' <summary>
    ''' When True the grid is built from bulkLabelList and its header in bulkPrintDataEntity instead
    ''' of the free inventory filters, and serial labels carry the receipt document and line
    ''' numbers.
    ''' </summary>
    Friend isBulkLabelPrinting As Boolean
    ''' <summary>
    ''' Receipt lines handed in by the caller; RefreshForm joins their part numbers for the query
    ''' and expands them into grid rows, one per line or one per captured serial or lot.
    ''' </summary>
    Friend bulkLabelList As List(Of LabelPrintingEntity)
    ''' <summary>
    ''' Quantities the user has typed, kept across page changes and filter refreshes. StoreOldRecord
    ''' merges grid edits into it, RefreshForm copies its amounts back onto matching new rows, and
    ''' btnOk prints from it rather than from the grid. Rows match on strPartNumber,
    ''' InventorySerial, SerialNumber and strInvSerialType together.
    ''' </summary>
    Friend preLabelQty As New List(Of LabelPrintingSerialEntity)
    Friend preLabelQtyRemoveList As New List(Of LabelPrintingSerialEntity)
    ''' <summary>
    ''' Receipt header whose document number, dates, PO number and extra fields fill the label
    ''' parameters in bulk mode.
    ''' </summary>
    Friend bulkPrintDataEntity As BulkPrintingData
    ''' <summary>
    ''' Re-entry guard for RefreshForm. It is cleared while a refresh body runs, so a refresh raised
    ''' from inside that body, such as by setting spePage.Value, returns at once.
    ''' </summary>
    Friend IsRefreshActive As Boolean = True


    ''' <summary>
    ''' 1-based page shown in the grid, mirrored in the spePage spinner and sent to every DAL query.
    ''' </summary>
    Private intCurrentPage As Integer = 1 'Current page number
    ''' <summary>
    ''' Page count set by SetPageNevigation; the Next and Last buttons stop at it.
    ''' </summary>
    Private intMaxPage As Integer = 1 'Total page number
    ''' <summary>
    ''' Rows per page, passed to every DAL query together with intCurrentPage.
    ''' </summary>
    Private intPageSize As Integer = 19 'Page size

    ''' <summary>
    ''' RefreshForm does nothing while this is False, which keeps selection events raised while the
    ''' combos are being filled from querying before the control is ready.
    ''' </summary>
    Private isLoaded As Boolean = False
    ''' <summary>
    ''' Setting it to True marks the control ready and runs a first RefreshForm. The backing field
    ''' is set before the call because RefreshForm checks that field and would exit otherwise.
    ''' </summary>
    Public Property isLoadedProperty As Boolean
        Get
            Return isLoaded
        End Get
        Set(ByVal value As Boolean)
            isLoaded = Value
            If isLoaded Then

                Call RefreshForm()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Takes the bulk-mode flag, the receipt lines and their header, which RefreshForm and the
    ''' print methods read later. The reset button keeps its XAML caption when strResetLabelName is
    ''' blank or whitespace, and shows that text otherwise.
    ''' </summary>
    Public Sub New(isBulkLabelPrint As Boolean, LabelList As List(Of LabelPrintingEntity), bulkPrintData As BulkPrintingData, Optional ByVal strResetLabelName As String = "Clear Qty")

        ' This call is required by the designer.
        isBulkLabelPrinting = isBulkLabelPrint
        bulkLabelList = LabelList
        bulkPrintDataEntity = bulkPrintData
        InitializeComponent()
        If Not String.IsNullOrWhiteSpace(strResetLabelName) Then
            btnReset.Content = strResetLabelName
        End If
        ' Add any initialization after the InitializeComponent() call.


    End Sub

    ''' <summary>
    ''' Runs the startup order: find the host form, choose item mode, set the pager to one page,
    ''' disable the price lists, default the since-date to today, bind the combos, then allow
    ''' refreshes and restore the saved price settings. isLoadedProperty is set after BindData so
    ''' the first refresh sees filled combos.
    ''' </summary>
    Private Sub ucBatchLabelPrinting_Loaded(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles Me.Loaded


        ' The control sits in a WPF window source whose handle belongs to the ElementHost;
        ' FromChildHandle maps that handle back to the host control, and the host's Parent is the
        ' form.
        Dim source As System.Windows.Interop.HwndSource = TryCast(PresentationSource.FromVisual(Me), System.Windows.Interop.HwndSource)
        If source IsNot Nothing Then
            Dim host As ElementHost = TryCast(System.Windows.Forms.Control.FromChildHandle(source.Handle), ElementHost)
            ' need to insert the call to the host...
            parentForm = TryCast(host.Parent, System.Windows.Forms.Form)
        End If
        ' Choosing item mode raises its Checked handler, but that refresh exits at once because
        ' isLoaded is still False here.
        optItems.IsChecked = True

        ' The pager starts at page one of one; SetPageNevigation widens it after the first query
        ' returns rows.
        lblCount.Content = "Of " & Convert.ToString(intMaxPage)
        spePage.MinValue = 1
        spePage.MaxValue = intMaxPage

        cboPricelist.IsEnabled = False
        cboPricelistDate.IsEnabled = False
        dtpPicesSince.EditValue = Date.Now.Date
        ' Bin filtering can be edited only when bins are enabled system-wide. bindBinLoc still
        ' fills and selects the combo, so the null checks on its selection in RefreshForm pass
        ' even when it is disabled.
        cboBinLocation.IsEnabled = PL_BinAllow ' Moved out of Save Labels methods to remove visibility of bin locations when bin location is off
        Call BindData()
        IsRefreshActive = True
        ' Runs the first RefreshForm with the filters BindData has just selected.
        isLoadedProperty = True
        ' Restored after the first refresh; ticking the price checkbox there binds the price lists
        ' before the saved list and period are selected.
        LoadXmlGlobalSettings()
    End Sub

    Private Sub ucBatchLabelPrinting_Unloaded(sender As Object, e As RoutedEventArgs) Handles Me.Unloaded
        ' Saves the price settings on unload so LoadXmlGlobalSettings can restore them the next
        ' time the control opens.
        WriteXmlGlobalSettings()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnCancel.Click
        ' Closes the hosting form found in Loaded, which takes this control with it.
        parentForm.Close()

    End Sub


    ''' <summary>
    ''' Both arguments are Decimal, so the division keeps its fraction before Ceiling rounds up: 45
    ''' records at 19 per page give 2.37, so 3 pages. Callers only call it with at least one row, so
    ''' an empty result keeps the previous page count.
    ''' </summary>
    Private Sub SetPageNevigation(ByVal decRecordCount As Decimal, ByVal intPagesRecords As Decimal)
        'Get total page number
        intMaxPage = Math.Ceiling(decRecordCount / intPagesRecords)
        lblCount.Content = " Of " & intMaxPage.ToString
        ' Caps the page spinner so typed page numbers cannot go past the last page.
        spePage.MaxValue = intMaxPage
    End Sub

    ''' <summary>
    ''' Fills the label layout, location and category combos. Selecting the default location and
    ''' category at the end lets their selection handlers fill the bin and sub category lists.
    ''' </summary>
    Private Sub BindData()

        cboLabels.Items.Clear()
        ' A fresh set replaces the one earlier prints used, so layouts added since the last bind
        ' are picked up.
        oFormLabelDocSets = New clFormLabelDocSets(False, True, False)

        Dim boolFound As Boolean = False


        ' Label layouts with GlobalDoc 0 are always listed. Those with GlobalDoc -1 are listed
        ' only until the first 0 entry has been met. The default layout is the one selected.
        For intCount As Integer = 0 To oFormLabelDocSets.Count - 1
            If oFormLabelDocSets(intCount).GlobalDoc = 0 Then
                cboLabels.Items.Add(oFormLabelDocSets(intCount).Name)
                ' When several listed layouts are marked default, the last one wins. When none is,
                ' nothing is selected and the print methods fall back to the general label form
                ' and printer from clFormsSets.
                If oFormLabelDocSets(intCount).DocDefault Then cboLabels.SelectedItem = oFormLabelDocSets(intCount).Name
                If boolFound = False Then boolFound = True
            ElseIf oFormLabelDocSets(intCount).GlobalDoc = -1 And boolFound = False Then
                cboLabels.Items.Add(oFormLabelDocSets(intCount).Name)
                If oFormLabelDocSets(intCount).DocDefault Then cboLabels.SelectedItem = oFormLabelDocSets(intCount).Name
            End If
        Next

        ' *** UPDATED WITH USERNAME ON 18-JULY
        Try
            ' Opened only if needed because the shared connection may already be open; the Finally
            ' below closes it again.
            If cn.State <> ConnectionState.Open Then cn.Open()
            cboLocation.Items.Clear()
            ' The literal all-locations row is unioned with the real locations and sorted with
            ' them; the bulk-mode filters in RefreshForm treat index 0 of this combo as that
            ' entry.
            Dim cmdLoc As New SqlClient.SqlCommand("SELECT '<<ALL Locations>>' strLocName, '<<ALL Locations>>' strDesc UNION SELECT strLocName, strDesc FROM tblInvLoc ORDER BY strLocName", cn)
            cmdLoc.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
            Using dtrLoop As SqlDataReader = cmdLoc.ExecuteReader
                Do While dtrLoop.Read()
                    ' Only the first column, the location name, goes into the combo.
                    cboLocation.Items.Add(CStr(dtrLoop.Item(0)))
                Loop
                dtrLoop.Close()
            End Using
            ' Defaults to all locations; this selection change rebinds the bins and refreshes.
            cboLocation.SelectedItem = "<<ALL Locations>>"
        Catch ex As Exception
            Call ErrorDialog.Show(ex, parentForm, False)
        Finally
            Try
                ' Errors while closing are swallowed so they cannot hide the original exception or
                ' the dialog already shown.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            cboCategory.Items.Clear()
            cboCategory.Items.Add("<<ALL Categories>>")
            ' *** UPDATED WITH USERNAME ON 18-JULY
            Dim cmdCat As New SqlClient.SqlCommand("Select tblInvCat.strCategory, ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory),0) As intCatCount, ISNULL(tblInvCatSec.strUserName,'') AS strUserName " & _
              " FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory AND tblInvCatSec.strUserName = @SQUserName", cn)
            cmdCat.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
            Using dtrLoop As SqlDataReader = cmdCat.ExecuteReader
                Do While dtrLoop.Read()
                    ' A category is listed when it has no security rows at all, or when the
                    ' current user has one of them. For example, a category with two security
                    ' rows, neither for this user, gives intCatCount 2 and an empty strUserName,
                    ' so it is left out.
                    If CInt(dtrLoop.Item(1)) = 0 Or (CInt(dtrLoop.Item(1)) > 0 And CStr(dtrLoop.Item(2)) <> "") Then cboCategory.Items.Add(CStr(dtrLoop.Item(0)))
                Loop
                dtrLoop.Close()
            End Using
            ' Index 0 is the all-categories entry added before the query, and selecting it fills
            ' the sub category list.
            cboCategory.SelectedIndex = 0

        Catch ex As Exception
            Call ErrorDialog.Show(ex, parentForm, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try


    End Sub

    ''' <summary>
    ''' Prints every kept row with a positive quantity, as item labels or as serial and lot labels
    ''' depending on which radio button is checked.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles btnOk.Click

        Try
            lblStatus.Visibility = Visibility.Collapsed
            ' A bar animated from 0 to 100 over two seconds, three times in a row. It does not
            ' follow the real printing progress and is collapsed when the loop ends.
            Dim pb As New ProgressBar()
            pb.Background = Brushes.Gray
            pb.Foreground = Brushes.Green
            pb.Width = 150
            pb.Height = 15
            pb.Margin = New Thickness(10, 0, 0, 0)

            Dim duration As New Duration(TimeSpan.FromMilliseconds(2000))
            Dim myDoubleAnimation As New DoubleAnimation(100, duration)
            myDoubleAnimation.RepeatBehavior = New RepeatBehavior(3)
            pb.BeginAnimation(ProgressBar.ValueProperty, myDoubleAnimation)
            pnlProgress.Children.Add(pb)

            ' Captures the edits on the page now shown, since preLabelQty otherwise only holds the
            ' pages the user has already left.
            StoreOldRecord()

            ' Rows with a zero amount are skipped, so setting a quantity back to 0 stops that
            ' label from printing.
            Dim lst = preLabelQty.Where(Function(x) x.intAmount > 0).ToList()
            If optItems.IsChecked Then
                ' PrintLabel has no error handling of its own, so the first failure jumps to the
                ' catch below and the remaining items are not printed.
                For Each item As LabelPrintingSerialEntity In lst
                    Call PrintLabel(item.strPartNumber, item.intAmount)
                Next
            ElseIf optSerialLot.IsChecked Then
                ' PrintLabelSerialLot reports its own errors, so a failing serial shows a dialog
                ' and the loop carries on. The position in this filtered list becomes the label's
                ' line index.
                For index = 0 To lst.Count - 1
                    Call PrintLabelSerialLot(lst(index).strPartNumber, lst(index).intAmount, lst(index), index)
                Next
            End If


            pb.Visibility = Visibility.Collapsed
            lblStatus.Visibility = Visibility.Visible

        Catch ex As Exception
            Call ErrorDialog.Show(ex, parentForm, False)
        End Try

    End Sub

    ''' <summary>
    ''' Prints intAmount copies of one serial or lot label. It loads the layout, fills the item row
    ''' of dsProdLabels, adds one tblOrderDocPGDTSerial row with the serial details and barcode
    ''' images, sets the company and receipt parameters, and prints. Outside bulk mode it first
    ''' reloads the serial details from the database into bulkitem, changing that object in place.
    ''' </summary>
    Private Sub PrintLabelSerialLot(ByVal strPart As String, ByVal intAmount As Integer, ByVal bulkitem As LabelPrintingSerialEntity, ByVal indexNum As Integer)

        Try
            Dim strForm As String
            Dim clForms As New clFormsSets
            Dim strPrinter As String

            ' With no layout selected it falls back to the general label form and its printer.
            If cboLabels.SelectedIndex = -1 Then
                strForm = clForms.LBL
                strPrinter = clForms.PrinterLBL
            Else
                strForm = oFormLabelDocSets(CStr(cboLabels.SelectedItem)).Form
                strPrinter = oFormLabelDocSets(CStr(cboLabels.SelectedItem)).Printer
            End If

            Dim cryRpt As New ReportDocument
            ' Opened from a temporary copy so the layout file itself is neither held open nor
            ' changed by the data and parameters set below.
            cryRpt.Load(strForm, OpenReportMethod.OpenReportByTempCopy)

            Dim DAL As New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)

            Dim ds As New dsProdLabels

            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            Dim cmd As New SqlClient.SqlCommand
            cmd.Connection = cn
            ' There are four query shapes. A specific location joins the per-location inventory
            ' function with tblInvExt, while all locations read tblInv directly; each shape adds
            ' price columns from the chosen price list and period when Print Price is ticked.
            If cboLocation.Text <> "<<ALL Locations>>" Then
                If chkPrintPrice.IsChecked = True Then
                    ' decSelling comes back as text: the home currency symbol, or nothing when no
                    ' home currency is flagged, followed by the price in money style 1, so 1234.5
                    ' reads 1,234.50. decSellPrice keeps the number, and the period's start and
                    ' finish dates come along.
                    cmd.CommandText = _
                         "SELECT tblInv.*, ISNULL((SELECT strCurrSymbol FROM tblCurrency WHERE bitHome = 1),'') + CONVERT(varchar, CONVERT(money, tblInvPrice.decSelling), 1) AS decSelling," _
                        & "tblInvPrice.decSelling AS decSellPrice " _
                        & ", (Select dteStartDate from tblPriceListsByDate where uidPriceBasedID=@SQuidPriceBasedID) AS dteFromPrice, " _
                        & " (Select dteFinishDate from tblPriceListsByDate where uidPriceBasedID=@SQuidPriceBasedID) AS dteToPrice " _
                        & ",@SQPricelist as strPriceList FROM dbo.fnTblInvForLocJoin() tblInv  " _
                        & " INNER JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber " _
                        & " AND tblInv.strLocName = tblInvExt.strLocName  " _
                        & " INNER JOIN tblInvPrice  ON tblInv.strPartNumber = tblInvPrice.strPartNumber   " _
                        & " WHERE (tblInvPrice.strPricelist = @SQPricelist)  " _
                        & " AND (tblInv.strPartNumber = @SQPartNumber)  " _
                        & " AND (tblInvExt.strLocName = @SQLocName)  " _
                        & " AND (tblInvPrice.uidPriceBasedID = @SQuidPriceBasedID)"
                    cmd.Parameters.AddWithValue("@SQPricelist", CStr(cboPricelist.SelectedItem))
                    ' The period combo must hold a PriceListByDate here; its id is sent as text.
                    cmd.Parameters.AddWithValue("@SQuidPriceBasedID", Convert.ToString(CType(cboPricelistDate.SelectedItem, PriceListByDate).uidPriceBasedID))
                Else
                    ' The CASE lets an empty location name match any location. The all-locations
                    ' value cannot reach this branch, because the outer test sends it to the
                    ' tblInv queries.
                    cmd.CommandText = _
                         "SELECT * FROM dbo.fnTblInvForLocJoin() tblInv " _
                        & "INNER JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber " _
                        & "AND tblInv.strLocName = tblInvExt.strLocName " _
                        & "WHERE (tblInv.strPartNumber = @SQPartNumber) AND ( IsNull(tblInvExt.strLocName, '')" _
                        & " = CASE WHEN (@SQLocName = '<<ALL Locations>>'OR @SQLocName = '') THEN IsNull(tblInvExt.strLocName, '') ELSE @SQLocName END)"
                End If

                cmd.Parameters.AddWithValue("@SQPartNumber", strPart)
                ' The branch test reads the combo text while this parameter reads the selected
                ' item; both give the same name when a real location is selected.
                cmd.Parameters.AddWithValue("@SQLocName", CStr(cboLocation.SelectedItem))
            Else
                If chkPrintPrice.IsChecked = True Then
                    cmd.CommandText = _
                        "SELECT tblInv.* " _
                        & ",ISNULL((SELECT strCurrSymbol FROM tblCurrency WHERE bitHome = 1 ), '') + CONVERT(VARCHAR, CONVERT(MONEY, tblInvPrice.decSelling), 1) AS decSelling" _
                        & "	,tblInvPrice.decSelling AS decSellPrice" _
                        & "	,( SELECT dteStartDate FROM tblPriceListsByDate WHERE uidPriceBasedID = @SQuidPriceBasedID ) AS dteFromPrice" _
                        & " ,( SELECT dteFinishDate FROM tblPriceListsByDate WHERE uidPriceBasedID = @SQuidPriceBasedID ) AS dteToPrice" _
                        & " ,@SQPricelist AS strPriceList" _
                        & " FROM  tblInv" _
                        & " INNER JOIN tblInvPrice ON tblInv.strPartNumber = tblInvPrice.strPartNumber" _
                        & " WHERE (tblInvPrice.strPricelist = @SQPricelist) " _
                        & "	AND (tblInv.strPartNumber = @SQPartNumber) AND (tblInvPrice.uidPriceBasedID=@SQuidPriceBasedID)"
                    cmd.Parameters.AddWithValue("@SQPricelist", CStr(cboPricelist.SelectedItem))
                    cmd.Parameters.AddWithValue("@SQuidPriceBasedID", Convert.ToString(CType(cboPricelistDate.SelectedItem, PriceListByDate).uidPriceBasedID))
                Else
                    cmd.CommandText = _
                     "SELECT * FROM tblInv WHERE (tblInv.strPartNumber = @SQPartNumber)"
                End If
                cmd.Parameters.AddWithValue("@SQPartNumber", strPart)
            End If


            Dim da As New SqlClient.SqlDataAdapter(cmd)

            ' The result lands in the dataset's tblInv table; the code below reads the first row
            ' of the first table as the item row for its barcode columns.
            da.Fill(ds, "tblInv")

            ' Outside bulk mode the serial or lot details are not known yet, so the current state
            ' is read by part and number from the serial and lot tables. In bulk mode they come
            ' from the receipt data that RefreshForm copied onto the row.
            If isBulkLabelPrinting = False Then

                ' The union returns serial rows with status, last document and dimension but no
                ' expiry, and lot rows with expiry but fixed defaults in the serial-only columns.
                ' The bin code and stock unit are looked up for each row.
                Dim cmdCurr As New SqlCommand("Select strPartNumber ,strSerialNumber ,strLocName ,decQty ,intStatus , strDocID AS LastDoc " _
                                            & ",bitDimensionExist ,strDimension , CAst(0 as bit) bitExpiryDate ,NULL AS dteExpiryDate,lngBinID , " _
                                            & " ISNULL((SELECT strBinCode from tblInvLocBin Where lngId=lngBinID),'') As strBinCode, " _
                                            & " ISNULL((SELECT strStockUnit from tblInv Where tblInv.strPartNumber=tblInvSerialExt.strPartNumber),'') As strUnit" _
                                            & " from tblInvSerialExt " _
                                            & " Where strPartNumber=@SQPartNumber and strSerialNumber = @SQSerialNumber " _
                                            & " Union ALL " _
                                            & " Select strPartNumber ,strLotNumber ,strLocName ,decQty, 0 AS intStatus, '' AS LastDoc," _
                                            & " CAst(0 as bit) AS bitDimensionExist,'' AS strDimension ,bitExpiryDate ,dteExpiryDate ,lngBinID, " _
                                            & " ISNULL((SELECT strBinCode from tblInvLocBin Where lngId=lngBinID),'') As strBinCode, " _
                                            & " ISNULL((SELECT strStockUnit from tblInv Where tblInv.strPartNumber=tblInvLotExt.strPartNumber),'') As strUnit" _
                                            & " from tblInvLotExt " _
                                            & " Where strPartNumber=@SQPartNumber and strLotNumber = @SQSerialNumber", cn)
                cmdCurr.Parameters.AddWithValue("@SQPartNumber", bulkitem.strPartNumber)
                cmdCurr.Parameters.AddWithValue("@SQSerialNumber", bulkitem.SerialNumber)

                Using dtrLoop As SqlDataReader = cmdCurr.ExecuteReader
                    If dtrLoop.HasRows Then
                        ' Only the first matching row is used.
                        dtrLoop.Read()
                        bulkitem.LastDoc = dtrLoop("LastDoc")
                        bulkitem.LastStatus = CInt(dtrLoop("intStatus"))
                        ' The quantity is the on-hand total from the grid row, not the decQty of
                        ' the serial or lot row.
                        bulkitem.Quantity = bulkitem.decSumOnHand
                        bulkitem.Unit = dtrLoop("strUnit")
                        bulkitem.ExpiryDateExists = CBool(dtrLoop("bitExpiryDate"))
                        ' The expiry date is only read when it is flagged, because serial rows
                        ' return NULL for it.
                        If bulkitem.ExpiryDateExists Then
                            bulkitem.ExpiryDate = CDate(dtrLoop("dteExpiryDate"))
                        End If

                        bulkitem.DimensionExists = CBool(dtrLoop("bitDimensionExist"))
                        bulkitem.Dimension = dtrLoop("strDimension")
                        ' ***: Broken Down (BIN LOCATION IS BROKEN DOWN)# Issues #207
                        If Not IsDBNull(dtrLoop("lngBinID")) Then
                            bulkitem.BinID = CLng(dtrLoop("lngBinID"))
                            bulkitem.Bin = CStr(dtrLoop("strBinCode"))
                        End If

                    End If
                End Using
            End If
            '**** ENDED HERE - ON 15-APR-2015 *********
            Dim strQRCode As String = ""
            Dim isQRBreakdown As Boolean = False
            ' Finds the barcode breakdown layout for the item's serial type: a prefix in
            ' strBCFlag, five slots each holding an enabled flag, field type, start and end
            ' position, and bitBCFormat for the delimited style. If no row matches or breakdown is
            ' off, strQRCode stays empty and no breakdown images are made.
            Dim cmdBCforQRCode As New SqlCommand("SELECT strBCFlag, bitBC1Enabled, strBC1Type, intBC1StartPos, intBC1EndPos, " _
                                                 & "bitBC2Enabled, strBC2Type, intBC2StartPos, intBC2EndPos, " _
                                                 & "bitBC3Enabled, strBC3Type, intBC3StartPos, intBC3EndPos, " _
                                                 & "bitBC4Enabled, strBC4Type, intBC4StartPos, intBC4EndPos, " _
                                                 & "bitBC5Enabled, strBC5Type, intBC5StartPos, intBC5EndPos, " _
                                                 & "bitBCFormat " _
                                                 & "FROM tblInvSerialTypes " _
                                                 & "WHERE bitBCBreakdown = 1 " _
                                                 & "AND strInvSerialType = @SQstrInvSerialType", cn)

            cmdBCforQRCode.Parameters.AddWithValue("@SQstrInvSerialType", bulkitem.strInvSerialType)
            Using dtrLoop As SqlDataReader = cmdBCforQRCode.ExecuteReader
                If dtrLoop.HasRows Then
                    dtrLoop.Read()
                    strQRCode = CStr(dtrLoop(0))
                    ' Column 21 is bitBCFormat. True joins the enabled fields with pipes, while
                    ' False lays them out in fixed-width slots.
                    isQRBreakdown = CBool(dtrLoop(21))
                    ' Slot 1 uses columns 1 to 4, and slots 2 to 5 repeat that pattern from
                    ' columns 5, 9, 13 and 17. Slots are appended in order, and a field type other
                    ' than the five handled names adds nothing.
                    If CBool(dtrLoop(1)) Then
                        If isQRBreakdown Then


                            ' In the delimited style each field adds a pipe and its value, with
                            ' expiry written as yyyyMMdd and quantity rounded to two places. For
                            ' example, prefix F with Item Number P100 and Quantity 12.5 gives
                            ' F|P100|12.5.
                            Select Case CStr(dtrLoop(2))
                                Case "Expiry Date"
                                    strQRCode += "|" & bulkitem.ExpiryDate.ToString("yyyyMMdd")
                                Case "Item Number"
                                    strQRCode += "|" & strPart
                                Case "Lot Number", "Serial Number"
                                    strQRCode += "|" & bulkitem.SerialNumber
                                Case "Quantity"
                                    strQRCode += "|" & System.Math.Round(bulkitem.Quantity, 2)
                                Case "Unit"
                                    strQRCode += "|" & bulkitem.Unit
                            End Select
                        Else
                            Select Case CStr(dtrLoop(2))
                                Case "Expiry Date"
                                    ' In the fixed style the slot width is end minus start plus
                                    ' one, and the value is cut to that width from its left and
                                    ' then padded with spaces on the left. With start 3 and end 8
                                    ' the width is 6, so AB12 becomes two spaces followed by AB12,
                                    ' and ABCDEFGH becomes ABCDEF. The start position only sets
                                    ' the width, not where the text goes.
                                    strQRCode += Mid(bulkitem.ExpiryDate.ToString("yyyyMMdd"), 1, CInt(dtrLoop(4)) - CInt(dtrLoop(3)) + 1).PadLeft(CInt(dtrLoop(4)) - CInt(dtrLoop(3)) + 1, " ")
                                Case "Item Number"
                                    strQRCode += Mid(strPart, 1, CInt(dtrLoop(4)) - CInt(dtrLoop(3)) + 1).PadLeft(CInt(dtrLoop(4)) - CInt(dtrLoop(3)) + 1, " ")
                                Case "Lot Number", "Serial Number"
                                    strQRCode += Mid(bulkitem.SerialNumber, 1, CInt(dtrLoop(4)) - CInt(dtrLoop(3)) + 1).PadLeft(CInt(dtrLoop(4)) - CInt(dtrLoop(3)) + 1, " ")
                                Case "Quantity"
                                    strQRCode += Mid(System.Math.Round(bulkitem.Quantity, 2), 1, CInt(dtrLoop(4)) - CInt(dtrLoop(3)) + 1).PadLeft(CInt(dtrLoop(4)) - CInt(dtrLoop(3)) + 1, " ")
                                Case "Unit"
                                    strQRCode += Mid(bulkitem.Unit, 1, CInt(dtrLoop(4)) - CInt(dtrLoop(3)) + 1).PadLeft(CInt(dtrLoop(4)) - CInt(dtrLoop(3)) + 1, " ")
                            End Select
                        End If

                    End If
                    ' Slot 2 uses columns 5 to 8 and follows the same rules as slot 1.
                    If CBool(dtrLoop(5)) Then
                        If isQRBreakdown Then

                            Select Case CStr(dtrLoop(6))
                                Case "Expiry Date"
                                    strQRCode += "|" & bulkitem.ExpiryDate.ToString("yyyyMMdd")
                                Case "Item Number"
                                    strQRCode += "|" & strPart
                                Case "Lot Number", "Serial Number"
                                    strQRCode += "|" & bulkitem.SerialNumber
                                Case "Quantity"
                                    strQRCode += "|" & System.Math.Round(bulkitem.Quantity, 2)
                                Case "Unit"
                                    strQRCode += "|" & bulkitem.Unit
                            End Select
                        Else
                            Select Case CStr(dtrLoop(6))
                                Case "Expiry Date"
                                    strQRCode += Mid(bulkitem.ExpiryDate.ToString("yyyyMMdd"), 1, CInt(dtrLoop(8)) - CInt(dtrLoop(7)) + 1).PadLeft(CInt(dtrLoop(8)) - CInt(dtrLoop(7)) + 1, " ")
                                Case "Item Number"
                                    strQRCode += Mid(strPart, 1, CInt(dtrLoop(8)) - CInt(dtrLoop(7)) + 1).PadLeft(CInt(dtrLoop(8)) - CInt(dtrLoop(7)) + 1, " ")
                                Case "Lot Number", "Serial Number"
                                    strQRCode += Mid(bulkitem.SerialNumber, 1, CInt(dtrLoop(8)) - CInt(dtrLoop(7)) + 1).PadLeft(CInt(dtrLoop(8)) - CInt(dtrLoop(7)) + 1, " ")
                                Case "Quantity"
                                    strQRCode += Mid(System.Math.Round(bulkitem.Quantity, 2), 1, CInt(dtrLoop(8)) - CInt(dtrLoop(7)) + 1).PadLeft(CInt(dtrLoop(8)) - CInt(dtrLoop(7)) + 1, " ")
                                Case "Unit"
                                    strQRCode += Mid(bulkitem.Unit, 1, CInt(dtrLoop(8)) - CInt(dtrLoop(7)) + 1).PadLeft(CInt(dtrLoop(8)) - CInt(dtrLoop(7)) + 1, " ")
                            End Select
                        End If

                    End If
                    ' Slot 3 uses columns 9 to 12 and follows the same rules.
                    If CBool(dtrLoop(9)) Then
                        If isQRBreakdown Then
                            Select Case CStr(dtrLoop(10))
                                Case "Expiry Date"
                                    strQRCode += "|" & bulkitem.ExpiryDate.ToString("yyyyMMdd")
                                Case "Item Number"
                                    strQRCode += "|" & strPart
                                Case "Lot Number", "Serial Number"
                                    strQRCode += "|" & bulkitem.SerialNumber
                                Case "Quantity"
                                    strQRCode += "|" & System.Math.Round(bulkitem.Quantity, 2)
                                Case "Unit"
                                    strQRCode += "|" & bulkitem.Unit
                            End Select
                        Else
                            Select Case CStr(dtrLoop(10))
                                Case "Expiry Date"
                                    strQRCode += Mid(bulkitem.ExpiryDate.ToString("yyyyMMdd"), 1, CInt(dtrLoop(12)) - CInt(dtrLoop(11)) + 1).PadLeft(CInt(dtrLoop(12)) - CInt(dtrLoop(11)) + 1, " ")
                                Case "Item Number"
                                    strQRCode += Mid(strPart, 1, CInt(dtrLoop(12)) - CInt(dtrLoop(11)) + 1).PadLeft(CInt(dtrLoop(12)) - CInt(dtrLoop(11)) + 1, " ")
                                Case "Lot Number", "Serial Number"
                                    strQRCode += Mid(bulkitem.SerialNumber, 1, CInt(dtrLoop(12)) - CInt(dtrLoop(11)) + 1).PadLeft(CInt(dtrLoop(12)) - CInt(dtrLoop(11)) + 1, " ")
                                Case "Quantity"
                                    strQRCode += Mid(System.Math.Round(bulkitem.Quantity, 2), 1, CInt(dtrLoop(12)) - CInt(dtrLoop(11)) + 1).PadLeft(CInt(dtrLoop(12)) - CInt(dtrLoop(11)) + 1, " ")
                                Case "Unit"
                                    strQRCode += Mid(bulkitem.Unit, 1, CInt(dtrLoop(12)) - CInt(dtrLoop(11)) + 1).PadLeft(CInt(dtrLoop(12)) - CInt(dtrLoop(11)) + 1, " ")
                            End Select
                        End If

                    End If
                    ' Slot 4 uses columns 13 to 16 and follows the same rules.
                    If CBool(dtrLoop(13)) Then
                        If isQRBreakdown Then
                            Select Case CStr(dtrLoop(14))
                                Case "Expiry Date"
                                    strQRCode += "|" & bulkitem.ExpiryDate.ToString("yyyyMMdd")
                                Case "Item Number"
                                    strQRCode += "|" & strPart
                                Case "Lot Number", "Serial Number"
                                    strQRCode += "|" & bulkitem.SerialNumber
                                Case "Quantity"
                                    strQRCode += "|" & System.Math.Round(bulkitem.Quantity, 2)
                                Case "Unit"
                                    strQRCode += "|" & bulkitem.Unit
                            End Select
                        Else
                            Select Case CStr(dtrLoop(14))
                                Case "Expiry Date"
                                    strQRCode += Mid(bulkitem.ExpiryDate.ToString("yyyyMMdd"), 1, CInt(dtrLoop(16)) - CInt(dtrLoop(15)) + 1).PadLeft(CInt(dtrLoop(16)) - CInt(dtrLoop(15)) + 1, " ")
                                Case "Item Number"
                                    strQRCode += Mid(strPart, 1, CInt(dtrLoop(16)) - CInt(dtrLoop(15)) + 1).PadLeft(CInt(dtrLoop(16)) - CInt(dtrLoop(15)) + 1, " ")
                                Case "Lot Number", "Serial Number"
                                    strQRCode += Mid(bulkitem.SerialNumber, 1, CInt(dtrLoop(16)) - CInt(dtrLoop(15)) + 1).PadLeft(CInt(dtrLoop(16)) - CInt(dtrLoop(15)) + 1, " ")
                                Case "Quantity"
                                    strQRCode += Mid(System.Math.Round(bulkitem.Quantity, 2), 1, CInt(dtrLoop(16)) - CInt(dtrLoop(15)) + 1).PadLeft(CInt(dtrLoop(16)) - CInt(dtrLoop(15)) + 1, " ")
                                Case "Unit"
                                    strQRCode += Mid(bulkitem.Unit, 1, CInt(dtrLoop(16)) - CInt(dtrLoop(15)) + 1).PadLeft(CInt(dtrLoop(16)) - CInt(dtrLoop(15)) + 1, " ")
                            End Select
                        End If

                    End If
                    ' Slot 5 uses columns 17 to 20 and follows the same rules.
                    If CBool(dtrLoop(17)) Then
                        If isQRBreakdown Then
                            Select Case CStr(dtrLoop(18))
                                Case "Expiry Date"
                                    strQRCode += "|" & bulkitem.ExpiryDate.ToString("yyyyMMdd")
                                Case "Item Number"
                                    strQRCode += "|" & strPart
                                Case "Lot Number", "Serial Number"
                                    strQRCode += "|" & bulkitem.SerialNumber
                                Case "Quantity"
                                    strQRCode += "|" & System.Math.Round(bulkitem.Quantity, 2)
                                Case "Unit"
                                    strQRCode += "|" & bulkitem.Unit
                            End Select
                        Else
                            Select Case CStr(dtrLoop(18))
                                Case "Expiry Date"
                                    strQRCode += Mid(bulkitem.ExpiryDate.ToString("yyyyMMdd"), 1, CInt(dtrLoop(20)) - CInt(dtrLoop(19)) + 1).PadLeft(CInt(dtrLoop(20)) - CInt(dtrLoop(19)) + 1, " ")
                                Case "Item Number"
                                    strQRCode += Mid(strPart, 1, CInt(dtrLoop(20)) - CInt(dtrLoop(19)) + 1).PadLeft(CInt(dtrLoop(20)) - CInt(dtrLoop(19)) + 1, " ")
                                Case "Lot Number", "Serial Number"
                                    strQRCode += Mid(bulkitem.SerialNumber, 1, CInt(dtrLoop(20)) - CInt(dtrLoop(19)) + 1).PadLeft(CInt(dtrLoop(20)) - CInt(dtrLoop(19)) + 1, " ")
                                Case "Quantity"
                                    strQRCode += Mid(System.Math.Round(bulkitem.Quantity, 2), 1, CInt(dtrLoop(20)) - CInt(dtrLoop(19)) + 1).PadLeft(CInt(dtrLoop(20)) - CInt(dtrLoop(19)) + 1, " ")
                                Case "Unit"
                                    strQRCode += Mid(bulkitem.Unit, 1, CInt(dtrLoop(20)) - CInt(dtrLoop(19)) + 1).PadLeft(CInt(dtrLoop(20)) - CInt(dtrLoop(19)) + 1, " ")
                            End Select
                        End If

                    End If

                End If
                dtrLoop.Close()
            End Using

            ' Adds the single serial label row. Its numeric indexes follow the order of
            ' SerialLotTableEnum, so for example 9 is strBCBreakdown, 12 is QrCode and 17 is
            ' BarCode.
            Dim dr As System.Data.DataRow = ds.tblOrderDocPGDTSerial.Rows.Add

            '*** Added Reference PONumber GRVDocNumber Reference (PONumber GRVDocNumber Reference is not inserting)# Issues #207
            If isBulkLabelPrinting Then
                dr.Item(0) = bulkPrintDataEntity.GRVDocNumber
                dr.Item(6) = bulkitem.LineNumber
            Else
                dr.Item(0) = ""
                dr.Item(6) = indexNum
            End If


            dr.Item(1) = strPart
            ' Always the position in the print list passed from btnOk_Click.
            dr.Item(2) = indexNum
            dr.Item(3) = bulkitem.SerialNumber
            dr.Item(4) = bulkitem.Quantity
            dr.Item(5) = bulkitem.Unit
            '**** ENDED HERE - ON 15-APR-2015 *********

            dr.Item(7) = bulkitem.ExpiryDateExists
            dr.Item(8) = bulkitem.ExpiryDate
            ' Stored in upper case, the same text that is encoded into the breakdown images below.
            dr.Item(9) = UCase(strQRCode)
            'Broken Down (QRCODE IS BROKEN DOWN)# Issues #207
            dr.Item(10) = bulkitem.DimensionExists
            dr.Item(11) = bulkitem.Dimension
            dr.Item(16) = bulkitem.Bin

            ' One QR encoder is reused for every QR image on this label, and only CodeToEncode
            ' changes between images, so size and margins stay the same.
            Dim b As New BarCode()
            b.Symbology = KeepAutomation.Barcode.Symbology.QRCode
            b.X = 6
            b.Y = 6
            b.LeftMargin = 24
            b.RightMargin = 24
            b.TopMargin = 24
            b.BottomMargin = 24
            b.ImageFormat = System.Drawing.Imaging.ImageFormat.Png
            ' The first QR encodes the serial or lot number; PrintLabel encodes the part number in
            ' the same column.
            b.CodeToEncode = bulkitem.SerialNumber
            Dim imageBuffer As Byte() = b.generateBarcodeToByteArray()

            dr.Item(12) = imageBuffer '12
            ' GetBarcodes PartNumber
            Dim sData As Byte() = GetBarcodeCode128Auto(strPart)
            dr.Item(17) = sData
            ds.Tables(0).Rows(0)("BarCodeStrPartNumber") = sData '12

            Dim s1Data As Byte() = GetBarcodeEAN13(strPart)
            dr.Item(21) = s1Data
            ds.Tables(0).Rows(0)("EAN13BarcodePartNumberWithText") = s1Data

            Dim s2Data As Byte() = GetBarcodeEAN13(strPart, False)
            dr.Item(25) = s2Data
            ds.Tables(0).Rows(0)("EAN13BarcodePartNumber") = s2Data


            Dim strBarCode As String = ""
            Dim strBarCode2 As String = ""

            ' A NULL barcode field passes this test, but its ToString is empty, so the Length
            ' check is what skips items without a barcode.
            If ds.Tables(0).Rows(0)("strBarcode") IsNot Nothing Then
                strBarCode = ds.Tables(0).Rows(0)("strBarcode").ToString()
                If strBarCode.Length <> 0 Then
                    b.CodeToEncode = strBarCode
                    imageBuffer = b.generateBarcodeToByteArray()
                    dr.Item(13) = imageBuffer '13
                    ' GetBarcodes 	strBarcode
                    sData = GetBarcodeCode128Auto(strBarCode)
                    ds.Tables(0).Rows(0)("BarCodeStrBarCode") = sData '13
                    dr.Item(18) = sData

                    s1Data = GetBarcodeEAN13(strBarCode)
                    ds.Tables(0).Rows(0)("EAN13BarcodeBarCodeWithText") = s1Data
                    dr.Item(22) = s1Data

                    s2Data = GetBarcodeEAN13(strBarCode, False)
                    ds.Tables(0).Rows(0)("EAN13BarcodeBarCode") = s2Data
                    dr.Item(26) = s2Data

                End If
            End If
            If ds.Tables(0).Rows(0)("strBarcode2") IsNot Nothing Then
                strBarCode2 = ds.Tables(0).Rows(0)("strBarcode2").ToString()
                If strBarCode2.Length <> 0 Then
                    b.CodeToEncode = strBarCode2
                    imageBuffer = b.generateBarcodeToByteArray()
                    dr.Item(14) = imageBuffer '14
                    ' GetBarcodes	strBarcode2
                    sData = GetBarcodeCode128Auto(strBarCode2)
                    ds.Tables(0).Rows(0)("BarCodeStrBarCode2") = sData '14
                    dr.Item(19) = sData

                    s1Data = GetBarcodeEAN13(strBarCode2)

                    ds.Tables(0).Rows(0)("EAN13BarcodeBarCode2WithText") = s1Data
                    dr.Item(23) = s1Data

                    s2Data = GetBarcodeEAN13(strBarCode2, False)
                    ds.Tables(0).Rows(0)("EAN13BarcodeBarCode2") = s2Data
                    dr.Item(27) = s2Data

                End If
            End If

            ' Breakdown images are made only when the serial type defines a breakdown, and they go
            ' only on the serial row.
            If strQRCode.Length <> 0 Then

                b.CodeToEncode = UCase(strQRCode)

                imageBuffer = b.generateBarcodeToByteArray()
                dr.Item(15) = imageBuffer '15
                ' GetBarcodes	UCase(strQRCode)
                sData = GetBarcodeCode128Auto(UCase(strQRCode))
                dr.Item(20) = sData

                s1Data = GetBarcodeEAN13(UCase(strQRCode))
                dr.Item(24) = s1Data

                s2Data = GetBarcodeEAN13(UCase(strQRCode), False)
                dr.Item(28) = s2Data

            End If

            If ds.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

            cryRpt.SetDataSource(ds)

            Dim cdData As Company
            ' The current company's details fill the Co parameters, each through a new
            ' ParameterValues that holds one value.
            cdData = DAL.Company_Select(mSysVariables.PL_CurrentCompanyName)

            Dim co As New ParameterValues
            co.AddValue(cdData.strName)

            cryRpt.ParameterFields("CoName").CurrentValues = co

            co = New ParameterValues
            co.AddValue(cdData.strStreet1)
            cryRpt.ParameterFields("CoAddress1").CurrentValues = co

            co = New ParameterValues
            co.AddValue(cdData.strStreet2)
            cryRpt.ParameterFields("CoAddress2").CurrentValues = co

            co = New ParameterValues
            co.AddValue(cdData.strCity)
            cryRpt.ParameterFields("CoCity").CurrentValues = co

            co = New ParameterValues
            co.AddValue(cdData.strProvince)
            cryRpt.ParameterFields("CoProvince").CurrentValues = co

            co = New ParameterValues
            co.AddValue(cdData.strPostal)
            cryRpt.ParameterFields("CoPostal").CurrentValues = co

            co = New ParameterValues
            co.AddValue(cdData.strPhone1)
            cryRpt.ParameterFields("CoPhone1").CurrentValues = co

            co = New ParameterValues
            co.AddValue(cdData.strFax)
            cryRpt.ParameterFields("CoFax").CurrentValues = co

            co = New ParameterValues
            co.AddValue(cdData.strEmail)
            cryRpt.ParameterFields("CoEmail").CurrentValues = co

            co = New ParameterValues
            co.AddValue(cdData.strCK)
            cryRpt.ParameterFields("CoCK").CurrentValues = co

            co = New ParameterValues
            co.AddValue(cdData.strVAT)
            cryRpt.ParameterFields("CoVAT").CurrentValues = co

            '*** Added Reference PONumber GRVDocNumber Reference (PONumber GRVDocNumber Reference is not inserting)# Issues #207
            If isBulkLabelPrinting Then
                Dim co1 As New ParameterValues
                co1.AddValue(bulkPrintDataEntity.GRVDocNumber)
                cryRpt.ParameterFields("GRVDocNumber").CurrentValues = co1

                Dim co2 As New ParameterValues
                co2.AddValue(bulkPrintDataEntity.PONumber)
                cryRpt.ParameterFields("PONumber").CurrentValues = co2

                Dim co3 As New ParameterValues
                co3.AddValue(bulkPrintDataEntity.GRVDate)
                cryRpt.ParameterFields("GRVDate").CurrentValues = co3

                Dim co4 As New ParameterValues
                co4.AddValue(bulkPrintDataEntity.ReqDate)
                cryRpt.ParameterFields("ReqDate").CurrentValues = co4

                Dim co5 As New ParameterValues
                co5.AddValue(bulkPrintDataEntity.DeliveryNoteNumber)
                cryRpt.ParameterFields("DeliveryNoteNumber").CurrentValues = co5

                Dim co6 As New ParameterValues
                co6.AddValue(bulkPrintDataEntity.GRVField1)
                cryRpt.ParameterFields("GRVField1").CurrentValues = co6

                Dim co7 As New ParameterValues
                co7.AddValue(bulkPrintDataEntity.GRVField2)
                cryRpt.ParameterFields("GRVField2").CurrentValues = co7

                Dim co8 As New ParameterValues
                co8.AddValue(bulkPrintDataEntity.GRVField3)
                cryRpt.ParameterFields("GRVField3").CurrentValues = co8

                Dim co9 As New ParameterValues
                co9.AddValue(bulkPrintDataEntity.GRVField4)
                cryRpt.ParameterFields("GRVField4").CurrentValues = co9

                Dim co10 As New ParameterValues
                co10.AddValue(bulkPrintDataEntity.GRVField5)
                cryRpt.ParameterFields("GRVField5").CurrentValues = co10

                Dim co11 As New ParameterValues
                co11.AddValue(bulkPrintDataEntity.GRVField6)
                cryRpt.ParameterFields("GRVField6").CurrentValues = co11

                Dim co12 As New ParameterValues
                co12.AddValue(bulkPrintDataEntity.GRVField7)
                cryRpt.ParameterFields("GRVField7").CurrentValues = co12

                Dim co13 As New ParameterValues
                co13.AddValue(bulkPrintDataEntity.GRVField8)
                cryRpt.ParameterFields("GRVField8").CurrentValues = co13

                Dim co14 As New ParameterValues
                co14.AddValue(bulkPrintDataEntity.GRVField9)
                cryRpt.ParameterFields("GRVField9").CurrentValues = co14

                Dim co15 As New ParameterValues
                co15.AddValue(bulkPrintDataEntity.GRVField10)
                cryRpt.ParameterFields("GRVField10").CurrentValues = co15

                Dim co16 As New ParameterValues
                co16.AddValue(bulkPrintDataEntity.GRVField11)
                cryRpt.ParameterFields("GRVField11").CurrentValues = co16

                Dim co17 As New ParameterValues
                co17.AddValue(bulkPrintDataEntity.GRVField12)
                cryRpt.ParameterFields("GRVField12").CurrentValues = co17

                Dim co18 As New ParameterValues
                co18.AddValue(bulkPrintDataEntity.BarCode)
                cryRpt.ParameterFields("BarCode").CurrentValues = co18
            Else
                Dim co1 As New ParameterValues
                co1.AddValue("")
                cryRpt.ParameterFields("GRVDocNumber").CurrentValues = co1

                Dim co2 As New ParameterValues
                co2.AddValue("")
                cryRpt.ParameterFields("PONumber").CurrentValues = co2

                Dim co3 As New ParameterValues
                co3.AddValue(Date.Now)
                cryRpt.ParameterFields("GRVDate").CurrentValues = co3

                Dim co4 As New ParameterValues
                co4.AddValue(Date.Now)
                cryRpt.ParameterFields("ReqDate").CurrentValues = co4

                Dim co5 As New ParameterValues
                co5.AddValue("")
                cryRpt.ParameterFields("DeliveryNoteNumber").CurrentValues = co5

                Dim co6 As New ParameterValues
                co6.AddValue("")
                cryRpt.ParameterFields("GRVField1").CurrentValues = co6

                Dim co7 As New ParameterValues
                co7.AddValue("")
                cryRpt.ParameterFields("GRVField2").CurrentValues = co7

                Dim co8 As New ParameterValues
                co8.AddValue("")
                cryRpt.ParameterFields("GRVField3").CurrentValues = co8

                Dim co9 As New ParameterValues
                co9.AddValue("")
                cryRpt.ParameterFields("GRVField4").CurrentValues = co9

                Dim co10 As New ParameterValues
                co10.AddValue("")
                cryRpt.ParameterFields("GRVField5").CurrentValues = co10

                Dim co11 As New ParameterValues
                co11.AddValue("")
                cryRpt.ParameterFields("GRVField6").CurrentValues = co11

                Dim co12 As New ParameterValues
                co12.AddValue("")
                cryRpt.ParameterFields("GRVField7").CurrentValues = co12

                Dim co13 As New ParameterValues
                co13.AddValue("")
                cryRpt.ParameterFields("GRVField8").CurrentValues = co13

                Dim co14 As New ParameterValues
                co14.AddValue("")
                cryRpt.ParameterFields("GRVField9").CurrentValues = co14

                Dim co15 As New ParameterValues
                co15.AddValue("")
                cryRpt.ParameterFields("GRVField10").CurrentValues = co15

                Dim co16 As New ParameterValues
                co16.AddValue("")
                cryRpt.ParameterFields("GRVField11").CurrentValues = co16

                Dim co17 As New ParameterValues
                co17.AddValue("")
                cryRpt.ParameterFields("GRVField12").CurrentValues = co17

                Dim co18 As New ParameterValues
                co18.AddValue(0)
                cryRpt.ParameterFields("BarCode").CurrentValues = co18
            End If


            ' An empty printer name leaves the report's own printer setting. A name the report
            ' engine rejects is reported as InvalidPrinterException carrying that name.
            If Len(strPrinter) > 0 Then
                Try
                    cryRpt.PrintOptions.PrinterName = strPrinter
                Catch ex2 As Exception
                    Throw New InvalidPrinterException(strPrinter)
                End Try
            End If

            ' One copy per label, collated; the page range 0 to 0 prints every page, so an amount
            ' of 5 prints the layout five times.
            cryRpt.PrintToPrinter(intAmount, True, 0, 0) ' qty label

            ' The report is closed and the collector run after every label because each call
            ' creates its own report. Errors here are ignored so a print that has already gone out
            ' is not reported as failed.
            Try
                If cryRpt IsNot Nothing Then
                    cryRpt.Close()
                End If
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch : End Try
        Catch ex As Exception
            Call ErrorDialog.Show(ex, parentForm, False)
        End Try

    End Sub

    ''' <summary>
    ''' Clears all kept quantities and returns to page 1.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles btnReset.Click
        Call RefreshForm(True, True)
    End Sub

    ''' <summary>
    ''' Keeps the page and the kept quantities but passes the apply flag, so the amounts returned by
    ''' the query are shown instead of the remembered or receipt defaults.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles btnApply.Click
        Call RefreshForm(False, False, True)
    End Sub
    ''' <summary>
    ''' Returns an EAN-13 image of the first 12 characters of the text, or Nothing when the text is
    ''' shorter than 12 characters or the encoder fails. isDisplayTest chooses whether the readable
    ''' digits are drawn; for example 1234567890128 is cut to 123456789012.
    ''' </summary>
    Private Function GetBarcodeEAN13(ByVal barCodelabel As String, Optional ByVal isDisplayTest As Boolean = True) As Byte()

        Try
            Dim bitmap As Byte() = Nothing
            Dim c As BarCode = New BarCode()
            Dim CodeString = barCodelabel
            If barCodelabel.Length < 12 Then
                Return Nothing
            ElseIf barCodelabel.Length > 12 Then
                CodeString = barCodelabel.Substring(0, 12)
            End If

            c.Symbology = KeepAutomation.Barcode.Symbology.EAN13
            c.DisplayText = isDisplayTest
            c.BarcodeUnit = KeepAutomation.Barcode.BarcodeUnit.Inch
            c.CodeToEncode = CodeString
            c.TextFont = New System.Drawing.Font("Arial", 190, System.Drawing.FontStyle.Regular)
            c.TextMargin = 1
            bitmap = c.generateBarcodeToByteArray()

            Return bitmap
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns a Code 128 image using the automatic subset with the checksum on and no text, sized
    ''' in pixels at 72 DPI, or Nothing when encoding fails.
    ''' </summary>
    Private Function GetBarcodeCode128Auto(ByVal barCodelabel As String) As Byte()

        Try
            Dim bitmap As Byte() = Nothing
            Dim c As BarCode = New BarCode()

            c.Symbology = KeepAutomation.Barcode.Symbology.Code128Auto
            c.ChecksumEnabled = True
            c.X = 1
            c.Y = 50
            c.BarCodeWidth = 100
            c.BarCodeHeight = 50


            c.BottomMargin = 0
            c.TopMargin = 0
            c.RightMargin = 0
            c.LeftMargin = -10

            c.DisplayText = False
            c.BarcodeUnit = KeepAutomation.Barcode.BarcodeUnit.Pixel
            c.DPI = 72
            c.CodeToEncode = barCodelabel
            bitmap = c.generateBarcodeToByteArray()



            Return bitmap
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Prints intAmount copies of one item label. It follows PrintLabelSerialLot but fills no
    ''' serial details or breakdown images, encodes the part number in the first QR, and always
    ''' sends blank receipt parameters. Errors are not caught here, so they reach btnOk_Click.
    ''' </summary>
    Private Sub PrintLabel(ByVal strPart As String, ByVal intAmount As Integer)
        Dim strForm As String
        Dim clForms As New clFormsSets
        Dim strPrinter As String

        If cboLabels.SelectedIndex = -1 Then
            strForm = clForms.LBL
            strPrinter = clForms.PrinterLBL
        Else
            strForm = oFormLabelDocSets(CStr(cboLabels.SelectedItem)).Form
            strPrinter = oFormLabelDocSets(CStr(cboLabels.SelectedItem)).Printer
        End If

        Dim cryRpt As New ReportDocument
        cryRpt.Load(strForm, OpenReportMethod.OpenReportByTempCopy)

        Dim DAL As New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)

        Dim ds As New dsProdLabels

        If mSystemVariables.cn.State <> ConnectionState.Open Then
            mSystemVariables.cn.Open()
        End If

        Dim cmd As New SqlClient.SqlCommand
        cmd.Connection = cn
        If cboLocation.Text <> "<<ALL Locations>>" Then
            If chkPrintPrice.IsChecked = True Then
                cmd.CommandText = _
                     "SELECT tblInv.*, ISNULL((SELECT strCurrSymbol FROM tblCurrency WHERE bitHome = 1),'') + CONVERT(varchar, CONVERT(money, tblInvPrice.decSelling), 1) AS decSelling," _
                    & "tblInvPrice.decSelling AS decSellPrice " _
                    & ", (Select dteStartDate from tblPriceListsByDate where uidPriceBasedID=@SQuidPriceBasedID) AS dteFromPrice, " _
                    & " (Select dteFinishDate from tblPriceListsByDate where uidPriceBasedID=@SQuidPriceBasedID) AS dteToPrice " _
                    & ",@SQPricelist as strPriceList FROM dbo.fnTblInvForLocJoin() tblInv  " _
                    & " INNER JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber " _
                    & " AND tblInv.strLocName = tblInvExt.strLocName  " _
                    & " INNER JOIN tblInvPrice  ON tblInv.strPartNumber = tblInvPrice.strPartNumber   " _
                    & " WHERE (tblInvPrice.strPricelist = @SQPricelist)  " _
                    & " AND (tblInv.strPartNumber = @SQPartNumber)  " _
                    & " AND (tblInvExt.strLocName = @SQLocName)  " _
                    & " AND (tblInvPrice.uidPriceBasedID = @SQuidPriceBasedID)"
                cmd.Parameters.AddWithValue("@SQPricelist", CStr(cboPricelist.SelectedItem))
                cmd.Parameters.AddWithValue("@SQuidPriceBasedID", Convert.ToString(CType(cboPricelistDate.SelectedItem, PriceListByDate).uidPriceBasedID))
            Else
                cmd.CommandText = _
                     "SELECT * FROM dbo.fnTblInvForLocJoin() tblInv " _
                    & "INNER JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber " _
                    & "AND tblInv.strLocName = tblInvExt.strLocName " _
                    & "WHERE (tblInv.strPartNumber = @SQPartNumber) AND ( IsNull(tblInvExt.strLocName, '')" _
                    & " = CASE WHEN (@SQLocName = '<<ALL Locations>>'OR @SQLocName = '') THEN IsNull(tblInvExt.strLocName, '') ELSE @SQLocName END)"
            End If

            cmd.Parameters.AddWithValue("@SQPartNumber", strPart)
            cmd.Parameters.AddWithValue("@SQLocName", CStr(cboLocation.SelectedItem))
        Else
            If chkPrintPrice.IsChecked = True Then
                cmd.CommandText = _
                    "SELECT tblInv.* " _
                    & ",ISNULL((SELECT strCurrSymbol FROM tblCurrency WHERE bitHome = 1 ), '') + CONVERT(VARCHAR, CONVERT(MONEY, tblInvPrice.decSelling), 1) AS decSelling" _
                    & "	,tblInvPrice.decSelling AS decSellPrice" _
                    & "	,( SELECT dteStartDate FROM tblPriceListsByDate WHERE uidPriceBasedID = @SQuidPriceBasedID ) AS dteFromPrice" _
                    & " ,( SELECT dteFinishDate FROM tblPriceListsByDate WHERE uidPriceBasedID = @SQuidPriceBasedID ) AS dteToPrice" _
                    & " ,@SQPricelist AS strPriceList" _
                    & " FROM  tblInv" _
                    & " INNER JOIN tblInvPrice ON tblInv.strPartNumber = tblInvPrice.strPartNumber" _
                    & " WHERE (tblInvPrice.strPricelist = @SQPricelist) " _
                    & "	AND (tblInv.strPartNumber = @SQPartNumber) AND (tblInvPrice.uidPriceBasedID=@SQuidPriceBasedID)"
                cmd.Parameters.AddWithValue("@SQPricelist", CStr(cboPricelist.SelectedItem))
                cmd.Parameters.AddWithValue("@SQuidPriceBasedID", Convert.ToString(CType(cboPricelistDate.SelectedItem, PriceListByDate).uidPriceBasedID))
            Else
                cmd.CommandText = _
                 "SELECT * FROM tblInv WHERE (tblInv.strPartNumber = @SQPartNumber)"
            End If
            cmd.Parameters.AddWithValue("@SQPartNumber", strPart)
        End If


        Dim da As New SqlClient.SqlDataAdapter(cmd)

        da.Fill(ds, "tblInv")
        ' Checked before the first row is read, so an item the query does not return is reported
        ' as a blank report instead of printing.
        If ds.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

        cryRpt.SetDataSource(ds)

        ' set up our additional variables and link the dsLabels to our report.

        Dim dr As System.Data.DataRow = ds.tblOrderDocPGDTSerial.Rows.Add

        Dim b As New BarCode()
        b.Symbology = KeepAutomation.Barcode.Symbology.QRCode
        b.X = 6
        b.Y = 6
        b.LeftMargin = 24
        b.RightMargin = 24
        b.TopMargin = 24
        b.BottomMargin = 24
        b.ImageFormat = System.Drawing.Imaging.ImageFormat.Png
        ' The item label's main QR encodes the part number.
        b.CodeToEncode = strPart
        Dim imageBuffer As Byte() = b.generateBarcodeToByteArray()

        dr.Item(12) = imageBuffer '12

        ' GetBarcodes PartNumber
        Dim sData As Byte() = GetBarcodeCode128Auto(strPart)
        dr.Item(17) = sData
        ds.Tables(0).Rows(0)("BarCodeStrPartNumber") = sData '12

        Dim s1Data As Byte() = GetBarcodeEAN13(strPart)
        dr.Item(21) = s1Data
        ds.Tables(0).Rows(0)("EAN13BarcodePartNumberWithText") = s1Data

        Dim s2Data As Byte() = GetBarcodeEAN13(strPart, False)
        dr.Item(25) = s2Data
        ds.Tables(0).Rows(0)("EAN13BarcodePartNumber") = s2Data


        Dim strBarCode As String = ""
        Dim strBarCode2 As String = ""
        If ds.Tables(0).Rows(0)("strBarcode") IsNot Nothing Then
            strBarCode = ds.Tables(0).Rows(0)("strBarcode").ToString()
            If strBarCode.Length <> 0 Then
                b.CodeToEncode = strBarCode
                imageBuffer = b.generateBarcodeToByteArray()
                dr.Item(13) = imageBuffer '13
                ' GetBarcodes	strBarcode
                sData = GetBarcodeCode128Auto(strBarCode)
                ds.Tables(0).Rows(0)("BarCodeStrBarCode") = sData '13
                dr.Item(18) = sData

                s1Data = GetBarcodeEAN13(strBarCode)
                ds.Tables(0).Rows(0)("EAN13BarcodeBarCodeWithText") = s1Data
                dr.Item(22) = s1Data

                s2Data = GetBarcodeEAN13(strBarCode, False)
                ds.Tables(0).Rows(0)("EAN13BarcodeBarCode") = s2Data
                dr.Item(26) = s2Data

            End If
        End If
        If ds.Tables(0).Rows(0)("strBarcode2") IsNot Nothing Then
            strBarCode2 = ds.Tables(0).Rows(0)("strBarcode2").ToString()
            If strBarCode2.Length <> 0 Then
                b.CodeToEncode = strBarCode2
                imageBuffer = b.generateBarcodeToByteArray()
                dr.Item(14) = imageBuffer '14
                ' GetBarcodes	strBarcode2
                sData = GetBarcodeCode128Auto(strBarCode2)
                ds.Tables(0).Rows(0)("BarCodeStrBarCode2") = sData '14
                dr.Item(19) = sData

                s1Data = GetBarcodeEAN13(strBarCode2)

                ds.Tables(0).Rows(0)("EAN13BarcodeBarCode2WithText") = s1Data
                dr.Item(23) = s1Data

                s2Data = GetBarcodeEAN13(strBarCode2, False)
                ds.Tables(0).Rows(0)("EAN13BarcodeBarCode2") = s2Data
                dr.Item(27) = s2Data

            End If
        End If


        Dim cdData As Company
        cdData = DAL.Company_Select(mSysVariables.PL_CurrentCompanyName)

        Dim co As New ParameterValues
        co.AddValue(cdData.strName)

        cryRpt.ParameterFields("CoName").CurrentValues = co

        co = New ParameterValues
        co.AddValue(cdData.strStreet1)
        cryRpt.ParameterFields("CoAddress1").CurrentValues = co

        co = New ParameterValues
        co.AddValue(cdData.strStreet2)
        cryRpt.ParameterFields("CoAddress2").CurrentValues = co

        co = New ParameterValues
        co.AddValue(cdData.strCity)
        cryRpt.ParameterFields("CoCity").CurrentValues = co

        co = New ParameterValues
        co.AddValue(cdData.strProvince)
        cryRpt.ParameterFields("CoProvince").CurrentValues = co

        co = New ParameterValues
        co.AddValue(cdData.strPostal)
        cryRpt.ParameterFields("CoPostal").CurrentValues = co

        co = New ParameterValues
        co.AddValue(cdData.strPhone1)
        cryRpt.ParameterFields("CoPhone1").CurrentValues = co

        co = New ParameterValues
        co.AddValue(cdData.strFax)
        cryRpt.ParameterFields("CoFax").CurrentValues = co

        co = New ParameterValues
        co.AddValue(cdData.strEmail)
        cryRpt.ParameterFields("CoEmail").CurrentValues = co

        co = New ParameterValues
        co.AddValue(cdData.strCK)
        cryRpt.ParameterFields("CoCK").CurrentValues = co

        co = New ParameterValues
        co.AddValue(cdData.strVAT)
        cryRpt.ParameterFields("CoVAT").CurrentValues = co


        ' Item labels have no receipt, so the receipt parameters are blank and both dates are set
        ' to now.
        co = New ParameterValues
        co.AddValue("")
        cryRpt.ParameterFields("GRVDocNumber").CurrentValues = co

        co = New ParameterValues
        co.AddValue("")
        cryRpt.ParameterFields("PONumber").CurrentValues = co

        co = New ParameterValues
        co.AddValue(Date.Now)
        cryRpt.ParameterFields("GRVDate").CurrentValues = co

        co = New ParameterValues
        co.AddValue(Date.Now)
        cryRpt.ParameterFields("ReqDate").CurrentValues = co

        co = New ParameterValues
        co.AddValue("")
        cryRpt.ParameterFields("DeliveryNoteNumber").CurrentValues = co

        co = New ParameterValues
        co.AddValue("")
        cryRpt.ParameterFields("GRVField1").CurrentValues = co

        co = New ParameterValues
        co.AddValue("")
        cryRpt.ParameterFields("GRVField2").CurrentValues = co

        co = New ParameterValues
        co.AddValue("")
        cryRpt.ParameterFields("GRVField3").CurrentValues = co

        co = New ParameterValues
        co.AddValue("")
        cryRpt.ParameterFields("GRVField4").CurrentValues = co

        co = New ParameterValues
        co.AddValue("")
        cryRpt.ParameterFields("GRVField5").CurrentValues = co

        co = New ParameterValues
        co.AddValue("")
        cryRpt.ParameterFields("GRVField6").CurrentValues = co

        co = New ParameterValues
        co.AddValue("")
        cryRpt.ParameterFields("GRVField7").CurrentValues = co

        co = New ParameterValues
        co.AddValue("")
        cryRpt.ParameterFields("GRVField8").CurrentValues = co

        co = New ParameterValues
        co.AddValue("")
        cryRpt.ParameterFields("GRVField9").CurrentValues = co

        co = New ParameterValues
        co.AddValue("")
        cryRpt.ParameterFields("GRVField10").CurrentValues = co

        co = New ParameterValues
        co.AddValue("")
        cryRpt.ParameterFields("GRVField11").CurrentValues = co

        co = New ParameterValues
        co.AddValue("")
        cryRpt.ParameterFields("GRVField12").CurrentValues = co

        co = New ParameterValues
        ' Item labels set BarCode to 1, while serial labels outside bulk mode set it to 0.
        co.AddValue(1)
        cryRpt.ParameterFields("BarCode").CurrentValues = co

        If Len(strPrinter) > 0 Then
            Try
                cryRpt.PrintOptions.PrinterName = strPrinter
            Catch ex2 As Exception
                Throw New InvalidPrinterException(strPrinter)
            End Try
        End If


        cryRpt.PrintToPrinter(intAmount, True, 0, 0) ' qty labels

        Try
            If cryRpt IsNot Nothing Then
                cryRpt.Close()
            End If
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch : End Try


    End Sub

    Private Sub txtSearch_EditValueChanged(sender As Object, e As EditValueChangedEventArgs)

    End Sub

    Private Sub btnSearch_Click(sender As Object, e As RoutedEventArgs)
        ' Also returns to page 1, since IsPageSizeReset defaults to True.
        Call RefreshForm()
    End Sub

    ''' <summary>
    ''' Loads the dated periods of the selected price list, earliest start first, into the period
    ''' combo and selects the first one. With no price list selected, the combo keeps its previous
    ''' list.
    ''' </summary>
    Private Sub BindPriceListByDate()
        Dim lstPriceListByDate As New List(Of PriceListByDate)
        Dim objPriceListByDate As New PriceListByDate
        Try

            If cboPricelist.SelectedIndex >= 0 Then
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim cmd As New SqlClient.SqlCommand("SELECT uidPriceBasedID,dteStartDate,dteFinishDate FROM tblPriceListsByDate WHERE strPricelist = @SQstrPricelist order by dteStartDate", cn)
                cmd.Parameters.AddWithValue("@SQstrPricelist", CStr(cboPricelist.SelectedItem))
                Using dtrLoop As SqlDataReader = cmd.ExecuteReader
                    Do While dtrLoop.Read()
                        objPriceListByDate = New PriceListByDate()
                        objPriceListByDate.uidPriceBasedID = Convert.ToString(dtrLoop.Item(0))
                        ' The displayed text is the start and finish dates, each as day, short
                        ' month and two-digit year, joined by a dash; the id is kept as text for
                        ' the queries.
                        objPriceListByDate.strPricelist = Convert.ToDateTime(dtrLoop.Item(1)).ToString("dd-MMM-yy") & " - " & Convert.ToDateTime(dtrLoop.Item(2)).ToString("dd-MMM-yy")
                        lstPriceListByDate.Add(objPriceListByDate)
                    Loop
                    dtrLoop.Close()
                End Using
                cboPricelistDate.ItemsSource = lstPriceListByDate
                cboPricelistDate.DisplayMemberPath = "strPricelist"
                cboPricelistDate.SelectedValuePath = "uidPriceBasedID"
                cboPricelistDate.SelectedIndex = 0
            End If

        Catch ex As Exception
            Call ErrorDialog.Show(ex, parentForm, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' A new price list enables the period combo and reloads its periods.
    ''' </summary>
    Private Sub cboPricelist_SelectionChanged(sender As Object, e As SelectionChangedEventArgs) Handles cboPricelist.SelectionChanged
        cboPricelistDate.IsEnabled = True
        Call BindPriceListByDate()
    End Sub
    Private Sub cboPricelist_IsEnabledChanged(sender As Object, e As DependencyPropertyChangedEventArgs) Handles cboPricelist.IsEnabledChanged
        ' Keeps the period combo's enabled state in step with the price list combo, including when
        ' BindPriceList disables it.
        cboPricelistDate.IsEnabled = cboPricelist.IsEnabled()
    End Sub

    Private Sub cboCategory_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Call BindSubCategoryListBycategory()
    End Sub

    ''' <summary>
    ''' Refills the sub categories for the selected category, with the all-sub-categories entry
    ''' first and selected.
    ''' </summary>
    Private Sub BindSubCategoryListBycategory()

        ' Clearing the selection first produces a Nothing selection, which
        ' cboSubCategory_SelectionChanged ignores, so no refresh runs on a half-filled list.
        cboSubCategory.SelectedIndex = -1
        Try

            If cboCategory.SelectedIndex >= 0 Then
                If cn.State <> ConnectionState.Open Then cn.Open()
                cboSubCategory.Items.Clear()
                cboSubCategory.Items.Add("<<ALL Sub Categories>>")
                ' Matched on the parent name, so the all-categories entry only lists sub
                ' categories stored under that literal parent.
                Dim cmd As New SqlClient.SqlCommand("Select strCategory,strDesc,strParentCategory from tblInvSubCat where strParentCategory=@SQCategory", cn)
                cmd.Parameters.AddWithValue("@SQCategory", CStr(cboCategory.SelectedItem))
                Using dtrLoop As SqlDataReader = cmd.ExecuteReader
                    Do While dtrLoop.Read()
                        cboSubCategory.Items.Add(CStr(dtrLoop.Item(0)))
                    Loop
                    dtrLoop.Close()
                End Using
                cboSubCategory.SelectedIndex = 0
            End If

        Catch ex As Exception
            Call ErrorDialog.Show(ex, parentForm, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub


    ''' <summary>
    ''' When Print Price is ticked, it loads all price lists, selects REGULAR when present and loads
    ''' its periods. When it is unticked, it empties and disables both combos so RefreshForm takes
    ''' the no-price branch.
    ''' </summary>
    Private Sub BindPriceList()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            If chkPrintPrice.IsChecked = True Then
                Try
                    Dim cmd As New SqlClient.SqlCommand("SELECT strPricelist FROM tblPriceData ORDER BY strPricelist", cn)
                    Using dtrLoop As SqlDataReader = cmd.ExecuteReader
                        Do While dtrLoop.Read()
                            ' Items are added without clearing first; the unticked branch is what
                            ' empties the list between uses.
                            cboPricelist.Items.Add(CStr(dtrLoop.Item(0)))
                        Loop
                        dtrLoop.Close()
                    End Using
                    ' Selecting REGULAR raises the price list selection handler, which also loads
                    ' the periods; if REGULAR is absent nothing is selected.
                    cboPricelist.SelectedItem = "REGULAR"
                    cboPricelist.IsEnabled = True
                    ' BindPriceListByDate closes the shared connection in its own Finally, so the
                    ' outer Finally finds it already closed.
                    BindPriceListByDate()
                Catch ex As Exception
                    Call ErrorDialog.Show(ex, parentForm, False)
                    ' Exit Sub still runs the outer Finally, which closes the connection.
                    Exit Sub
                End Try
            Else
                cboPricelist.IsEnabled = False
                cboPricelist.Items.Clear()

                cboPricelist.SelectedIndex = -1

                cboPricelistDate.IsEnabled = False
                cboPricelistDate.ItemsSource = New List(Of PriceListByDate)()

                cboPricelistDate.SelectedIndex = -1
            End If
        Catch ex As Exception
            Call ErrorDialog.Show(ex, parentForm, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Ticking Print Price loads the price lists, then shows the selling column and restores the
    ''' fixed column order.
    ''' </summary>
    Private Sub chkPrintPrice_Checked(sender As Object, e As RoutedEventArgs)
        Call BindPriceList()

        If cboPricelist.ItemsSource IsNot Nothing And cboPricelist.Items.Count > 0 And cboPricelistDate.ItemsSource IsNot Nothing And cboPricelistDate.Items.Count > 0 Then
            Call RefreshForm()
        End If
        decSelling.Visible = True
        setGridColumnOrder()
    End Sub

    Private Sub chkPrintPrice_Unchecked(sender As Object, e As RoutedEventArgs)
        ' Show Price is cleared first because shown prices need printed prices; its own Unchecked
        ' handler also refreshes.
        chkShowPrice.IsChecked = False
        Call BindPriceList()
        Call RefreshForm()
        dteUpdatedDate.Visible = False
        decSelling.Visible = False
    End Sub

    ''' <summary>
    ''' Ignores the empty selection produced while the list is being refilled.
    ''' </summary>
    Private Sub cboSubCategory_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        If cboSubCategory.SelectedItem IsNot Nothing Then
            Call RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Rebinds the bins for the new location before refreshing so the bin filter matches that
    ''' location.
    ''' </summary>
    Private Sub cboLocation_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        bindBinLoc()
        Call RefreshForm()
    End Sub

    Private Sub cboPricelistDate_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        ' Refreshes only when a period is actually selected, which skips the clearing done by
        ' BindPriceList.
        If cboPricelistDate.ItemsSource IsNot Nothing And cboPricelistDate.Items.Count > 0 And cboPricelistDate.SelectedItem IsNot Nothing Then
            Call RefreshForm()
        End If
    End Sub

    Private Sub chkShowPrice_Checked(sender As Object, e As RoutedEventArgs)
        ' Showing prices needs price lists, so Print Price is ticked too, which binds them.
        chkPrintPrice.IsChecked = True
        dtpPicesSince.IsEnabled = True
        Call RefreshForm()
        ' The updated-date column appears only when the selling column is visible.
        dteUpdatedDate.Visible = decSelling.Visible
        setGridColumnOrder()
    End Sub

    ''' <summary>
    ''' Disables the since-date, refreshes without shown prices and hides the updated-date column.
    ''' </summary>
    Private Sub chkShowPrice_Unchecked(sender As Object, e As RoutedEventArgs)
        dtpPicesSince.IsEnabled = False
        Call RefreshForm()
        dteUpdatedDate.Visible = False
    End Sub

    Private Sub dtpPicesSince_SelectedDateChanged(sender As Object, e As SelectionChangedEventArgs)


    End Sub

    Private Sub dtpPicesSince_EditValueChanged(sender As Object, e As EditValueChangedEventArgs)
        ' A new prices-since date reruns the query from page 1.
        Call RefreshForm()
    End Sub


    Private Sub btnSearchPrice_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)


    End Sub


    Private Sub chkShowOnHandPrice_Checked(sender As Object, e As RoutedEventArgs)
        ' Both toggles refresh so the new chkShowOnHandPrice value reaches the DAL query.
        Call RefreshForm()
    End Sub

    Private Sub chkShowOnHandPrice_Unchecked(sender As Object, e As RoutedEventArgs)
        Call RefreshForm()
    End Sub

    ''' <summary>
    ''' Restores the print-price choice, price list and period from the Inventory settings.
    ''' </summary>
    Private Sub LoadXmlGlobalSettings()
        Try
            Dim xmlSettings As New clGlobalSet(clGlobalSet.PalladiumApplication.Inventory)
            ' The checkbox is set first so its Checked handler fills the price list combo before
            ' the saved name is selected in it.
            chkPrintPrice.IsChecked = xmlSettings.InvBulkLabelPrint
            If xmlSettings.InvBulkLabelPrint Then
                cboPricelist.SelectedItem = xmlSettings.InvBulkLabelPricelist
                ' The period is restored by position, so if periods were added or removed since
                ' saving, a different period may be selected.
                cboPricelistDate.SelectedIndex = xmlSettings.InvBulkLabelDate
            End If
        Catch ex As Exception
            Call ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the print-price flag and, only when it is on, the selected price list and period
    ''' position, then saves. When it is off, the list and period saved earlier stay as they were.
    ''' </summary>
    Private Sub WriteXmlGlobalSettings()
        Try
            Dim xmlSettings As New clGlobalSet(clGlobalSet.PalladiumApplication.Inventory)
            xmlSettings.InvBulkLabelPrint = chkPrintPrice.IsChecked
            If xmlSettings.InvBulkLabelPrint Then
                xmlSettings.InvBulkLabelPricelist = cboPricelist.SelectedItem
                xmlSettings.InvBulkLabelDate = cboPricelistDate.SelectedIndex
            End If
            xmlSettings.SaveSettings()
        Catch ex As Exception
            Call ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the bin combo with the all-bins entry plus the bins stored under the selected
    ''' location's name, and selects all bins.
    ''' </summary>
    Private Sub bindBinLoc()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Try
                cboBinLocation.Items.Clear()
                ' The literal all-bins row is unioned in so it can be selected even when the
                ' location has no bins.
                Dim cmd As New SqlClient.SqlCommand("SELECT '<<ALL Bin Locations>>' AS strBinCode, " _
                                                    & " 'All' AS strDescription UNION SELECT strBinCode, strDescription FROM tblInvLocBin Where strLocName = @SQstrLocationName ORDER BY strBinCode", cn)
                cmd.Parameters.AddWithValue("@SQstrLocationName", CStr(cboLocation.SelectedItem))
                Using dtrLoop As SqlDataReader = cmd.ExecuteReader
                    Do While dtrLoop.Read()
                        cboBinLocation.Items.Add(CStr(dtrLoop.Item(0)))
                    Loop
                    dtrLoop.Close()
                End Using
                cboBinLocation.SelectedItem = "<<ALL Bin Locations>>"
            Catch ex As Exception
                Call ErrorDialog.Show(ex, parentForm, False)
                ' Exit Sub still runs the outer Finally, so the connection is closed.
                Exit Sub
            End Try

        Catch ex As Exception
            Call ErrorDialog.Show(ex, parentForm, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
    Private Sub cboBinLocation_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        ' The selection is kept even when bins are disabled, but only an editable combo triggers a
        ' refresh.
        If cboBinLocation.IsEnabled = True Then
            Call RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Item mode relabels the first column and refreshes with the kept quantities cleared.
    ''' </summary>
    Private Sub optItems_Checked(sender As Object, e As RoutedEventArgs)
        ' Skips the call while either control is still Nothing.
        If optItems IsNot Nothing And gcItems IsNot Nothing Then
            strPartNumber.Header = "Number"

            Call RefreshForm(True, True)
        End If
    End Sub

    ''' <summary>
    ''' Merges edited grid rows into preLabelQty. A match updates its amount and description, an
    ''' unmatched row is added as the same object, and entries with a zero amount that were never
    ''' flagged as edited are dropped.
    ''' </summary>
    Private Sub StoreOldRecord()
        If gcItems.ItemsSource IsNot Nothing Then
            ' RefreshForm always assigns a List(Of LabelPrintingSerialEntity), which this cast
            ' depends on.
            Dim attachmentList As List(Of LabelPrintingSerialEntity) = CType(gcItems.ItemsSource, List(Of LabelPrintingSerialEntity))

            ' Only rows flagged by intAmount_Validate, or pre-flagged in bulk mode, are taken.
            Dim attachments = attachmentList.Where(Function(x) x.isUpdated = True).ToList()
            For Each item As LabelPrintingSerialEntity In attachments
                Dim isFound As Boolean = False
                Dim eattachment = preLabelQty.FirstOrDefault(
                    Function(d) d.strPartNumber = item.strPartNumber _
                    And d.InventorySerial = item.InventorySerial _
                    And d.SerialNumber = item.SerialNumber _
                    And d.strInvSerialType = item.strInvSerialType)
                If eattachment IsNot Nothing Then
                    eattachment.intAmount = item.intAmount
                    eattachment.strDesc = item.strDesc
                    isFound = True
                End If
                If isFound = False Then
                    preLabelQty.Add(item)
                End If
            Next
            preLabelQty.RemoveAll(Function(x) x.intAmount = 0 And x.isUpdated = False)
        End If
    End Sub

    ''' <summary>
    ''' Serial mode relabels the first column and refreshes with the kept quantities cleared.
    ''' </summary>
    Private Sub optSerialLot_Checked(sender As Object, e As RoutedEventArgs)
        If optSerialLot IsNot Nothing And gcItems IsNot Nothing Then
            strPartNumber.Header = "Item"
            Call RefreshForm(True, True)
        End If
    End Sub

    ''' <summary>
    ''' Fixed grid column order, reapplied after column visibility changes or grouping.
    ''' </summary>
    Public Sub setGridColumnOrder()
        strPartNumber.VisibleIndex = 0
        strDesc.VisibleIndex = 1
        strCategory.VisibleIndex = 2
        strSubCategory.VisibleIndex = 3
        decSelling.VisibleIndex = 4
        dteUpdatedDate.VisibleIndex = 5
        decSumOnHand.VisibleIndex = 6
        strSNumber.VisibleIndex = 7
        intAmount.VisibleIndex = 8
    End Sub

    ''' <summary>
    ''' Flags the row as edited when the new cell value differs from the old one, so StoreOldRecord
    ''' keeps it. Comparison errors are ignored and leave the flag unchanged.
    ''' </summary>
    Private Sub intAmount_Validate(sender As Object, e As GridCellValidationEventArgs)
        Try
            If e.CellValue <> e.Value Then
                CType(e.Row, LabelPrintingSerialEntity).isUpdated = True
            End If
        Catch ex As System.Exception
        End Try
    End Sub

    Private Sub txtSearch_KeyUp(sender As Object, e As System.Windows.Input.KeyEventArgs)
        ' Enter in the search box refreshes from page 1.
        If e.Key = System.Windows.Input.Key.Enter Then Call RefreshForm()
    End Sub
    'Turn to the first page
    Private Sub btnPreFirst_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        ' Changing spePage.Value raises spePage_EditValueChanged, which runs the refresh for the
        ' new page.
        If intCurrentPage <> 1 Then
            intCurrentPage = 1
            spePage.Value = intCurrentPage
        End If
    End Sub
    'Turn to the previous page
    Private Sub btnPre_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        If intCurrentPage <> 1 Then
            intCurrentPage = intCurrentPage - 1
            spePage.Value = intCurrentPage
        End If
    End Sub
    'Turn to the next page
    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        ' Stops at the intMaxPage set by the last SetPageNevigation.
        If intCurrentPage <> intMaxPage Then
            intCurrentPage = intCurrentPage + 1
            spePage.Value = intCurrentPage
        End If
    End Sub
    'Turn to the last page
    Private Sub btnNextLast_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        If intCurrentPage <> intMaxPage Then
            intCurrentPage = intMaxPage
            spePage.Value = intCurrentPage
        End If
    End Sub
    ''' <summary>
    ''' Refreshes without resetting the page, so the quantities typed on the previous page are first
    ''' stored in preLabelQty.
    ''' </summary>
    Private Sub spePage_EditValueChanged(ByVal sender As Object, ByVal e As EditValueChangedEventArgs)
        intCurrentPage = spePage.Value
        Call RefreshForm(False)
    End Sub

    ''' <summary>
    ''' Names the columns of the tblOrderDocPGDTSerial row in index order from 0 to 28, the same
    ''' numbers the print methods use to write that row.
    ''' </summary>
    Public Enum SerialLotTableEnum
        strOrdPGDocID
        strPartNumber
        intLineNo
        strSerialNumber
        decQty
        strUnit
        lngID
        bitExpiryDate
        dteExpiryDate
        strBCBreakdown
        bitDimensionExist
        strDimension
        QrCode
        QrCode2
        QrCode3
        QrCodeBCBreakdown
        strBinCode
        BarCode
        BarCode2
        BarCode3
        BarCodeBCBreakdown
        EAN13BarCodeWithText
        EAN13BarCode2WithText
        EAN13BarCode3WithText
        EAN13BarcodeBCBreakdownWithText
        EAN13BarCode
        EAN13BarCode2
        EAN13BarCode3
        EAN13BarCodeBCBreakdown
    End Enum


    ''' <summary>
    ''' Rebuilds the grid page. IsPageSizeReset returns to page 1, and IsReset drops the kept
    ''' quantities instead of storing the current edits. IsAppyHand is passed to the DAL and stops
    ''' kept or receipt quantities from overwriting the returned amounts. The loading splash shows
    ''' throughout and is hidden in Finally.
    ''' </summary>
    Public Async Sub RefreshForm(Optional ByVal IsPageSizeReset As Boolean = True, Optional ByVal IsReset As Boolean = False, Optional ByVal IsAppyHand As Boolean = False)
        Try
            loadDecoreMain.IsSplashScreenShown = True

            ' Exits before doing any work until Loaded has finished, and while another refresh
            ' body is running; Finally still hides the splash.
            If IsRefreshActive = False Or isLoaded = False Then Exit Sub
            ' The short delay yields to the dispatcher before the flag is cleared; the body after
            ' it runs without further awaits.
            Await Task.Delay(100)
            IsRefreshActive = False
            If IsPageSizeReset Then
                intCurrentPage = 1
                ' Setting the spinner raises the page handler, whose nested refresh returns at
                ' once because IsRefreshActive is now False.
                spePage.Value = intCurrentPage
            End If

            ' StoreOldRecord must run before the grid source is replaced, otherwise the edits on
            ' the current page would be lost.
            If IsReset = False Then
                StoreOldRecord()
            Else
                preLabelQty = New List(Of LabelPrintingSerialEntity)()
            End If

            Dim DAL As New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            Dim bulkItems As New List(Of LabelPrintingSerialEntity)
            If Not isBulkLabelPrinting Then
                ' Without printed prices the query needs all four filter selections. With them it
                ' also needs a price list and a period, whose id is passed as text with the price
                ' flag True. If a required selection is missing, the grid receives an empty list.
                If chkPrintPrice.IsChecked = False Then

                    If cboCategory.SelectedItem IsNot Nothing And cboSubCategory.SelectedItem IsNot Nothing And cboLocation.SelectedItem IsNot Nothing And cboBinLocation.SelectedItem IsNot Nothing Then
                        If optItems.IsChecked Then
                            bulkItems = DAL.GetBulkLabelPrintingItems(mSysVariables.dteSessionDate, IsAppyHand, cboCategory.SelectedItem, cboSubCategory.SelectedItem, cboLocation.SelectedItem, txtSearch.Text, "", "", False, chkShowPrice.IsChecked, dtpPicesSince.EditValue, chkShowOnHandPrice.IsChecked, cboBinLocation.SelectedItem, intPageSize, intCurrentPage)
                        Else
                            bulkItems = DAL.GetBulkLabelPrintingSerial(mSysVariables.dteSessionDate, IsAppyHand, cboCategory.SelectedItem, cboSubCategory.SelectedItem, cboLocation.SelectedItem, txtSearch.Text, "", "", False, chkShowPrice.IsChecked, dtpPicesSince.EditValue, chkShowOnHandPrice.IsChecked, cboBinLocation.SelectedItem, intPageSize, intCurrentPage)
                        End If
                    End If
                ElseIf cboPricelistDate.Items.Count > 0 And cboPricelistDate.SelectedItem IsNot Nothing Then

                    If cboCategory.SelectedItem IsNot Nothing And cboSubCategory.SelectedItem IsNot Nothing And cboLocation.SelectedItem IsNot Nothing And cboBinLocation.SelectedItem IsNot Nothing And cboPricelist.SelectedItem IsNot Nothing And cboPricelistDate.SelectedItem IsNot Nothing Then
                        If optItems.IsChecked Then
                            bulkItems = DAL.GetBulkLabelPrintingItems(mSysVariables.dteSessionDate, IsAppyHand, cboCategory.SelectedItem, cboSubCategory.SelectedItem, cboLocation.SelectedItem, txtSearch.Text, cboPricelist.SelectedItem, Convert.ToString(CType(cboPricelistDate.SelectedItem, PriceListByDate).uidPriceBasedID), True, chkShowPrice.IsChecked, dtpPicesSince.EditValue, chkShowOnHandPrice.IsChecked, cboBinLocation.SelectedItem, intPageSize, intCurrentPage)
                        Else
                            bulkItems = DAL.GetBulkLabelPrintingSerial(mSysVariables.dteSessionDate, IsAppyHand, cboCategory.SelectedItem, cboSubCategory.SelectedItem, cboLocation.SelectedItem, txtSearch.Text, cboPricelist.SelectedItem, Convert.ToString(CType(cboPricelistDate.SelectedItem, PriceListByDate).uidPriceBasedID), True, chkShowPrice.IsChecked, dtpPicesSince.EditValue, chkShowOnHandPrice.IsChecked, cboBinLocation.SelectedItem, intPageSize, intCurrentPage)

                        End If

                    End If
                End If
                ' Copies kept quantities onto the matching rows of this page unless the apply flag
                ' asks for the returned amounts.
                For Each item As LabelPrintingSerialEntity In preLabelQty
                    Dim newItem = bulkItems.FirstOrDefault(Function(d) d.strPartNumber = item.strPartNumber _
                        And d.InventorySerial = item.InventorySerial _
                        And d.SerialNumber = item.SerialNumber _
                        And d.strInvSerialType = item.strInvSerialType)
                    If newItem IsNot Nothing Then
                        If Not IsAppyHand Then
                            newItem.intAmount = item.intAmount
                        End If

                    End If
                Next
                If bulkItems IsNot Nothing And bulkItems.Count > 0 Then
                    ' Every row carries the total row count, so the first row sets the page count;
                    ' for example an intRowCount of 40 at 19 per page gives 3 pages.
                    SetPageNevigation(bulkItems(0).intRowCount, intPageSize)
                End If

                gcItems.ItemsSource = bulkItems

                ' Item mode shows flat rows without the serial column. Serial mode groups the
                ' serials under their part, shows the serial column and expands every group.
                If optItems.IsChecked Then
                    strSNumber.Visible = False
                    gcItems.ClearGrouping()
                Else
                    gcItems.GroupBy("strPartNumber", False)
                    strSNumber.Visible = True
                    setGridColumnOrder()
                    gcItems.ExpandAllGroups()
                End If

            Else
                ' Builds a comma-separated part list from the receipt lines for the DAL, so parts
                ' A and B give A,B; an empty or missing list passes an empty string.
                Dim strItemNumbers As String = ""
                If bulkLabelList IsNot Nothing And bulkLabelList.Count > 0 Then
                    For Each item As LabelPrintingEntity In bulkLabelList
                        strItemNumbers += item.PartNumber + ","
                    Next
                    strItemNumbers = strItemNumbers.Substring(0, strItemNumbers.Length - 1)
                End If
                If chkPrintPrice.IsChecked = False Then
                    bulkItems = DAL.GetBulkLabelPrintingItemsSerial(mSysVariables.dteSessionDate, IsAppyHand, cboCategory.SelectedItem, cboSubCategory.SelectedItem, cboLocation.SelectedItem, txtSearch.Text, "", "", False, chkShowPrice.IsChecked, dtpPicesSince.EditValue, chkShowOnHandPrice.IsChecked, cboBinLocation.SelectedItem, strItemNumbers, intPageSize, intCurrentPage)
                Else
                    ' With prices on but no period selected, the query is skipped and the grid
                    ' gets an empty list.
                    If cboPricelistDate.Items.Count > 0 And cboPricelistDate.SelectedItem IsNot Nothing Then
                        bulkItems = DAL.GetBulkLabelPrintingItemsSerial(mSysVariables.dteSessionDate, IsAppyHand, cboCategory.SelectedItem, cboSubCategory.SelectedItem, cboLocation.SelectedItem, txtSearch.Text, cboPricelist.SelectedItem, Convert.ToString(CType(cboPricelistDate.SelectedItem, PriceListByDate).uidPriceBasedID), True, chkShowPrice.IsChecked, dtpPicesSince.EditValue, chkShowOnHandPrice.IsChecked, cboBinLocation.SelectedItem, strItemNumbers, intPageSize, intCurrentPage)
                    End If
                End If

                If bulkItems IsNot Nothing Then
                    Dim newBulkitems As New List(Of LabelPrintingSerialEntity)
                    For Each item As LabelPrintingSerialEntity In bulkItems
                        ' A part can appear on several receipt lines, and each line adds its own
                        ' grid rows.
                        Dim Items = bulkLabelList.Where(Function(x) x.PartNumber = item.strPartNumber).ToList()
                        If Items IsNot Nothing And Items.Count > 0 Then
                            For Each itemBulk As LabelPrintingEntity In Items
                                ' In serial mode each serial or lot captured on a serialised
                                ' receipt line becomes its own row. Lines without serial data add
                                ' nothing in this mode.
                                If optSerialLot.IsChecked And itemBulk.InventorySerial And itemBulk.SerialUserData IsNot Nothing Then
                                    For Each itemlot As clSerialNumber In itemBulk.SerialUserData
                                        Dim itemNew As New LabelPrintingSerialEntity()

                                        itemNew.bitSelect = item.bitSelect
                                        itemNew.strPartNumber = item.strPartNumber
                                        itemNew.strDesc = item.strDesc
                                        itemNew.strCategory = item.strCategory
                                        itemNew.intGLNumber = item.intGLNumber

                                        itemNew.strAcctSet = item.strAcctSet
                                        itemNew.decSelling = item.decSelling
                                        itemNew.decSumOnHand = item.decSumOnHand
                                        itemNew.intAmount = item.intAmount
                                        itemNew.strLocName = item.strLocName
                                        itemNew.dteUpdatedDate = item.dteUpdatedDate
                                        itemNew.decPriceFrom = item.decPriceFrom
                                        itemNew.decPriceTo = item.decPriceTo

                                        itemNew.SerialNumber = itemlot.SerialNumber
                                        itemNew.Location = itemBulk.Location
                                        itemNew.Quantity = itemlot.Quantity
                                        itemNew.Unit = itemlot.Unit
                                        itemNew.ExpiryDateExists = itemlot.ExpiryDateExists
                                        itemNew.ExpiryDate = itemlot.ExpiryDate
                                        itemNew.LastDoc = itemlot.LastDoc
                                        itemNew.LastStatus = itemlot.LastStatus
                                        itemNew.SerialLotType = itemlot.SerialLotType
                                        itemNew.LineNumber = itemlot.LineNumber
                                        itemNew.DimensionExists = itemlot.DimensionExists
                                        itemNew.Dimension = itemlot.Dimension

                                        itemNew.OldSerialNumber = itemlot.OldSerialNumber
                                        itemNew.OldSerialNumberGRV = itemlot.OldSerialNumberGRV
                                        itemNew.OldLocation = itemlot.OldLocation
                                        itemNew.OldQuantity = itemlot.OldQuantity
                                        itemNew.OldExpiryDate = itemlot.OldExpiryDate
                                        itemNew.OldLastDoc = itemlot.OldLastDoc
                                        itemNew.OldLastStatus = itemlot.OldLastStatus
                                        itemNew.OldSerialLotType = itemlot.OldSerialLotType
                                        itemNew.OldLineNumber = itemlot.OldLineNumber
                                        itemNew.strInvSerialType = itemlot.InvSerialType
                                        itemNew.BinID = itemlot.BinID
                                        ' The lot's own bin wins, and the receipt line's bin is
                                        ' used when the lot has none.
                                        If Not String.IsNullOrWhiteSpace(itemlot.Bin) Then
                                            itemNew.Bin = itemlot.Bin
                                        Else
                                            itemNew.Bin = itemBulk.Bin
                                        End If

                                        itemNew.InventorySerial = itemBulk.InventorySerial

                                        ' Unless the apply flag is set, each serial or lot gets
                                        ' one label.
                                        If IsAppyHand = False Then
                                            itemNew.intAmount = 1
                                        End If
                                        ' Marked as edited so StoreOldRecord keeps it even before
                                        ' the user changes the amount.
                                        itemNew.isUpdated = True
                                        itemNew.intRowCount = item.intRowCount

                                        newBulkitems.Add(itemNew)
                                    Next
                                Else

                                    ' Item mode adds one row per receipt line, subject to the
                                    ' location and bin filter below.
                                    If optItems.IsChecked Then
                                        Dim itemNew As New LabelPrintingSerialEntity()
                                        itemNew.bitSelect = item.bitSelect
                                        itemNew.strPartNumber = item.strPartNumber
                                        itemNew.strDesc = item.strDesc
                                        itemNew.strCategory = item.strCategory
                                        itemNew.intGLNumber = item.intGLNumber

                                        itemNew.strAcctSet = item.strAcctSet
                                        itemNew.decSelling = item.decSelling
                                        itemNew.decSumOnHand = item.decSumOnHand
                                        itemNew.intAmount = item.intAmount
                                        itemNew.strLocName = item.strLocName
                                        itemNew.dteUpdatedDate = item.dteUpdatedDate
                                        itemNew.decPriceFrom = item.decPriceFrom
                                        itemNew.decPriceTo = item.decPriceTo

                                        itemNew.InventorySerial = itemBulk.InventorySerial
                                        itemNew.Location = itemBulk.Location
                                        itemNew.Bin = itemBulk.Bin

                                        If IsAppyHand = False Then
                                            ' Defaults to the received stock quantity; CInt rounds
                                            ' halves to even, so 2.5 gives 2 and 3.5 gives 4.
                                            itemNew.intAmount = CInt(itemBulk.RecdStockQty)
                                        End If
                                        itemNew.isUpdated = True
                                        itemNew.intRowCount = item.intRowCount

                                        ' Index 0 of each combo is the all entry. A chosen
                                        ' location with all bins keeps lines at that location, and
                                        ' a chosen location and bin uses that bin's issue quantity
                                        ' or keeps a line whose own bin matches. All locations
                                        ' with all bins keeps every line, and any other case, such
                                        ' as all locations with a specific bin, adds nothing.
                                        If cboLocation.SelectedIndex > 0 And cboBinLocation.SelectedIndex = 0 And itemNew.Location = cboLocation.SelectedItem Then
                                            newBulkitems.Add(itemNew)

                                        ElseIf cboLocation.SelectedIndex > 0 And cboBinLocation.SelectedIndex > 0 And itemNew.Location = cboLocation.SelectedItem Then
                                            If itemBulk.BinQty IsNot Nothing Then
                                                If itemBulk.BinQty.Where(Function(x) x.strBinCode.Equals(cboBinLocation.SelectedItem)).Count > 0 Then

                                                    Dim itemBin As InvBinExt = itemBulk.BinQty.Where(Function(x) x.strBinCode.Equals(cboBinLocation.SelectedItem)).First()
                                                    If itemBin IsNot Nothing Then
                                                        ' The label count becomes the quantity issued to
                                                        ' that bin, rounded by CInt.
                                                        itemNew.intAmount = CInt(itemBin.decIssueQty)
                                                        itemNew.Bin = itemBin.strBinCode
                                                        newBulkitems.Add(itemNew)
                                                    End If
                                                Else
                                                    If itemNew.Bin = cboBinLocation.SelectedItem Then
                                                        newBulkitems.Add(itemNew)
                                                    End If

                                                End If
                                            Else
                                                If itemNew.Bin = cboBinLocation.SelectedItem Then
                                                    newBulkitems.Add(itemNew)
                                                End If
                                            End If

                                        ElseIf cboLocation.SelectedIndex = 0 And cboBinLocation.SelectedIndex = 0 Then
                                            newBulkitems.Add(itemNew)
                                        End If

                                    End If

                                End If

                            Next

                        End If
                    Next
                    ' Kept quantities override the receipt defaults, so typed amounts survive page
                    ' changes and refreshes.
                    If IsAppyHand = False Then
                        For Each item As LabelPrintingSerialEntity In preLabelQty
                            Dim newItem = newBulkitems.FirstOrDefault(Function(d) d.strPartNumber = item.strPartNumber _
                                And d.InventorySerial = item.InventorySerial _
                                And d.SerialNumber = item.SerialNumber _
                                And d.strInvSerialType = item.strInvSerialType)
                            If newItem IsNot Nothing Then
                                newItem.intAmount = item.intAmount
                            End If
                        Next
                    End If

                    If optItems.IsChecked Then
                        If newBulkitems IsNot Nothing And newBulkitems.Count > 0 Then
                            SetPageNevigation(newBulkitems(0).intRowCount, intPageSize)
                        End If

                        gcItems.ItemsSource = newBulkitems
                        strSNumber.Visible = False
                        gcItems.ClearGrouping()
                    Else
                        If newBulkitems IsNot Nothing And newBulkitems.Count > 0 Then
                            SetPageNevigation(newBulkitems(0).intRowCount, intPageSize)
                        End If
                        ' Serial rows are filtered after they are built, by matching each row's
                        ' location, and bin when one is chosen, to the selected entries; otherwise
                        ' every row is shown.
                        If cboLocation.SelectedIndex > 0 And cboBinLocation.SelectedIndex = 0 Then
                            gcItems.ItemsSource = newBulkitems.Where(Function(x) x.Location = cboLocation.SelectedItem).ToList()
                        ElseIf cboLocation.SelectedIndex > 0 And cboBinLocation.SelectedIndex > 0 Then
                            gcItems.ItemsSource = newBulkitems.Where(Function(x) x.Location = cboLocation.SelectedItem And x.Bin = cboBinLocation.SelectedItem).ToList()
                        Else
                            gcItems.ItemsSource = newBulkitems
                        End If


                        gcItems.GroupBy("strPartNumber", False)

                        strSNumber.Visible = True
                        setGridColumnOrder()
                        gcItems.ExpandAllGroups()
                    End If

                End If
            End If


            ' Allows refreshes again once the grid has been rebuilt.
            IsRefreshActive = True
        Catch ex As Exception
            Call ErrorDialog.Show(ex, parentForm, False)
        Finally
            ' Hides the splash on every path, including the early exit at the top.
            loadDecoreMain.IsSplashScreenShown = False
        End Try
    End Sub

End Class
End Namespace
