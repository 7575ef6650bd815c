' Shows an inventory-by-location report in the ActiveReports viewer, built from options picked in
' a frmRptInvSynLocSetup dialog. On load, RefreshForm finds no options yet and clicks btnRedo.
' That shows the dialog and, on OK, stores it in OptionsForm and calls RefreshForm again. This
' second pass picks either current stock or an as-at-date rebuild, composes parameterised SQL for
' the chosen grouping, location, activity and sort settings, and fills a dsInvSynSum with one row
' per part and location, plus an optional serial/lot table. The dataset feeds two arInvSynSum
' instances: aReport for the viewer, and aReportExport, which the Excel menu items export. The
' shared connection in mSystemVariables is opened at the start of each refresh and closed in its
' Finally block.
Option Strict Off
Option Explicit On

Imports NorreLio.Palladium.Entities
Imports NorreLio.Palladium.ViewModels
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise.clExportReports
Imports GrapeCity.ActiveReports.Document.Section
Imports GrapeCity.ActiveReports.SectionReportModel
Imports GrapeCity.ActiveReports

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' RefreshForm can only build a report once OptionsForm is set, and each successful refresh
''' replaces both report fields.
''' </summary>
Public Class frmRptInvSynLoc

    ''' <summary>
    ''' Holds the setup dialog from the last accepted run and stays Nothing until the first OK.
    ''' RefreshForm and btnRedo use it to tell a first run from a rerun, and reusing the same
    ''' instance makes the earlier selections reappear when the dialog is shown again.
    ''' </summary>
    Dim OptionsForm As frmRptInvSynLocSetup
    ''' <summary>
    ''' Holds the report bound to Viewer1. Each RefreshForm branch creates a new instance, and it is
    ''' set to Nothing when the form closes or before a rerun.
    ''' </summary>
    Dim aReport As arInvSynSum
    ''' <summary>
    ''' Counts the pages seen by RemovePageHeader while aReportExport runs. LoadReportToExport
    ''' resets it to 0 so the first-page test starts over for each new export report.
    ''' </summary>
    Private reportPageCount As Integer = 0

    'Report object created for the express purpose of exporting the report
    Public aReportExport As arInvSynSum

    ''' <summary>
    ''' Drops the viewer report, disposes Viewer1, waits for pending finalizers and then forces a
    ''' collection to release the report's memory on close. Any exception during this cleanup is
    ''' swallowed, so it cannot stop the form from closing.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try

            'Release report object from memory
            If Not (aReport Is Nothing) Then
                aReport = Nothing
            End If

            ' Viewer1 is disposed here rather than left to the form, after the report reference
            ' has been cleared.
            Me.Viewer1.Dispose()

            System.GC.WaitForPendingFinalizers()
            System.GC.Collect()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Brings the application's main form back in front of this report without closing the report,
    ''' restoring the main form first if it was minimized.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click

        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If
        mSystemVariables.MainForm.BringToFront()

    End Sub

    ''' <summary>
    ''' Shows the setup dialog modally and, on OK, reruns the report with the accepted options. A
    ''' new dialog is created only when none has been accepted yet. Otherwise the stored one is
    ''' shown again, so its list selections and option buttons keep their previous state.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click

        Dim result As DialogResult
        Dim origForm As frmRptInvSynLocSetup

        If OptionsForm Is Nothing Then
            origForm = New frmRptInvSynLocSetup
        Else
            origForm = OptionsForm
        End If

        ' The dialog is owned by this form, so it stays in front of it while open.
        result = origForm.ShowDialog(Me)

        If result <> Windows.Forms.DialogResult.OK Then
            ' On cancel, the form closes when no run has ever been accepted or the viewer holds no
            ' pages, so the user is not left with an empty report window. Otherwise the report
            ' already shown stays in place.
            If OptionsForm Is Nothing Or Me.Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
            End If
            Exit Sub
        Else
            ' The previous viewer report is released before RefreshForm builds a new one. Errors
            ' in this cleanup are ignored so the rerun still happens.
            Try
                'Release report object from memory
                If Not (aReport Is Nothing) Then
                    aReport = Nothing
                End If
                System.GC.WaitForPendingFinalizers()
                System.GC.Collect()
            Catch ex As Exception
            End Try
            ' OptionsForm is assigned only after OK, so RefreshForm sees the accepted dialog. A
            ' cancelled first dialog leaves it Nothing.
            OptionsForm = origForm
            RefreshForm()
        End If

    End Sub

    ''' <summary>
    ''' Gives any ToolStrip directly inside Viewer1 a fixed colour, ignoring errors, and then builds
    ''' the report. Because OptionsForm is still Nothing at load, RefreshForm opens the setup dialog
    ''' rather than querying straight away.
    ''' </summary>
    Private Sub frmRptInvSynLoc_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        'Set the background color of the toolstrip section to darker than the background color
        Try
            Dim MyControl As Control
            ' Only the viewer's direct child controls are checked, and only ToolStrip ones are
            ' recoloured.
            For Each MyControl In Me.Viewer1.Controls
                If TypeOf MyControl Is ToolStrip Then
                    MyControl.BackColor = Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(224, Byte), Integer))
                End If
            Next
        Catch ex As Exception
        End Try

        RefreshForm()

    End Sub

    ''' <summary>
    ''' Builds and shows the report from OptionsForm. With no options yet it only clicks btnRedo,
    ''' whose OK path calls back into this method, so the real work then happens in that nested
    ''' call. Otherwise it runs one of two query families, current or as-at. It maps the reader rows
    ''' into ds.tblInvSyn with a computed unit value, optionally fills tblInvSynSerialNumbers, and
    ''' hands the dataset to both reports. Any failure, including an empty result, shows the error
    ''' dialog and reopens the setup dialog.
    ''' </summary>
    Public Sub RefreshForm()

        Dim ds As dsInvSynSum
        Dim cm As SqlClient.SqlCommand
        Dim strSQL As String
        Dim MyDataRow As DataRow
        Dim decValue, decOnHand, decSystemValue, decAvail, _
            decAlloc, decOnHandNotAlloc As Decimal
        Dim intPointer As Integer
        Dim SerialCmd As SqlClient.SqlCommand
        Dim str_Lot_Extension As String
        Dim str_Serial_Extension As String
        Dim str_Lot_Table As String
        Dim str_Serial_Table As String
        Dim str_Where_SN As String
        Dim str_Where_LOT As String
        Dim str_Status_Check_SN As String
        Dim str_Status_Check_LOT As String

        If OptionsForm Is Nothing Then
            ' Opening the dialog here makes the first load interactive. On OK, btnRedo assigns
            ' OptionsForm and re-enters this method; on cancel the form closes because OptionsForm
            ' is still Nothing.
            btnRedo.PerformClick()
        Else
            ' The connection is shared through mSystemVariables. It is opened here only if not
            ' already open, and the Finally block closes it again, so each refresh holds it just
            ' for its own duration.
            Try
                'Open the connection (if it isn't already)
                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

                ' Current mode reads the totals stored in tblInvExt for each part and location as
                ' they stand now.
                If OptionsForm.optCurrent.Checked Then

                    ' A new report, dataset and command are made for every refresh, so nothing
                    ' from a previous run is carried over.
                    aReport = New arInvSynSum
                    ds = New dsInvSynSum
                    cm = New SqlClient.SqlCommand
                    ' Both commands take the timeout from PL_ReportTimeout, so long report queries
                    ' are governed by that one setting.
                    cm.CommandTimeout = mSystemVariables.PL_ReportTimeout
                    cm.Connection = mSystemVariables.cn
                    strSQL = ""

                    With OptionsForm

                        ' Each grouping branch selects the same ten columns in the same order,
                        ' differing only in the OrderbyCol expression and the filter column. The
                        ' reader loop below reads them by position, so any new branch must keep
                        ' that order. OrderbyCol is the value the report groups and sorts by: the
                        ' account set here, the GL number plus account description for assets, the
                        ' category, or an empty string for items.
                        If .optAcctSets.Checked Then

                            ' Only parts with intType 1 are reported. A part/location row is kept
                            ' when on-hand plus value is non-zero, or when on-hand, on-order,
                            ' allocated and manufacturing quantities add up to non-zero. For
                            ' example, on-hand 0, value 0 and on-order 5 is kept, while all four
                            ' quantities at 0 with value 0 is dropped.
                            strSQL = strSQL & "SELECT tblInv.strPartNumber, tblInv.strDesc, tblInvExt.decAvail, tblInvExt.decAlloc, tblInvExt.decOnHand, " & _
                                                "tblInvExt.decValue, tblInvExt.strLocName, tblInvExt.strAcctSet AS OrderbyCol, ser.intType, tblInvExt.decManuf " & _
                                                "FROM tblInvExt INNER JOIN tblInv ON " & _
                                                "tblInvExt.strPartNumber = tblInv.strPartNumber LEFT JOIN tblInvSerialTypes AS ser " & _
                                                "ON ser.strInvSerialType = tblInv.strInvSerialType " & _
                                                " WHERE (tblInv.intType = 1) AND ((tblInvExt.decOnHand + tblInvExt.decValue) <> 0 OR " & _
                                                "(tblInvExt.decOnHand + tblInvExt.decOnOrder + tblInvExt.decAlloc + tblInvExt.decManuf) <> 0) AND " & _
                                                "(tblInvExt.strAcctSet IN (SELECT * FROM fnSplitStringAsTable(@SQstrAcctSet,',')))"

                            ' The texts of the selected list items are joined with commas into one
                            ' parameter, which fnSplitStringAsTable splits on the server. This
                            ' keeps any number of selections as a single bound value; for example,
                            ' selections A1 and B2 are sent as A1,B2.
                            Dim arrItems() As String
                            Dim intPointer1 As Integer
                            intPointer1 = 0
                            ' VB array bounds are inclusive, so ReDim to Count - 1 gives exactly
                            ' one slot per selected item. The loop fills the slots in the list's
                            ' selection order.
                            ReDim arrItems(.lvwItems.SelectedItems.Count - 1)
                            For Each lviSelectedItem As ListViewItem In .lvwItems.SelectedItems
                                arrItems(intPointer1) = lviSelectedItem.Text
                                intPointer1 = intPointer1 + 1
                            Next
                            cm.Parameters.AddWithValue("@SQstrAcctSet", Join(arrItems, ","))

                        ' The same list control, lvwItems, supplies the values for whichever
                        ' grouping is chosen, so its contents must match the column each branch
                        ' filters on.
                        ElseIf .optAssets.Checked Then

                            ' The assets grouping goes through tblAccountSets to the GL asset
                            ' account using inner joins, so a part location whose account set has
                            ' no matching asset account drops out. OrderbyCol becomes the GL
                            ' number as text followed by a space and the account description, and
                            ' the filter matches GL numbers taken from the list.
                            strSQL = strSQL & "SELECT tblInv.strPartNumber, tblInv.strDesc, tblInvExt.decAvail, tblInvExt.decAlloc, tblInvExt.decOnHand, " & _
                                                "tblInvExt.decValue, tblInvExt.strLocName, CAST(tblAccounts.intGLNumber AS varchar(50)) + ' ' + tblAccounts.strDesc AS OrderbyCol, ser.intType, tblInvExt.decManuf " & _
                                                "FROM tblInvExt INNER JOIN tblInv ON " & _
                                                "tblInvExt.strPartNumber = tblInv.strPartNumber INNER JOIN " & _
                                                "tblAccountSets ON tblInvExt.strAcctSet = tblAccountSets.strAcctSet INNER JOIN " & _
                                                "tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber LEFT JOIN tblInvSerialTypes AS ser " & _
                                                "ON ser.strInvSerialType = tblInv.strInvSerialType " & _
                                                " WHERE (tblInv.intType = 1) AND ((tblInvExt.decOnHand + tblInvExt.decValue) <> 0 OR " & _
                                                "(tblInvExt.decOnHand + tblInvExt.decOnOrder + tblInvExt.decAlloc + tblInvExt.decManuf) <> 0) AND " & _
                                                "(tblAccounts.intGLNumber IN (SELECT * FROM fnSplitStringAsTable(@SQintGLNumber,',')))"

                            Dim arrItems() As String
                            Dim intPointer1 As Integer
                            intPointer1 = 0
                            ReDim arrItems(.lvwItems.SelectedItems.Count - 1)
                            For Each lviSelectedItem As ListViewItem In .lvwItems.SelectedItems
                                arrItems(intPointer1) = lviSelectedItem.Text
                                intPointer1 = intPointer1 + 1
                            Next
                            ' The parameter name differs per branch and must match the name used
                            ' in that branch's SQL text.
                            cm.Parameters.AddWithValue("@SQintGLNumber", Join(arrItems, ","))

                        ' Category grouping both sorts and filters on the part's strCategory.
                        ElseIf .optCategory.Checked Then

                            strSQL = strSQL & "SELECT tblInv.strPartNumber, tblInv.strDesc, tblInvExt.decAvail, tblInvExt.decAlloc, " & _
                                              "tblInvExt.decOnHand, tblInvExt.decValue, tblInvExt.strLocName, tblInv.strCategory AS OrderbyCol, ser.intType, tblInvExt.decManuf " & _
                                              "FROM tblInvExt INNER JOIN tblInv ON " & _
                                              "tblInvExt.strPartNumber = tblInv.strPartNumber LEFT JOIN tblInvSerialTypes AS ser " & _
                                              "ON ser.strInvSerialType = tblInv.strInvSerialType " & _
                                              " WHERE (tblInv.intType = 1) AND ((tblInvExt.decOnHand + tblInvExt.decValue) <> 0 OR " & _
                                              "(tblInvExt.decOnHand + tblInvExt.decOnOrder + tblInvExt.decAlloc + tblInvExt.decManuf) <> 0) AND " & _
                                              "(strCategory IN (SELECT * FROM fnSplitStringAsTable(@SQstrCategory,',')))"

                            Dim arrItems() As String
                            Dim intPointer1 As Integer
                            intPointer1 = 0
                            ReDim arrItems(.lvwItems.SelectedItems.Count - 1)
                            For Each lviSelectedItem As ListViewItem In .lvwItems.SelectedItems
                                arrItems(intPointer1) = lviSelectedItem.Text
                                intPointer1 = intPointer1 + 1
                            Next
                            cm.Parameters.AddWithValue("@SQstrCategory", Join(arrItems, ","))

                        Else

                            ' Any option other than the three above filters by part number and
                            ' sets OrderbyCol to an empty string, so sorting falls through to
                            ' location and then to part number or description.
                            strSQL = strSQL & "SELECT tblInv.strPartNumber, tblInv.strDesc, tblInvExt.decAvail, tblInvExt.decAlloc, tblInvExt.decOnHand, " & _
                                                "tblInvExt.decValue, tblInvExt.strLocName, '' AS OrderbyCol, ser.intType, tblInvExt.decManuf " & _
                                                "FROM tblInvExt INNER JOIN tblInv ON " & _
                                                "tblInvExt.strPartNumber = tblInv.strPartNumber LEFT JOIN tblInvSerialTypes AS ser " & _
                                                "ON ser.strInvSerialType = tblInv.strInvSerialType " & _
                                                " WHERE (tblInv.intType = 1) AND ((tblInvExt.decOnHand + tblInvExt.decValue) <> 0 OR " & _
                                                "(tblInvExt.decOnHand + tblInvExt.decOnOrder + tblInvExt.decAlloc + tblInvExt.decManuf) <> 0) AND " & _
                                                "(tblInv.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQstrPartNumber,',')))"

                            Dim arrItems() As String
                            Dim intPointer1 As Integer
                            intPointer1 = 0
                            ReDim arrItems(.lvwItems.SelectedItems.Count - 1)
                            For Each lviSelectedItem As ListViewItem In .lvwItems.SelectedItems
                                arrItems(intPointer1) = lviSelectedItem.Text
                                intPointer1 = intPointer1 + 1
                            Next
                            cm.Parameters.AddWithValue("@SQstrPartNumber", Join(arrItems, ","))

                        End If

                        ' Unless all locations are chosen, the selected locations are added as
                        ' another comma-joined parameter. The clause starts with AND because every
                        ' branch above ends inside its WHERE.
                        If Not (.optAll.Checked) Then
                            strSQL = strSQL & " AND (tblInvExt.strLocName IN (SELECT * FROM fnSplitStringAsTable(@SQstrLocName,',')))"

                            Dim arrItems() As String
                            Dim intPointer1 As Integer
                            intPointer1 = 0
                            ' Location texts come from lvwLocations, a separate list from the
                            ' grouping items.
                            ReDim arrItems(.lvwLocations.SelectedItems.Count - 1)
                            For Each lviSelectedItem As ListViewItem In .lvwLocations.SelectedItems
                                arrItems(intPointer1) = lviSelectedItem.Text
                                intPointer1 = intPointer1 + 1
                            Next
                            cm.Parameters.AddWithValue("@SQstrLocName", Join(arrItems, ","))

                        End If

                    End With

                    ' Options other than active or inactive add no bitInactive condition, so both
                    ' active and inactive parts are listed.
                    If OptionsForm.optActiveItems.Checked Then
                        strSQL = strSQL & " AND tblInv.bitInactive = 0"
                    ElseIf OptionsForm.optInactiveItems.Checked Then
                        strSQL = strSQL & " AND tblInv.bitInactive = 1"
                    End If

                    ' PL_InvSortDescription switches the last sort key from part number to
                    ' description. The first two keys always keep rows grouped by OrderbyCol and
                    ' then by location.
                    If PL_InvSortDescription = False Then
                        strSQL = strSQL & " ORDER BY OrderbyCol, tblInvExt.strLocName, tblInv.strPartNumber"
                    Else
                        strSQL = strSQL & " ORDER BY OrderbyCol, tblInvExt.strLocName, tblInv.strDesc"
                    End If

                    ' The text is assigned only after every clause, including ORDER BY, has been
                    ' appended.
                    cm.CommandText = strSQL

                    ' Columns are read by position, so this mapping is tied to the SELECT order
                    ' above: 0 part, 1 description, 2 available, 3 allocated, 4 on hand, 5 value,
                    ' 6 location, 7 OrderbyCol, 8 serial type, 9 manufacturing quantity.
                    Using dr As SqlClient.SqlDataReader = cm.ExecuteReader
                        While dr.Read
                            ' Calling Rows.Add with no values appends a row with default values
                            ' and returns it, and the lines below then fill it column by column.
                            MyDataRow = ds.tblInvSyn.Rows.Add

                            MyDataRow.Item(0) = CStr(dr.Item(0))
                            MyDataRow.Item(1) = CStr(dr.Item(1))

                            'Get available and allocated values

                            For intPointer = 2 To 4
                                ' Reader columns 2 to 4 (available, allocated, on hand) map
                                ' straight onto row columns 2 to 4.
                                MyDataRow.Item(intPointer) = CDec(dr.Item(intPointer))
                            Next

                            'Attempt to calculate accurate Item value
                            decValue = dr.Item(5)   'value of x items
                            decOnHand = dr.Item(4)  '# of items
                            decSystemValue = 0
                            ' The unit value is total value divided by quantity on hand, rounded
                            ' to two places with Math.Round's default banker's rounding. For
                            ' example, 100 over 3 gives 33.333 and is stored as 33.33, and 0.125
                            ' rounds to 0.12. Zero on hand leaves it at 0 instead of dividing by
                            ' zero.
                            If decOnHand <> 0 Then
                                decSystemValue = decValue / decOnHand
                                decSystemValue = Math.Round(decSystemValue, 2)
                            End If

                            ' Row column 5 holds the unit value and row column 6 keeps the stored
                            ' total, so from here on the row indexes run one ahead of the reader
                            ' indexes.
                            MyDataRow.Item(5) = decSystemValue

                            MyDataRow.Item(6) = CDec(dr.Item(5))      'Old Table Value
                            MyDataRow.Item(7) = CStr(dr.Item(6))      'strLocName
                            MyDataRow.Item(8) = CStr(dr.Item(7))      'OrderbyCol
                            ' The serial type comes from a LEFT JOIN, so it can be DBNull for
                            ' parts without a matching serial type. It is copied unconverted.
                            MyDataRow.Item(9) = dr.Item(8)            'Type
                            MyDataRow.Item(10) = CDec(dr.Item(9))     'decManuf
                        End While
                        dr.Close()
                    End Using

                    'START of [Add lot/serial numbers]
                    If OptionsForm.chkSerialLotNumbers.Checked Then
                        ' The serial/lot query is a UNION ALL of serial-numbered stock from
                        ' tblInvSerialExt and lot stock from tblInvLotExt. Both halves are shaped
                        ' to the same ten columns so they can fill tblInvSynSerialNumbers
                        ' together.
                        SerialCmd = New SqlClient.SqlCommand
                        SerialCmd.CommandTimeout = mSystemVariables.PL_ReportTimeout
                        SerialCmd.Connection = mSystemVariables.cn

                        strSQL = ""

                        ' Serial rows get today's date as ExpiryDate, formatted with SQL Server
                        ' style 103 (dd/mm/yyyy), while lot rows use their own dteExpiryDate.
                        ' Value spreads the location's total value by quantity: a location value
                        ' of 500 over 10 on hand with quantity 2 gives 100.00. Value is 0 when
                        ' either location total is 0.
                        str_Serial_Table = "SELECT ISE.strPartNumber AS PartNumber, ISE.strSerialNumber AS SerialNumber, " & _
                                           "ISE.strLocName AS LocName, ISE.decQty, CONVERT(varchar(10), GETDATE(), 103) AS ExpiryDate, ISE.bitDimensionExist AS DimensionExist, " & _
                                           "ISE.strDimension AS Dimension, ROUND(CASE WHEN IE.decValue = 0 OR IE.decOnHand = 0 THEN 0 ELSE " & _
                                           "(IE.decValue / IE.decOnHand) * ISE.decQty END, 2) AS [Value], @SQTypeSN AS [Type], Z.bitTrackExpiryDate AS TrackExpiryDate" & _
                                           " FROM tblInvSerialExt ISE INNER JOIN (SELECT INV.strPartNumber, IST.bitTrackExpiryDate"

                        ' Each half must be joined in a fixed order. That order is: the outer
                        ' SELECT that opens subquery Z, any extra Z columns, this FROM, any extra
                        ' joins inside Z, the type WHERE and its filters, and finally the closing
                        ' text that aliases Z and joins tblInvExt.
                        str_Serial_Extension = " FROM tblInv INV INNER JOIN tblInvSerialTypes IST ON INV.strInvSerialType = IST.strInvSerialType"

                        ' Z keeps only parts flagged bitInvSerialType = 1 whose serial type's
                        ' intType equals the half's type parameter. This is what separates serial
                        ' parts from lot parts between the two halves.
                        str_Where_SN = " WHERE (INV.bitInvSerialType = 1) AND (IST.intType = @SQTypeSN)"

                        ' Closes subquery Z and joins each stock row to tblInvExt on part and
                        ' location, which supplies the value and on-hand figures used for Value.
                        str_Status_Check_SN = " ) Z ON ISE.strPartNumber = Z.strPartNumber INNER JOIN tblInvExt IE ON ISE.strPartNumber = IE.strPartNumber AND ISE.strLocName = IE.strLocName"

                        ' Stock rows with zero or negative quantity are left out.
                        Dim str_Qty_Cond_SN As String = " WHERE (ISE.decQty > 0)"

                        ' The lot half starts with UNION ALL so it follows directly after the
                        ' serial half without removing duplicates. DimensionExist and Dimension
                        ' are fixed at 0 and an empty string to line up with the serial columns.
                        str_Lot_Table = " UNION ALL SELECT ILE.strPartNumber AS PartNumber, ILE.strLotNumber AS SerialNumber, " & _
                                        "ILE.strLocName AS LocName, ILE.decQty, CONVERT(varchar(10), ILE.dteExpiryDate, 103) AS ExpiryDate, 0 AS DimensionExist, '' AS Dimension, " & _
                                        "ROUND(CASE WHEN IE.decValue = 0 OR IE.decOnHand = 0 THEN 0 ELSE " & _
                                        "(IE.decValue / IE.decOnHand) * ILE.decQty END, 2) AS [Value], @SQTypeLot AS [Type], Z.bitTrackExpiryDate AS TrackExpiryDate" & _
                                        " FROM tblInvLotExt ILE INNER JOIN (SELECT INV.strPartNumber, IST.bitTrackExpiryDate"

                        str_Lot_Extension = " FROM tblInv INV INNER JOIN tblInvSerialTypes IST ON INV.strInvSerialType = IST.strInvSerialType"

                        str_Where_LOT = " WHERE (INV.bitInvSerialType = 1) AND (IST.intType = @SQTypeLot)"

                        str_Status_Check_LOT = " ) Z ON ILE.strPartNumber = Z.strPartNumber INNER JOIN tblInvExt IE ON ILE.strPartNumber = IE.strPartNumber AND ILE.strLocName = IE.strLocName"

                        Dim str_Qty_Cond_LOT As String = " WHERE (ILE.decQty > 0)"

                        ' For account sets and assets the filter column lives on tblInvExt, so Z
                        ' also joins tblInvExt and returns its location. The extra condition
                        ' ISE.strLocName = Z.strLocName then ties each serial row to a Z row for
                        ' the same location, so only locations that pass the account-set and
                        ' location filters remain.
                        If OptionsForm.optAcctSets.Checked Then

                            strSQL = str_Serial_Table
                            ' The location column is added before the FROM piece so it lands in
                            ' Z's select list.
                            strSQL = strSQL & ", IE.strLocName"
                            strSQL = strSQL & str_Serial_Extension
                            strSQL = strSQL & " INNER JOIN tblInvExt IE ON INV.strPartNumber = IE.strPartNumber"
                            strSQL = strSQL & str_Where_SN

                            If Not OptionsForm.optAll.Checked Then
                                ' In this branch the location filter sits inside Z, ahead of the
                                ' closing text.
                                strSQL = strSQL & " AND (IE.strLocName IN (SELECT * FROM fnSplitStringAsTable(@SQLocName,',')))"
                            End If

                            strSQL = strSQL & " AND (IE.strAcctSet IN (SELECT * FROM fnSplitStringAsTable(@SQAcctSet,',')))"

                            strSQL = strSQL & str_Status_Check_SN
                            ' Because it is appended straight after the closing text, this
                            ' condition extends the ON clause of the tblInvExt join rather than
                            ' starting a new WHERE.
                            strSQL = strSQL & " AND ISE.strLocName = Z.strLocName"
                            strSQL = strSQL & str_Qty_Cond_SN

                            ' The lot half repeats the same structure using the ILE alias and
                            ' @SQTypeLot.
                            strSQL = strSQL & str_Lot_Table
                            strSQL = strSQL & ", IE.strLocName"
                            strSQL = strSQL & str_Lot_Extension
                            strSQL = strSQL & " INNER JOIN tblInvExt IE ON INV.strPartNumber = IE.strPartNumber"
                            strSQL = strSQL & str_Where_LOT

                            If Not OptionsForm.optAll.Checked Then
                                strSQL = strSQL & " AND (IE.strLocName IN (SELECT * FROM fnSplitStringAsTable(@SQLocName,',')))"
                            End If

                            strSQL = strSQL & " AND (IE.strAcctSet IN (SELECT * FROM fnSplitStringAsTable(@SQAcctSet,',')))"

                            strSQL = strSQL & str_Status_Check_LOT
                            strSQL = strSQL & " AND ILE.strLocName = Z.strLocName"
                            strSQL = strSQL & str_Qty_Cond_LOT

                            ' Both halves refer to the same @SQAcctSet and @SQLocName names, so
                            ' one value of each serves the whole union.
                            Dim arrItems() As String
                            Dim intPointer1 As Integer
                            intPointer1 = 0
                            ReDim arrItems(OptionsForm.lvwItems.SelectedItems.Count - 1)
                            For Each lviSelectedItem As ListViewItem In OptionsForm.lvwItems.SelectedItems
                                arrItems(intPointer1) = lviSelectedItem.Text
                                intPointer1 = intPointer1 + 1
                            Next
                            SerialCmd.Parameters.AddWithValue("@SQAcctSet", Join(arrItems, ","))

                            If Not OptionsForm.optAll.Checked Then
                                Dim arrLocations() As String
                                Dim intPointer2 As Integer
                                intPointer2 = 0
                                ReDim arrLocations(OptionsForm.lvwLocations.SelectedItems.Count - 1)
                                For Each lviSelectedItem As ListViewItem In OptionsForm.lvwLocations.SelectedItems
                                    arrLocations(intPointer2) = lviSelectedItem.Text
                                    intPointer2 = intPointer2 + 1
                                Next
                                SerialCmd.Parameters.AddWithValue("@SQLocName", Join(arrLocations, ","))
                            End If

                        ElseIf OptionsForm.optAssets.Checked Then
                            ' The assets grouping adds tblAccountSets inside Z and filters on its
                            ' intGLAsset against the GL numbers selected in the list.
                            strSQL = str_Serial_Table
                            strSQL = strSQL & ", IE.strLocName"
                            strSQL = strSQL & str_Serial_Extension
                            strSQL = strSQL & " INNER JOIN tblInvExt IE ON INV.strPartNumber = IE.strPartNumber INNER JOIN tblAccountSets ACS ON IE.strAcctSet = ACS.strAcctSet"
                            strSQL = strSQL & str_Where_SN

                            If Not OptionsForm.optAll.Checked Then
                                strSQL = strSQL & " AND (IE.strLocName IN (SELECT * FROM fnSplitStringAsTable(@SQLocName,',')))"
                            End If

                            strSQL = strSQL & " AND (ACS.intGLAsset IN (SELECT * FROM fnSplitStringAsTable(@SQGLNumber,',')))"

                            strSQL = strSQL & str_Status_Check_SN
                            strSQL = strSQL & " AND ISE.strLocName = Z.strLocName"
                            strSQL = strSQL & str_Qty_Cond_SN

                            strSQL = strSQL & str_Lot_Table
                            strSQL = strSQL & ", IE.strLocName"
                            strSQL = strSQL & str_Lot_Extension
                            strSQL = strSQL & " INNER JOIN tblInvExt IE ON INV.strPartNumber = IE.strPartNumber INNER JOIN tblAccountSets ACS ON IE.strAcctSet = ACS.strAcctSet"
                            strSQL = strSQL & str_Where_LOT

                            If Not OptionsForm.optAll.Checked Then
                                strSQL = strSQL & " AND (IE.strLocName IN (SELECT * FROM fnSplitStringAsTable(@SQLocName,',')))"
                            End If

                            strSQL = strSQL & " AND (ACS.intGLAsset IN (SELECT * FROM fnSplitStringAsTable(@SQGLNumber,',')))"

                            strSQL = strSQL & str_Status_Check_LOT
                            strSQL = strSQL & " AND ILE.strLocName = Z.strLocName"
                            strSQL = strSQL & str_Qty_Cond_LOT

                            Dim arrItems() As String
                            Dim intPointer1 As Integer
                            intPointer1 = 0
                            ReDim arrItems(OptionsForm.lvwItems.SelectedItems.Count - 1)
                            For Each lviSelectedItem As ListViewItem In OptionsForm.lvwItems.SelectedItems
                                arrItems(intPointer1) = lviSelectedItem.Text
                                intPointer1 = intPointer1 + 1
                            Next
                            SerialCmd.Parameters.AddWithValue("@SQGLNumber", Join(arrItems, ","))

                            If Not OptionsForm.optAll.Checked Then
                                Dim arrLocations() As String
                                Dim intPointer2 As Integer
                                intPointer2 = 0
                                ReDim arrLocations(OptionsForm.lvwLocations.SelectedItems.Count - 1)
                                For Each lviSelectedItem As ListViewItem In OptionsForm.lvwLocations.SelectedItems
                                    arrLocations(intPointer2) = lviSelectedItem.Text
                                    intPointer2 = intPointer2 + 1
                                Next
                                SerialCmd.Parameters.AddWithValue("@SQLocName", Join(arrLocations, ","))
                            End If


                        ElseIf OptionsForm.optCategory.Checked Then
                            ' Category and item filters are on tblInv, so Z needs no location
                            ' column. The location filter is instead appended after the quantity
                            ' WHERE and applies to the outer serial or lot row. That is why it
                            ' follows str_Qty_Cond_SN here but precedes the closing text in the
                            ' branches above.
                            strSQL = str_Serial_Table
                            strSQL = strSQL & str_Serial_Extension
                            strSQL = strSQL & str_Where_SN
                            strSQL = strSQL & " AND (INV.strCategory IN (SELECT * FROM fnSplitStringAsTable(@SQCategory,',')))"
                            strSQL = strSQL & str_Status_Check_SN
                            strSQL = strSQL & str_Qty_Cond_SN

                            If Not OptionsForm.optAll.Checked Then
                                strSQL = strSQL & " AND (ISE.strLocName IN (SELECT * FROM fnSplitStringAsTable(@SQLocName,',')))"
                            End If

                            strSQL = strSQL & str_Lot_Table
                            strSQL = strSQL & str_Lot_Extension
                            strSQL = strSQL & str_Where_LOT
                            strSQL = strSQL & " AND (INV.strCategory IN (SELECT * FROM fnSplitStringAsTable(@SQCategory,',')))"
                            strSQL = strSQL & str_Status_Check_LOT
                            strSQL = strSQL & str_Qty_Cond_LOT

                            If Not OptionsForm.optAll.Checked Then
                                strSQL = strSQL & " AND (ILE.strLocName IN (SELECT * FROM fnSplitStringAsTable(@SQLocName,',')))"
                            End If

                            Dim arrItems() As String
                            Dim intPointer1 As Integer
                            intPointer1 = 0
                            ReDim arrItems(OptionsForm.lvwItems.SelectedItems.Count - 1)
                            For Each lviSelectedItem As ListViewItem In OptionsForm.lvwItems.SelectedItems
                                arrItems(intPointer1) = lviSelectedItem.Text
                                intPointer1 = intPointer1 + 1
                            Next
                            SerialCmd.Parameters.AddWithValue("@SQCategory", Join(arrItems, ","))

                            If Not OptionsForm.optAll.Checked Then
                                Dim arrLocations() As String
                                Dim intPointer2 As Integer
                                intPointer2 = 0
                                ReDim arrLocations(OptionsForm.lvwLocations.SelectedItems.Count - 1)
                                For Each lviSelectedItem As ListViewItem In OptionsForm.lvwLocations.SelectedItems
                                    arrLocations(intPointer2) = lviSelectedItem.Text
                                    intPointer2 = intPointer2 + 1
                                Next
                                SerialCmd.Parameters.AddWithValue("@SQLocName", Join(arrLocations, ","))
                            End If

                        ElseIf OptionsForm.optItems.Checked Then
                            ' Item grouping works like category but limits Z by part number.
                            strSQL = str_Serial_Table
                            strSQL = strSQL & str_Serial_Extension
                            strSQL = strSQL & str_Where_SN
                            strSQL = strSQL & " AND (INV.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber,',')))"
                            strSQL = strSQL & str_Status_Check_SN
                            strSQL = strSQL & str_Qty_Cond_SN

                            If Not OptionsForm.optAll.Checked Then
                                strSQL = strSQL & " AND (ISE.strLocName IN (SELECT * FROM fnSplitStringAsTable(@SQLocName,',')))"
                            End If

                            strSQL = strSQL & str_Lot_Table
                            strSQL = strSQL & str_Lot_Extension
                            strSQL = strSQL & str_Where_LOT
                            strSQL = strSQL & " AND (INV.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber,',')))"
                            strSQL = strSQL & str_Status_Check_LOT
                            strSQL = strSQL & str_Qty_Cond_LOT

                            If Not OptionsForm.optAll.Checked Then
                                strSQL = strSQL & " AND (ILE.strLocName IN (SELECT * FROM fnSplitStringAsTable(@SQLocName,',')))"
                            End If

                            Dim arrItems() As String
                            Dim intPointer1 As Integer
                            intPointer1 = 0
                            ReDim arrItems(OptionsForm.lvwItems.SelectedItems.Count - 1)
                            For Each lviSelectedItem As ListViewItem In OptionsForm.lvwItems.SelectedItems
                                arrItems(intPointer1) = lviSelectedItem.Text
                                intPointer1 = intPointer1 + 1
                            Next
                            SerialCmd.Parameters.AddWithValue("@SQPartNumber", Join(arrItems, ","))

                            If Not OptionsForm.optAll.Checked Then
                                Dim arrLocations() As String
                                Dim intPointer2 As Integer
                                intPointer2 = 0
                                ReDim arrLocations(OptionsForm.lvwLocations.SelectedItems.Count - 1)
                                For Each lviSelectedItem As ListViewItem In OptionsForm.lvwLocations.SelectedItems
                                    arrLocations(intPointer2) = lviSelectedItem.Text
                                    intPointer2 = intPointer2 + 1
                                Next
                                SerialCmd.Parameters.AddWithValue("@SQLocName", Join(arrLocations, ","))
                            End If

                        End If

                        ' The ORDER BY is appended once after both halves, so it applies to the
                        ' combined union.
                        strSQL = strSQL & " ORDER BY strSerialNumber"

                        SerialCmd.CommandText = strSQL
                        ' Both type parameters are bound once for the whole command, and each half
                        ' compares Z's serial type against its own parameter.
                        SerialCmd.Parameters.AddWithValue("@SQTypeLot", mEntEnums.PL_SerialLotType.LotNumber)
                        SerialCmd.Parameters.AddWithValue("@SQTypeSN", mEntEnums.PL_SerialLotType.SerialNumber)
                        ' The adapter fills a table named tblInvSynSerialNumbers in the same
                        ' dataset, which then reaches both reports with the main rows. The
                        ' connection is already open, so the adapter leaves it open.
                        Dim myDA As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(SerialCmd)
                        myDA.Fill(ds, "tblInvSynSerialNumbers")
                    End If
                    'END of [Add lot/serial numbers]

                    If ds.Tables(0).Rows.Count = 0 Then
                        ' An empty main table ends the run with an exception, so the Catch shows
                        ' this message and reopens the setup dialog. Serial rows on their own do
                        ' not count as data.
                        Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                    Else
                        'Report object created for the express purpose of exporting the report
                        LoadReportToExport(ds)

                        ' The export report has already been built and run from the same dataset.
                        ' The viewer report now merges those rows into its own dataset and
                        ' receives the header values. Its title text must match the one
                        ' LoadReportToExport sets.
                        aReport.DsInvSynSum1.Merge(ds)
                        aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                        aReport.ReportPara.Value = "Inventory by Location: (Current)"
                        aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                        ' Passes the setup dialog's serial/lot choice on to the report.
                        aReport.ShowSerialLot.Value = OptionsForm.chkSerialLotNumbers.Checked
                        Viewer1.LoadDocument(aReport)
                    End If


                Else    'AS at Date Report

                    ' As-at mode derives quantity and value for each part and location from
                    ' decOpenQty and decOpenValue, plus every tracking detail row whose journal
                    ' date is on or before @SQAsAtDate. For example, an opening quantity of 10
                    ' with a detail row of -4 dated before the as-at date and one of +2 dated
                    ' after gives 6.
                    aReport = New arInvSynSum
                    ds = New dsInvSynSum
                    cm = New SqlClient.SqlCommand
                    cm.CommandTimeout = mSystemVariables.PL_ReportTimeout
                    cm.Connection = mSystemVariables.cn
                    strSQL = ""

                    With OptionsForm

                        If .optAcctSets.Checked Then

                            ' Every as-at branch selects six columns in this order: part,
                            ' description, as-at quantity, as-at value, location and OrderbyCol.
                            ' The same two correlated subqueries are repeated in the WHERE, so a
                            ' row is kept only when quantity plus value is non-zero; quantity 5
                            ' with value -5 is dropped.
                            strSQL = strSQL & "SELECT MasterTable.strPartNumber, MasterTable.strDesc, " & _
                                                     "SlaveTable.decOpenQty + (SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0) " & _
                                                     "FROM tblInvTrackingDT INNER JOIN " & _
                                                     "tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                                                     "WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND " & _
                                                     "(tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber) AND " & _
                                                     "(tblInvTrackingDT.strLocName = SlaveTable.strLocName)), " & _
                                                     "SlaveTable.decOpenValue + " & _
                                                     "(SELECT ISNULL(SUM(tblInvTrackingDT.decValue),0) FROM " & _
                                                     "tblInvTrackingDT INNER JOIN " & _
                                                     "tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                                                     "WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND " & _
                                                     "(tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber) AND " & _
                                                     "(tblInvTrackingDT.strLocName = SlaveTable.strLocName)), " & _
                                                     "SlaveTable.strLocName, SlaveTable.strAcctSet AS OrderbyCol " & _
                                               "FROM tblInv as MasterTable INNER JOIN " & _
                                                     "tblInvExt as SlaveTable ON " & _
                                                     "MasterTable.strPartNumber = SlaveTable.strPartNumber " & _
                                               "WHERE (MasterTable.intType = 1) AND (SlaveTable.decOpenQty + " & _
                                                     "(SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0) " & _
                                                     "FROM tblInvTrackingDT INNER JOIN " & _
                                                     "tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                                                     "WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND " & _
                                                     "(tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber) AND " & _
                                                     "(tblInvTrackingDT.strLocName = SlaveTable.strLocName)) + SlaveTable.decOpenValue + " & _
                                                     "(SELECT ISNULL(SUM(tblInvTrackingDT.decValue),0) FROM tblInvTrackingDT " & _
                                                     "INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                                                     "WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND " & _
                                                     "(tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber) AND " & _
                                                     "(tblInvTrackingDT.strLocName = SlaveTable.strLocName)) <> 0) AND " & _
                                                     "(SlaveTable.strAcctSet IN (SELECT * FROM fnSplitStringAsTable(@SQstrAcctSet,',')))"

                            Dim arrItems() As String
                            Dim intPointer1 As Integer
                            intPointer1 = 0
                            ReDim arrItems(.lvwItems.SelectedItems.Count - 1)
                            For Each lviSelectedItem As ListViewItem In .lvwItems.SelectedItems
                                arrItems(intPointer1) = lviSelectedItem.Text
                                intPointer1 = intPointer1 + 1
                            Next
                            cm.Parameters.AddWithValue("@SQstrAcctSet", Join(arrItems, ","))

                        ElseIf .optAssets.Checked Then

                            ' The assets grouping joins tblAccountSets and tblAccounts as in
                            ' current mode, filtering and sorting by the GL asset account.
                            strSQL = strSQL & "SELECT MasterTable.strPartNumber, MasterTable.strDesc, " & _
                                                     "SlaveTable.decOpenQty + (SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0) " & _
                                                     "FROM tblInvTrackingDT INNER JOIN " & _
                                                     "tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                                                     "WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND " & _
                                                     "(tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber) AND " & _
                                                     "(tblInvTrackingDT.strLocName = SlaveTable.strLocName)), " & _
                                                     "SlaveTable.decOpenValue + " & _
                                                     "(SELECT ISNULL(SUM(tblInvTrackingDT.decValue),0) " & _
                                                     "FROM tblInvTrackingDT INNER JOIN tblInvTracking ON " & _
                                                     "tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                                                     "WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND " & _
                                                     "(tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber) AND " & _
                                                     "(tblInvTrackingDT.strLocName = SlaveTable.strLocName)), " & _
                                                     "SlaveTable.strLocName, CAST(tblAccounts.intGLNumber AS varchar(50)) + ' ' + " & _
                                                     "tblAccounts.strDesc AS OrderbyCol FROM tblInv as MasterTable " & _
                                               " INNER JOIN tblInvExt as SlaveTable ON " & _
                                                     "MasterTable.strPartNumber = SlaveTable.strPartNumber INNER JOIN " & _
                                                     "tblAccountSets ON SlaveTable.strAcctSet = tblAccountSets.strAcctSet INNER JOIN " & _
                                                     "tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber  " & _
                                               "WHERE " & _
                                                     "(MasterTable.intType = 1) AND (SlaveTable.decOpenQty + " & _
                                                     "(SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0) " & _
                                                     "FROM tblInvTrackingDT INNER JOIN tblInvTracking ON " & _
                                                     "tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                                                     "WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND " & _
                                                     "(tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber) AND " & _
                                                     "(tblInvTrackingDT.strLocName = SlaveTable.strLocName)) + " & _
                                                     "SlaveTable.decOpenValue + (SELECT ISNULL(SUM(tblInvTrackingDT.decValue),0) FROM " & _
                                                     "tblInvTrackingDT INNER JOIN tblInvTracking ON " & _
                                                     "tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                                                     "WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND " & _
                                                     "(tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber) AND " & _
                                                     "(tblInvTrackingDT.strLocName = SlaveTable.strLocName)) <> 0) AND " & _
                                                     "(tblAccounts.intGLNumber IN (SELECT * FROM fnSplitStringAsTable(@SQintGLNumber,',')))"

                            Dim arrItems() As String
                            Dim intPointer1 As Integer
                            intPointer1 = 0
                            ReDim arrItems(.lvwItems.SelectedItems.Count - 1)
                            For Each lviSelectedItem As ListViewItem In .lvwItems.SelectedItems
                                arrItems(intPointer1) = lviSelectedItem.Text
                                intPointer1 = intPointer1 + 1
                            Next
                            cm.Parameters.AddWithValue("@SQintGLNumber", Join(arrItems, ","))

                        ElseIf .optCategory.Checked Then

                            ' Category grouping filters and sorts on MasterTable.strCategory,
                            ' MasterTable being the tblInv alias.
                            strSQL = strSQL & "SELECT MasterTable.strPartNumber, MasterTable.strDesc, " & _
                                                     "SlaveTable.decOpenQty + (SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0) " & _
                                                     "FROM tblInvTrackingDT INNER JOIN tblInvTracking ON " & _
                                                     "tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                                                     "WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND " & _
                                                     "(tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber) AND " & _
                                                     "(tblInvTrackingDT.strLocName = SlaveTable.strLocName)), " & _
                                                     "SlaveTable.decOpenValue + " & _
                                                     "(SELECT ISNULL(SUM(tblInvTrackingDT.decValue),0) FROM " & _
                                                     "tblInvTrackingDT INNER JOIN tblInvTracking ON " & _
                                                     "tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                                                     "WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND " & _
                                                     "(tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber) AND " & _
                                                     "(tblInvTrackingDT.strLocName = SlaveTable.strLocName)), " & _
                                                     "SlaveTable.strLocName, MasterTable.strCategory AS OrderbyCol FROM tblInv as MasterTable " & _
                                               "INNER JOIN tblInvExt as SlaveTable ON " & _
                                                     "MasterTable.strPartNumber = SlaveTable.strPartNumber " & _
                                                     "WHERE (MasterTable.intType = 1) AND (SlaveTable.decOpenQty + " & _
                                                     "(SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0) FROM tblInvTrackingDT " & _
                                                     "INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = " & _
                                                     "tblInvTracking.lngInvTrackID WHERE " & _
                                                     "(tblInvTracking.dteJournalDate <= @SQAsAtDate) AND " & _
                                                     "(tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber) AND " & _
                                                     "(tblInvTrackingDT.strLocName = SlaveTable.strLocName)) + " & _
                                                     "SlaveTable.decOpenValue + (SELECT ISNULL(SUM(tblInvTrackingDT.decValue),0) " & _
                                                     "FROM tblInvTrackingDT INNER JOIN tblInvTracking ON " & _
                                                     "tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID WHERE " & _
                                                     "(tblInvTracking.dteJournalDate <= @SQAsAtDate) AND " & _
                                                     "(tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber) AND " & _
                                                     "(tblInvTrackingDT.strLocName = SlaveTable.strLocName)) <> 0) AND " & _
                                                     "(MasterTable.strCategory IN (SELECT * FROM fnSplitStringAsTable(@SQstrCategory,',')))"


                            Dim arrItems() As String
                            Dim intPointer1 As Integer
                            intPointer1 = 0
                            ReDim arrItems(.lvwItems.SelectedItems.Count - 1)
                            For Each lviSelectedItem As ListViewItem In .lvwItems.SelectedItems
                                arrItems(intPointer1) = lviSelectedItem.Text
                                intPointer1 = intPointer1 + 1
                            Next
                            cm.Parameters.AddWithValue("@SQstrCategory", Join(arrItems, ","))

                        Else

                            ' The remaining case filters by part number and uses an empty
                            ' OrderbyCol, as in current mode.
                            strSQL = strSQL & "SELECT MasterTable.strPartNumber, MasterTable.strDesc, " & _
                                                     "SlaveTable.decOpenQty + (SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0) " & _
                                                     "FROM tblInvTrackingDT INNER JOIN tblInvTracking ON " & _
                                                     "tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                                                     "WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND " & _
                                                     "(tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber) AND " & _
                                                     "(tblInvTrackingDT.strLocName = SlaveTable.strLocName)), " & _
                                                     "SlaveTable.decOpenValue + " & _
                                                     "(SELECT ISNULL(SUM(tblInvTrackingDT.decValue),0) FROM " & _
                                                     "tblInvTrackingDT INNER JOIN tblInvTracking ON " & _
                                                     "tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                                                     "WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND " & _
                                                     "(tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber) AND " & _
                                                     "(tblInvTrackingDT.strLocName = SlaveTable.strLocName)), " & _
                                                     "SlaveTable.strLocName, '' AS OrderbyCol FROM tblInv as " & _
                                                     "MasterTable INNER JOIN tblInvExt as SlaveTable ON " & _
                                                     "MasterTable.strPartNumber = SlaveTable.strPartNumber WHERE " & _
                                                     "(MasterTable.intType = 1) AND (SlaveTable.decOpenQty + " & _
                                                     "(SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0) FROM tblInvTrackingDT INNER JOIN " & _
                                                     "tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                                                     "WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND " & _
                                                     "(tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber) AND " & _
                                                     "(tblInvTrackingDT.strLocName = SlaveTable.strLocName)) + " & _
                                                     "SlaveTable.decOpenValue + (SELECT ISNULL(SUM(tblInvTrackingDT.decValue),0) " & _
                                                     "FROM tblInvTrackingDT INNER JOIN " & _
                                                     "tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                                                     "WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND " & _
                                                     "(tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber) AND " & _
                                                     "(tblInvTrackingDT.strLocName = SlaveTable.strLocName)) <> 0) AND " & _
                                                     "(MasterTable.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQstrPartNumber,',')))"

                            Dim arrItems() As String
                            Dim intPointer1 As Integer
                            intPointer1 = 0
                            ReDim arrItems(.lvwItems.SelectedItems.Count - 1)
                            For Each lviSelectedItem As ListViewItem In .lvwItems.SelectedItems
                                arrItems(intPointer1) = lviSelectedItem.Text
                                intPointer1 = intPointer1 + 1
                            Next
                            cm.Parameters.AddWithValue("@SQstrPartNumber", Join(arrItems, ","))

                        End If

                        ' The location filter applies to SlaveTable, the tblInvExt alias, using
                        ' @SQstrLocName.
                        If Not .optAll.Checked Then
                            strSQL = strSQL & " AND (SlaveTable.strLocName IN (SELECT * FROM fnSplitStringAsTable(@SQstrLocName,',')))"

                            Dim arrItems() As String
                            Dim intPointer1 As Integer
                            intPointer1 = 0
                            ReDim arrItems(.lvwLocations.SelectedItems.Count - 1)
                            For Each lviSelectedItem As ListViewItem In .lvwLocations.SelectedItems
                                arrItems(intPointer1) = lviSelectedItem.Text
                                intPointer1 = intPointer1 + 1
                            Next
                            cm.Parameters.AddWithValue("@SQstrLocName", Join(arrItems, ","))

                        End If

                        ' Here the activity filter sits inside the With block, but it still comes
                        ' before ORDER BY.
                        If .optActiveItems.Checked Then
                            strSQL = strSQL & " AND MasterTable.bitInactive = 0"
                        ElseIf .optInactiveItems.Checked Then
                            strSQL = strSQL & " AND MasterTable.bitInactive = 1"
                        End If

                    End With

                    ' The sort uses the same keys as current mode, expressed through the
                    ' MasterTable and SlaveTable aliases.
                    If PL_InvSortDescription = False Then
                        strSQL = strSQL & " ORDER BY OrderbyCol, SlaveTable.strLocName, MasterTable.strPartNumber"
                    Else
                        strSQL = strSQL & " ORDER BY OrderbyCol, SlaveTable.strLocName, MasterTable.strDesc"
                    End If

                    ' When serial/lot numbers are requested, a plain text replace switches every
                    ' tracking date comparison from dteJournalDate to dteSystemDate. It runs after
                    ' the whole statement is built, so all four subquery copies change together.
                    ' Any clause added later that names the journal date column would change too.
                    If OptionsForm.chkSerialLotNumbers.Checked Then
                        strSQL = strSQL.Replace("tblInvTracking.dteJournalDate", "tblInvTracking.dteSystemDate")
                    End If

                    cm.CommandText = strSQL

                    ' The as-at date is bound once and reused by every subquery that names
                    ' @SQAsAtDate.
                    cm.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt.Value)

                    ' Reader columns here are 0 part, 1 description, 2 quantity, 3 value, 4
                    ' location and 5 OrderbyCol, so the indexes differ from the current-mode loop.
                    Using dr As SqlClient.SqlDataReader = cm.ExecuteReader
                        While dr.Read
                            MyDataRow = ds.tblInvSyn.Rows.Add

                            MyDataRow.Item(0) = CStr(dr.Item(0))
                            MyDataRow.Item(1) = CStr(dr.Item(1))
                            ' Available and allocated are not rebuilt for a past date, so they are
                            ' written as 0, matching the report title's note.
                            MyDataRow.Item(2) = 0D
                            MyDataRow.Item(3) = 0D
                            MyDataRow.Item(4) = CDec(dr.Item(2))

                            'Attempt to calculate accurate Item value
                            decValue = dr.Item(3)   'value of x items
                            decOnHand = dr.Item(2)  '# of items

                            decSystemValue = 0
                            ' Same unit-value rule as current mode: value over quantity rounded to
                            ' two places, or 0 when quantity is 0.
                            If decOnHand <> 0 Then
                                decSystemValue = decValue / decOnHand
                                decSystemValue = Math.Round(decSystemValue, 2)
                            End If
                            MyDataRow.Item(5) = decSystemValue

                            MyDataRow.Item(6) = CDec(dr.Item(3))      'Old Table Value
                            MyDataRow.Item(7) = CStr(dr.Item(4))      'strLocName
                            MyDataRow.Item(8) = CStr(dr.Item(5))      'OrderbyCol
                            ' Manufacturing quantity is set to 0, and row column 9 (serial type)
                            ' is left unset in as-at mode.
                            MyDataRow.Item(10) = 0D
                        End While
                        dr.Close()
                    End Using

                    'START of [Add lot/serial numbers]
                    If OptionsForm.chkSerialLotNumbers.Checked Then
                        ' As-at serial rows come from tblSerialNumberTracking rather than the
                        ' serial and lot extension tables. Only parts whose serial type equals
                        ' @SQTypeSN pass the TRACK join, so lot-tracked parts get no detail rows
                        ' in this mode.
                        SerialCmd = New SqlClient.SqlCommand
                        SerialCmd.Connection = mSystemVariables.cn
                        ' Serial numbers are cut to their first 25 characters, and a missing
                        ' tracking expiry date falls back to today in style 103. Dimension fields
                        ' come from tblInvSerialExt through a LEFT JOIN, with ISNULL defaults when
                        ' no matching row exists. Value spreads the tblInvExt value and on-hand
                        ' over Z's quantity.
                        strSQL = "SELECT SNT.strPartNumber AS PartNumber, SUBSTRING(SNT.strSerialNumber,1,25) AS SerialNumber, SNT.strLocation AS LocName, " & _
                                    "Z.decQty, CONVERT(varchar(10), ISNULL(SNT.dteExpiryDate, GETDATE()), 103) AS ExpiryDate, ISNULL(CASE WHEN TRACK.intType = @SQTypeSN THEN ISE.bitDimensionExist ELSE 0 END,0) AS DimensionExist, " & _
                                    "ISNULL(CASE WHEN TRACK.intType = @SQTypeSN THEN ISE.strDimension ELSE '' END,'') AS Dimension, ROUND(CASE WHEN IE.decValue = 0 OR IE.decOnHand = 0 THEN 0 ELSE " & _
                                    "(IE.decValue / IE.decOnHand) * Z.decQty END, 2) AS [Value], TRACK.intType AS [Type], TRACK.bitTrackExpiryDate AS TrackExpiryDate"

                        ' Z nets the tracking rows of each part, serial and location up to the
                        ' as-at date, counting rows whose status equals @SQintStatus as negative.
                        ' For example, a row of 1 and a later row of 1 with that status net to 0,
                        ' and the outer WHERE drops them. MAX(lngID) picks the highest-numbered
                        ' tracking row in the group.
                        strSQL = strSQL & " FROM (SELECT strPartNumber, strLocation, strSerialNumber, " & _
                            "SUM(CASE WHEN intStatus = @SQintStatus THEN decQty * -1 ELSE decQty END) AS decQty, " & _
                            "MAX(lngID) AS lngID " & _
                            "FROM tblSerialNumberTracking " & _
                            "WHERE dteUpdatedDate <= @SQAsAtDate " & _
                            "GROUP BY strPartNumber, strSerialNumber, strLocation) Z"
                        ' Joining back on that highest lngID gives the location and expiry date
                        ' from that one tracking row.
                        strSQL = strSQL & " INNER JOIN tblSerialNumberTracking SNT ON Z.lngID = SNT.lngID"
                        strSQL = strSQL & " INNER JOIN tblInvExt IE ON SNT.strPartNumber = IE.strPartNumber AND SNT.strLocation = IE.strLocName"
                        strSQL = strSQL & " INNER JOIN tblInv INV ON IE.strPartNumber = INV.strPartNumber"
                        ' tblAccountSets is joined for every grouping so the assets filter can
                        ' refer to ACS.intGLAsset.
                        strSQL = strSQL & " INNER JOIN tblAccountSets ACS ON IE.strAcctSet = ACS.strAcctSet"
                        strSQL = strSQL & " INNER JOIN (SELECT INV.strPartNumber, IST.intType, IST.bitTrackExpiryDate FROM tblInv INV " & _
                            "INNER JOIN tblInvSerialTypes IST ON INV.strInvSerialType = IST.strInvSerialType WHERE (INV.bitInvSerialType = 1) AND " & _
                            "(IST.intType = @SQTypeSN)) TRACK ON SNT.strPartNumber = TRACK.strPartNumber"
                        strSQL = strSQL & " LEFT JOIN tblInvSerialExt ISE ON SNT.strPartNumber = ISE.strPartNumber AND SNT.strLocation = ISE.strLocName AND SNT.strSerialNumber = ISE.strSerialNumber"
                        ' Each grouping filter below is appended with AND after this WHERE.
                        strSQL = strSQL & " WHERE (Z.decQty > 0)"

                        If OptionsForm.optAcctSets.Checked Then

                            strSQL = strSQL & " AND (IE.strAcctSet IN (SELECT * FROM fnSplitStringAsTable(@SQAcctSet,',')))"
                            Dim arrItems() As String
                            Dim intPointer1 As Integer
                            intPointer1 = 0
                            ReDim arrItems(OptionsForm.lvwItems.SelectedItems.Count - 1)
                            For Each lviSelectedItem As ListViewItem In OptionsForm.lvwItems.SelectedItems
                                arrItems(intPointer1) = lviSelectedItem.Text
                                intPointer1 = intPointer1 + 1
                            Next
                            SerialCmd.Parameters.AddWithValue("@SQAcctSet", Join(arrItems, ","))

                        ElseIf OptionsForm.optAssets.Checked Then

                            strSQL = strSQL & " AND (ACS.intGLAsset IN (SELECT * FROM fnSplitStringAsTable(@SQGLNumber,',')))"
                            Dim arrItems() As String
                            Dim intPointer1 As Integer
                            intPointer1 = 0
                            ReDim arrItems(OptionsForm.lvwItems.SelectedItems.Count - 1)
                            For Each lviSelectedItem As ListViewItem In OptionsForm.lvwItems.SelectedItems
                                arrItems(intPointer1) = lviSelectedItem.Text
                                intPointer1 = intPointer1 + 1
                            Next
                            SerialCmd.Parameters.AddWithValue("@SQGLNumber", Join(arrItems, ","))

                        ElseIf OptionsForm.optCategory.Checked Then
                            strSQL = strSQL & " AND (INV.strCategory IN (SELECT * FROM fnSplitStringAsTable(@SQCategory,',')))"
                            Dim arrItems() As String
                            Dim intPointer1 As Integer
                            intPointer1 = 0
                            ReDim arrItems(OptionsForm.lvwItems.SelectedItems.Count - 1)
                            For Each lviSelectedItem As ListViewItem In OptionsForm.lvwItems.SelectedItems
                                arrItems(intPointer1) = lviSelectedItem.Text
                                intPointer1 = intPointer1 + 1
                            Next
                            SerialCmd.Parameters.AddWithValue("@SQCategory", Join(arrItems, ","))

                        ElseIf OptionsForm.optItems.Checked Then
                            strSQL = strSQL & " AND (INV.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber,',')))"
                            Dim arrItems() As String
                            Dim intPointer1 As Integer
                            intPointer1 = 0
                            ReDim arrItems(OptionsForm.lvwItems.SelectedItems.Count - 1)
                            For Each lviSelectedItem As ListViewItem In OptionsForm.lvwItems.SelectedItems
                                arrItems(intPointer1) = lviSelectedItem.Text
                                intPointer1 = intPointer1 + 1
                            Next
                            SerialCmd.Parameters.AddWithValue("@SQPartNumber", Join(arrItems, ","))

                        End If

                        If Not OptionsForm.optAll.Checked Then
                            ' This location filter is on IE.strLocName and uses @SQstrLocName,
                            ' whereas the current-mode serial query uses @SQLocName. Each name
                            ' must match within its own command.
                            strSQL = strSQL & " AND (IE.strLocName IN (SELECT * FROM fnSplitStringAsTable(@SQstrLocName,',')))"

                            Dim arrItems() As String
                            Dim intPointer1 As Integer
                            intPointer1 = 0
                            ReDim arrItems(OptionsForm.lvwLocations.SelectedItems.Count - 1)
                            For Each lviSelectedItem As ListViewItem In OptionsForm.lvwLocations.SelectedItems
                                arrItems(intPointer1) = lviSelectedItem.Text
                                intPointer1 = intPointer1 + 1
                            Next
                            SerialCmd.Parameters.AddWithValue("@SQstrLocName", Join(arrItems, ","))

                        End If

                        ' Sorts by the full serial number in tracking, not the 25-character column
                        ' returned.
                        strSQL = strSQL & " ORDER BY SNT.strSerialNumber"

                        SerialCmd.CommandText = strSQL
                        SerialCmd.CommandTimeout = mSystemVariables.PL_ReportTimeout
                        ' Binds the status value that the Z subquery negates when netting
                        ' quantities.
                        SerialCmd.Parameters.AddWithValue("@SQintStatus", mEntEnums.PL_SerialNumberStatus.Sold)
                        SerialCmd.Parameters.AddWithValue("@SQTypeSN", mEntEnums.PL_SerialLotType.SerialNumber)
                        SerialCmd.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt.Value)
                        Dim myDA As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(SerialCmd)
                        myDA.Fill(ds, "tblInvSynSerialNumbers")
                    End If
                    'END of [Add lot/serial numbers]

                    If ds.Tables(0).Rows.Count = 0 Then
                        Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                    Else
                        'Report object created for the express purpose of exporting the report
                        LoadReportToExport(ds)

                        aReport.DsInvSynSum1.Merge(ds)
                        aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                        aReport.ReportPara.Value = "Inventory by Location: (As At: " & Format(OptionsForm.dtpAsAt.Value, "SHORT DATE") & ") - Available / Allocated Not Shown"
                        aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                        aReport.ShowSerialLot.Value = OptionsForm.chkSerialLotNumbers.Checked
                        Viewer1.LoadDocument(aReport)
                    End If

                End If

            Catch ex As Exception
                ' Any error, including the NoDataFoundException for an empty report, is shown and
                ' the setup dialog reopened. Accepting it runs this method again, nested inside
                ' this handler. Cancelling it closes the form if the viewer has no pages.
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
                btnRedo.PerformClick()
            Finally
                ' The connection is closed whether the report succeeded or not, and a failure to
                ' close is ignored.
                Try
                    'Close the connection (if it isn't already)
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                Catch ex As Exception
                End Try
            End Try

        End If

    End Sub

    ''' <summary>
    ''' All email and export handlers use the company name and form caption as the title. The email
    ''' handlers pass True as the third argument where the export handlers pass False. PDF and Word
    ''' use the viewer's document as displayed.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Excel uses aReportExport, the copy generated without wrapping and with some sections hidden,
    ''' rather than the viewer's document. It is assigned only by LoadReportToExport.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), aReportExport.Document, True, Nothing, "", False, "", False, EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Word, like PDF, takes the document currently loaded in the viewer.
    ''' </summary>
    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Export counterpart of the PDF email handler, differing only in the third argument.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Export counterpart of the Excel email handler, likewise reading aReportExport.
    ''' </summary>
    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), aReportExport.Document, False, Nothing, "", False, "", False, EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Export counterpart of the Word email handler.
    ''' </summary>
    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Builds a second arInvSynSum from the same dataset for export, with the viewer report's
    ''' header values, no wrapping on top-level text boxes and labels, and a PageStart handler that
    ''' hides sections as pages are made. Run is called here, so the document is complete before any
    ''' Excel item reads it. Each call creates a new instance, so the handler is attached once per
    ''' report.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As DataSet)

        ' Reset before Run so RemovePageHeader counts this report's pages from 1.
        reportPageCount = 0

        'Create report object
        aReportExport = New arInvSynSum
        ' Merges the dataset's rows, including any serial/lot table, into the report's own
        ' dataset.
        aReportExport.DsInvSynSum1.Merge(dataSet)
        aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
        aReportExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
        aReportExport.ShowSerialLot.Value = OptionsForm.chkSerialLotNumbers.Checked

        ' These title texts repeat the ones set on aReport in RefreshForm and must be kept
        ' identical to them.
        If OptionsForm.optCurrent.Checked Then
            aReportExport.ReportPara.Value = "Inventory by Location: (Current)"
        Else
            aReportExport.ReportPara.Value = "Inventory by Location: (As At: " & Format(OptionsForm.dtpAsAt.Value, "SHORT DATE") & ") - Available / Allocated Not Shown"
        End If

        Dim objTextBox As New TextBox
        Dim objLabel As New Label

        'Set all the textboxes wordwrap property for printing
        For x As Integer = 0 To aReportExport.Sections.Count - 1
            For y As Integer = 0 To aReportExport.Sections(x).Controls.Count - 1
                ' Controls are matched by the simple name of their runtime type, so only controls
                ' whose type is named exactly TextBox or Label are changed.
                If aReportExport.Sections(x).Controls(y).[GetType]().Name = "TextBox" Then
                    Dim objTextBoxExport As TextBox = CType(aReportExport.Sections(x).Controls(y), TextBox)
                    objTextBoxExport.WrapMode = WrapMode.NoWrap
                End If
                If aReportExport.Sections(x).Controls(y).[GetType]().Name = "Label" Then
                    Dim objLabelExport As Label = CType(aReportExport.Sections(x).Controls(y), Label)
                    objLabelExport.WrapMode = WrapMode.NoWrap
                End If
            Next
        Next

        ' The handler is attached before Run so it sees every page start, including the first.
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader

        ' Run generates all pages now, and the Excel handlers later read the finished document.
        aReportExport.Run()

    End Sub

    ''' <summary>
    ''' PageStart handler for aReportExport. It counts pages, keeps the section named Section2 only
    ''' on the first page, and hides Section5 and the ReportInfo1 control on every page. The changes
    ''' stay in effect, so page 1 (count 1) shows Section2 without ReportInfo1, and from page 2
    ''' (count 2) on, Section2 is hidden entirely.
    ''' </summary>
    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As EventArgs)

        reportPageCount = reportPageCount + 1

        If reportPageCount > 1 Then
            ' TryCast works here because the handler is attached only to arInvSynSum instances, in
            ' LoadReportToExport.
            TryCast(sender, arInvSynSum).Sections("Section2").Visible = False
        End If

        TryCast(sender, arInvSynSum).Sections("Section5").Visible = False
        TryCast(sender, arInvSynSum).Sections("Section2").Controls("ReportInfo1").Visible = False

    End Sub

End Class
End Namespace
