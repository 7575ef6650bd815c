' Event handlers for two tabs of the pricelist form: markup on cost by item, and linking to
' another pricelist. On each tab a price-level type combo, a price-level combo and a markup box
' drive the grid rows. "Fixed %" stamps the shared level and markup onto ticked rows and locks
' those columns, while "Per Item" unlocks them for editing row by row. Flag properties gate
' whether radio-button changes clear the grid ticks, and grid edits can switch the all/specific
' radio buttons. A few plain property classes carry pricelist data.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports Palladium.Entities.Master
Imports System.Linq
Imports System.ComponentModel

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvPricelist
    Inherits System.Windows.Forms.Form

#Region " Pricelist mark up on cost tab events "
    ''' <summary>
    ''' "Per Item" disables the shared controls, lets users edit level and markup per row, and
    ''' resets every row's markup to 0 while leaving levels as they are. "Fixed %" locks both
    ''' columns and copies the shared markup and level onto ticked rows only, so unticked rows keep
    ''' their values. Grid work is skipped when the grid has no decMarkup column yet.
    ''' </summary>
    Private Sub cboPriceLevelType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        cboPriceLevelType.SelectedIndexChanged
        Dim i As Integer

        If cboPriceLevelType.SelectedItem = "Per Item" Then
            cboPriceLevel.Enabled = False
            numMarkupPrice.Enabled = False

            If Not IsNothing(flxPriceListByItem.Cols("decMarkup")) Then
                flxPriceListByItem.Cols("strPriceLevel").AllowEditing = True
                flxPriceListByItem.Cols("decMarkup").AllowEditing = True

                ' Row 0 is the grid's fixed header row, so data rows start at 1; an empty grid
                ' runs no iterations.
                For i = 1 To flxPriceListByItem.Rows.Count - 1
                    flxPriceListByItem(i, "decMarkup") = 0
                Next
            End If
        ElseIf cboPriceLevelType.SelectedItem = "Fixed %" Then
            cboPriceLevel.Enabled = True
            numMarkupPrice.Enabled = True

            If Not IsNothing(flxPriceListByItem.Cols("decMarkup")) Then
                flxPriceListByItem.Cols("strPriceLevel").AllowEditing = False
                flxPriceListByItem.Cols("decMarkup").AllowEditing = False

                For i = 1 To flxPriceListByItem.Rows.Count - 1
                    If flxPriceListByItem(i, "blnIsMarkup") Then
                        flxPriceListByItem(i, "decMarkup") = numMarkupPrice.Value
                        flxPriceListByItem(i, "strPriceLevel") = cboPriceLevel.SelectedItem
                    End If
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Copies the shared markup and the newly chosen level onto every ticked row, whatever the type
    ''' combo shows.
    ''' </summary>
    Private Sub cboPriceLevel_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        cboPriceLevel.SelectedIndexChanged
        Dim i As Integer

        For i = 1 To flxPriceListByItem.Rows.Count - 1
            If flxPriceListByItem(i, "blnIsMarkup") Then
                flxPriceListByItem(i, "decMarkup") = numMarkupPrice.Value
                flxPriceListByItem(i, "strPriceLevel") = cboPriceLevel.SelectedItem
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Unlike the level handler, this updates only the markup of ticked rows and leaves their level
    ''' alone.
    ''' </summary>
    Private Sub numMarkupPrice_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        numMarkupPrice.ValueChanged
        Dim i As Integer

        For i = 1 To flxPriceListByItem.Rows.Count - 1
            If flxPriceListByItem(i, "blnIsMarkup") Then
                flxPriceListByItem(i, "decMarkup") = numMarkupPrice.Value
            End If
        Next i
    End Sub

    Private Sub txtMarkupOnCostByItemSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMarkupOnCostByItemSearch.TextChanged
        FilterMarkupOnCostByItemRecords()
    End Sub

    ''' <summary>
    ''' Only edits in column 3 are handled, and that cell is read as a Boolean tick. The flag is
    ''' held False while this handler itself changes the all/specific radio buttons, then set back
    ''' to True.
    ''' </summary>
    Private Sub flxPriceListByItem_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxPriceListByItem.AfterEdit
        Try
            If e.Col = 3 Then
                IsRequiredToUnselectAllCheckbox = False

                ' In "Fixed %" mode, ticking a row gives it the shared level and markup, and
                ' unticking blanks both. In "Per Item" mode the row's own values are kept.
                If cboPriceLevelType.SelectedItem = "Fixed %" Then
                    If flxPriceListByItem(e.Row, e.Col) Then
                        flxPriceListByItem(e.Row, "strPriceLevel") = cboPriceLevel.SelectedItem
                        flxPriceListByItem(e.Row, "decMarkup") = numMarkupPrice.Value
                    Else
                        flxPriceListByItem(e.Row, "strPriceLevel") = String.Empty
                        flxPriceListByItem(e.Row, "decMarkup") = 0
                    End If
                End If

                If optAllItems.Checked Then
                    ' With "all items" selected, unticking any row means not all are ticked any
                    ' more, so the form switches to "specific items".
                    If Not CBool(flxPriceListByItem(e.Row, e.Col)) Then optSpecificItems.Checked = True
                Else
                    Dim intCounter As Integer = 0
                    Dim i As Integer

                    For i = 1 To flxPriceListByItem.Rows.Count - 1
                        If flxPriceListByItem(i, "blnIsMarkup") Then intCounter = intCounter + 1
                    Next i
                    ' Example: 5 data rows give Rows.Count = 6. If all 5 are ticked and the edited
                    ' cell is True, intCounter = 5 = 6 − 1, so "all items" is selected.
                    If intCounter = flxPriceListByItem.Rows.Count - 1 AndAlso flxPriceListByItem(e.Row, e.Col) Then
                        optAllItems.Checked = True
                    End If
                End If

                IsRequiredToUnselectAllCheckbox = True
            End If
        Catch ex As Exception
            ' A failure cancels the edit and still restores the flag, so later radio changes are
            ' not left suppressed.
            e.Cancel = True
            IsRequiredToUnselectAllCheckbox = True
        End Try
    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only if attached with AddHandler. It reloads data through
    ''' SetPriceAutoUpdateData.
    ''' </summary>
    Private Sub llResetDataMarkupOnCost_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Call SetPriceAutoUpdateData()
    End Sub
#End Region

#Region " Pricelist link to other pricelist tap events"
    ''' <summary>
    ''' Category mode shows the category grid and disables the search group, since the search
    ''' filters only the item grid.
    ''' </summary>
    Private Sub optLinkByCategory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optLinkByCategory.CheckedChanged
        flxLinkByCategory.Visible = True
        flxLinkByItems.Visible = False
        gbLinkSearch.Enabled = False
    End Sub

    Private Sub optLinkByItems_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optLinkByItems.CheckedChanged
        flxLinkByItems.Visible = True
        flxLinkByCategory.Visible = False
        gbLinkSearch.Enabled = True
    End Sub

    ''' <summary>
    ''' Acts only on the button becoming checked. It clears tick, level and markup on every row of
    ''' whichever link grid is visible, but only while that grid's flag is True, so programmatic
    ''' toggles can skip the wipe.
    ''' </summary>
    Private Sub optLinkSpecificItems_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optLinkSpecificItems.CheckedChanged
        If CType(sender, RadioButton).Checked Then
            If flxLinkByItems.Visible Then
                If Not IsNothing(flxLinkByItems.Cols("blnIsMarkup")) Then
                    If IsRequiredToUnselectAllCheckboxForLinkItems Then
                        For i = 1 To flxLinkByItems.Rows.Count - 1
                            flxLinkByItems(i, "blnIsMarkup") = False
                            flxLinkByItems(i, "strPriceLevel") = String.Empty
                            flxLinkByItems(i, "decMarkup") = 0
                        Next i
                    End If
                End If
            Else
                If Not IsNothing(flxLinkByCategory.Cols("blnIsMarkup")) Then
                    If IsRequiredToUnselectAllCheckboxForLinkCategory Then
                        For i = 1 To flxLinkByCategory.Rows.Count - 1
                            flxLinkByCategory(i, "blnIsMarkup") = False
                            flxLinkByCategory(i, "strPriceLevel") = String.Empty
                            flxLinkByCategory(i, "decMarkup") = 0
                        Next i
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' For the item grid every row is ticked. "Fixed %" overwrites markup and level, while other
    ''' types fill in a level only where it is blank and keep each row's markup. The category grid
    ''' is filled only when the details tab is tagged "New" or "Copy", and then always gets the
    ''' shared values.
    ''' </summary>
    Private Sub optLinkAllItems_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optLinkAllItems.CheckedChanged
        If CType(sender, RadioButton).Checked Then
            If flxLinkByItems.Visible Then
                'checked all checkbox of item grid.
                If Not IsNothing(flxLinkByItems.Cols("blnIsMarkup")) Then
                    For i = 1 To flxLinkByItems.Rows.Count - 1
                        flxLinkByItems(i, "blnIsMarkup") = True
                        If cboLinkPriceLevelType.SelectedItem = "Fixed %" Then
                            flxLinkByItems(i, "decMarkup") = numLinkMarkupPrice.Value
                            flxLinkByItems(i, "strPriceLevel") = cboLinkPriceLevel.SelectedItem
                        ElseIf String.IsNullOrWhiteSpace(flxLinkByItems(i, "strPriceLevel")) Then
                            flxLinkByItems(i, "strPriceLevel") = cboLinkPriceLevel.SelectedItem
                        End If
                    Next i
                End If
            Else
                'checked all checkbox of category grid.
                If Not IsNothing(flxLinkByCategory.Cols("blnIsMarkup")) Then
                    ' Or evaluates both comparisons; either tag value is enough to fill the grid.
                    If tsDetails.Tag = "New" Or tsDetails.Tag = "Copy" _
                    Then
                        For i = 1 To flxLinkByCategory.Rows.Count - 1
                            flxLinkByCategory(i, "blnIsMarkup") = True
                            flxLinkByCategory(i, "strPriceLevel") = cboLinkPriceLevel.SelectedItem
                            flxLinkByCategory(i, "decMarkup") = numLinkMarkupPrice.Value
                        Next i
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same switching rules as the markup-on-cost tab, but applied to whichever link grid is
    ''' visible.
    ''' </summary>
    Private Sub cboLinkPriceLevelType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        cboLinkPriceLevelType.SelectedIndexChanged
        Dim i As Integer

        If cboLinkPriceLevelType.SelectedItem = "Per Item" Then
            cboLinkPriceLevel.Enabled = False
            numLinkMarkupPrice.Enabled = False

            ' The new grid instance is replaced at once by a reference to the visible grid, so no
            ' separate grid is used.
            Dim objGrid As New C1.Win.C1FlexGrid.C1FlexGrid
            If flxLinkByCategory.Visible Then
                objGrid = flxLinkByCategory
            Else
                objGrid = flxLinkByItems
            End If
            If Not IsNothing(objGrid.Cols("decMarkup")) Then
                objGrid.Cols("strPriceLevel").AllowEditing = True
                objGrid.Cols("decMarkup").AllowEditing = True

                For i = 1 To objGrid.Rows.Count - 1
                    objGrid(i, "decMarkup") = 0
                Next
            End If
        ElseIf cboLinkPriceLevelType.SelectedItem = "Fixed %" Then
            cboLinkPriceLevel.Enabled = True
            numLinkMarkupPrice.Enabled = True

            Dim objGrid As New C1.Win.C1FlexGrid.C1FlexGrid
            If flxLinkByCategory.Visible Then
                objGrid = flxLinkByCategory
            Else
                objGrid = flxLinkByItems
            End If

            If Not IsNothing(objGrid.Cols("decMarkup")) Then
                objGrid.Cols("strPriceLevel").AllowEditing = False
                objGrid.Cols("decMarkup").AllowEditing = False

                For i = 1 To objGrid.Rows.Count - 1
                    If objGrid(i, "blnIsMarkup") Then
                        objGrid(i, "decMarkup") = numLinkMarkupPrice.Value
                        objGrid(i, "strPriceLevel") = cboLinkPriceLevel.SelectedItem
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' The level is read from sender, which is this combo. The shared markup is reapplied to each
    ''' ticked row at the same time.
    ''' </summary>
    Private Sub cboLinkPriceLevel_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        cboLinkPriceLevel.SelectedIndexChanged
        Dim i As Integer
        Dim objComboBox As ComboBox = sender
        Dim objgrid As New C1.Win.C1FlexGrid.C1FlexGrid

        If flxLinkByCategory.Visible Then
            objgrid = flxLinkByCategory
        Else
            objgrid = flxLinkByItems
        End If
        For i = 1 To objgrid.Rows.Count - 1
            If objgrid(i, "blnIsMarkup") Then
                objgrid(i, "decMarkup") = numLinkMarkupPrice.Value
                objgrid(i, "strPriceLevel") = objComboBox.SelectedItem
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Both link grids share FlxGrid_AfterEdit, each passing its own unselect flag.
    ''' </summary>
    Private Sub flxLinkByItems_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxLinkByItems.AfterEdit
        Call FlxGrid_AfterEdit(flxLinkByItems, IsRequiredToUnselectAllCheckboxForLinkItems, e)
    End Sub

    Private Sub flxLinkByCategory_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxLinkByCategory.AfterEdit
        Call FlxGrid_AfterEdit(flxLinkByCategory, IsRequiredToUnselectAllCheckboxForLinkCategory, e)
    End Sub
    ''' <summary>
    ''' Only the markup of ticked rows on the visible grid changes; levels stay as they are.
    ''' </summary>
    Private Sub numLinkMarkupPrice_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numLinkMarkupPrice.ValueChanged
        Dim i As Integer
        Dim objGrid As New C1.Win.C1FlexGrid.C1FlexGrid

        'object reference to flex grid on screen
        If flxLinkByCategory.Visible Then
            objGrid = flxLinkByCategory
        Else
            objGrid = flxLinkByItems
        End If

        For i = 1 To objGrid.Rows.Count - 1
            If objGrid(i, "blnIsMarkup") Then
                objGrid(i, "decMarkup") = numLinkMarkupPrice.Value
            End If
        Next i
    End Sub

    Private Sub cboLinkPricelist_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboLinkPricelist.SelectedIndexChanged
        Try
            ' Dates are loaded for the chosen pricelist only when this flag allows it, so the
            ' combo can be repopulated without triggering a reload.
            If IsRequiredToCallSelectionChange Then
                SetPricelistDates(CType(sender, ComboBox).SelectedValue)
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Each keystroke reapplies the filter to the link-by-items grid.
    ''' </summary>
    Private Sub txtLinkSearch_TextChanged(sender As Object, e As EventArgs) Handles txtLinkSearch.TextChanged
        FilterLinkToOtherPricelistByItemsRecords()
    End Sub

    Private Sub dtpStart_ValueChanged(sender As Object, e As EventArgs) Handles dtpStart.ValueChanged
        ' Changing the start date reloads the pricelists that fit the new range, using the item
        ' text and the stored link base id. This only happens while linking to another pricelist
        ' is selected.
        If optLinkToOtherPricelist.Checked Then
            SetPricelistsWithDates(txtItem.Text.Trim, _uidLinkPriceBaseId)
        End If
    End Sub

    Private Sub dtpEnd_ValueChanged(sender As Object, e As EventArgs) Handles dtpEnd.ValueChanged
        ' Same reload as for the start date, so a change at either end of the range refreshes the
        ' list.
        If optLinkToOtherPricelist.Checked Then
            SetPricelistsWithDates(txtItem.Text.Trim, _uidLinkPriceBaseId)
        End If
    End Sub
    Private Sub chkLinkStockReceive_CheckedChanged(sender As Object, e As EventArgs) Handles chkLinkStockReceive.CheckedChanged
        Try
            ' Checking stock receive enables increase-only; unchecking it clears and disables
            ' increase-only.
            If chkLinkStockReceive.Checked Then
                chkLinkPriceIncreaseOnly.Enabled = True
            Else
                chkLinkPriceIncreaseOnly.Checked = False
                chkLinkPriceIncreaseOnly.Enabled = False
            End If

        Catch ex As Exception
            ' Errors are shown in a dialog rather than passed on to the caller.
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub
#End Region

#Region "Enums"
    ''' <summary>
    ''' Three modes that match new, edit and copy, with default values 0, 1 and 2.
    ''' </summary>
    Friend Enum ValueBased
        ValueBasedNew
        ValueBasedEdit
        ValueBasedCopy
    End Enum

