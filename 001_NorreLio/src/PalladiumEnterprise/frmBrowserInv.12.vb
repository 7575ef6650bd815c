' Part of the inventory browser form that pulls attachments, customer and vendor filters, saved
' enquiry settings, price-list editing and serial-number drill-down together.
' GetItemAttachmentList opens the shared connection cn, writes the selected attachments to disk
' and closes cn again. The two picker handlers and the option handler set the customer or vendor
' number and then call the matching Refresh routines. The price-list grid's SetupEditor and
' AfterEdit both read lstPricelist and use the same "dd-MMM-yy" text, so a range picked in one is
' matched in the other.
Imports DevComponents.DotNetBar
Imports NorreLio.Palladium.Common
Imports NorreLio.PalladiumEnterprise.mUtilities
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.IO.Path
Imports C1.Win.C1FlexGrid
Imports Palladium.Controls

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmBrowserInv
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Saves each selected attachment of the current part number into the export directory and
    ''' returns the paths it wrote; on any error it shows the error and returns an empty list.
    ''' </summary>
    Private Function GetItemAttachmentList() As List(Of String)

        Dim strList As New List(Of String)

        Try

            ' Returns before cn is opened, but the Finally block still runs and closes cn only if
            ' it is not already closed.
            If lvwFiles.SelectedItems.Count = 0 Then Return strList

            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmd As New SqlCommand
            cmd.Connection = cn

            ' The text ends with an open parenthesis; the loop below adds one filename test per
            ' selected item inside it.
            Dim strSQL As String = "SELECT strFileName, imgFile FROM tblInvF WHERE bitEnc = 0 AND strPartNumber = @SQstrPartNumber AND bitEnc = 0 AND ("

            For Each lvi As ListViewItem In lvwFiles.SelectedItems
                ' Parameter names carry the ListView index, so each is unique; items at indexes 0
                ' and 3 add "strFileName = @SQstrFileName0 OR strFileName = @SQstrFileName3 OR ".
                strSQL &= "strFileName = @SQstrFileName" & lvi.Index & " OR "
                cmd.Parameters.AddWithValue("@SQstrFileName" & lvi.Index, lvi.Text)
            Next

            ' Removes the four characters of the trailing " OR " left by the last pass. At least
            ' one pass has run, because an empty selection returned earlier.
            strSQL = Mid(strSQL, 1, Len(strSQL) - 4)

            strSQL &= ")"

            cmd.CommandText = strSQL
            cmd.Parameters.AddWithValue("@SQstrPartNumber", Me.txtNumber.Text)

            Using dr As SqlDataReader = cmd.ExecuteReader

                Do While dr.Read

                    ' Column 1 holds the file bytes; a 10-byte array has UBound 9, so the length
                    ' written is 10.
                    Dim b() As Byte = dr(1)
                    Dim LengthOfBinaryFile As Long = UBound(b) + 1
                    Dim strNewFile As String = Combine(clExportReports.GetDirectoryPath, CStr(dr(0)))
                    ' FileMode.Create replaces any file of the same name already in the export
                    ' directory.
                    Dim fsNewFile As New IO.FileStream(strNewFile, IO.FileMode.Create, IO.FileAccess.Write)
                    fsNewFile.Write(b, 0, LengthOfBinaryFile)
                    fsNewFile.Close()

                    ' Only paths that exist after the write are returned.
                    If IO.File.Exists(strNewFile) Then strList.Add(strNewFile)

                Loop

                dr.Close()

            End Using

            Return strList


        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Return (New List(Of String))
        Finally

            ' Errors while closing are swallowed, so they cannot replace the value or error
            ' already produced.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try

        End Try


    End Function

    ''' <summary>
    ''' On OK the picked customer number becomes the filter and the three sales views reload. On
    ''' cancel the whole form closes if blnFirstTime is set; otherwise nothing changes. Exceptions
    ''' are ignored.
    ''' </summary>
    Private Sub cmdCustLookup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCustLookup.Click
        Try
            Dim frmPicker As New frmCustomerPickerNew(True, "", False, "", "", Date.MinValue, False, Nothing)
            frmPicker.btnInactive.Visible = True
            frmPicker.tsInactiveSep.Visible = True

            If frmPicker.ShowDialog(Me) <> DialogResult.OK Then
                If blnFirstTime Then
                    Close()
                End If
                Exit Sub
            End If

            txtCustNumber.Text = frmPicker.strCustNumberPicked
            RefreshSalesInfo()
            RefreshSalesOrderInfo()
            RefreshSalesQuoteInfo()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Vendor counterpart of the customer lookup: on OK it reloads purchase info and purchase
    ''' orders. Cancel closes the form when blnFirstTime is set.
    ''' </summary>
    Private Sub cmdVendLookup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdVendLookup.Click
        Try
            Dim frmPicker As New frmVendorPickerNew(True, "", "", Date.MinValue, False, "", Nothing)
            frmPicker.btnInactive.Visible = True
            frmPicker.tsInactiveSep.Visible = True

            If frmPicker.ShowDialog(Me) <> DialogResult.OK Then
                If blnFirstTime Then
                    Close()
                End If
                Exit Sub
            End If

            txtVendNumber.Text = frmPicker.strVendNumberPicked
            RefreshPurchaseInfo()
            RefreshPurchaseOrders()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Each lookup button is enabled only while its "selected" option is checked. When an "all"
    ''' option is checked, the number is cleared and the views reload, so they are no longer
    ''' filtered by one customer or vendor.
    ''' </summary>
    Private Sub optCustSelected_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optCustSelected.CheckedChanged, optVendSelected.CheckedChanged
        cmdCustLookup.Enabled = optCustSelected.Checked
        cmdVendLookup.Enabled = optVendSelected.Checked

        If optCustAll.Checked Then
            txtCustNumber.Clear()
            RefreshSalesInfo()
            RefreshSalesOrderInfo()
            RefreshSalesQuoteInfo()
        End If

        If optVendAll.Checked Then
            txtVendNumber.Clear()
            RefreshPurchaseInfo()
            RefreshPurchaseOrders()
        End If
    End Sub

    ''' <summary>
    ''' Restores the time frame, date range and order selection from the Enterprise global settings.
    ''' If a read fails, the controls set before the failure keep their new values.
    ''' </summary>
    Private Sub frmBrowserInv_LoadXmlSettings()
        Try
            Dim oSettings As New NorreLio.Palladium.Common.Settings.clGlobalSet(NorreLio.Palladium.Common.Settings.clGlobalSet.PalladiumApplication.Enterprise)
            cboTimeFrame.Text = oSettings.InvEnquiriesTimeFrame
            dtpTo.Value = oSettings.InvEnquiriesDateTo
            dtpFrom.Value = oSettings.InvEnquiriesDateFrom
            cboShowOrders.Text = oSettings.InvEnquiriesSelection
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Writes back the same four values that the load routine reads, then saves them.
    ''' </summary>
    Private Sub frmBrowserInv_WriteXmlSettings()
        Try
            Dim oSettings As New NorreLio.Palladium.Common.Settings.clGlobalSet(NorreLio.Palladium.Common.Settings.clGlobalSet.PalladiumApplication.Enterprise) With {.InvEnquiriesTimeFrame = cboTimeFrame.Text, .InvEnquiriesDateFrom = dtpFrom.Value, .InvEnquiriesDateTo = dtpTo.Value, .InvEnquiriesSelection = cboShowOrders.Text}
            oSettings.SaveSettings()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Before the combo editor opens, it is refilled with the date ranges of the lstPricelist
    ''' entries whose strPricelist equals column 0 of the row. Each range is shown as "start - end"
    ''' in "dd-MMM-yy" form.
    ''' </summary>
    Private Sub fgPricelists_SetupEditor(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgPricelists.SetupEditor

        If TypeOf fgPricelists.Editor Is ComboBox Then
            Dim comeditor As ComboBox = DirectCast(fgPricelists.Editor, ComboBox)

            If comeditor Is Nothing Then
                comeditor = New ComboBox
            End If

            Dim strItemNumber As String = fgPricelists.GetData(e.Row, 0).ToString
            Dim strUnitsPer As String = String.Empty
            Dim intSelectedIndex As Integer = comeditor.Items.Count
            comeditor.Items.Clear()
            For Each opricelist As PriceListInfo In lstPricelist
                If opricelist.strPricelist = strItemNumber Then
                    comeditor.Items.Add(Convert.ToDateTime(opricelist.strStartDate).ToString("dd-MMM-yy") & " - " & Convert.ToDateTime(opricelist.strEndDate).ToString("dd-MMM-yy"))
                End If
            Next
            ' Plain drawing is used while editing; AfterEdit switches the editor back to
            ' OwnerDrawVariable.
            comeditor.DrawMode = DrawMode.Normal
            comeditor.FormattingEnabled = True
            ' Preselects the entry whose text equals the cell's current value, so an unchanged
            ' cell keeps its range.
            comeditor.SelectedItem = DirectCast(fgPricelists(e.Row, e.Col), String)
        End If

    End Sub

    Private Sub fgPricelists_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgPricelists.AfterEdit
        Dim strPricelist = Convert.ToString(fgPricelists.GetData(e.Row, 0))
        ' Splitting "start - end" on spaces gives three parts: index 0 is the start, 1 the dash
        ' and 2 the end.
        Dim strStartEndDate As String() = Convert.ToString(fgPricelists.GetData(e.Row, 1)).Split(" ")

        ' The dates are formatted the same way as in SetupEditor, so the strings match the list
        ' entry the user picked.
        Dim oPricelist As PriceListInfo = lstPricelist.FirstOrDefault(Function(oInfo) Convert.ToDateTime(oInfo.strStartDate).ToString("dd-MMM-yy") = strStartEndDate(0).Trim AndAlso Convert.ToDateTime(oInfo.strEndDate).ToString("dd-MMM-yy") = strStartEndDate(2).Trim AndAlso oInfo.strPricelist = strPricelist)
        ' Only an edit of column 1 with a matching entry copies that entry's selling price into
        ' column 2.
        If e.Col = 1 AndAlso oPricelist IsNot Nothing Then
            fgPricelists(e.Row, 2) = oPricelist.decSelling
        End If
        If TypeOf fgPricelists.Editor Is ComboBox Then
            Dim co As ComboBox = DirectCast(fgPricelists.Editor, ComboBox)
            If co IsNot Nothing Then
                co.FormattingEnabled = False
                co.DrawMode = DrawMode.OwnerDrawVariable
            End If
        End If
    End Sub

    Private Sub fgSerialLotNumbers_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles fgSerialLotNumbers.DoubleClick
        Try
            Dim f As C1FlexGrid = DirectCast(sender, C1FlexGrid)
            If f.RowSel <> (-1) Then
                Dim gone As String = CStr(f.RowSel)
            End If
        Catch
        End Try

    End Sub

    Private Sub fgSerialLotNumbers_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles fgSerialLotNumbers.MouseDoubleClick
        Try

            ' MouseRow is -1 when the double-click is not on a data row.
            If fgSerialLotNumbers.MouseRow <> (-1) Then

                ' The row's Location cell sets the location filter of the tracking setup form.
                Dim strLocation As String = CStr(fgSerialLotNumbers(fgSerialLotNumbers.MouseRow, "Location"))

                Dim frmInstance As New frmRptSerialNumberTrackingSetup
                Dim frmBrowser As New frmRptSerialNumberTracking

                ' The setup form is filled for this item, the form's date range and all serial
                ' numbers. Then the tracking form is shown modally, and any error is ignored.
                frmInstance.optAllItems.Checked = False
                frmInstance.dtpStart.Value = Me.dtpFrom.Value
                frmInstance.dtpFinish.Value = Me.dtpTo.Value
                frmInstance.cboLocation.SelectedValue = strLocation
                frmInstance.optAllSN.Checked = True
                frmInstance.optSelectedItems.Checked = True
                frmInstance.optFilterOptItem.Checked = True
                frmInstance.lvwItems.Items.Add(txtNumber.Text)

                frmBrowser.ShowDialog()

            End If

        Catch

        End Try
    End Sub

End Class


End Namespace
