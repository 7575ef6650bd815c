' Setup dialog for choosing which pending orders a report covers: all orders, customer orders
' narrowed by customer, or IBT orders narrowed by inventory location. Each option's CheckedChanged
' handler calls EnableDisableControl to set which controls can be used, then RefreshForm to refill
' lvwNames from the database. GoodToGo then decides whether OK is available. RefreshForm opens the
' shared connection cn when needed and closes it again in its Finally block. Turning grpLocations
' on or off checks rbtAll, which can start another refresh.
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptPendingSOSetup


    ''' <summary>
    ''' Defaults are applied only while neither optDetail nor optSummary is checked. Checking
    ''' rbtAllOrders may already have refreshed the list through its own handler before the explicit
    ''' RefreshForm call.
    ''' </summary>
    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If optDetail.Checked = False And optSummary.Checked = False Then
            optSummary.Checked = True
            rbtAllOrders.Checked = True
            RefreshForm()
        End If

        'in several computers, the change font to 9pt instead of the 8.25 font but the same resolution
        'so, force to change to the 1.0 DPI scale mode
        Dim DpiX As Integer
        Dim DpiY As Integer
        Using g As Graphics = Me.CreateGraphics()
            DpiX = CInt(g.DpiX)
            DpiY = CInt(g.DpiY)
        End Using
        ' Fonts are resized only for DPI values strictly between 100 and 125. For example, 120 is
        ' resized, but 96 and 144 are left as they are.
        If 100 < DpiX And DpiX < 125 Then
            ' The list passed to ChangeFontSize is empty, so no font names are given to it.
            Dim exceptionImplicitConversionFonts As New List(Of String)
            Dim fr As New FontResize
            FontResize.ChangeFontSize(Me, exceptionImplicitConversionFonts)
        End If
    End Sub

    ''' <summary>
    ''' Fills lvwNames with two columns: a name and its description. Customers come from uncleared
    ''' type 1 order documents, and locations come from tblInvLoc. Which query runs depends on the
    ''' order and location options. The connection is opened here and closed in Finally.
    ''' </summary>
    Private Sub RefreshForm()
        Try

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            lvwNames.BeginUpdate()
            lvwNames.Items.Clear()

            Dim cmd As New SqlClient.SqlCommand
            With cmd
                .Connection = cn
                If rbtAllOrders.Checked = False Then
                    If rbtCustomerOrders.Checked Then
                        .CommandText = "SELECT DISTINCT tblOrderDoc.strCustName, strCustDesc FROM tblOrderDoc INNER JOIN tblCustomers ON tblCustomers.strCustName = tblOrderDoc.strCustName WHERE (intDocType = 1) AND (bitCleared = 0)"

                        ' Outside BPToolsMode, a customer is shown only if its category has no
                        ' tblCustomerCatSec rows, or has a row for the current user.
                        If MainForm.blnBPToolsMode = False Then
                            With cmd
                                ' The base query already contains WHERE, so " AND" is what gets
                                ' appended here.
                                .CommandText &= IIf(cmd.CommandText.Contains(" WHERE "), " AND", " WHERE") & " strCustCategory IN " &
                                    "(SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE " &
                                    "ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 " &
                                    "OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory AND tblCustomerCatSec.strUserName = @SQUserName), 0) > 0 ))"
                                .Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                            End With
                        End If

                        ' ORDER BY is appended after the security filter so that it stays at the
                        ' end of the statement.
                        .CommandText &= " ORDER BY tblOrderDoc.strCustName"
                    ElseIf rbtIBTOrders.Checked Then
                        If rbtSearch.Checked = True Then
                            ' The search needs at least three characters. With "ab", the sub exits
                            ' and leaves the list cleared. Finally still runs, but GoodToGo is
                            ' skipped, so the OK button keeps its previous state.
                            If Len(txtSearch.Text) > 2 Then
                                .CommandText = "SELECT DISTINCT strLocName,strDesc from tblInvLoc WHERE (strLocName LIKE @SQSearchBy OR strDesc LIKE @SQSearchBy)"
                                .Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                            Else
                                Exit Sub
                            End If
                        Else
                            .CommandText = "SELECT DISTINCT strLocName,strDesc from tblInvLoc"
                        End If
                    End If

                    Using r As SqlClient.SqlDataReader = .ExecuteReader
                        While r.Read
                            lvwNames.Items.Add(CStr(r(0))).SubItems.Add(CStr(r(1)))
                        End While
                        r.Close()
                    End Using
                    ' Jumps past the all-orders block so the reader is not run a second time on
                    ' the same command.
                    GoTo End1
                End If


                ' With all orders chosen, every location is loaded, even though
                ' EnableDisableControl keeps the list disabled in that mode.
                If rbtAllOrders.Checked = True And rbtAll.Checked = True Then
                    .CommandText = "SELECT DISTINCT strLocName,strDesc from tblInvLoc"
                    Using r As SqlClient.SqlDataReader = .ExecuteReader
                        While r.Read
                            lvwNames.Items.Add(CStr(r(0))).SubItems.Add(CStr(r(1)))
                        End While
                        r.Close()
                    End Using
                End If