#End Region

End Class

''' <summary>
''' Price row with its validity range. Start and end dates are held as text, while promotional dates
''' are nullable so a missing date stays Nothing.
''' </summary>
Public Class PriceListByStartEndDate
    Public Property decPrice As Decimal
    Public Property strGuid As String
    Public Property strStartDate As String
    Public Property strEndDate As String
    Public Property strPricelist As String
    Public Property bitPromotionalPricing As Boolean
    Public Property decPromotionalPrice As Decimal
    Public Property dtePromotionalStartDate As Nullable(Of Date)
    Public Property dtePromotionalEndDate As Nullable(Of Date)
End Class


''' <summary>
''' Pricelist entry identified by its base id, with name, category and a numeric type.
''' </summary>
Public Class PriceListMarkupOnCost
    Public Property uidPriceBaseId As Guid
    Public Property strPriceList As String
    Public Property strPricelistCategory As String
    Public Property intPricelistType As Integer
End Class
''' <summary>
''' Pricelist identity together with a start and end date range.
''' </summary>
Public Class BasePricelistData
    Property strPricelist As String
    Property uidPriceBaseId As Guid
    Property dtStartDate As Date
    Property dtEndDate As Date
End Class
''' <summary>
''' Candidate pricelist for linking, carrying its base id, name, type and master id.
''' </summary>
Public Class LinkToOtherPricelist
    Property uidPriceBaseId As Guid
    Property strPricelist As String
    Property intPricelistType As Integer
    Property intPricelistMasterId As Integer
End Class

End Namespace
