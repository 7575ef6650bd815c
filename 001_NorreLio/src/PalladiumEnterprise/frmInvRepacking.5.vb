' Supports a repacking document form that moves between saved documents, guards cell editing in
' the original-items grid, checks whether the form can be recorded, shows stock figures per
' warehouse, finds a default stock location and copies summed original costs onto the repackaged
' rows. Every database method shares the single connection mSystemVariables.cn, opening it if
' needed and closing it in its Finally block; FetchInvLocation closes it only when it opened it
' itself. Both grids use the same column layout: 1 part number, 2 warehouse text shown in the info
' labels, 3 location name, 4 quantity, 5 bin, 8 unit cost and 9 extended cost.
Imports System.Data.SqlClient
Imports System.Math
Imports DaltaBex.PalladiumControls
Imports C1.Win.C1FlexGrid

Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Modules.SystemRules
Imports NorreLio.Palladium.Common.Modules.Inventory
Imports NorreLio.PalladiumEnterprise.Library.Functions.Inventory

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvRepacking
    Inherits System.Windows.Forms.Form

#Region " COMMAND PROCESSOR "
    '****************************************************************************
    '*	Name:			PreviousDocument()
    '*	Created:		July 2010
    '*
    '*	Calls:			General.SetExistingFiles
    '*	Called By:      Form (Various)
    '*	Description:	Moves to the Previous Doc if there is one, if one does not exist an error message is shows
    '*
    '*	Parameters: none 
    '*	Returns:	none
    '*	Modification History:   
    '*		'09/08/2011 Added code to display the paperclip icon if files exist for the doc
    '****************************************************************************
    Public Sub PreviousDocument()
        Try
            ' The query runs before ClearForm, so lblDocNumber still holds the current document ID
            ' when it is used as the parameter.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            ' MAX of all IDs below the current one gives the nearest earlier ID in the column's
            ' own sort order.
            Dim cmd As New SqlClient.SqlCommand("SELECT MAX(strRepackDocID) FROM tblInvRepackDoc WHERE strRepackDocID < @SQDocNumber", mSystemVariables.cn)
            cmd.Parameters.AddWithValue("@SQDocNumber", lblDocNumber.Text)
            ' When there is no earlier document, MAX returns NULL and ExecuteScalar gives DBNull;
            ' converting that to String throws, and the Catch turns this into the "No further
            ' documents" message.
            Dim strDocID As String = cmd.ExecuteScalar()
            ' If ClearForm returns False, the current document stays on screen and nothing is
            ' loaded.
            If ClearForm(False, True) = False Then Exit Sub
            LoadDocument(strDocID)
            ' The paperclip refresh comes after LoadDocument, so it uses whatever strTempGuid
            ' holds once the new document has loaded.
            Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, Settings.mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap(), My.Resources.PaperclipHot.ToBitmap())
        Catch
            ' Any failure in the block, not just a missing document, ends up showing this same
            ' message.
            System.Windows.Forms.MessageBox.Show("No further " & Me.Text & " documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            ' The inner Try hides any error from closing the connection, so the Finally block
            ' cannot raise an error of its own.
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub


    '****************************************************************************
    '*	Name:			NextDocument()
    '*	Created:		July 2010
    '*
    '*	Calls:			General.SetExistingFiles
    '*	Called By:      Form (Various)
    '*	Description:	Moves to the Next Doc if there is one, if one does not exist an error message is shows
    '*
    '*	Parameters: none 
    '*	Returns:	none
    '*	Modification History:   
    '*		'09/08/2011 Added code to display the paperclip icon if files exist for the doc
    '****************************************************************************
    Public Sub NextDocument()
        Try
            ' This mirrors PreviousDocument, except that the query moves forward through the IDs.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            ' MIN of all IDs above the current one gives the nearest later ID; at the last
            ' document it returns NULL, and the String conversion throws into the Catch.
            Dim cmd As New SqlClient.SqlCommand("SELECT MIN(strRepackDocID) FROM tblInvRepackDoc WHERE strRepackDocID > @SQDocNumber", mSystemVariables.cn)
            cmd.Parameters.AddWithValue("@SQDocNumber", lblDocNumber.Text)
            Dim strDocID As String = cmd.ExecuteScalar()
            ' As in PreviousDocument, the next ID is read before the form is cleared, and a
            ' refused clear leaves the current document in place.
            If ClearForm(False, True) = False Then Exit Sub
            LoadDocument(strDocID)
            Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, Settings.mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap(), My.Resources.PaperclipHot.ToBitmap())
        Catch
            System.Windows.Forms.MessageBox.Show("No further " & Me.Text & " documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

#End Region

#Region "GRID EVENTS"

#Region "GRID EVENT HANDLERS"
    '********************************************************
    '*	Name:			flxOriginalIItems_KeyDown()
    '*	Created:		Aug 2010
    '*
    '*	Calls:			flxOriginalIItems_CellButtonClick
    '*	Called By:      flxOriginalIItems (KeyDown event)
    '*	Description:	Handles various flexgrid and ComboBox functions
    '*  
    '*  Parameters:	sender	: Object sending the event
    '*                  e		: Keyboard flags
    '*	Returns:		Nothing
    '*	Modification History:	
    '*
    '********************************************************
    Private Sub flxOriginalIItems_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles flxOriginalIItems.KeyDown
        ' The whole handler sits inside an empty Catch, so an error here never reaches the user.
        Try
            ' Hack to handle <Enter> key
            If ((flxOriginalIItems.Selection.c1 = 1) And (Not flxOriginalIItems.Selection.ContainsRow(0))) Then
                ' The Enter handling applies only when the selection starts in the part-number
                ' column and does not include header row 0.
                If (e.KeyCode = Keys.Enter) Then
                    ' Suppressing the key press stops the grid from running its own Enter handling
                    ' after the forced finish-edit and button click.
                    e.SuppressKeyPress = True
                    ' Force end edit on <Enter> key
                    flxOriginalIItems.FinishEditing(True)
                    ' Cause a click
                    Dim eArgs As C1.Win.C1FlexGrid.RowColEventArgs
                    ' The event args point at the top-left cell of the selection, which is the
                    ' part-number cell in column 1.
                    eArgs = New C1.Win.C1FlexGrid.RowColEventArgs(flxOriginalIItems.Selection.r1, flxOriginalIItems.Selection.c1)
                    ' The handler is called directly with a Nothing sender, so the code it runs
                    ' must not depend on sender.
                    flxOriginalIItems_CellButtonClick(Nothing, eArgs)
                End If
            End If
            ' The last key is stored for later use; Shift+Tab is stored as Keys.Left, so a reader
            ' of _lastKeysOI sees a move to the left instead of a forward Tab.
            _lastKeysOI = e.KeyCode
            If e.Modifiers = Keys.Shift And e.KeyCode = Keys.Tab Then _lastKeysOI = Keys.Left
        Catch
        End Try
    End Sub

    '********************************************************
    '*	Name:			flxOriginalIItems_BeforeEdit()
    '*	Created:		July 2010
    '*
    '*	Calls:			---
    '*	Called By:      flxOriginalIItems (BeforeEdit event)
    '*	Description:	Determines if the active cell is editable
    '*  
    '*  Parameters:	sender	: Object sending the event
    '*                  e		: cell co-ordinates
    '*	Returns:		e.Cancel
    '*	Modification History:	
    '*    10/18/2010   Added code to handle the bin col.  
    '********************************************************
    Private Sub flxOriginalIItems_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxOriginalIItems.BeforeEdit
        ' Header row 0 is never checked here.
        If (e.Row <> 0) Then
            ' When the part-number cell is empty, every other column is locked; a new blank row
            ' accepts only a part number in column 1.
            If ((CStr(flxOriginalIItems.Item(e.Row, 1)) = "") And (Not e.Col = 1)) Then
                e.Cancel = True
            End If

            ' The bin column (5) stays locked whenever the system setting does not allow bins,
            ' even on rows that already have a part number.
            If (e.Col = 5) Then
                If mSystemVariables.PL_BinAllow = False Then e.Cancel = True
            End If
        End If
    End Sub

    '******************************************************
    '*	Name:			GoodToGo
    '*	Created:		July 2010
    '*
    '*	Calls:			---
    '*	Called By:      Form terminating events
    '*  
    '*  Parameters:
    '*  Returns:        Nothing
    '*	Description:	
    '*	Modification History:	
    '*
    '********************************************************
    Friend Sub GoodToGo()
        ' bitGo controls the record and print commands; only an empty comment turns it off.
        Dim bitGo As Boolean = True
        ' A comment of zero length shows the required-field label and disables both btnRecord and
        ' bmnuPrintMain.
        If Len(txtComment.Text) = 0 Then lblRequired.Text = "* Comment Required" : bitGo = False
        lblRequired.Visible = Not bitGo
        btnRecord.Enabled = bitGo
        bmnuPrintMain.Enabled = bitGo

        ' flag becomes True as soon as any filled original row has a unit cost (column 8)
        ' different from the first filled row's cost.
        Dim flag As Boolean = False
        Dim fCost As Decimal = 0
        Dim bitFirst As Boolean = True
        For i = 1 To flxOriginalIItems.Rows.Count - 1
            If Len(CStr(flxOriginalIItems.Item(i, 1))) <> 0 Then
                ' The reference cost is taken from the first filled row.
                If bitFirst Then fCost = CDec(flxOriginalIItems.Item(i, 8)) : bitFirst = False

                ' Example: filled rows with costs 2.50, 2.50 and 3.00 set flag at the third row
                ' and end the scan.
                If Not fCost = CDec(flxOriginalIItems.Item(i, 8)) Then
                    flag = True
                    Exit For
                End If
            End If
        Next

        ' Mixed costs uncheck and disable chkUnitCost; uniform costs, or no filled rows at all,
        ' enable it again but do not change whether it is checked.
        If flag = True Then
            chkUnitCost.Checked = False
            chkUnitCost.Enabled = False
        Else
            chkUnitCost.Enabled = True
        End If
    End Sub


    '******************************************************
    '*	Name:			GetWarehouseDetailsOI
    '*	Created:		Jan 2011
    '*
    '*	Calls:	 
    '*	Called By:      flxOriginalIItems_AfterEdit
    '*  
    '*  Parameters:
    '*  Returns:        Nothing
    '*	Description:	
    '*	Modification History:	
    '********************************************************
    Private Sub GetWarehouseDetailsOI(ByVal intRow As Integer)
        ' The label is cleared first, so figures from an earlier row disappear even when the
        ' method exits early or the query fails.
        lblWHInfoOI.Text = String.Empty
        ' Row 0 is the header, so it has no stock figures to show.
        If intRow < 1 Then Exit Sub
        ' Without a location in column 3, the method has nothing to query and the label stays
        ' empty.
        If flxOriginalIItems.Item(intRow, 3) Is Nothing OrElse CStr(flxOriginalIItems.Item(intRow, 3)).Length = 0 Then Exit Sub

        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            ' The reader uses ordinals 1, 2, 6, 7 and 8 and the two named columns, so reordering
            ' the SELECT list would shift values. Transfer Orders adds up the remaining quantity
            ' on uncleared transfer orders, counting this location as a source as negative and as
            ' a destination as positive. GIT does the same with the quantities on uncleared
            ' warehouse transfers.
            Dim cmd As New SqlClient.SqlCommand("SELECT tblInvExt.strLocName " & _
                                                ",tblInvExt.decAvail " & _
                                                ",tblInvExt.decOnHand " & _
                                                ",tblInvLoc.intType " & _
                                                ",ISNULL(( SELECT COUNT(tblInvLocSec.strLocName) FROM tblInvLocSec WHERE tblInvLocSec.strLocName = tblInvLoc.strLocName), 0) " & _
                                                ",ISNULL(tblInvLocSec.strUserName, '') " & _
                                                ",tblInvExt.decAlloc " & _
                                                ",tblInvExt.decOnOrder " & _
                                                ",tblInvExt.decManuf " & _
                                                ",( SELECT SUM(QTY) FROM( SELECT (ISNULL(SUM(DT.decQtyRemaining), 0) * -1) AS QTY FROM tblInvTrfOrdDoc DOC INNER JOIN tblInvTrfOrdDocDT DT ON DOC.strInvTrfOrdDocID = DT.strInvTrfOrdDocID WHERE DOC.bitCleared = 0 AND DOC.strLocName = @SQstrLocName AND DT.strPartNumber = @SQstrPartNumber UNION ALL SELECT ISNULL(SUM(DT.decQtyRemaining), 0) AS QTY FROM tblInvTrfOrdDoc DOC INNER JOIN tblInvTrfOrdDocDT DT ON DOC.strInvTrfOrdDocID = DT.strInvTrfOrdDocID WHERE DOC.bitCleared = 0 AND DOC.strToLocName = @SQstrLocName AND DT.strPartNumber = @SQstrPartNumber ) AS Result1 ) AS [Transfer Orders] " & _
                                                ",( SELECT SUM(QTY) FROM ( SELECT (ISNULL(SUM(DT.decQty), 0) *-1) AS QTY FROM tblInvTrfDoc DOC INNER JOIN tblInvTrfDocDT DT ON DOC.strTrfDocID = DT.strTrfDocID WHERE bitWarehouseTrf = 1 AND bitCleared = 0 AND strFromLoc = @SQstrLocName AND DT.strPartNumber = @SQstrPartNumber UNION ALL SELECT ISNULL(SUM(DT.decQty), 0) AS QTY FROM tblInvTrfDoc DOC INNER JOIN tblInvTrfDocDT DT ON DOC.strTrfDocID = DT.strTrfDocID WHERE bitWarehouseTrf = 1 AND bitCleared = 0 AND strToLoc = @SQstrLocName AND DT.strPartNumber = @SQstrPartNumber ) AS Result2 ) AS [GIT] " & _
                                                "FROM tblInvExt INNER JOIN tblInvLoc ON tblInvExt.strLocName = tblInvLoc.strLocName " & _
                                                "LEFT JOIN tblInvLocSec ON tblInvLoc.strLocName = tblInvLocSec.strLocName " & _
                                                "WHERE tblInvExt.strPartNumber = @SQstrPartNumber " & _
                                                "AND tblInvExt.strLocName = @SQstrLocName", mSystemVariables.cn)
            ' The part number comes from column 1 and the location from column 3 of the given row.
            cmd.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxOriginalIItems.Item(intRow, 1)))
            cmd.Parameters.AddWithValue("@SQstrLocName", CStr(flxOriginalIItems.Item(intRow, 3)))
            Dim decAvail As Decimal = New Decimal
            Dim decAlloc As Decimal = New Decimal
            Dim decOnHand As Decimal = New Decimal
            Dim decOnOrder As Decimal = New Decimal
            Dim decManuf As Decimal = New Decimal
            Dim decTO As Decimal = New Decimal
            Dim decGIT As Decimal = New Decimal
            Dim flag As Boolean = False
            ' The LEFT JOIN to tblInvLocSec can return one row per security entry for the
            ' location; only the first row is read.
            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader()
                If dr.HasRows = True Then
                    dr.Read()
                    ' At this point HasRows is already True, so flag is set only when a row
                    ' exists.
                    flag = dr.HasRows
                    decAvail = CDec(dr(1))
                    decAlloc = CDec(dr(6))
                    decOnHand = CDec(dr(2))
                    decOnOrder = CDec(dr(7))
                    decManuf = CDec(dr(8))
                    decTO = CDec(dr("Transfer Orders"))
                    decGIT = CDec(dr("GIT"))

                    dr.Close()
                End If
            End Using

            ' The whole Try ends in an empty Catch, so any query or conversion error leaves the
            ' label blank and shows no message.
            If flag Then
                ' Note: According to the PDF, a positive transfer order reduces the On Order/Available
                ' level.  A negative Transfer Order increases the allocated/available qty.
                If decTO > 0 Then decOnOrder -= decTO
                If decTO < 0 Then decAlloc += decTO
                ' A negative goods-in-transit total is shown as zero.
                If decGIT < 0 Then decGIT = 0

                ' The placeholders are out of order on purpose: {5} manufacture is shown before
                ' {3} on hand. {0} is the text from column 2, not the location name used in the
                ' query.
                lblWHInfoOI.Text = String.Format("Warehouse:  {0} - Available: {1:N2}  Sales Order: {2:N2}  Manufacture: {5:N2}  On Hand: {3:N2}  Purchase Order: {4:N2} Transfer Order: {6:N2} Goods In Transit: {7:N2}",
                                                 CStr(flxOriginalIItems.Item(intRow, 2)), decAvail, decAlloc, decOnHand, decOnOrder, decManuf, decTO, decGIT)
            End If
        Catch
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub


    '******************************************************
    '*	Name:			GetWarehouseDetailsRI
    '*	Created:		Jan 2011
    '*
    '*	Calls:	 
    '*	Called By:      flxRepackagedItems_AfterEdit
    '*  
    '*  Parameters:
    '*  Returns:        Nothing
    '*	Description:	
    '*	Modification History:	
    '********************************************************
    Private Sub GetWarehouseDetailsRI(ByVal intRow As Integer)
        ' This repeats GetWarehouseDetailsOI for the repackaged grid and writes to lblWHInfoRI,
        ' with the same early exits and error handling.
        lblWHInfoRI.Text = String.Empty
        If intRow < 1 Then Exit Sub
        If flxRepackagedItems.Item(intRow, 3) Is Nothing OrElse CStr(flxRepackagedItems.Item(intRow, 3)).Length = 0 Then Exit Sub

        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            ' This uses the same query as the original-items version, so any change to its column
            ' order must be made in both places.
            Dim cmd As New SqlClient.SqlCommand("SELECT tblInvExt.strLocName " & _
                                                ",tblInvExt.decAvail " & _
                                                ",tblInvExt.decOnHand " & _
                                                ",tblInvLoc.intType " & _
                                                ",ISNULL(( SELECT COUNT(tblInvLocSec.strLocName) FROM tblInvLocSec WHERE tblInvLocSec.strLocName = tblInvLoc.strLocName), 0) " & _
                                                ",ISNULL(tblInvLocSec.strUserName, '') " & _
                                                ",tblInvExt.decAlloc " & _
                                                ",tblInvExt.decOnOrder " & _
                                                ",tblInvExt.decManuf " & _
                                                ",( SELECT SUM(QTY) FROM( SELECT (ISNULL(SUM(DT.decQtyRemaining), 0) * -1) AS QTY FROM tblInvTrfOrdDoc DOC INNER JOIN tblInvTrfOrdDocDT DT ON DOC.strInvTrfOrdDocID = DT.strInvTrfOrdDocID WHERE DOC.bitCleared = 0 AND DOC.strLocName = @SQstrLocName AND DT.strPartNumber = @SQstrPartNumber UNION ALL SELECT ISNULL(SUM(DT.decQtyRemaining), 0) AS QTY FROM tblInvTrfOrdDoc DOC INNER JOIN tblInvTrfOrdDocDT DT ON DOC.strInvTrfOrdDocID = DT.strInvTrfOrdDocID WHERE DOC.bitCleared = 0 AND DOC.strToLocName = @SQstrLocName AND DT.strPartNumber = @SQstrPartNumber ) AS Result1 ) AS [Transfer Orders] " & _
                                                ",( SELECT SUM(QTY) FROM ( SELECT (ISNULL(SUM(DT.decQty), 0) *-1) AS QTY FROM tblInvTrfDoc DOC INNER JOIN tblInvTrfDocDT DT ON DOC.strTrfDocID = DT.strTrfDocID WHERE bitWarehouseTrf = 1 AND bitCleared = 0 AND strFromLoc = @SQstrLocName AND DT.strPartNumber = @SQstrPartNumber UNION ALL SELECT ISNULL(SUM(DT.decQty), 0) AS QTY FROM tblInvTrfDoc DOC INNER JOIN tblInvTrfDocDT DT ON DOC.strTrfDocID = DT.strTrfDocID WHERE bitWarehouseTrf = 1 AND bitCleared = 0 AND strToLoc = @SQstrLocName AND DT.strPartNumber = @SQstrPartNumber ) AS Result2 ) AS [GIT] " & _
                                                "FROM tblInvExt INNER JOIN tblInvLoc ON tblInvExt.strLocName = tblInvLoc.strLocName " & _
                                                "LEFT JOIN tblInvLocSec ON tblInvLoc.strLocName = tblInvLocSec.strLocName " & _
                                                "WHERE tblInvExt.strPartNumber = @SQstrPartNumber " & _
                                                "AND tblInvExt.strLocName = @SQstrLocName", mSystemVariables.cn)
            ' The parameters come from columns 1 and 3 of the repackaged grid.
            cmd.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxRepackagedItems.Item(intRow, 1)))
            cmd.Parameters.AddWithValue("@SQstrLocName", CStr(flxRepackagedItems.Item(intRow, 3)))
            Dim decAvail As Decimal = New Decimal
            Dim decAlloc As Decimal = New Decimal
            Dim decOnHand As Decimal = New Decimal
            Dim decOnOrder As Decimal = New Decimal
            Dim decManuf As Decimal = New Decimal
            Dim decTO As Decimal = New Decimal
            Dim decGIT As Decimal = New Decimal
            Dim flag As Boolean = False
            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader()
                If dr.HasRows = True Then
                    dr.Read()
                    flag = dr.HasRows
                    decAvail = CDec(dr(1))
                    decAlloc = CDec(dr(6))
                    decOnHand = CDec(dr(2))
                    decOnOrder = CDec(dr(7))
                    decManuf = CDec(dr(8))
                    decTO = CDec(dr("Transfer Orders"))
                    decGIT = CDec(dr("GIT"))

                    dr.Close()
                End If
            End Using

            If flag Then
                ' Note: According to the PDF, a positive transfer order reduces the On Order/Available
                ' level.  A negative Transfer Order increases the allocated/available qty.
                If decTO > 0 Then decOnOrder -= decTO
                ' The same adjustments as the original-items version apply: a positive transfer
                ' order total lowers on order, and a negative one is added to allocated.
                If decTO < 0 Then decAlloc += decTO
                If decGIT < 0 Then decGIT = 0

                ' Apart from the target label and one space after "Warehouse:", this text matches
                ' the original-items version.
                lblWHInfoRI.Text = String.Format("Warehouse: {0} - Available: {1:N2}  Sales Order: {2:N2}  Manufacture: {5:N2}  On Hand: {3:N2}  Purchase Order: {4:N2} Transfer Order: {6:N2} Goods In Transit: {7:N2}",
                                                 CStr(flxRepackagedItems.Item(intRow, 2)), decAvail, decAlloc, decOnHand, decOnOrder, decManuf, decTO, decGIT)
            End If
        Catch
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub


    '********************************************************
    '*	Name:			FetchInvLocation
    '*	Created:		Mar 2011
    '*
    '*	Calls:			---
    '*	Called By:      flxOriginalIItemsAfterEdit
    '*  
    '*  Parameters:	strPartNumber : part number to search for
    '*  Returns:        Default Invloc
    '*	Description:	Looks up the current user's default invloc (if populated)
    '*                  if invloc not populated it looks for the first default & !inactive invloc in the tblinvExt for the PartNumber passed in
    '*	Modification History:	
    '*    
    '********************************************************
    Private Function FetchInvLocation(ByVal strPartNumber As String) As String
        ' The result stays "" only if the query throws; when no part matches, ExecuteScalar
        ' returns Nothing, and that is what is returned.
        Dim strDefLoc As String = ""

        ' The method records whether the connection was already open, so it closes only a
        ' connection it opened itself and leaves a caller's open connection alone.
        Dim bitConnectionOpen As Boolean = False
        Try
            If mSystemVariables.cn.State = ConnectionState.Open Then bitConnectionOpen = True Else mSystemVariables.cn.Open()
            ' The part is matched by part number or either barcode, and it must be type 1, active
            ' and not flagged as another company's. If tblUsers is empty, the part's default
            ' location (bitDefault = 1) is returned. Otherwise, an inactive entry at the user's
            ' default location falls back to the part's default location, and an active one
            ' returns that location. If the part has no entry at the user's location, IE is NULL,
            ' bitInactive counts as 0, IE.strLocName is NULL, and the outer ISNULL returns "".
            Dim cmd As New SqlClient.SqlCommand("SELECT ISNULL(CASE WHEN ISNULL((SELECT COUNT(strUserName) FROM tblUsers),0) = 0 THEN ISNULL((SELECT EXT.strLocName FROM tblInvExt EXT WHERE EXT.strPartNumber = INV.strPartNumber AND EXT.bitDefault = 1),'') " & _
                                                "ELSE CASE WHEN ISNULL(IE.bitInactive,0) = 1 THEN ISNULL((SELECT EXT.strLocName FROM tblInvExt EXT WHERE EXT.strPartNumber = INV.strPartNumber AND EXT.bitDefault = 1),'') " & _
                                                "ELSE IE.strLocName END END,'') " & _
                                                "FROM tblInv INV LEFT JOIN tblInvExt IE ON INV.strPartNumber = IE.strPartNumber AND IE.strLocName = @SQDefLocName " & _
                                                "WHERE (INV.strPartNumber = @SQPartNumber OR INV.strBarCode = @SQPartNumber OR INV.strBarCode2 = @SQPartNumber) " & _
                                                "AND (INV.intType = 1) AND (INV.bitInactive = 0) AND (INV.bitOtherCmp = 0)", mSystemVariables.cn)
            cmd.Parameters.AddWithValue("@SQPartNumber", strPartNumber)
            ' The user's default location is used only to join tblInvExt; it is not itself
            ' returned unless the part has an entry there.
            cmd.Parameters.AddWithValue("@SQDefLocName", mSystemVariables.PL_oCurrentUser.DefaultInvLocation)
            ' If several parts share a barcode, only the first row's value is returned. If more
            ' than one default location exists for the part, the subquery raises an error, and the
            ' empty Catch leaves "".
            strDefLoc = cmd.ExecuteScalar()
        Catch
        Finally
            Try
                If bitConnectionOpen = False Then
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
        Return strDefLoc
    End Function
