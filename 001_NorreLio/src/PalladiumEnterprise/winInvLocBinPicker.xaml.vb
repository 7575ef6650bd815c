' A WPF dialog that lists the storage bins of one location for one part and lets the user pick
' either a single bin or a per-bin split of a transaction quantity, for adding or issuing stock.
' The constructor only stores the mode, part, location, earlier allocations and flags;
' Window_Loaded then reads the company negative-inventory option, sets the grid columns for the
' mode and calls fillGridData to load and adjust the bins. Search text filters the loaded table on
' the client, and grid edits are copied back into dtLocationBin so that validation always sees
' every bin. OK or a double-click runs the validator for the mode, which on success fills the
' public result fields and closes the dialog with DialogResult True.
Imports System.Data.SqlClient
Imports System.Windows
Imports System.Windows.Controls
Imports DevExpress.Xpf.Grid
Imports Palladium.DAL
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Results stay in public fields after the dialog closes: strBinName, decMaxQty and lngBinId (plus
''' decAvailQty when adding) in single-select modes, and the decIssueQty column of dtLocationBin in
''' multiple modes.
''' </summary>
Public Class winInvLocBinPicker
    ''' <summary>
    ''' Chooses one of four modes (single-select add, single-select issue, multiple add, multiple
    ''' issue), which decide the visible columns, how earlier allocations are merged in and which
    ''' validator runs.
    ''' </summary>
    Dim enmModuleType As InvLocationBinPickerModuleType
    Dim objDal As Global.Palladium.DAL.DAL
    ''' <summary>
    ''' Full set of loaded bins and the source that search filters copy from. It becomes Nothing
    ''' when the NoOfBinCode filter in fillGridData leaves no rows, and the search handlers then
    ''' reload from the database.
    ''' </summary>
    Public dtLocationBin As New DataTable
    Dim blnActiveflg As Boolean = False
    Dim strPartNumber As String
    Dim strLocationName As String
    ''' <summary>
    ''' The quantity the dialog must account for: compared with one bin's availability in single
    ''' modes, and matched exactly by the sum of decIssueQty over all bins in multiple modes.
    ''' </summary>
    Dim decTransactionQty As Decimal
    ''' <summary>
    ''' Earlier per-bin issue quantities, matched by location, part and bin code; fillGridData
    ''' merges them only when listAvailableInvBinQty is also supplied.
    ''' </summary>
    Public listInvBinExt As New List(Of InvBinExt)
    Public listAvailableInvBinQty As New List(Of InvBinExt)
    ''' <summary>
    ''' Public so a caller can preset it; in SingleSelectAddQty, fillGridData adjusts decAvail only
    ''' on the row whose bin code equals this value.
    ''' </summary>
    Public strBinName As String = ""
    Dim blnFromBin As Boolean = False
    Public decAvailQty As Decimal = 0.0
    Public decMaxQty As Decimal = 0.0
    Public lngBinId As Int64 = 0
    Dim strSearchText As String = ""
    Dim strBinIds As String = ""
    ''' <summary>
    ''' Overwritten on load from bitNegInv; when False, the issue validators reject a quantity above
    ''' what the bin has available.
    ''' </summary>
    Dim blnAllowNegInv As Boolean = True
    Public blnZeroOnHand As Boolean = False
    Public blnPickTicket As Boolean = False
    Public blnConversionDA As Boolean = False
    Public blnIsFromPDT As Boolean = False
    Public blnIsBOM As Boolean = False
    Public blnIsAdjustingLine As Boolean = False
    ''' <summary>
    ''' Held as text although it comes in as a Decimal; SingleSelectIssueQtyValidations turns it
    ''' back into a number with CDbl.
    ''' </summary>
    Public decOldQty As String = ""
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Only the mode, part and location are required. No data is read here, so every field used by
    ''' Window_Loaded and fillGridData must be set before the window loads.
    ''' </summary>
    Public Sub New(ByVal invLocationBinPickerModuleType As InvLocationBinPickerModuleType, ByVal strPartNumber As String,
                   ByVal strLocationName As String, Optional ByVal decTransactionQty As Decimal = 0.0,
                   Optional ByVal listInvBinExt As List(Of InvBinExt) = Nothing,
                   Optional ByVal listAvailableInvBinQty As List(Of InvBinExt) = Nothing,
                   Optional ByVal bitFromBin As Boolean = False, Optional ByVal strAutoSearch As String = "",
                   Optional ByVal BinIds As String = "", Optional ByVal blnZeroOnHand As Boolean = False,
                   Optional ByVal blnPickTicket As Boolean = False, Optional ByVal blnConversion As Boolean = False, Optional blnIsFromPDT As Boolean = False, Optional ByVal blnIsBOMItem As Boolean = False, Optional ByVal blnAdjustingLine As Boolean = False, Optional decOldQty As Decimal = CDec(0.0))

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        objDal = New Global.Palladium.DAL.DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
        Me.strPartNumber = strPartNumber
        Me.strLocationName = strLocationName
        Me.listInvBinExt = listInvBinExt
        Me.decTransactionQty = decTransactionQty
        Me.enmModuleType = invLocationBinPickerModuleType
        blnFromBin = bitFromBin
        Me.listAvailableInvBinQty = listAvailableInvBinQty
        strSearchText = strAutoSearch
        ' If this raises TextChanged, dtLocationBin is still the empty table from field setup with
        ' no columns, so the handler does nothing; the text takes effect when fillGridData passes
        ' it to GetLocationBins.
        Me.txtSearch.Text = strSearchText
        strBinIds = BinIds
        Me.blnZeroOnHand = blnZeroOnHand
        lblTranQty.Content = Me.decTransactionQty.ToString
        Me.blnPickTicket = blnPickTicket
        Me.blnConversionDA = blnConversion
        Me.blnIsAdjustingLine = blnAdjustingLine
        Me.decOldQty = decOldQty
        lblPartNumber.Content = " " & strPartNumber
        lblLocation.Content = " " & strLocationName
        Me.blnIsFromPDT = blnIsFromPDT
        Me.blnIsBOM = blnIsBOMItem
        ' PDT callers get no quantity columns, and ValidateForm also skips all checks for them.
        ' setUpGridTypeWise runs later on load and sets decIssueQty visible again in the multiple
        ' modes.
        If (blnIsFromPDT) Then
            dgDetails.Columns("decMaximumQty").Visible = False
            dgDetails.Columns("decIssueQty").Visible = False
        End If

    End Sub

    ''' <summary>
    ''' The option query runs before the grid setup, so if it throws, the grid is neither set up nor
    ''' filled and only the error dialog is shown. With no row, ExecuteScalar returns Nothing and
    ''' CBool makes blnAllowNegInv False.
    ''' </summary>
    Private Sub Window_Loaded(sender As Object, e As RoutedEventArgs)
        objDal = New Global.Palladium.DAL.DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
        Try
            If (cn.State <> ConnectionState.Open) Then
                cn.Open()
            End If
            Dim cmd As New SqlCommand("SELECT bitNegInv FROM tblCoOpts (NOLOCK)", cn)
            blnAllowNegInv = CBool(cmd.ExecuteScalar)
            setUpGridTypeWise()
            fillGridData()
        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form, False)
        End Try
    End Sub

    ''' <summary>
    ''' Each validator shows its own message, so a False result just keeps the dialog open.
    ''' </summary>
    Private Sub btnOk_Click(sender As Object, e As RoutedEventArgs) Handles btnOk.Click
        Try
            If ValidateForm() Then
                Me.DialogResult = True
                Me.Close()
            End If
        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form, False)
        End Try
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As RoutedEventArgs) Handles btnCancel.Click
        Me.DialogResult = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Matches bins whose code contains the search text. The row-count check is needed because
    ''' CopyToDataTable throws on an empty result, and an empty match clears the grid instead. The
    ''' grid is bound to a copy, so edits reach dtLocationBin only through
    ''' tableView1_CellValueChanged.
    ''' </summary>
    Private Sub btnGo_Click(sender As Object, e As RoutedEventArgs) Handles btnGo.Click
        Try
            If dtLocationBin Is Nothing = False Then
                If dtLocationBin.Columns.Count > 0 Then
                    If dtLocationBin.Select("strBinCode Like '%" + EscapeFilterValue(txtSearch.Text) + "%'").Length > 0 Then
                        dgDetails.ItemsSource = dtLocationBin.Select("strBinCode Like '%" + EscapeFilterValue(txtSearch.Text) + "%'").CopyToDataTable()
                    Else
                        dgDetails.ItemsSource = Nothing
                    End If
                End If
            Else
                ' dtLocationBin is Nothing only after fillGridData filtered away every row, so
                ' this asks the database again using the current search text.
                fillGridData()
            End If
        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form, False)
        End Try
    End Sub

    ''' <summary>
    ''' Works the same way as the Go button, so filtering follows each keystroke.
    ''' </summary>
    Private Sub txtSearch_TextChanged(sender As Object, e As TextChangedEventArgs) Handles txtSearch.TextChanged
        Try
            If dtLocationBin Is Nothing = False Then
                If dtLocationBin.Columns.Count > 0 Then
                    If dtLocationBin.Select("strBinCode Like '%" + EscapeFilterValue(txtSearch.Text) + "%'").Length > 0 Then
                        dgDetails.ItemsSource = dtLocationBin.Select("strBinCode Like '%" + EscapeFilterValue(txtSearch.Text) + "%'").CopyToDataTable()
                    Else
                        dgDetails.ItemsSource = Nothing
                    End If
                End If
            Else
                fillGridData()
            End If
        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form, False)
        End Try
    End Sub

    ''' <summary>
    ''' Makes user text literal inside a DataTable LIKE expression: the wildcards and brackets are
    ''' wrapped in brackets, and a single quote is doubled so it cannot end the string literal. For
    ''' example A%1' becomes A[%]1''. Nothing gives an empty string, which matches every bin.
    ''' </summary>
    Private Function EscapeFilterValue(ByVal strValue As String) As String
        If strValue Is Nothing Then Return ""
        Dim sbValue As New System.Text.StringBuilder
        For Each chValue As Char In strValue
            Select Case chValue
                Case "["c, "]"c, "*"c, "%"c
                    sbValue.Append("[").Append(chValue).Append("]")
                Case "'"c
                    sbValue.Append("''")
                Case Else
                    sbValue.Append(chValue)
            End Select
        Next
        Return sbValue.ToString
    End Function

    ''' <summary>
    ''' A double-click is a shortcut that puts the whole transaction quantity into one bin. For
    ''' example, with a transaction of 5, double-clicking bin B2 sets B2 to 5 and every other bin to
    ''' 0, so the multiple-mode total check sees 5 equal to 5.
    ''' </summary>
    Private Sub dgDetails_MouseDoubleClick(sender As Object, e As Input.MouseButtonEventArgs) Handles dgDetails.MouseDoubleClick
        Select Case enmModuleType
            Case InvLocationBinPickerModuleType.MultipleAddQty, InvLocationBinPickerModuleType.MultipleIssueQty
                ' The bin code is taken before rebinding because rebinding to the full table drops
                ' any search filter and changes row handles.
                Dim objFocusedBinCode As Object = dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("strBinCode"))
                If Not dtLocationBin Is Nothing Then
                    For intQtyRows As Integer = 0 To dtLocationBin.Rows.Count - 1
                        dtLocationBin.Rows(intQtyRows)("decIssueQty") = 0D
                        dtLocationBin.Rows(intQtyRows)("decOldQty") = 0D
                    Next
                End If
                ' Binding the grid to dtLocationBin itself means the cell values set below go
                ' straight into the table that the validator adds up.
                dgDetails.ItemsSource = dtLocationBin
                tableView1.FocusedRowHandle = dgDetails.FindRowByValue("strBinCode", objFocusedBinCode)
                dgDetails.SetFocusedRowCellValue("decIssueQty", decTransactionQty)
                dgDetails.SetFocusedRowCellValue("decOldQty", decTransactionQty)
        End Select
        ' Captured for every mode, but single-select validators read the focused row again and
        ' overwrite it on success.
        strBinName = dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("strBinCode"))
        Try
            If ValidateForm() Then
                Me.DialogResult = True
                Me.Close()
            End If
        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form, False)
        End Try
    End Sub

    ''' <summary>
    ''' Single-select modes hide decIssueQty because the chosen bin takes the whole quantity;
    ''' multiple modes show it so a quantity can be typed for each bin.
    ''' </summary>
    Private Sub setUpGridTypeWise()
        Select Case enmModuleType
            Case InvLocationBinPickerModuleType.SingleSelectAddQty, InvLocationBinPickerModuleType.SingleSelectIssueQty
                dgDetails.Columns("decIssueQty").Visible = False
            Case InvLocationBinPickerModuleType.MultipleAddQty, InvLocationBinPickerModuleType.MultipleIssueQty
                dgDetails.Columns("decIssueQty").Visible = True
        End Select
    End Sub

    ''' <summary>
    ''' Loads bins from the DAL, narrows them down, then merges the caller's earlier allocations
    ''' into decIssueQty, decOldQty and decAvail before binding the grid.
    ''' </summary>
    Private Function fillGridData()
        If blnPickTicket Then
            ' For pick tickets, picking-bin flags for the location are cleared first; a failure is
            ' reported but loading still goes ahead.
            Try
                Dim intReturn As Int16 = objDal.RemovePickingBinFlag(strLocationName)
            Catch ex As Exception
                ErrorDialog.StartPosition = FormStartPosition.CenterScreen
                ErrorDialog.Show(ex, New Form, False)
            End Try
        End If
        ' The search text, bin id list, zero-on-hand flag and current user name are all passed to
        ' the query, so the server narrows the list as well.
        dtLocationBin = objDal.GetLocationBins(strLocationName, strPartNumber, txtSearch.Text, strBinIds, blnZeroOnHand, PL_oCurrentUser.UserName)
        If blnPickTicket Then
            ' For pick tickets, only bins marked as picking bins are kept when there are any;
            ' otherwise every loaded bin is kept.
            dtLocationBin = If(dtLocationBin.Select("bitPickingBin = True").Count > 0, dtLocationBin.Select("bitPickingBin = True").CopyToDataTable(), dtLocationBin.Copy)
        End If

        Try
            ' Keeps bins where NoOfBinCode is 0, or is positive and UserName is not empty; VB
            ' string comparison treats a null UserName as empty. If no rows remain,
            ' CopyToDataTable throws and the table is set to Nothing, leaving the grid empty.
            dtLocationBin = (From dr In dtLocationBin Where dr.Field(Of Integer)("NoOfBinCode") = 0 Or (dr.Field(Of Integer)("NoOfBinCode") > 0 And dr.Field(Of String)("UserName") <> "") Select dr).CopyToDataTable()
        Catch ex As Exception
            dtLocationBin = Nothing
        End Try


        If listInvBinExt Is Nothing = False And listAvailableInvBinQty Is Nothing = False Then
            If dtLocationBin Is Nothing = False Then
                For i As Integer = 0 To dtLocationBin.Rows.Count - 1 Step 1
                    Dim invBinExtItem As InvBinExt = listInvBinExt.Find(Function(x) x.strLocName.Equals(strLocationName) And x.strPartNumber.Equals(strPartNumber) And x.strBinCode.Equals(dtLocationBin.Rows(i)("strBinCode")))
                    If invBinExtItem Is Nothing = False Then
                        Select Case enmModuleType
                            ' Only the row matching a preset strBinName gets its availability
                            ' reduced. For example, a listed decAvail of 20 with a transaction of
                            ' 5 gives 15. With no preset bin name, Continue For also skips the
                            ' decOldQty copy and the availability merge for this row.
                            Case InvLocationBinPickerModuleType.SingleSelectAddQty
                                If String.IsNullOrEmpty(strBinName) = False Then
                                    If strBinName.Equals(invBinExtItem.strBinCode) Then
                                        dtLocationBin.Rows(i)("decAvail") = invBinExtItem.decAvail - decTransactionQty
                                    End If
                                Else
                                    Continue For
                                End If
                            Case InvLocationBinPickerModuleType.SingleSelectIssueQty
                                dtLocationBin.Rows(i)("decIssueQty") = invBinExtItem.decIssueQty
                            Case InvLocationBinPickerModuleType.MultipleAddQty
                                dtLocationBin.Rows(i)("decIssueQty") = invBinExtItem.decIssueQty
                            Case InvLocationBinPickerModuleType.MultipleIssueQty
                                dtLocationBin.Rows(i)("decIssueQty") = invBinExtItem.decIssueQty
                        End Select
                        ' Remembers the quantity as loaded so the conversion-mode validators can
                        ' tell a new increase from an amount that was already allocated.
                        dtLocationBin.Rows(i)("decOldQty") = dtLocationBin.Rows(i)("decIssueQty")
                    End If

                    ' A separate lookup in the availability list, so a bin can get availability
                    ' figures even without an earlier issue quantity.
                    invBinExtItem = listAvailableInvBinQty.Find(Function(x) x.strLocName.Equals(strLocationName) And x.strPartNumber.Equals(strPartNumber) And x.strBinCode.Equals(dtLocationBin.Rows(i)("strBinCode")))
                    If invBinExtItem Is Nothing = False Then
                        Select Case enmModuleType
                            Case InvLocationBinPickerModuleType.SingleSelectIssueQty
                                ' Quantity already issued from this bin counts as available again
                                ' while it is being edited: an issue of 3 and a listed
                                ' availability of 7 give 10.
                                dtLocationBin.Rows(i)("decAvail") = CDec(IIf(IsDBNull(dtLocationBin.Rows(i)("decIssueQty")), 0, dtLocationBin.Rows(i)("decIssueQty"))) + invBinExtItem.decAvail
                            Case InvLocationBinPickerModuleType.MultipleAddQty
                                ' Availability is reduced by what is already being added: 20
                                ' listed minus 4 gives 16.
                                dtLocationBin.Rows(i)("decAvail") = invBinExtItem.decAvail - CDec(IIf(IsDBNull(dtLocationBin.Rows(i)("decIssueQty")), 0, dtLocationBin.Rows(i)("decIssueQty")))
                            Case InvLocationBinPickerModuleType.MultipleIssueQty
                                Dim decIssueQty = CDec(IIf(IsDBNull(dtLocationBin.Rows(i)("decIssueQty")), 0, dtLocationBin.Rows(i)("decIssueQty")))
                                ' The absolute issue quantity is added back, so an issue of -2
                                ' with 5 listed also gives 7.
                                dtLocationBin.Rows(i)("decAvail") = IIf(decIssueQty < 0, decIssueQty * -1, decIssueQty) + invBinExtItem.decAvail
                            Case InvLocationBinPickerModuleType.SingleSelectAddQty

                        End Select
                        ' The line number always comes from the first list entry, whichever bin
                        ' matched.
                        lblLineNo.Content = listAvailableInvBinQty(0).intRowId
                    End If
                Next
            End If

        End If
        dgDetails.ItemsSource = dtLocationBin
    End Function

    ''' <summary>
    ''' Returns True without any checks for PDT callers, and False for any mode not listed.
    ''' </summary>
    Private Function ValidateForm() As Boolean
        If blnIsFromPDT Then
            Return True
        Else
            Select Case enmModuleType
                Case InvLocationBinPickerModuleType.SingleSelectAddQty
                    Return SingleSelectAddQtyValidations()
                Case InvLocationBinPickerModuleType.SingleSelectIssueQty
                    Return SingleSelectIssueQtyValidations()
                Case InvLocationBinPickerModuleType.MultipleAddQty
                    Return MultipleAddQtyValidations()
                Case InvLocationBinPickerModuleType.MultipleIssueQty
                    Return MultipleIssueQtyValidations()
            End Select
            Return False
        End If
    End Function

    Private Function SingleSelectAddQtyValidations() As Boolean
        Try
            ' -1 means no row is focused, for example when a search left the grid empty.
            If tableView1.FocusedRowHandle = -1 Then
                MessageBox.Show("Please select row.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                Return False
            End If
            Dim decAvail As Decimal = dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("decAvail"))
            Dim decMaximum As Decimal = dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("decMaximumQty"))
            ' A maximum of 0 means the bin has no cap. For example, availability 15 plus a
            ' transaction of 10 against a maximum of 20 gives 25, which is rejected.
            If decMaximum <> 0 And decAvail + decTransactionQty > decMaximum Then
                MessageBox.Show("Total quantity should not be greater than Maximum quantity.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                Return False
            Else
                strBinName = dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("strBinCode"))
                decAvailQty = dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("decAvail"))
                decMaxQty = dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("decMaximumQty"))
                lngBinId = dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("lngBinId"))
                Return True
            End If
        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form, False)
        End Try
    End Function

    Private Function SingleSelectIssueQtyValidations() As Boolean
        Try

            If tableView1.FocusedRowHandle = -1 Then
                MessageBox.Show("Please select row.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                Return False
            End If

            Dim decAvail As Decimal = dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("decAvail"))
            ' The serial-type value goes through CDec before the Boolean conversion, so any
            ' nonzero value counts as serial.
            Dim blnSerialType As Boolean = Convert.ToBoolean(CDec(dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("bitInvSerialType"))))
            If decTransactionQty > decAvail Then
                ' Issuing more than is available is allowed for BOM items, and for non-serial
                ' parts when negative inventory is on. Otherwise it is allowed only on an
                ' adjusting line whose old quantity covers the shortfall.
                If Not blnIsBOM AndAlso (Not blnAllowNegInv Or blnSerialType) Then
                    If blnIsAdjustingLine AndAlso CDbl(decOldQty) <> 0 Then
                        ' For example, availability 4 and old quantity 3 accept a transaction of
                        ' up to 7: 6 passes and 8 is rejected.
                        If CDbl(decTransactionQty) > CDbl(decAvail) + CDbl(decOldQty) Then
                            MessageBox.Show("Selected bin do not have sufficient quantity.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                            Return False
                        End If
                        strBinName = dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("strBinCode"))
                        decMaxQty = dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("decMaximumQty"))
                        lngBinId = dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("lngBinId"))
                    Else
                        MessageBox.Show("Selected bin do not have sufficient quantity.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                        Return False
                    End If
                Else
                    strBinName = dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("strBinCode"))
                    decAvail = dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("decAvail"))
                    decMaxQty = dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("decMaximumQty"))
                    lngBinId = dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("lngBinId"))
                End If
            Else
                strBinName = dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("strBinCode"))
                decAvail = dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("decAvail"))
                decMaxQty = dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("decMaximumQty"))
                lngBinId = dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("lngBinId"))
            End If
        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form, False)
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Checks each bin against its maximum, then checks that the typed quantities add up to the
    ''' transaction quantity.
    ''' </summary>
    Private Function MultipleAddQtyValidations() As Boolean
        Try
            Dim decTotQty As Decimal = 0.0
            If Not dtLocationBin Is Nothing Then
                For i As Integer = 0 To dtLocationBin.Rows.Count - 1
                    ' A maximum of 0 means no cap. A null decIssueQty counts as 0, but a null
                    ' decMaximumQty or decAvail makes CDec throw, and the Catch then fails the
                    ' validation.
                    If CDec(dtLocationBin.Rows(i)("decMaximumQty")) <> 0 And CDec(IIf(IsDBNull(dtLocationBin.Rows(i)("decIssueQty")), 0, dtLocationBin.Rows(i)("decIssueQty"))) + CDec(dtLocationBin.Rows(i)("decAvail")) > CDec(dtLocationBin.Rows(i)("decMaximumQty")) Then
                        If blnConversionDA = False Then
                            MessageBox.Show("Total quantity should be less than maximum quantity.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                            Return False
                        Else
                            Dim decTempIssueQty = CDec(IIf(IsDBNull(dtLocationBin.Rows(i)("decIssueQty")), 0, dtLocationBin.Rows(i)("decIssueQty")))
                            Dim decTempOldQty = CDec(IIf(IsDBNull(dtLocationBin.Rows(i)("decOldQty")), 0, dtLocationBin.Rows(i)("decOldQty")))
                            ' In conversion mode, a bin over its maximum is rejected only when its
                            ' quantity went up compared with the loaded decOldQty, so amounts that
                            ' were already allocated are still accepted.
                            If decTempIssueQty > decTempOldQty AndAlso (CDec(dtLocationBin.Rows(i)("decMaximumQty")) <> 0 And decTempIssueQty + CDec(dtLocationBin.Rows(i)("decAvail")) > CDec(dtLocationBin.Rows(i)("decMaximumQty"))) Then
                                MessageBox.Show("Total quantity should be less than maximum quantity.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                                Return False
                            End If
                        End If
                    End If

                    decTotQty += CDec(IIf(IsDBNull(dtLocationBin.Rows(i)("decIssueQty")), 0, dtLocationBin.Rows(i)("decIssueQty")))
                Next
            End If

            ' The total must have the same sign as the transaction quantity and match it exactly.
            ' For example, with a transaction of 10, bins of 6 and 4 pass, while 6 and 3 give the
            ' "same as" message; with a transaction of -5, a total of 0 gives the "less than 0"
            ' message.
            If decTransactionQty > 0 AndAlso decTotQty <= 0 Then
                MessageBox.Show("Receiving quantity must be greater than 0.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                Return False
            ElseIf decTransactionQty < 0 AndAlso decTotQty >= 0 Then
                MessageBox.Show("Receiving quantity must be less than 0.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                Return False
            ElseIf decTotQty <> decTransactionQty Then
                MessageBox.Show("Receiving quantity must be same as Transaction quantity.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                Return False
            End If
        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form, False)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Checks each bin against what it has available, then checks that the issue quantities add up
    ''' to the required quantity.
    ''' </summary>
    Private Function MultipleIssueQtyValidations() As Boolean
        Try
            Dim decTotQty As Decimal = 0.0
            If Not dtLocationBin Is Nothing Then
                For i As Integer = 0 To dtLocationBin.Rows.Count - 1
                    ' Rows with an issue quantity of 0 are never checked against availability.
                    If CDec(IIf(IsDBNull(dtLocationBin.Rows(i)("decIssueQty")), 0, dtLocationBin.Rows(i)("decIssueQty"))) > CDec(dtLocationBin.Rows(i)("decAvail")) And CDec(IIf(IsDBNull(dtLocationBin.Rows(i)("decIssueQty")), 0, dtLocationBin.Rows(i)("decIssueQty"))) <> 0 Then
                        If blnConversionDA = False Then
                            ' Issuing more than is available passes for BOM items, or for
                            ' non-serial parts when negative inventory is allowed. For example,
                            ' availability 2 and an issue of 5 pass under those conditions.
                            If Not blnIsBOM AndAlso (Not blnAllowNegInv Or CBool(dtLocationBin.Rows(i)("bitInvSerialType"))) Then
                                MessageBox.Show("Issue quantity should be less than available quantity.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                                Return False
                            End If
                        Else
                            Dim decTempIssueQty = CDec(IIf(IsDBNull(dtLocationBin.Rows(i)("decIssueQty")), 0, dtLocationBin.Rows(i)("decIssueQty")))
                            Dim decTempOldQty = CDec(IIf(IsDBNull(dtLocationBin.Rows(i)("decOldQty")), 0, dtLocationBin.Rows(i)("decOldQty")))
                            ' In conversion mode, only a quantity that went up compared with the
                            ' loaded decOldQty is checked against availability.
                            If decTempIssueQty > decTempOldQty AndAlso decTempIssueQty > CDec(dtLocationBin.Rows(i)("decAvail")) Then
                                If Not blnIsBOM AndAlso (Not blnAllowNegInv Or CBool(dtLocationBin.Rows(i)("bitInvSerialType"))) Then
                                    MessageBox.Show("Issue quantity should be less than available quantity.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                                    Return False
                                End If

                            End If

                        End If

                    End If

                    decTotQty += CDec(IIf(IsDBNull(dtLocationBin.Rows(i)("decIssueQty")), 0, dtLocationBin.Rows(i)("decIssueQty")))
                Next

            End If

            ' Same sign and exact-total rule as adding: with a requirement of 8, bins of 5 and 3
            ' pass.
            If decTransactionQty > 0 AndAlso decTotQty <= 0 Then
                MessageBox.Show("Allocate quantity must be greater than 0.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                Return False
            ElseIf decTransactionQty < 0 AndAlso decTotQty >= 0 Then
                MessageBox.Show("Allocate quantity must be less than 0.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                Return False
            ElseIf decTotQty <> decTransactionQty Then
                MessageBox.Show("Allocate quantity must be same as required quantity.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                Return False
            End If

        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form, False)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' After a search the grid may be bound to a filtered copy, so each edit is written back to the
    ''' row of dtLocationBin with the same bin code. That keeps the validators, which read
    ''' dtLocationBin, in step with the screen.
    ''' </summary>
    Private Sub tableView1_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) Handles tableView1.CellValueChanged
        If e.Column.FieldName = "decIssueQty" Then
            Select Case enmModuleType
                Case InvLocationBinPickerModuleType.MultipleAddQty, InvLocationBinPickerModuleType.MultipleIssueQty
                    If Not dtLocationBin Is Nothing Then
                        For i As Integer = 0 To dtLocationBin.Rows.Count - 1
                            ' Rows are matched by bin code, not by index, because row positions in
                            ' a filtered copy differ from those in dtLocationBin.
                            If dgDetails.GetCellValue(e.RowHandle, dgDetails.Columns("strBinCode")) = dtLocationBin.Rows(i)("strBinCode") Then
                                dtLocationBin.Rows(i)("decIssueQty") = dgDetails.GetCellValue(e.RowHandle, dgDetails.Columns("decIssueQty"))
                            End If
                        Next
                    End If
            End Select
        End If
    End Sub
End Class
End Namespace
