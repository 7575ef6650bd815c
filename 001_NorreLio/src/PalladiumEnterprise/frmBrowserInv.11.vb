' Event handlers for an inventory browser form, each keyed to the part number in txtNumber. The
' export handler writes one or all of the form's grids and trend chart into a temporary .xls file,
' one sheet per tab, and then opens that file in Excel. The images handler reads the part's rows
' from tblInvImg over the shared mSystemVariables.cn connection, opening it only if it is not
' already open and closing it afterwards. Smaller handlers keep the date range ordered, refresh
' tabs and the file list, and email the item's attachments to customers picked in a contact
' picker.
Imports System
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.DataAccess.Repository
Imports System.IO
Imports NorreLio.Palladium.BusinessServices
Imports CrystalDecisions.Windows.Forms
Imports NorreLio.Palladium.Entities
Imports NorreLio.Palladium.Controls
Imports NorreLio.Palladium.Views
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmBrowserInv
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Exports to a file in the user's internet cache folder. With no part number it shows the
    ''' error dialog and writes nothing.
    ''' </summary>
    Private Sub tsExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsExport.Click
        ' The validation throws and catches at once so the message reaches the user through the
        ' shared error dialog, not a bare message box.
        Try
            If Len(txtNumber.Text) = 0 Then
                Throw New NorreLio.Palladium.Common.Settings.InvalidUserOperationException("Please select an inventory item to continue.")
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Exit Sub
        End Try

        ' Finds a usable file name. The base name is tried first. If it exists and cannot be
        ' deleted because of an IOException, such as a lock held by an open Excel, the loop moves
        ' on to a numbered name. For example, a locked InventoryInfoPreview.xls leads to
        ' InventoryInfoPreview1.xls, then InventoryInfoPreview2.xls. The loop exits on the first
        ' name that does not exist or that was deleted.
        Dim inc As Integer = 0
        Dim Filename As String
        Filename = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\InventoryInfoPreview.xls"
        Do While (1 = 1)
