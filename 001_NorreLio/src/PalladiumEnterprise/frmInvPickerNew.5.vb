' Drives an inventory picker dialog: it tracks the item focused in the picker grid, builds the
' list of chosen items when the user accepts, and reacts to the search box, the filter combo boxes
' and the side buttons. GoodToGo is the hub: every selection event calls it to copy the focused
' row into strPickedPart, strPickedPartDesc and intPickedPartType, set the button states and reset
' SelectedItems, and it then calls GetImageCount. Later steps such as AddItemToSelected, the OK
' handler and the image viewer rely on those fields already being set. Every database method opens
' the shared connection cn only if needed and closes it in a Finally block. Search text is
' debounced by tmrCapture and the blnIsFirstRun flag before RefreshForm runs.
Imports RennoLia
Imports NorreLio.Palladium.Common.Settings
Imports System.Windows.Forms
Imports DevExpress.XtraGrid.Views.Base
Imports Palladium.Controls
Imports Palladium.Controls.InteropHelper

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvPickerNew
    Inherits System.Windows.Forms.Form

   Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
      ' blnIsFirstRun stays True from a keystroke until the next timer tick, so pressing OK while
      ' a typed search is still pending cancels the dialog instead of accepting it.
      If blnIsFirstRun And txtSearch.Text.Length > 0 Then
         Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
         Exit Sub
      End If

      Try
         Me.DialogResult = DialogResult.OK

         Dim quantityOK As Boolean = False
         ' GoodToGo must run before AddItemToSelected so the picked part fields match the focused
         ' row at the moment OK is pressed.
         If Not ShowList Then
            GoodToGo()
            AddItemToSelected()
         End If
         ' When grdSelected has no rows, _selectedItems keeps whatever it held before and Close is
         ' not called from here.
         If grdSelected.Rows.Count > 0 Then
            _selectedItems = New List(Of SelectedItem)
            ' Columns 1, 2 and 3 of each row hold code, description and quantity; a row whose
            ' quantity cell is Nothing is skipped without setting the error flag.
            For Each row As DataGridViewRow In grdSelected.Rows
               Dim item As New SelectedItem
               item.ItemCode = row.Cells(1).Value.ToString
               item.ItemDescription = row.Cells(2).Value.ToString
               If row.Cells(3).Value IsNot Nothing Then
                  Dim qty As Decimal
                  If Decimal.TryParse(row.Cells(3).Value.ToString, qty) Then
                     ' Rounds the parsed value to four decimals, so an entry of 2.5 becomes 2.5000
                     ' under the current culture.
                     item.Quantity = FormatNumber(qty, 4)
                     ' SelectedItems(0) is the item GoodToGo stored for the focused row; when
                     ' _showList is False, a row with that same code is left out of
                     ' _selectedItems.
                     If SelectedItems.Count > 0 Then
                        If Not _showList And SelectedItems(0).ItemCode = item.ItemCode Then
                        Else
                           _selectedItems.Add(item)
                        End If
                     Else
                        _selectedItems.Add(item)
                     End If
                  Else
                     quantityOK = True
                  End If
               End If

            Next
            ' Any row whose quantity fails to parse keeps the dialog open with an error, even
            ' though the rows read before it are already in _selectedItems.
            If quantityOK Then
               ' OK_Button's DialogResult has already set OK, which would still close the form.
               Me.DialogResult = DialogResult.None
               Dim ex As New Exception("Quantity is in an incorrect format.")
               ErrorDialog.Show(ex, Me, False)
            Else
               Me.Close()
            End If
         End If

      Catch ex As Exception
         ErrorDialog.Show(ex, Me, False)
      End Try

   End Sub

   Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
      ' Setting DialogResult before Close lets the caller of ShowDialog see Cancel.
      Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
      Me.Close()
   End Sub

   ''' <summary>
   ''' The focused row may be a DataRowView or a tblInv object, so both shapes are read. strInvType
   ''' then picks the item type: it is tested for "4", then "5", then "1", so a value such as "14"
   ''' takes the Supplies branch. In these branches OK is enabled only while the view has selected
   ''' rows. A row with intType 1 re-enables btnStockCheck after those checks, even for supplies.
   ''' </summary>
   Private Sub GoodToGo()
      Dim blnIsMFG As Boolean = False
      ' Without a picker control nothing is changed, including SelectedItems.
      If Not IsNothing(_pickercontrol) Then
         intPickedPartType = mEnums.PL_InvItemType.Internal
         'Activate the OK Button when the user selects an inventory item
         If IsNothing(CType(_pickercontrol.thisView, ColumnView).GetFocusedRow) Then
            OK_Button.Enabled = False
            btnStockCheck.Enabled = False
            strPickedPart = ""
            strPickedPartDesc = ""
            intPickedPartType = mEnums.PL_InvItemType.External
         Else
            ' Any error while reading the row is swallowed, and the buttons below are still
            ' enabled.
            Try
               If CType(_pickercontrol.thisView, ColumnView).GetFocusedRow.GetType Is GetType(DataRowView) Then
                  strPickedPart = CType(CType(_pickercontrol.thisView, ColumnView).GetFocusedRow, DataRowView).Row.Field(Of String)("strPartNumber")
                  strPickedPartDesc = CType(CType(_pickercontrol.thisView, ColumnView).GetFocusedRow, DataRowView).Row.Field(Of String)("strDesc")
                  ' The DataRowView branch compares intType as text against "1", while the tblInv
                  ' branch compares the integer 1.
                  If Convert.ToString(CType(CType(_pickercontrol.thisView, ColumnView).GetFocusedRow, DataRowView).Row("intType")) = "1" Then
                     blnIsMFG = True
                  End If
               Else
                  strPickedPart = CType(CType(_pickercontrol.thisView, ColumnView).GetFocusedRow, tblInv).strPartNumber
                  strPickedPartDesc = CType(CType(_pickercontrol.thisView, ColumnView).GetFocusedRow, tblInv).strDesc
                  If CType(CType(_pickercontrol.thisView, ColumnView).GetFocusedRow, tblInv).intType = 1 Then
                     blnIsMFG = True
                  End If
               End If

            Catch ex As Exception

            End Try

            OK_Button.Enabled = True
            btnStockCheck.Enabled = True
            intPickedPartType = mEnums.PL_InvItemType.Internal
         End If

         'Modifications here must be applied below also

         If strInvType.Contains("4") Then
            btnStockCheck.Enabled = False
            If CType(_pickercontrol.thisView, ColumnView).SelectedRowsCount = 0 Then
               strPickedPart = ""
               strPickedPartDesc = ""
               intPickedPartType = mEnums.PL_InvItemType.External
               OK_Button.Enabled = False
            Else
               OK_Button.Enabled = True
            End If
            intPickedPartType = mEnums.PL_InvItemType.Supplies
         ElseIf strInvType.Contains("5") Then
            If CType(_pickercontrol.thisView, ColumnView).SelectedRowsCount = 0 Then
               strPickedPart = ""
               strPickedPartDesc = ""
               intPickedPartType = mEnums.PL_InvItemType.External
               OK_Button.Enabled = False
            Else
               OK_Button.Enabled = True
            End If
            intPickedPartType = mEnums.PL_InvItemType.ItemService
         ElseIf strInvType.Contains("1") Then   'Internal only
            If CType(_pickercontrol.thisView, ColumnView).SelectedRowsCount = 0 Then
               strPickedPart = ""
               strPickedPartDesc = ""
               intPickedPartType = mEnums.PL_InvItemType.External
               OK_Button.Enabled = False
            Else
               OK_Button.Enabled = True
            End If
            intPickedPartType = mEnums.PL_InvItemType.Internal
         End If
         If blnIsMFG Then
            ' This runs after the strInvType checks so it wins over the Supplies branch, which
            ' disables stock check.
            btnStockCheck.Enabled = True
         End If
         'just want the first one. in case  passed a list of items , add the picked to the front of our list.
         ' so we know what ones NOT to add to the selected
         SelectedItems.Clear()
         ' SelectedItems is reset to this single entry even when strPickedPart is empty.
         Dim item As New SelectedItem
         item.ItemCode = strPickedPart
         item.ItemDescription = strPickedPartDesc
         SelectedItems.Add(item)
         ' GetImageCount reads strPickedPart, so it has to come after the fields are set above.
         Me.GetImageCount()
      End If

   End Sub

   Private Sub GetImageCount()
      'Get the image count from the scan DB
      Try
         ' The button is disabled first, so it stays disabled on an empty part, an empty result or
         ' an error.
         btnAvailableImages.Enabled = False
         If Len(strPickedPart) = 0 Then
            Exit Sub
         End If
         If cn.State <> ConnectionState.Open Then
            cn.Open()
         End If
         Dim svrComm As New SqlClient.SqlCommand("select count(*) from tblInvImg (NOLOCK) where strPartNumber = @SQPart", cn)
         svrComm.Parameters.AddWithValue("@SQPart", strPickedPart)

         Dim result As Object = svrComm.ExecuteScalar
         'check to see if nothing is returned
         If Len(result) = 0 Then
            Exit Sub
         End If
         Dim intCount As Integer = 0
         If Integer.TryParse(result.ToString, intCount) Then
            ' For example, a count of 3 enables the button and a count of 0 leaves it disabled.
            btnAvailableImages.Enabled = (intCount > 0)
         End If
      Catch ex As Exception
         ErrorDialog.Show(ex, Me, False)
      Finally
         Try
            If cn.State <> ConnectionState.Closed Then
               ' Errors from closing the connection are ignored so they cannot hide the outcome of
               ' the query.
               cn.Close()
            End If
         Catch ex As Exception

         End Try

      End Try

   End Sub

   Private Sub tabInvPicker_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

      ' The grid is reloaded before GoodToGo so the button states match the new tab's focused row.
      Me.RefreshForm()
      Me.GoodToGo()
      txtSearch.TextBox.Select()

   End Sub

   Public Function GetVendorName(ByVal strVendorSelected As String) As String

      Dim strResults As String = String.Empty
      Try
         If cn.State <> ConnectionState.Open Then
            cn.Open()
         End If
         ' The combo shows "name - description", so the match is on that concatenation; for
         ' example, "V100 - Bolts" finds the row whose name is V100 and whose description is
         ' Bolts. A row with a NULL description gives a NULL concatenation in SQL Server and never
         ' matches. When no row matches, the function returns Nothing.
         Dim svrComm As New SqlClient.SqlCommand("SELECT ISNULL(strVendName,'') AS strVendName FROM tblVendors (NOLOCK) WHERE (strVendName+' - '+strVendDesc)=@SQVendorSelected", cn)
         svrComm.Parameters.AddWithValue("@SQVendorSelected", strVendorSelected)

         strResults = svrComm.ExecuteScalar
         If Not String.IsNullOrEmpty(strResults) Then
            GetVendorName = strResults
         End If

      Catch ex As Exception
         ErrorDialog.Show(ex, Me, False)
         GetVendorName = strResults

      Finally
         Try
            If cn.State <> ConnectionState.Closed Then
               cn.Close()
            End If
         Catch ex As Exception

         End Try
      End Try

   End Function

   Public Function GetCustomerName(ByVal strCustomerSelected As String) As String

      Dim strResults As String = String.Empty
      Try
         If cn.State <> ConnectionState.Open Then
            cn.Open()
         End If
         ' Uses the same "name - description" match as GetVendorName, but against the customer
         ' table.
         Dim svrComm As New SqlClient.SqlCommand("SELECT ISNULL(strCustName,'')  AS strCustName  FROM tblCustomers (NOLOCK) WHERE (strCustName+' - '+strCustDesc)=@SQCustomerSelected", cn)
         svrComm.Parameters.AddWithValue("@SQCustomerSelected", strCustomerSelected)

         strResults = svrComm.ExecuteScalar
         If Not String.IsNullOrEmpty(strResults) Then
            GetCustomerName = strResults
         End If

      Catch ex As Exception
         ErrorDialog.Show(ex, Me, False)
         GetCustomerName = strResults

      Finally
         Try
            If cn.State <> ConnectionState.Closed Then
               cn.Close()
            End If
         Catch ex As Exception

         End Try
      End Try

   End Function

   Public Function GetEmpName(ByVal strEmpSelected As String) As String

      Dim strResults As String = String.Empty
      Try
         If cn.State <> ConnectionState.Open Then
            cn.Open()
         End If
         ' Unlike the other two lookups, this returns the employee number, matched against "number
         ' - name".
         Dim svrComm As New SqlClient.SqlCommand("SELECT ISNULL(strEmpNumber,'') AS strEmpNumber FROM tblEmployees (NOLOCK) WHERE (strEmpNumber+' - '+strEmpName)=@SQEmpSelected", cn)
         svrComm.Parameters.AddWithValue("@SQEmpSelected", strEmpSelected)

         strResults = svrComm.ExecuteScalar
         If Not String.IsNullOrEmpty(strResults) Then
            GetEmpName = strResults
         End If

      Catch ex As Exception
         ErrorDialog.Show(ex, Me, False)
         GetEmpName = strResults

      Finally
         Try
            If cn.State <> ConnectionState.Closed Then
               cn.Close()
            End If
         Catch ex As Exception

         End Try
      End Try

   End Function

   Private Sub cboFilterCustVend_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFilterCustVend.SelectedIndexChanged
      strVendorSelected = CStr(cboFilterCustVend.SelectedItem)

      Dim strVendors As String = PL_NameVendors
      Dim strCustomers As String = PL_NameCustomer
      ' The "all" entry is built from the configured vendor or customer label plus "s". For
      ' example, a label of "Supplier" gives "<<ALL Suppliers>>". Both labels map to the single
      ' value "<<ALL Vendors>>".
      If strVendorSelected = "<<ALL " & strVendors.Trim & "s>>" Or strVendorSelected = "<<ALL " & strCustomers.Trim & "s>>" Then
         strVendorSelected = "<<ALL Vendors>>"
      Else
         If strVendorSelected IsNot Nothing Then
            If blnFilterVendor Then
               strVendorSelected = GetVendorName(strVendorSelected)
            Else
               strVendorSelected = GetCustomerName(strVendorSelected)
            End If
         End If
      End If
      ' While blIgnoreIndexChange is True, only strVendorSelected is updated and the grid is not
      ' refreshed.
      If Not blIgnoreIndexChange = True Then 'If the user changed the customer while another customer is fitered then reset the grid
         If blnFilterVendor Then iLastCustVendIndex = cboFilterCustVend.SelectedIndex
         If blnFilterCustomer Then iLastCustVendIndex = cboFilterCustVend.SelectedIndex
         ' The number combo is kept in step by index, which relies on both combos listing their
         ' entries in the same order.
         cboFilterCustVendNum.SelectedIndex = cboFilterCustVend.SelectedIndex

         _isDirty = True
         blCache = True
         RefreshForm()
      End If

   End Sub

   Private Sub cboFilterEmployee_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFilterEmployee.SelectedIndexChanged
      strEmpSelected = CStr(cboFilterEmployee.SelectedItem)

      ' The "all" entry is kept as it is; any other entry is replaced by the employee number from
      ' GetEmpName.
      If strEmpSelected = "<<ALL Employees>>" Then
         strEmpSelected = "<<ALL Employees>>"
      Else
         If strEmpSelected IsNot Nothing Then
            strEmpSelected = GetEmpName(strEmpSelected)
         End If
      End If
      If Not blIgnoreIndexChange = True Then 'If the user changed the customer while another customer is fitered then reset the grid
         iLastEmpIndex = cboFilterEmployee.SelectedIndex
         _isDirty = True
         blCache = True
         RefreshForm()
      End If

   End Sub

   Private Sub btnStockCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStockCheck.Click
      'Show the location picker for the selected part (takes the focused row part)
      If Not IsNothing(CType(_pickercontrol.thisView, ColumnView).GetFocusedRow) Then
         Dim strPart As String = ""
         If CType(_pickercontrol.thisView, ColumnView).GetFocusedRow.GetType Is GetType(DataRowView) Then
            strPart = CType(CType(_pickercontrol.thisView, ColumnView).GetFocusedRow, DataRowView).Row.Field(Of String)("strPartNumber")
         Else
            strPart = CType(CType(_pickercontrol.thisView, ColumnView).GetFocusedRow, tblInv).strPartNumber
         End If
         ' The location picker is used here only to view stock: OK is hidden and Cancel becomes
         ' "Done".
         Dim frmSC As New frmInvLocationPicker(strPart, False, 0, True)
         frmSC.OK_Button.Visible = False
         frmSC.Cancel_Button.Text = "Done"
         frmSC.Text = "Item Stock Check"
         frmSC.ShowDialog(Me)
         ' The form is disposed once the modal call returns, because ShowDialog does not dispose
         ' it.
         frmSC.Dispose()
      End If
   End Sub

   Private Sub btnNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNew.Click

      'Open the Add new Inventory menu
      Dim frmIC As New frmInvItems
      Try
         ' The item form stays hidden; the part, description and vendor number are handed over
         ' before its New button is clicked.
         frmIC.Hide()
         frmIC.blnSalesFreehandQuotes = Me.blnSalesFreehandQuotes
         frmIC.strNewPart = Me.strNewPart 'pass over the new part
         frmIC.strNewPartDesc = Me.strNewPartDesc 'pass over the desc
         frmIC.strNewVendNumber = Me.strNewVendNumber 'pass over the vend
         frmIC.btnNew.PerformClick() 'do the default new 
         ' In freehand quote mode the new part becomes the pick, and an empty part number means
         ' Cancel.
         If blnSalesFreehandQuotes Then
            strPickedPart = frmIC.strNewPart
            strPickedPartDesc = frmIC.strNewPartDesc
            If frmIC.strNewPart.Length = 0 Then
               Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Else
               Me.DialogResult = Windows.Forms.DialogResult.OK
            End If
         Else

            If Me.indCurrentCategory > 0 Then
               Me.indCurrentCategory = 0
            Else
               Me.RefreshForm()
            End If
            'set the search field to the new part number string
            If Len(frmIC.ItemPartNumberAdded) > 0 Then
               ' Setting the text fires txtSearch_TextChanged, which starts the debounced search
               ' for the added part.
               txtSearch.Text = frmIC.ItemPartNumberAdded
            End If
         End If

      Catch ex As Exception
         ErrorDialog.Show(ex, Me, False)
      Finally
         frmIC.Close()
      End Try


   End Sub

   Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
      Me.RefreshForm()
   End Sub

   Private Sub btnAdvSearch_Click(sender As Object, e As EventArgs) Handles btnAdvSearch.Click
      ' The advanced search form is created once and reused, so its state carries over between
      ' clicks.
      If myAdvSearchForm Is Nothing Then
         myAdvSearchForm = New frmInvAdvSearch
      End If
      If myAdvSearchForm.ShowDialog(Me) = DialogResult.OK Then
         If myAdvSearchForm.lvwMaster.SelectedItems.Count <> 0 Then
            If Me.indCurrentCategory > 0 Then
               Me.indCurrentCategory = 0
            End If
            ' Only the first selected entry is used, and assigning it to txtSearch starts the
            ' debounced search.
            txtSearch.Text = myAdvSearchForm.lvwMaster.SelectedItems(0).Text
         End If
      End If
   End Sub

   Private Sub btnAvailableImages_Click(sender As Object, e As EventArgs) Handles btnAvailableImages.Click
      Try
         If Len(strPickedPart) = 0 Then
            ' Falls back to the focused row when nothing has been picked yet.
            If CType(_pickercontrol.thisView, ColumnView).GetFocusedRow.GetType Is GetType(DataRowView) Then
               strPickedPart = CType(CType(_pickercontrol.thisView, ColumnView).GetFocusedRow, DataRowView).Row.Field(Of String)("strPartNumber")
               strPickedPartDesc = CType(CType(_pickercontrol.thisView, ColumnView).GetFocusedRow, DataRowView).Row.Field(Of String)("strDesc")
            Else
               strPickedPart = CType(CType(_pickercontrol.thisView, ColumnView).GetFocusedRow, tblInv).strPartNumber
               strPickedPartDesc = CType(CType(_pickercontrol.thisView, ColumnView).GetFocusedRow, tblInv).strDesc
            End If

         End If

         If Len(strPickedPart) = 0 Then
            Exit Sub
         End If

         Dim ImageForm As New frmInvImages
         ImageForm.imgNavigator.MultipleImageValue.Clear()
         If cn.State <> ConnectionState.Open Then
            cn.Open()
         End If
         Dim svrComm As New SqlClient.SqlCommand("select * from tblInvImg (NOLOCK) where strPartNumber = @SQPart order by bitDefaultImage desc", cn)
         svrComm.Parameters.AddWithValue("@SQPart", strPickedPart)
         Using drImage As SqlClient.SqlDataReader = svrComm.ExecuteReader
            While drImage.Read
               Dim imageValue As New ImageDataDetail
               imageValue.ImageID = drImage(0)
               ' Calling GetBytes with a Nothing buffer returns the field length; a 5000-byte
               ' image gives imgval(4999), which holds exactly 5000 bytes.
               Dim imgval(drImage.GetBytes(2, 0, Nothing, 0, Integer.MaxValue) - 1) As Byte
               drImage.GetBytes(2, 0, imgval, 0, imgval.Length)
               imageValue.ImageByte = imgval
               ' Column 0 is the image id, column 2 the image bytes and column 3 the default flag;
               ' the query orders the default image first.
               imageValue.IsDefaultImage = drImage(3)
               imageValue.TempImageID = imageValue.ImageID
               ImageForm.imgNavigator.MultipleImageValue.Add(imageValue)
            End While

            drImage.Close()
         End Using
         ImageForm.imgNavigator.IsShowDefaultImageCBox = False
         ImageForm.imgNavigator.IsShowOperation = False
         ImageForm.imgNavigator.SetImages()
         ' The viewer opens with the default-image checkbox and the edit operations hidden.
         ImageForm.ShowDialog()
         ImageForm.Dispose()
      Catch ex As Exception
         ErrorDialog.Show(ex, Me, False)
      Finally
         Try
            If cn.State <> ConnectionState.Closed Then
               cn.Close()
            End If
         Catch ex As Exception

         End Try

      End Try
   End Sub

   Private Sub btnInactive_Click(sender As Object, e As EventArgs) Handles btnInactive.Click
      ' _isDirty is set before RefreshForm, in the same way as the filter handlers.
      _isDirty = True
      Me.RefreshForm()
   End Sub

   Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
      ' The cached lists are dropped so the pager reloads, and the page returns to 1 unless it is
      ' 0.
      blCache = False 'for the pager logic
      lists = Nothing
      InteropHelper.Filteredlists = Nothing
      dtLists = Nothing
      If numPageNumber.Value <> 0 Then numPageNumber.Value = 1
      _isDirty = True
      tmrCapture.Stop()
      ' Restarting the timer on each keystroke means the first tick only clears this flag, so
      ' RefreshForm runs one tick later, two intervals after the last keystroke.
      blnIsFirstRun = True 'ignore the first run Google style search
      tmrCapture.Start()

   End Sub

   Private Sub tmrCapture_Tick(sender As Object, e As EventArgs) Handles tmrCapture.Tick
      If Not blnIsFirstRun Then
         tmrCapture.Stop()
         Me.RefreshForm()
         ' blnCancelOverride makes a completed search accept the dialog with OK.
         If blnCancelOverride Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
         End If
      Else
         blnIsFirstRun = False
         Exit Sub
      End If
   End Sub

   Private Sub _searchGrid22_SelectionChanged(sender As Object, e As EventArgs) Handles _pickercontrol.SelectedIndexChanged
      ' Both picker events call GoodToGo so the button states and picked fields follow the grid.
      GoodToGo()
   End Sub
   Private Sub _searchGrid2_SelectionChanged(sender As Object, e As EventArgs) Handles _pickercontrol.SelectionChanging
      GoodToGo()
      ' In list mode the item is added and OK stays enabled; otherwise choosing a row accepts the
      ' dialog at once through the OK handler.
      If _showList Then
         AddItemToSelected()
         OK_Button.Enabled = True
      Else
         OK_Button.PerformClick()
      End If

   End Sub
End Class
End Namespace