#End Region

#End Region

#Region "UI FUNCTIONS"

    '******************************************************
    '*	Name:			UnitCostChange
    '*	Created:		July 2010
    '*
    '*	Calls:          ClearForm, CalcWeight
    '*	Called By:      flxRepackagedItems before edit
    '*  
    '*  Parameters:     none
    '*  Returns:        Nothing
    '*	Description:	Copies the total unit cost of the original items onto the repackaged items
    '*	Modification History:	6/11/2010   Removed block of code that triggered the update of the unit cost in the header
    '*
    '********************************************************
    Private Sub UnitCostChange()
        Try
            ' decAllUnitCost holds the sum of all filled original unit costs, not an average.
            Dim decAllUnitCost As Decimal = New Decimal

            ' Any failure while adding up, such as a cost that is not numeric, resets the total to
            ' 0, so the repackaged rows then get a cost of 0. Example: original costs 1.20 and
            ' 0.80 give 2.00.
            Try
                For i As Integer = 1 To flxOriginalIItems.Rows.Count - 1
                    If Len(CStr(flxOriginalIItems.Item(i, 1))) <> 0 Then
                        decAllUnitCost = decAllUnitCost + flxOriginalIItems.Item(i, 8)
                    End If
                Next
            Catch
                decAllUnitCost = 0
            End Try


            ' Each filled repackaged row gets the total rounded to 4 places in column 8, and
            ' column 9 gets cost times quantity (column 4) rounded to 2; for example, 2.00 × 3
            ' gives 6.00.
            For i As Integer = 1 To flxRepackagedItems.Rows.Count - 1
                If Len(CStr(flxRepackagedItems.Item(i, 1))) <> 0 Then
                    flxRepackagedItems.Item(i, 8) = System.Math.Round(decAllUnitCost, 4)
                    flxRepackagedItems.Item(i, 9) = System.Math.Round(flxRepackagedItems.Item(i, 8) * flxRepackagedItems.Item(i, 4), 2)
                End If
            Next

        Catch ex As Exception
            ' Any other error clears the form before the error dialog is shown.
            ClearForm(True, True)
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            ' CalcWeight runs in the Finally block, so weights are recalculated after every
            ' success, failure or clear.
            CalcWeight()
        End Try
    End Sub

#End Region

#Region " OBJECTS "
#End Region

End Class
End Namespace