100:
            If inc > 0 Then
                Filename = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\InventoryInfoPreview" & inc & ".xls"
            End If

            If Not File.Exists(Filename) Then
                Exit Do
            End If
            Try
                ' An old file is deleted so its sheets do not mix with the sheets written by this
                ' export.
                File.Delete(Filename)
            Catch ex As IOException
                inc = inc + 1
                Continue Do
            End Try
            Exit Do
        Loop

        Dim Response As DialogResult
        ' Yes exports every tab and No exports the current tab. Cancel skips both branches and the
        ' Excel launch below.
        Response = MessageBox.Show("Would you like to Export all the tabs (Yes) or only the current tab (No)?", "Export", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)


        If Response = vbYes Then
            ' RefreshForm is called with True only on this all-tabs path. The single-tab path
            ' writes whatever the grid already shows.
            Call RefreshForm(True)
            ' Every grid is saved to the same file under a sheet named after its tab caption, so
            ' the workbook gains one sheet per call. Captions are looked up through IndexOf, so
            ' reordering or renaming tabs changes only the sheet names and order.
            fgInformation.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpInformation)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
            fgPricelists.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpPricelist)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
            fgLocations.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpLocations)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
            fgcSales.Grid.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpSales)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
            fgcSalesOrders.Grid.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpSalesOrder)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
            fgcBranchTransferOrders.Grid.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpBranchTransferOrders)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
            fgcQuotes.Grid.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpQuotes)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
            fgcStockAging.Grid.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpStockAging)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
            fgcPurchases.Grid.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpPurchases)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
            fgcOrders.Grid.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpOpenOrders)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
            fgcTransactions.Grid.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpTransactions)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
            fgcProfit.Grid.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpProfitability)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
            fgTargets.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpTargets)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
            fgBOM.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpBOM)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
            fgUpsellItems.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpUpsellItems)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
            fgVendors.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpVendors)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)

            ' The chart has no grid, so it goes through C1XLBook1 instead. The workbook written so
            ' far is loaded, a sheet named after the trends tab is added, the chart image is
            ' placed in cell (0,0), and the file is saved back. Load must come after the earlier
            ' grids are written, or Save would overwrite their sheets. The grids after this point
            ' keep adding sheets to the same file.
            Dim chartSize As Size
            chartSize.Height = C1Chart1.Height
            chartSize.Width = C1Chart1.Width
            C1XLBook1.Load(Filename)
            C1XLBook1.Sheets.Add(tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpTrends)).Text)
            C1XLBook1.Sheets(tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpTrends)).Text)(0, 0).Value = C1Chart1.GetImage(chartSize)
            C1XLBook1.Save(Filename)
            fgNotes.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpNotes)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
            fgExtendedDesc.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpExtendedDesc)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
            fgActivity.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpActivity)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
            ' Each manufacturing sheet combines the outer tab caption with the inner tcBOM page
            ' caption, in the form "Outer - Inner". This gives the four sub-grids distinct sheet
            ' names.
            fgManInventory.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpManufacturing)).Text & " - " & tcBOM.TabPages(tcBOM.TabPages.IndexOf(tpgInventory)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
            fgManLabour.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpManufacturing)).Text & " - " & tcBOM.TabPages(tcBOM.TabPages.IndexOf(tpgLabour)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
            fgManMachinery.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpManufacturing)).Text & " - " & tcBOM.TabPages(tcBOM.TabPages.IndexOf(tpgMachinery)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
            fgManOverhead.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpManufacturing)).Text & " - " & tcBOM.TabPages(tcBOM.TabPages.IndexOf(tpgOverheads)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
            fgcInternalRequisitions.Grid.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpInternalRequisitions)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
            fgCustomers.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpCustomers)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
            ' "/ " is removed from the caption because Excel sheet names cannot contain "/". For
            ' example, "Serial / Lot Numbers" becomes "Serial Lot Numbers".
            fgSerialLotNumbers.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpSerialLotNumbers)).Text.Replace("/ ", ""), C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
        ElseIf Response = vbNo Then
            ' The selected index is compared with each page's current index. Only the grid behind
            ' the visible tab is written.
            Select Case tcBrowser.SelectedIndex
                Case tcBrowser.TabPages.IndexOf(tpInformation)
                    fgInformation.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpInformation)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
                Case tcBrowser.TabPages.IndexOf(tpPricelist)
                    fgPricelists.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpPricelist)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
                Case tcBrowser.TabPages.IndexOf(tpLocations)
                    fgLocations.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpLocations)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
                Case tcBrowser.TabPages.IndexOf(tpSales)
                    fgcSales.Grid.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpSales)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
                Case tcBrowser.TabPages.IndexOf(tpSalesOrder)
                    fgcSalesOrders.Grid.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpSalesOrder)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
                Case tcBrowser.TabPages.IndexOf(tpBranchTransferOrders)
                    fgcBranchTransferOrders.Grid.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpBranchTransferOrders)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
                Case tcBrowser.TabPages.IndexOf(tpQuotes)
                    fgcQuotes.Grid.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpQuotes)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
                Case tcBrowser.TabPages.IndexOf(tpStockAging)
                    fgcStockAging.Grid.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpStockAging)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
                Case tcBrowser.TabPages.IndexOf(tpPurchases)
                    fgcPurchases.Grid.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpPurchases)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
                Case tcBrowser.TabPages.IndexOf(tpOpenOrders)
                    fgcOrders.Grid.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpOpenOrders)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
                Case tcBrowser.TabPages.IndexOf(tpTransactions)
                    fgcTransactions.Grid.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpTransactions)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
                Case tcBrowser.TabPages.IndexOf(tpProfitability)
                    fgcProfit.Grid.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpProfitability)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
                Case tcBrowser.TabPages.IndexOf(tpTargets)
                    fgTargets.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpTargets)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
                Case tcBrowser.TabPages.IndexOf(tpBOM)
                    fgBOM.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpBOM)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
                Case tcBrowser.TabPages.IndexOf(tpUpsellItems)
                    fgUpsellItems.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpUpsellItems)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
                Case tcBrowser.TabPages.IndexOf(tpVendors)
                    fgVendors.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpVendors)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
                Case tcBrowser.TabPages.IndexOf(tpTrends)
                    Dim chartSize As Size
                    chartSize.Height = C1Chart1.Height
                    chartSize.Width = C1Chart1.Width
                    ' C1XLBook1 belongs to the form and may still hold sheets from an earlier
                    ' all-tabs export. Clearing it keeps the file to the chart sheet alone.
                    C1XLBook1.Sheets.Clear()

                    C1XLBook1.Sheets.Add(tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpTrends)).Text)
                    C1XLBook1.Sheets(tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpTrends)).Text)(0, 0).Value = C1Chart1.GetImage(chartSize)
                    C1XLBook1.Save(Filename)
                Case tcBrowser.TabPages.IndexOf(tpNotes)
                    fgNotes.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpNotes)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
                Case tcBrowser.TabPages.IndexOf(tpExtendedDesc)
                    fgExtendedDesc.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpExtendedDesc)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
                Case tcBrowser.TabPages.IndexOf(tpFiles)
                    ' The files tab has no grid. The handler returns here, so Excel is not
                    ' launched.
                    MessageBox.Show("Files cannot be Exported.", "Export", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Case tcBrowser.TabPages.IndexOf(tpActivity)
                    fgActivity.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpActivity)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
                Case tcBrowser.TabPages.IndexOf(tpManufacturing)
                    ' Only the manufacturing sub-grid whose inner tab is selected is exported. The
                    ' sheet name follows the same "Outer - Inner" form as the all-tabs path.
                    If (tcBOM.SelectedTab Is tpgInventory) Then
                        fgManInventory.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpManufacturing)).Text & " - " & tcBOM.TabPages(tcBOM.TabPages.IndexOf(tpgInventory)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
                    ElseIf (tcBOM.SelectedTab Is tpgLabour) Then
                        fgManLabour.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpManufacturing)).Text & " - " & tcBOM.TabPages(tcBOM.TabPages.IndexOf(tpgLabour)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
                    ElseIf (tcBOM.SelectedTab Is tpgMachinery) Then
                        fgManMachinery.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpManufacturing)).Text & " - " & tcBOM.TabPages(tcBOM.TabPages.IndexOf(tpgMachinery)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
                    ElseIf (tcBOM.SelectedTab Is tpgOverheads) Then
                        fgManOverhead.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpManufacturing)).Text & " - " & tcBOM.TabPages(tcBOM.TabPages.IndexOf(tpgOverheads)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
                    End If
                Case tcBrowser.TabPages.IndexOf(tpInternalRequisitions)
                    fgcInternalRequisitions.Grid.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpInternalRequisitions)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
                Case tcBrowser.TabPages.IndexOf(tpCustomers)
                    fgCustomers.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpCustomers)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
                Case tcBrowser.TabPages.IndexOf(tpSerialLotNumbers)
                    ' The same "/ " removal as in the all-tabs path keeps the sheet name valid.
                    fgSerialLotNumbers.SaveExcel(Filename, tcBrowser.TabPages(tcBrowser.TabPages.IndexOf(tpSerialLotNumbers)).Text.Replace("/ ", ""), C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
            End Select
        End If

        ' Reached for Yes and No. Any failure while starting Excel or opening the file is shown as
        ' a plain message, and the file stays in the cache folder.
        If Not (Response = vbCancel) Then
            Try
                ' ApplicationClass starts a new Excel instance through COM interop. It stays
                ' hidden until Visible is set.
                Dim excelApp As New Microsoft.Office.Interop.Excel.ApplicationClass()
                Dim excelBook As Microsoft.Office.Interop.Excel.Workbook = excelApp.Workbooks.Open(Filename)
                excelApp.Visible = True
                excelBook.Activate()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Grid sizes depend on the form's size, so they are recalculated on each resize.
    ''' </summary>
    Private Sub frmBrowserInv_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        Call ResizeGrids()
    End Sub

    ''' <summary>
    ''' Shows the part's stored images read-only in a modal frmInvImages.
    ''' </summary>
    Private Sub btnAvailableImages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvailableImages.Click
        Try
            ' Without a part number there is nothing to look up, so it returns quietly.
            If Len(txtNumber.Text) = 0 Then Exit Sub

            Dim xfrm As New frmInvImages
            ' The navigator's image list is cleared before being filled from the query.
            xfrm.imgNavigator.MultipleImageValue.Clear()


            Dim cmd As SqlClient.SqlCommand
            ' The shared connection is opened only if needed. The Finally block closes it whenever
            ' it is not closed, including a connection that was already open before this handler
            ' ran.
            If Not mSystemVariables.cn.State = ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If
            ' Sorting by bitDefaultImage descending puts images flagged as default ahead of the
            ' rest. The reader below uses column ordinals (0 id, 2 image bytes, 3 default flag),
            ' so with select * the table's column order matters.
            cmd = New SqlClient.SqlCommand("select * from tblInvImg where strPartNumber = @SQPart order by bitDefaultImage desc", mSystemVariables.cn)
            cmd.Parameters.AddWithValue("@SQPart", Me.txtNumber.Text)
            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader()
                Do While dr.Read()
                    Dim imgdetail As New ImageDataDetail

                    imgdetail.ImageID = CInt(dr(0))
                    ' GetBytes with a Nothing buffer returns the field's total length without
                    ' copying. For 2048 bytes the array is declared with upper bound 2047, giving
                    ' 2048 elements. A zero length gives upper bound -1, which is an empty array.
                    Dim bytLen As Int64 = dr.GetBytes(2, 0, Nothing, 0, Integer.MaxValue)
                    Dim bytArr(CInt(bytLen - 1)) As Byte
                    dr.GetBytes(2, 0, bytArr, 0, bytArr.Length)
                    imgdetail.ImageByte = bytArr
                    imgdetail.IsDefaultImage = CBool(dr(3))
                    ' TempImageID starts out equal to the stored ImageID.
                    imgdetail.TempImageID = imgdetail.ImageID

                    xfrm.imgNavigator.MultipleImageValue.Add(imgdetail)
                Loop
                dr.Close()
            End Using
            ' The default-image checkbox and operations are switched off before SetImages, so the
            ' navigator only displays.
            xfrm.imgNavigator.IsShowDefaultImageCBox = False
            xfrm.imgNavigator.IsShowOperation = False
            xfrm.imgNavigator.SetImages()
            ' Disposed right after the modal dialog closes, since the form is not reused.
            xfrm.ShowDialog()
            xfrm.Dispose()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            ' An error while closing is swallowed so it cannot replace the error already reported
            ' above.
            Try
                If Not mSystemVariables.cn.State = ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch exRef As Exception
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Keeps From no later than To by moving To forward. For example, moving From to day 15 while
    ''' To is day 10 sets To to day 15. Moving From earlier leaves To as it is.
    ''' </summary>
    Private Sub dtpFrom_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFrom.ValueChanged
        If dtpFrom.Value > dtpTo.Value Then
            dtpTo.Value = dtpFrom.Value
        End If
    End Sub

    Private Sub cboShowOrders_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboShowOrders.SelectedIndexChanged
        ' Selection changes fired while the form loads do not trigger RefreshTabs.
        If Not blnFormLoading Then
            Call RefreshTabs()
        End If
    End Sub

    Private Sub cboDocTypes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDocTypes.SelectedIndexChanged
        ' Each document-type change reloads the file list for that type.
        Call RefreshFiles()
    End Sub

    Private Sub lvwFiles_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lvwFiles.ItemSelectionChanged
        ' The email button is enabled only while at least one file is selected.
        btnFEmail.Enabled = (lvwFiles.SelectedItems.Count > 0)
    End Sub


    ''' <summary>
    ''' Handles the button to email customers
    ''' </summary>
    Private Sub btnFEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFEmail.Click
        ' Nothing is sent when GetItemAttachmentList returns an empty list, whether or not
        ' contacts were picked.
        Dim myEmail As New clEmail
        Dim myAttachments As New System.Collections.Generic.List(Of String)
        ' The list created above is replaced by the returned one.
        myAttachments = GetItemAttachmentList()

        Dim xfrm As New frmContactPicker(frmContactPicker.ContactOptions.Customers, True, True)

        If xfrm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim emails As String = ""
            ' Sub-item 3 of each picked contact supplies the address. Addresses are joined with a
            ' trailing semicolon, so two contacts give "a;b;".
            For Each item As ListViewItem In xfrm.lvwContacts.SelectedItems
                emails = emails & item.SubItems(3).Text & ";"
            Next

            ' To is the default. Cc is used when optCc is checked, and Bcc when neither To nor Cc
            ' is.
            Dim appendLoc As clEmail.EmailAddress = clEmail.EmailAddress.EmailTo
            If xfrm.optTo.Checked Then
                appendLoc = clEmail.EmailAddress.EmailTo
            ElseIf xfrm.optCc.Checked Then
                appendLoc = clEmail.EmailAddress.EmailCc
            Else
                appendLoc = clEmail.EmailAddress.EmailBcc
            End If
            If myAttachments.Count > 0 Then
                myEmail.SendMailWithOptions(emails, "Documents for " & Me.txtNumber.Text & " from " & mSysVariables.PL_CurrentCompanyName, "", myAttachments, appendLoc)
            End If
        Else
            ' When the picker is not confirmed with OK, the mail is still prepared with the
            ' attachments but without recipients, passing an empty string for the last argument.
            If myAttachments.Count > 0 Then
                myEmail.SendMail("Documents for " & Me.txtNumber.Text & " from " & mSysVariables.PL_CurrentCompanyName, "", myAttachments, "")
            End If
        End If

    End Sub


End Class
End Namespace
