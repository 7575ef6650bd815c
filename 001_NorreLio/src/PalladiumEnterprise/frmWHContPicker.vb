' Lists the open shipments of one customer or one delivery route that are not yet in any
' container, lets the user check some of them, and closes with OK only when at least one is
' checked. Each picker fills one criterion box and clears the other, then RefreshForm queries the
' shared connection cn and rebuilds lvwShipments. Every check or selection change goes through
' GoodToGo, so OK is enabled exactly when the list has a checked item. btnRemove_Click writes a
' history container and a container-detail row for each checked shipment in one transaction.
' Because the refresh query skips shipments found in tblContainersDT, those shipments then drop
' out of the list.
Imports System.Data.SqlClient
Namespace NorreLio.PalladiumEnterprise
Public Class frmWHContPicker

#Region "FORM EVENTS"
    ''' <summary>
    ''' Remove stays disabled until a picker has chosen a customer or route, since an empty form has
    ''' nothing to list.
    ''' </summary>
    Private Sub frmWHContPicker_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Disable buttons
        Me.btnRemove.Enabled = False

        'Set as appropriate
        Me.ToolStripLabel2.Text = "Select " & mSystemVariables.PL_NameCustomer & ":"

        '100% DPI on load
        Dim intDPI As Integer
        Dim intDPI2 As Integer
        ' Only the horizontal DPI decides the resize below; intDPI receives the graphics DpiX
        ' value when assigned.
        Using g As Graphics = Me.CreateGraphics()
            intDPI = g.DpiX
            intDPI2 = g.DpiY
        End Using

        ' The font resize runs only when the horizontal DPI is strictly between 100 and 125, so
        ' 101 to 124; 96 and 125 leave the layout unchanged.
        If intDPI > 100 And intDPI < 125 Then
            'Resize font
            Dim ctls As New List(Of String)
            Dim font As New FontResize
            font.ChangeFontSize(Me, ctls)
        End If

    End Sub
#End Region

#Region "PICKERS"
    Private Sub btnCustLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCustLookup.Click
        Dim fCustPick As New frmCustomerPickerNew(True, "", False, "", "", Date.MinValue, False, Nothing)
        If fCustPick.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' The picked customer number goes into txtCustName, and RefreshForm matches it against
            ' tblShipments.strCustName.
            Me.txtCustName.Text = fCustPick.strCustNumberPicked
            ' Clearing the route fields leaves the customer as the only criterion in effect.
            Me.txtDeliveryRoute.Text = ""
            Me.txtDelRouteDesc.Text = ""

            'Enable buttons
            Me.btnRemove.Enabled = True

            'Refresh
            RefreshForm()
        End If
    End Sub
    Private Sub btnDeliveryRoute_Click(sender As System.Object, e As System.EventArgs) Handles btnDeliveryRouteLookup.Click
        Dim fEventPick As New frmWHDeliveryPicker
        fEventPick.intDelType = 2
        If fEventPick.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Me.txtDeliveryRoute.Text = fEventPick.strDelCodePicked
            Me.txtDelRouteDesc.Text = fEventPick.strDelDescPicked
            ' Clearing the customer box is required here: RefreshForm tests the customer first, so
            ' a leftover customer would hide the route's shipments.
            Me.txtCustName.Text = ""
            'Enable buttons
            Me.btnRemove.Enabled = True

            RefreshForm()
        End If
    End Sub

#End Region

