' Lists shipment or container documents for one customer or one delivery route within a date
' range, and opens a chosen document in its own form. Load labels the form from system settings
' and bounds the date pickers. Picking a customer or route, pressing refresh, or switching between
' shipments and containers all lead to RefreshForm, which builds one of four queries and fills the
' list view. Switching between customer and route mode clears the current pick, so a new lookup is
' needed before rows can appear again. RefreshForm opens the shared connection cn only when it is
' not open, and closes it in its Finally block.
#Region " Option Statements "

Option Explicit On

#End Region

Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise

#Region " Class frmBrowserShipment "

Public Class frmBrowserShipment

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Both pickers run from the start of last year to the end of the current year. From defaults
    ''' to the start of the current year and To defaults to the session date. Each range is set
    ''' before its Value, because a Value outside MinDate..MaxDate raises an exception.
    ''' </summary>
    Private Sub frmBrowserAR_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tslCoName.Text = Settings.mSysVariables.PL_CurrentCompanyName
        optCustomer.Text = mSystemVariables.PL_NameCustomer
        lblCust.Text = mSystemVariables.PL_NameCustomer & ":"
        ColumnHeader9.Text = mSystemVariables.PL_NameCustomer
        dtpFrom.MinDate = Settings.mSysVariables.dteLYStarted
        dtpFrom.MaxDate = Settings.mSysVariables.dteCurrentYearEnds
        dtpFrom.Value = Settings.mSysVariables.dteCurrentYearBegan
        dtpTo.MinDate = Settings.mSysVariables.dteLYStarted
        dtpTo.MaxDate = Settings.mSysVariables.dteCurrentYearEnds
        dtpTo.Value = Settings.mSysVariables.dteSessionDate

        Dim iDPIX As Integer
        Using g As Graphics = Me.CreateGraphics
            iDPIX = CInt(g.DpiX)
            Dim iDPIY As Integer = CInt(g.DpiY)
        End Using

        ' Fonts are resized only when horizontal DPI is strictly between 100 and 125. For example,
        ' 120 DPI qualifies, while 96 and 144 do not. The empty list is what is passed to
        ' ChangeFontSize.
        If iDPIX > 100 And iDPIX < 125 Then
            Dim lstControls As New List(Of String)
            Dim oFontResize As New FontResize
            FontResize.ChangeFontSize(Me, lstControls)
        End If

    End Sub

    Private Sub frmBrowserAR_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        BackToHome(Me)
    End Sub

    ''' <summary>
    ''' In route mode the delivery picker is opened with intDelType 2, and it supplies a route code
    ''' and description. Otherwise the customer picker is used. txtCustNumber therefore holds either
    ''' a route code or a customer value, and the list refreshes only when the picker returns OK.
    ''' </summary>
    Private Sub cmdCustLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCustLookup.Click
        If optDeliveryRoute.Checked Then
            Dim cusPicker As New frmWHDeliveryPicker
            cusPicker.intDelType = 2
            If cusPicker.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                txtCustNumber.Text = cusPicker.strDelCodePicked
                txtCustName.Text = cusPicker.strDelDescPicked
                RefreshForm()
            End If
        Else
            Dim cusPicker As New frmCustomerPickerNew(True, "", False, "", "", Date.MinValue, False, Nothing)
            If cusPicker.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                txtCustNumber.Text = cusPicker.strCustNumberPicked
                txtCustName.Text = cusPicker.strCustNamePicked
                RefreshForm()
            End If
        End If
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            ' With nothing picked, the user gets a message here and no refresh happens.
            ' RefreshForm by itself would simply exit without a message.
            If Len(txtCustNumber.Text) = 0 Then
                Throw New Settings.InvalidUserOperationException("Please select a " & mSystemVariables.PL_NameCustomer & " to continue.")
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Return
        End Try
        RefreshForm()
    End Sub

    Public Sub RefreshForm()
        ' Exiting silently here lets the option-change handlers call RefreshForm before any
        ' customer or route is chosen.
        If Len(txtCustNumber.Text) = 0 Then
            Exit Sub
        End If
        Dim blnAlternate As Boolean = True
        Try
            ' This is only a warning; the query still runs. BETWEEN with reversed bounds matches
            ' no rows, so the no-data message follows.
            If dtpFrom.Value > dtpTo.Value Then
                Windows.Forms.MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
            End If
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Repainting is suspended while rows are added. EndUpdate sits in Finally so the list
            ' is restored even when the query fails.
            lvwBrowser.BeginUpdate()
            lvwBrowser.Items.Clear()
            Dim SQTran As New SqlCommand("", cn)
            ' Four queries are chosen from document type times filter mode. Each returns the same
            ' seven columns in the same order, so a single read loop serves all of them. Each also
            ' skips rows with bitHistoryTrans set and keeps journal dates inside the inclusive
            ' range. The container-by-route query matches containers through tblContainersDT lines
            ' whose shipment has the chosen route code. In customer mode the picked value is
            ' compared against strCustName.
            If optContainers.Checked Then
                If optDeliveryRoute.Checked Then
                    SQTran.CommandText = "SELECT strCntDocID, dteJournalDate, dteRequired, " & _
                                         "CASE WHEN bitCustMultiple = 1 THEN '<MULTIPLE>' ELSE strCustName END AS strCustName, strReference, strTrackingNo, strWayBillNo " & _
                                         "FROM tblContainers " & _
                                         "WHERE (bitHistoryTrans = 0) AND (strCntDocID IN (SELECT DISTINCT strCntDocID FROM tblContainersDT INNER JOIN tblShipments ON tblContainersDT.strShpDocID = tblShipments.strShpDocID WHERE tblShipments.strDelRouteCode = @SQDelRouteID)) AND (dteJournalDate BETWEEN @SQStart AND @SQEnd) " & _
                                         "ORDER BY strCntDocID"
                    SQTran.Parameters.AddWithValue("@SQDelRouteID", txtCustNumber.Text)
                Else
                    SQTran.CommandText = "SELECT strCntDocID, dteJournalDate, dteRequired, " & _
                                         "CASE WHEN bitCustMultiple = 1 THEN '<MULTIPLE>' ELSE strCustName END AS strCustName, strReference, strTrackingNo, strWayBillNo " & _
                                         "FROM tblContainers " & _
                                         "WHERE (bitHistoryTrans = 0) AND (strCustName = @SQCustID) AND (dteJournalDate BETWEEN @SQStart AND @SQEnd) " & _
                                         "ORDER BY strCntDocID"
                    SQTran.Parameters.AddWithValue("@SQCustID", txtCustNumber.Text)
                End If
            Else
                If optDeliveryRoute.Checked Then
                    SQTran.CommandText = "SELECT strShpDocID, dteJournalDate, dteRequired, " & _
                                         "CASE WHEN bitCustMultiple = 1 THEN '<MULTIPLE>' ELSE strCustName END AS strCustName, strReference, strTrackingNo, strWayBillNo " & _
                                         "FROM tblShipments " & _
                                         "WHERE (bitHistoryTrans = 0) AND (strDelRouteCode = @SQDelRouteID) AND (dteJournalDate BETWEEN @SQStart AND @SQEnd) " & _
                                         "ORDER BY strShpDocID"
                    SQTran.Parameters.AddWithValue("@SQDelRouteID", txtCustNumber.Text)
                Else
                    SQTran.CommandText = "SELECT strShpDocID, dteJournalDate, dteRequired, " & _
                                         "CASE WHEN bitCustMultiple = 1 THEN '<MULTIPLE>' ELSE strCustName END AS strCustName, strReference, strTrackingNo, strWayBillNo " & _
                                         "FROM tblShipments " & _
                                         "WHERE (bitHistoryTrans = 0) AND (strCustName = @SQCustID) AND (dteJournalDate BETWEEN @SQStart AND @SQEnd) " & _
                                         "ORDER BY strShpDocID"
                    SQTran.Parameters.AddWithValue("@SQCustID", txtCustNumber.Text)
                End If
            End If
            SQTran.Parameters.AddWithValue("@SQStart", dtpFrom.Value)
            SQTran.Parameters.AddWithValue("@SQEnd", dtpTo.Value)
            Using SQRTran As SqlDataReader = SQTran.ExecuteReader
                While SQRTran.Read
                    Dim lviDocData As ListViewItem
                    ' Column 0, the document ID, becomes the item text. Columns 1 and 2 are shown
                    ' as short dates. Columns 3 to 6 are added as sub-items: the customer name (or
                    ' <MULTIPLE> when bitCustMultiple is 1), reference, tracking number and
                    ' waybill number.
                    lviDocData = lvwBrowser.Items.Add(CStr(SQRTran(0)))
                    lviDocData.SubItems.Add(Format(CDate(SQRTran(1)), "SHORT DATE"))
                    lviDocData.SubItems.Add(Format(CDate(SQRTran(2)), "SHORT DATE"))
                    Dim i As Integer
                    For i = 3 To 6
                        lviDocData.SubItems.Add(CStr(SQRTran(i)))
                    Next
                    ' blnAlternate starts True, so row 1 is tinted (227,235,238), row 2 is white,
                    ' row 3 is tinted again, and so on.
                    If Not blnAlternate Then
                        lviDocData.BackColor = Color.White
                        blnAlternate = True
                    Else
                        lviDocData.BackColor = Color.FromArgb(CType(227, Byte), CType(235, Byte), CType(238, Byte))
                        blnAlternate = False
                    End If
                End While
                SQRTran.Close()
            End Using
            ' An empty result is raised as NoDataFoundException, which the Catch below shows
            ' through ErrorDialog. The list is left empty.
            If lvwBrowser.Items.Count = 0 Then
                Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwBrowser.EndUpdate()
            Try
                ' The state enum is converted to Boolean here. Closed is 0 and so False, while any
                ' other state is True and is closed. Any error while closing is ignored.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' The document ID is the activated row's text, and a nonzero Len counts as True. Which form
    ''' opens depends on the shipments option, not on the query that filled the list. The user needs
    ''' the matching warehouse right or admin rights. The exception is thrown and caught at once
    ''' only to show the message through ErrorDialog before leaving. The form is shown before its
    ''' document is loaded.
    ''' </summary>
    Private Sub lvwBrowser_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwBrowser.ItemActivate
        If lvwBrowser.SelectedItems.Count = 0 Then Exit Sub
        Dim strDocID As String = lvwBrowser.SelectedItems(0).Text
        If Len(strDocID) Then
            If optShipments.Checked Then
                If Not PL_oCurrentUser.WHShipments And Not PL_oCurrentUser.IsAdmin Then
                    Try
                        Throw New Settings.UserPrivilegeException("Your current security rights do not include the sales invoice module.")
                    Catch ex As Exception
                        ErrorDialog.Show(ex, Me, False)
                        Exit Sub
                    End Try
                End If
                Dim oWHShipment As New frmWHShipments
                oWHShipment.Show()
                oWHShipment.LoadShipment(strDocID)
            Else
                If Not PL_oCurrentUser.WHContainers And Not PL_oCurrentUser.IsAdmin Then
                    Try
                        Throw New Settings.UserPrivilegeException("Your current security rights do not include the sales invoice module.")
                    Catch ex As Exception
                        ErrorDialog.Show(ex, Me, False)
                        Exit Sub
                    End Try
                End If
                Dim oWHContainer As New frmWHContainers
                oWHContainer.Show()
                oWHContainer.LoadContainer(strDocID)
            End If
        End If
    End Sub

    ''' <summary>
    ''' A change of document type reruns the query. It does nothing until a customer or route has
    ''' been picked.
    ''' </summary>
    Private Sub optShipments_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optShipments.CheckedChanged
        RefreshForm()
    End Sub

    Private Sub optContainers_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optContainers.CheckedChanged
        RefreshForm()
    End Sub

    ''' <summary>
    ''' A customer value is not a route code, or the reverse, so the pick and the list are cleared.
    ''' No refresh is needed, because RefreshForm would exit on the now empty number. Only the label
    ''' changes to match the mode.
    ''' </summary>
    Private Sub opt_CheckedChanged(sender As Object, e As EventArgs) Handles optCustomer.CheckedChanged, optDeliveryRoute.CheckedChanged
        lvwBrowser.Items.Clear()
        txtCustName.Text = ""
        txtCustNumber.Text = ""
        If optDeliveryRoute.Checked Then
            lblCust.Text = "Route:"
        Else
            lblCust.Text = mSystemVariables.PL_NameCustomer & ":"
        End If
    End Sub

#End Region

End Class
#End Region

End Namespace