End1:

            End With

            ' The OK state is recomputed after the refill, because clearing the list drops any
            ' earlier selection.
            GoodToGo()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' EndUpdate pairs with BeginUpdate above. It runs after an error and after the early
            ' Exit Sub.
            lvwNames.EndUpdate()
            ' Errors while closing the connection are swallowed so they don't replace an error
            ' already reported.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch

            End Try
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        If lvwNames.Items.Count = 0 Then Exit Sub

        ' Acts as a toggle. If every item is already selected, the press clears the selection;
        ' otherwise it selects all items.
        If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
            'deselect all
            For Each item As ListViewItem In lvwNames.Items
                item.Selected = False
            Next
        Else
            'select all
            For Each item As ListViewItem In lvwNames.Items
                item.Selected = True
            Next
            lvwNames.Focus()

        End If
        GoodToGo()
    End Sub

    Private Sub lvwAccounts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
        GoodToGo()
    End Sub
    ''' <summary>
    ''' OK is always enabled for all orders. Otherwise it needs at least one selected item, except
    ''' for IBT orders with every location, which need no selection. For example, customer orders
    ''' with nothing selected leaves OK disabled.
    ''' </summary>
    Private Sub GoodToGo()
        If rbtAllOrders.Checked = False Then
            If lvwNames.SelectedItems.Count = 0 Then
                OK_Button.Enabled = False
            Else
                OK_Button.Enabled = True
            End If
            If rbtIBTOrders.Checked AndAlso rbtAll.Checked Then
                OK_Button.Enabled = True
            End If
        Else
            OK_Button.Enabled = True
        End If
    End Sub
    Private Sub rbtAllOrders_CheckedChanged(sender As Object, e As EventArgs) Handles rbtAllOrders.CheckedChanged
        EnableDisableControl()
        RefreshForm()
        ' No order type is shown in the label for the all-orders option.
        lblOrderOption.Text = ""
    End Sub
    ''' <summary>
    ''' The locations group is enabled only for IBT orders. Changing its Enabled state raises
    ''' grpLocations_EnabledChanged, which checks rbtAll. For IBT with rbtAll checked, the list is
    ''' disabled because every location is included.
    ''' </summary>
    Private Sub EnableDisableControl()
        If rbtAllOrders.Checked Then
            grpLocations.Enabled = False
            lvwNames.Enabled = False 'Customers
            cmdSelectAll.Enabled = False
        ElseIf rbtCustomerOrders.Checked Then
            grpLocations.Enabled = False
            lvwNames.Enabled = True 'Customers
            cmdSelectAll.Enabled = True
        ElseIf rbtIBTOrders.Checked Then
            grpLocations.Enabled = True
            lvwNames.Enabled = True
            cmdSelectAll.Enabled = True
            If rbtAll.Checked Then
                lvwNames.Enabled = False 'Locations
                cmdSelectAll.Enabled = False
            Else
                lvwNames.Enabled = True  'Locations
                cmdSelectAll.Enabled = True
            End If
        End If

    End Sub
    Private Sub rbtCustomerOrders_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbtCustomerOrders.CheckedChanged
        EnableDisableControl()
        RefreshForm()
        lblOrderOption.Text = "Customer Orders"
    End Sub

    Private Sub rbtIBTOrders_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbtIBTOrders.CheckedChanged
        EnableDisableControl()
        RefreshForm()
        lblOrderOption.Text = "IBT Orders"

    End Sub
    Private Sub rbtAll_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbtAll.CheckedChanged
        EnableDisableControl()
        GoodToGo()
        RefreshForm()
    End Sub
    Private Sub rbtShippingStore_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbtShippingStore.CheckedChanged
        EnableDisableControl()
        GoodToGo()
        RefreshForm()
    End Sub
    ''' <summary>
    ''' This runs on both enabling and disabling, so the locations group always starts from rbtAll.
    ''' If rbtAll was not already checked, its handler refreshes the list again.
    ''' </summary>
    Private Sub grpLocations_EnabledChanged(sender As System.Object, e As System.EventArgs) Handles grpLocations.EnabledChanged
        rbtAll.Checked = True
    End Sub

    Private Sub rbtSearch_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbtSearch.CheckedChanged
        txtSearch.Enabled = rbtSearch.Checked


        ' Only turning the search on reloads the list here.
        If rbtSearch.Checked = True Then
            RefreshForm()
        End If
    End Sub


    ''' <summary>
    ''' Every keystroke queries again. Text shorter than three characters clears the list in
    ''' RefreshForm without running a query.
    ''' </summary>
    Private Sub txtSearch_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSearch.TextChanged
        RefreshForm()
    End Sub
    Private Sub Grid_Doubleclick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwNames.DoubleClick
        ' A double-click confirms the dialog only when GoodToGo has enabled OK.
        If OK_Button.Enabled = True Then OK_Button_Click(sender, e)
    End Sub
End Class
End Namespace