#Region "OK and CANCEL BUTTONS"
    ''' <summary>
    ''' ItemCheck is raised before the new check state is applied, so CheckedItems still holds the
    ''' old count here; ItemChecked below repeats the test after the change.
    ''' </summary>
    Private Sub lvwShipments_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwShipments.ItemCheck
        GoodToGo()
    End Sub
    Private Sub lvwShipments_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwShipments.ItemChecked
        GoodToGo()
    End Sub
    Private Sub lvwShipments_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwShipments.SelectedIndexChanged
        GoodToGo()
    End Sub
    Private Sub GoodToGo()
        ' OK is enabled only while at least one item is checked, so an empty or unchecked list
        ' keeps OK disabled.
        If Me.lvwShipments.CheckedItems.Count = 0 Then
            Me.OK_Button.Enabled = False
        Else
            Me.OK_Button.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Checks the count again, since the button can be clicked when the list is empty; in that case
    ''' the form closes as Cancel, not OK.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        'Find out if this is OK
        If Me.lvwShipments.CheckedItems.Count = 0 Then
            'Exit immediately
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
            Exit Sub
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        'Cancel
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

#Region "BULK ACTION BUTTONS"
    Private Sub cmdChkAll_Click(sender As System.Object, e As System.EventArgs) Handles cmdChkAll.Click
        Try
            'Set all to checked
            For Each litem As ListViewItem In Me.lvwShipments.Items
                ' Each assignment raises the list's check events, so GoodToGo runs once per item.
                litem.Checked = True
            Next
        Catch
        End Try
    End Sub
    Private Sub cmdUnCheck_Click(sender As System.Object, e As System.EventArgs) Handles cmdUnCheck.Click
        Try
            'Set all to unchecked
            For Each litem As ListViewItem In Me.lvwShipments.Items
                litem.Checked = False
            Next
        Catch
        End Try
    End Sub
#End Region

#Region "REFRESH FORM"
    ''' <summary>
    ''' Rebuilds the shipment list from the database using whichever criterion box is filled; it
    ''' ends with GoodToGo so the OK state matches the new list.
    ''' </summary>
    Private Sub RefreshForm()

        ' With neither a customer nor a route chosen, there is nothing to query and the list is
        ' left unchanged.
        If Len(txtCustName.Text) = 0 And Len(txtDeliveryRoute.Text) = 0 Then Exit Sub

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()
            ' BeginUpdate stops repainting while rows are added; EndUpdate in Finally turns
            ' repainting back on, even when the query fails.
            Me.lvwShipments.BeginUpdate()

            'first, delete all
            Me.lvwShipments.Items.Clear()

            Dim SQLComm As New SqlCommand()
            SQLComm.Connection = cn

            ' The two branches share one column list and one NOT IN test; only the WHERE column
            ' and its parameter differ.
            If Len(txtCustName.Text) > 0 Then

                'Get the specific customer's shipments that have not been put into a container
                SQLComm.CommandText = "SELECT strShpDocID,decTotalValue,decVolW,decVolH,decVolD,decCuVol,decWeight " &
                                      "FROM tblShipments INNER JOIN tblCustomers ON tblShipments.strCustName = tblCustomers.strCustName " &
                                      "WHERE (bitHistoryTrans = 0) AND (tblShipments.strCustName = @SQCustID) " &
                                      "AND (strShpDocID NOT IN (SELECT strShpDocID FROM tblContainersDT))"

                SQLComm.Parameters.AddWithValue("@SQCustID", txtCustName.Text)

            ElseIf Len(txtDeliveryRoute.Text) > 0 Then

                'Get the delivery route's shipments that have not been put into a container
                SQLComm.CommandText = "SELECT strShpDocID,decTotalValue,decVolW,decVolH,decVolD,decCuVol,decWeight " &
                                      "FROM tblShipments INNER JOIN tblCustomers ON tblShipments.strCustName = tblCustomers.strCustName " &
                                      "WHERE (bitHistoryTrans = 0) AND (tblShipments.strDelRouteCode = @SQDelRouteID) " &
                                      "AND (strShpDocID NOT IN (SELECT strShpDocID FROM tblContainersDT))"

                SQLComm.Parameters.AddWithValue("@SQDelRouteID", txtDeliveryRoute.Text)

            End If

            ' Outside tools mode, customer categories are restricted. A category passes if it has
            ' no tblCustomerCatSec rows at all, or if it has rows and one of them names the
            ' current user.
            If mSystemVariables.MainForm.blnBPToolsMode = False Then
                ' Appended with AND because both base queries already have a WHERE clause.
                SQLComm.CommandText += " AND (tblCustomers.strCustCategory IN (" &
                                             "SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory " &
                                             "WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 " &
                                             "OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 " &
                                             "AND tblCustomerCatSec.strUserName = @SQUserName)))"

                SQLComm.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
            End If

            ' ORDER BY must be appended last, after the optional category filter.
            SQLComm.CommandText += " ORDER BY strShpDocID"

            Using SQLReader As SqlDataReader = SQLComm.ExecuteReader()
                'Read
                Do While SQLReader.Read
                    ' The columns are read by position, so subitem order follows the SELECT list:
                    ' total value, the three dimensions, cubic volume, then weight.
                    Dim li As ListViewItem = lvwShipments.Items.Add(CStr(SQLReader.Item(0)))
                    'Refresh Total
                    li.SubItems.Add(Format(CDec(SQLReader.Item(1)), "#,##0.00"))
                    'Refresh Dimensions
                    li.SubItems.Add(Format(CDec(SQLReader.Item(2)), "#,##0.00"))
                    li.SubItems.Add(Format(CDec(SQLReader.Item(3)), "#,##0.00"))
                    li.SubItems.Add(Format(CDec(SQLReader.Item(4)), "#,##0.00"))
                    li.SubItems.Add(Format(CDec(SQLReader.Item(5)), "#,##0.00"))
                    li.SubItems.Add(Format(CDec(SQLReader.Item(6)), "#,##0.00"))
                Loop
                'Close
                SQLReader.Close()
            End Using

        Catch ex As Exception
            'Set As Appropriate
            Me.OK_Button.Visible = False 'No fooling user is able to save this transaction
            'Traap error
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Me.lvwShipments.EndUpdate()
            'Close Connection
            Try : If cn.State <> ConnectionState.Closed Then : cn.Close() : End If : Catch : End Try
            GoodToGo()
        End Try

    End Sub
#End Region

#Region "REMOVE SHIPMENT"
    ''' <summary>
    ''' Permanently takes the checked shipments out of the list by filing each one under a new
    ''' history container. Everything runs in one transaction, so either all checked shipments are
    ''' processed or none are.
    ''' </summary>
    Private Sub btnRemove_Click(sender As System.Object, e As System.EventArgs) Handles btnRemove.Click
        'Make sure something is checked
        If Me.lvwShipments.CheckedItems.Count = 0 Then Exit Sub

        'Check
        Dim intResponse As Integer = MessageBox.Show("You are about to mark all checked shipments as having been shipped. Once this process has been completed, you will be unable to ship these lines again. This process cannot be reversed." & vbNewLine & vbNewLine & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        If intResponse <> Windows.Forms.DialogResult.Yes Then Exit Sub

        Dim SQLTrans As SqlTransaction = Nothing

        Try
            'Open Connection
            If cn.State <> ConnectionState.Open Then cn.Open()
            'Begin	Transaction
            SQLTrans = cn.BeginTransaction
            'Loop through checked shipments
            For Each litem As ListViewItem In Me.lvwShipments.CheckedItems

                'Get MSNum, construct Number
                Dim lngMSNum As Long = 0
                ' The next number is the current maximum plus one, and ISNULL makes an empty table
                ' start at 1. The read uses SQLTrans, so each pass sees the number written by the
                ' previous pass.
                Dim SQLComm As New SqlCommand("SELECT ISNULL(MAX(lngMSNumber), 0) + 1 FROM tblLastIDs", cn, SQLTrans)
                Using DRow As SqlDataReader = SQLComm.ExecuteReader
                    DRow.Read()
                    lngMSNum = DRow.Item(0)
                    DRow.Close()
                End Using
                'Assign
                Dim strID As String = ""
                Dim strZeros As String = ""
                ' Left-pads the number with zeros to nine digits. For example, 42 gives seven
                ' zeros, so the ID is MS-000000042. If the user's MSNumber were 7, the ID would
                ' become MS-7-000000042.
                For i As Integer = 1 To 9 - Len(CType(lngMSNum, String))
                    strZeros = strZeros & "0"
                Next
                If Len(mSystemVariables.PL_oCurrentUser.MSNumber) > 0 Then strZeros = mSystemVariables.PL_oCurrentUser.MSNumber & "-" & strZeros
                strID = "MS-" & strZeros & lngMSNum

                'Create Container
                SQLComm = New SqlCommand("INSERT INTO tblContainers VALUES " & _
                                                    "(@SQstrCntDocID,@SQdteSystemDate,@SQdteJournalDate,@SQdteRequired" & _
                                                    ",@SQstrUserName,@SQstrCustName,@SQstrSoldTo,@SQstrShipTo" & _
                                                    ",@SQstrReference,@SQstrType,@SQbitHistoryTrans,@SQstrNotes" & _
                                                    ",@SQstrTrackingNo,@SQstrWayBillNo,@SQbitPrinted,@SQbitEmailed" & _
                                                    ",@SQdecTotalValue,@SQdecVolW,@SQdecVolH,@SQdecVolD,@SQdecCuVol,@SQdecWeight" & _
                                                    ")", cn, SQLTrans)

                SQLComm.Parameters.Clear()

                SQLComm.Parameters.AddWithValue("@SQstrCntDocID", strID)
                SQLComm.Parameters.AddWithValue("@SQdteSystemDate", Date.Today)
                SQLComm.Parameters.AddWithValue("@SQdteJournalDate", NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate)
                SQLComm.Parameters.AddWithValue("@SQdteRequired", NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate)
                SQLComm.Parameters.AddWithValue("@SQstrUserName", mSystemVariables.PL_oCurrentUser.UserName)
                ' The customer name is read from the shipment row itself, inside the same
                ' transaction, because a route-based list can hold shipments of several customers.
                Dim SQLCustComm As New SqlCommand("SELECT strCustName FROM tblShipments WHERE strShpDocID = @SQShpID", cn, SQLTrans)
                SQLCustComm.Parameters.AddWithValue("@SQShpID", CType(litem.Text, String))
                SQLComm.Parameters.AddWithValue("@SQstrCustName", CStr(SQLCustComm.ExecuteScalar()))
                SQLComm.Parameters.AddWithValue("@SQstrSoldTo", "History / Cleared Trans")
                SQLComm.Parameters.AddWithValue("@SQstrShipTo", "History / Cleared Trans")
                SQLComm.Parameters.AddWithValue("@SQstrReference", "History / Cleared Trans")
                SQLComm.Parameters.AddWithValue("@SQstrType", "History / Cleared Trans")
                ' The container is marked as a history transaction, printed and emailed, with
                ' placeholder text and zero totals, so it carries no real shipping data.
                SQLComm.Parameters.AddWithValue("@SQbitHistoryTrans", True)
                SQLComm.Parameters.AddWithValue("@SQstrNotes", "History / Cleared Trans")
                SQLComm.Parameters.AddWithValue("@SQstrTrackingNo", "History / Cleared Trans")
                SQLComm.Parameters.AddWithValue("@SQstrWayBillNo", "History / Cleared Trans")
                SQLComm.Parameters.AddWithValue("@SQbitPrinted", True)
                SQLComm.Parameters.AddWithValue("@SQbitEmailed", True)
                SQLComm.Parameters.AddWithValue("@SQdecTotalValue", 0D)
                SQLComm.Parameters.AddWithValue("@SQdecVolW", 0D)
                SQLComm.Parameters.AddWithValue("@SQdecVolH", 0D)
                SQLComm.Parameters.AddWithValue("@SQdecVolD", 0D)
                SQLComm.Parameters.AddWithValue("@SQdecCuVol", 0D)
                SQLComm.Parameters.AddWithValue("@SQdecWeight", 0D)
                SQLComm.ExecuteNonQuery()

                'Create a shipper so it can never be put ever again
                SQLComm = New SqlCommand("INSERT INTO tblContainersDT VALUES " & _
                                                    "(@SQstrCntDocID,@SQstrShpDocID,@SQdecTotalValue,@SQdecVolW,@SQdecVolH,@SQdecVolD,@SQdecCuVol,@SQdecWeight" & _
                                                    ")", cn, SQLTrans)

                SQLComm.Parameters.Clear()

                SQLComm.Parameters.AddWithValue("@SQstrCntDocID", strID)
                SQLComm.Parameters.AddWithValue("@SQstrShpDocID", CType(litem.Text, String))
                SQLComm.Parameters.AddWithValue("@SQdecTotalValue", 0D)
                SQLComm.Parameters.AddWithValue("@SQdecVolW", 0D)
                SQLComm.Parameters.AddWithValue("@SQdecVolH", 0D)
                SQLComm.Parameters.AddWithValue("@SQdecVolD", 0D)
                SQLComm.Parameters.AddWithValue("@SQdecCuVol", 0D)
                SQLComm.Parameters.AddWithValue("@SQdecWeight", 0D)
                SQLComm.ExecuteNonQuery()

                'Update last ids
                SQLComm = New SqlCommand("UPDATE tblLastIDs SET lngMSNumber = @SQNum", cn, SQLTrans)
                SQLComm.Parameters.AddWithValue("@SQNum", lngMSNum)
                SQLComm.ExecuteNonQuery()

            Next

            ' Nothing is permanent until this commit; a failure on any shipment rolls back all of
            ' them.
            SQLTrans.Commit()

        Catch ex As Exception
            'Undo
            Try : If Not SQLTrans Is Nothing Then : SQLTrans.Rollback() : End If : Catch : End Try
            'Show error
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ' Leaving here skips the refresh, but Finally still runs, so the connection is closed.
            Exit Sub
        Finally
            Try : If cn.State <> ConnectionState.Closed Then : cn.Close() : End If : Catch : End Try
        End Try

        'Refresh
        RefreshForm()
    End Sub
#End Region

End Class
End Namespace
