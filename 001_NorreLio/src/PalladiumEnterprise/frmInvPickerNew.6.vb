' Runs the inventory picker's selected-items grid, paging, type, location and category filters,
' and an XML settings file kept in the user's application data folder. Items are copied from the
' focused row of _pickercontrol's view into grdSelected, with a default sale quantity read from
' tblInv. Filter changes set shared fields such as strInvType, strLocName and the category
' indices, then call RefreshForm. Page changes go through numPageNumber.Value into PageNavigation,
' which reloads and rebinds the current page and then calls EnablePaging. Display decimals, types
' and location are stored in EntInventoryPickerSet.xml, which ReadXml recreates with zero defaults
' when it is missing or unreadable and WriteXml updates one tag at a time.
Imports System.Data.SqlClient
Imports NorreLio.PalladiumEnterprise.frmErrorDialog
Imports System.Xml
Imports System.IO
Imports NorreLio.Palladium.Enterprise.usItemCategoryFilter
Imports Palladium.Controls
Imports Palladium.BusinessService
Imports DevExpress.XtraGrid.Views.Grid

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvPickerNew
    Inherits System.Windows.Forms.Form

#Region "GridSelected Handling"


    ''' <summary>
    ''' Copies the focused row of the picker view into a new grdSelected row with six cells in a
    ''' fixed order: image, part number, description, quantity, on hand and the bill-of-materials
    ''' flag. Other code in this file relies on those positions: GetExistingSelectedRow reads column
    ''' 1 and grdSelected_CellBeginEdit reads columns 3 and 5. The column styles are reapplied after
    ''' every add.
    ''' </summary>
    Private Sub AddItemToSelected()
        ' set up the row for add to selected info table.
        Dim workrow As New DataGridViewRow
        Dim workcellImage As New DataGridViewImageCell
        Dim workcellPartNumber As New DataGridViewTextBoxCell
        Dim workcellDescription As New DataGridViewTextBoxCell
        Dim workcellQuantity As New DataGridViewTextBoxCell
        Dim workcellOnHand As New DataGridViewTextBoxCell
        Dim workcellbitUseBOM As New DataGridViewTextBoxCell


        ' Default image, kept for any intType other than 1, 4 or 5, such as 11.
        workcellImage.Value = ImageList1.Images(4)

        If _pickercontrol.thisView.GetFocusedRow() IsNot Nothing Then
            If _pickercontrol.thisView.GetFocusedRow().GetType() Is GetType(DataRowView) Then
                ' The focused row may be a DataRowView or a RennoLia.tblInv object, so each field is
                ' read through whichever shape is present.
                workcellOnHand.Value = CType(_pickercontrol.thisView.GetFocusedRow(), DataRowView).Row.Field(Of Decimal)("decSumAvail")
            Else
                workcellOnHand.Value = CType(_pickercontrol.thisView.GetFocusedRow(), RennoLia.tblInv).decSumAvail
            End If

        End If

        ' These intType codes match those in cbTypes_SelectedIndexChanged (1 inventory, 4
        ' services, 5 journals), so each of those types gets its own icon.
        If (_pickercontrol.thisView.GetFocusedRowCellValue("intType") = 4) Then
            workcellImage.Value = My.Resources.Accounts
        ElseIf (_pickercontrol.thisView.GetFocusedRowCellValue("intType") = 5) Then
            workcellImage.Value = My.Resources.Loan
        ElseIf (_pickercontrol.thisView.GetFocusedRowCellValue("intType") = 1) Then
            workcellImage.Value = My.Resources.Analyze
        End If

        'end workcell image stuff.

        If _pickercontrol.thisView.GetFocusedRow() IsNot Nothing Then

            ' Runs only when there is a focused row; otherwise nothing is added, though the column
            ' formatting below still runs.
            workrow.Cells.Add(workcellImage)
            If _pickercontrol.thisView.GetFocusedRow().GetType() Is GetType(DataRowView) Then
                workcellPartNumber.Value = CType(_pickercontrol.thisView.GetFocusedRow(), DataRowView).Row.Field(Of String)("strPartNumber")
            Else
                workcellPartNumber.Value = CType(_pickercontrol.thisView.GetFocusedRow(), RennoLia.tblInv).strPartNumber
            End If

            workrow.Cells.Add(workcellPartNumber)
            If _pickercontrol.thisView.GetFocusedRow().GetType() Is GetType(DataRowView) Then
                workcellDescription.Value = CType(_pickercontrol.thisView.GetFocusedRow(), DataRowView).Row.Field(Of String)("strDesc")
            Else
                workcellDescription.Value = CType(_pickercontrol.thisView.GetFocusedRow(), RennoLia.tblInv).strDesc
            End If

            workrow.Cells.Add(workcellDescription)
            ' The quantity is looked up in the database by part number rather than read from the
            ' grid row, so it is 1 when the part has no tblInv row.
            workcellQuantity.Value = FetchDefaultSaleQuantity(workcellPartNumber.Value)
            workrow.Cells.Add(workcellQuantity)
            workrow.Cells.Add(workcellOnHand)

            If _pickercontrol.thisView.GetFocusedRow().GetType() Is GetType(DataRowView) Then
                workcellbitUseBOM.Value = CType(_pickercontrol.thisView.GetFocusedRow(), DataRowView).Row.Field(Of Boolean)("bitUseBOM")
            Else
                workcellbitUseBOM.Value = CType(_pickercontrol.thisView.GetFocusedRow(), RennoLia.tblInv).bitUseBOM
            End If

            workrow.Cells.Add(workcellbitUseBOM)
            grdSelected.Rows.Add(workrow)
        End If

        Dim grdInventory As DataGridView
        If Not grdInventory Is Nothing AndAlso grdInventory.SelectedRows.Count > 0 Then
            workrow.Cells.Add(workcellImage)
            workcellPartNumber.Value = CStr(grdInventory.SelectedRows(0).Cells(0).Value)
            workrow.Cells.Add(workcellPartNumber)
            workcellDescription.Value = CStr(grdInventory.SelectedRows(0).Cells(2).Value)
            workrow.Cells.Add(workcellDescription)
            workcellQuantity.Value = FetchDefaultSaleQuantity(workcellPartNumber.Value)
            workrow.Cells.Add(workcellQuantity)
            workrow.Cells.Add(workcellOnHand)
            workcellbitUseBOM.Value = CStr(grdInventory.SelectedRows(0).Cells(5).Value)
            workrow.Cells.Add(workcellbitUseBOM)
            grdSelected.Rows.Add(workrow)
        End If

        ' Column 4 (on hand) shows four decimals with grouping, so 1234.5 appears as 1,234.5000.
        grdSelected.Columns(4).ValueType = GetType(System.Decimal)
        grdSelected.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        grdSelected.Columns(4).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        grdSelected.Columns(4).SortMode = DataGridViewColumnSortMode.NotSortable
        grdSelected.Columns(4).DefaultCellStyle.Format = "#,##0.0000"
        ' Only the quantity column is left editable, and grdSelected_CellBeginEdit also blocks it
        ' for items that use a bill of materials.
        grdSelected.Columns(0).ReadOnly = True
        grdSelected.Columns(1).ReadOnly = True

        grdSelected.Columns(2).ReadOnly = True
        grdSelected.Columns(3).ReadOnly = False

        grdSelected.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        grdSelected.Columns(3).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        grdSelected.Columns(3).SortMode = DataGridViewColumnSortMode.NotSortable
        ' The quantity format drops trailing zeros: 2.5 shows as 2.5 and 3 shows as 3.
        grdSelected.Columns(3).DefaultCellStyle.Format = "#,##0.##"
        grdSelected.Columns(4).ReadOnly = True
        grdSelected.Columns(4).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
    End Sub
    ''' <summary>
    ''' Finds a row in grdSelected by part number, comparing column 1 without regard to case, so
    ''' "ab12" matches "AB12". Returns the first matching index, or -1 when no row matches.
    ''' </summary>
    Private Function GetExistingSelectedRow(ByVal Code As String) As Integer
        Dim eRow As DataGridViewRow
        For Each eRow In grdSelected.Rows
            If eRow.Cells(1).Value.ToString.ToUpper = Code.ToUpper Then
                Return eRow.Index
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Removes every selected row from grdSelected and does nothing when no row is selected.
    ''' </summary>
    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        If grdSelected.SelectedRows.Count > 0 Then
            Dim mrow As DataGridViewRow
            For Each mrow In grdSelected.SelectedRows
                grdSelected.Rows.Remove(mrow)
            Next
        End If
    End Sub

    Private Sub grdSelected_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdSelected.KeyDown


        ' The Delete key goes through mnuDelete.PerformClick, so the key and the menu share one
        ' removal path.
        If e.KeyCode.ToString() = Keys.Delete.ToString() Then
            mnuDelete.PerformClick()
        End If


    End Sub

#End Region

#Region " "

    ''' <summary>
    ''' Selection changes in the services, journal and voucher grids all defer to the same GoodToGo
    ''' check.
    ''' </summary>
    Private Sub grdServices_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        GoodToGo()
    End Sub
    Private Sub grdJournal_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        GoodToGo()
    End Sub
    Private Sub grdVouchers_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        GoodToGo()
    End Sub
#End Region

#Region " Multiple Selection handling "

    ''' <summary>
    ''' Index 0 turns the list off and any other index turns it on; SetMultipleSelected(False) then
    ''' runs in both cases.
    ''' </summary>
    Private Sub cboMultipleSelect_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMultipleSelect.SelectedIndexChanged
        If cboMultipleSelect.SelectedIndex = 0 Then
            _showList = False

        Else
            _showList = True
        End If
        SetMultipleSelected(False)
    End Sub


#End Region


    ''' <summary>
    ''' Opens the shared connection cn if needed, reads decDefSaleQty for the part, and closes cn in
    ''' Finally even when it was already open on entry. Returns 1 when no row matches, and the last
    ''' row read wins if several match. On an exception the error dialog is shown and the function
    ''' ends without a Return, so the caller receives Decimal's default of 0.
    ''' </summary>
    Private Function FetchDefaultSaleQuantity(ByVal PartNumber As String) As Decimal
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Dim intDefaultSaleQuantity As Decimal = 1


            Dim cmd As SqlCommand
            cmd = New SqlCommand("SELECT decDefSaleQty FROM tblInv (NOLOCK) WHERE strPartNumber = @SQPartNumber", cn)
            cmd.Parameters.AddWithValue("@SQPartNumber", PartNumber)
            Using dr As SqlDataReader = cmd.ExecuteReader
                While dr.Read
                    ' FormatNumber rounds to four places and returns text that is converted back
                    ' to Decimal, so 2.123456 becomes 2.1235.
                    intDefaultSaleQuantity = FormatNumber(dr(0), 4)
                End While
                dr.Close()
            End Using

            Return intDefaultSaleQuantity
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If Not cn.State = ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch

            End Try
        End Try
    End Function

    Private Sub cboMultipleSelect_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMultipleSelect.TextChanged
    End Sub

    ''' <summary>
    ''' Maps the chosen type name to the comma-separated intType codes held in strInvType. Any other
    ''' text, including an empty selection, selects all four codes "1,4,5,11".
    ''' </summary>
    Private Sub cbTypes_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbTypes.SelectedIndexChanged
        If cbTypes.Text = "Inventory" Then
            strInvType = "1"
        ElseIf cbTypes.Text = "Journals" Then
            strInvType = "5"
        ElseIf cbTypes.Text = "Services" Then
            strInvType = "4"
        ElseIf cbTypes.Text = "Buyout" Then
            strInvType = "11"
        Else
            strInvType = "1,4,5,11"
        End If
        RefreshForm()
    End Sub


    ''' <summary>
    ''' Turns all four navigation buttons on, then switches some off by position. Example: 95 rows
    ''' with pageSize 20 give Ceiling(4.75) = 5 pages. On page 1 Back and First are off, on page 5
    ''' Next and Last are off, and with one page or none all four are off.
    ''' </summary>
    Private Function EnablePaging()
        btnNext.Enabled = True
        btnLast.Enabled = True

        btnBack.Enabled = True
        btnFirst.Enabled = True

        'at the first page..
        If (iPageNum = 1) Then
            btnBack.Enabled = False
            btnFirst.Enabled = False


        End If

        'at the last page..
        If (iPageNum = System.Math.Ceiling(intRowCount / pageSize)) Then
            btnNext.Enabled = False
            btnLast.Enabled = False

        End If

        'disable all..
        If (System.Math.Ceiling(intRowCount / pageSize) < 2) Then
            btnNext.Enabled = False
            btnLast.Enabled = False

            btnBack.Enabled = False
            btnFirst.Enabled = False
        End If
    End Function
    ''' <summary>
    ''' Next, Back and Last only set numPageNumber.Value; the reload happens in
    ''' numPageNumber_ValueChanged, which NumericUpDown raises only when the value actually changes.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        iPageNum += 1

        numPageNumber.Value = iPageNum

    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        iPageNum -= 1
        numPageNumber.Value = iPageNum

    End Sub

    Private Sub btnLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLast.Click
        iPageNum = System.Math.Ceiling(intRowCount / pageSize)
        numPageNumber.Value = iPageNum

    End Sub
    ''' <summary>
    ''' Rebuilds the current page. It clears the InteropHelper lists and blCache so RefreshFormTask
    ''' reloads with the search text, then binds page iPageNum of pageSize rows and updates the
    ''' buttons. The Finally block restores the cursor even if loading throws.
    ''' </summary>
    Private Function PageNavigation()
        Try
            Cursor = Cursors.WaitCursor
            InteropHelper.blCache = False
            ' The page count N = Ceiling(intRowCount / pageSize) is also set as
            ' numPageNumber.Maximum so the selector cannot pass the last page, because
            ' NumericUpDown throws when Value is set above Maximum.
            lblPage.Text = " of " & System.Math.Ceiling(intRowCount / pageSize).ToString

            'reset the maximum page range.
            numPageNumber.Maximum = System.Math.Ceiling(intRowCount / pageSize)

            InteropHelper.lists = Nothing
            InteropHelper.Filteredlists = Nothing
            InteropHelper.dtLists = Nothing
            Dim searchText As Object = txtSearch.Text
            RefreshFormTask(searchText)
            ' Filteredlists is passed after RefreshFormTask has run, so the binding gets whatever
            ' that call leaves there.
            _pickercontrol.CustomBindControl(InteropHelper.Filteredlists, PL_HomeCurrencySymbol, txtSearch.Text, mStrPriceList, iPageNum, pageSize)

            EnablePaging()

        Finally
            Cursor = Cursors.Default
        End Try
    End Function
    Private Sub btnFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFirst.Click
        ' The wait cursor set here is reset by PageNavigation's Finally block once ValueChanged
        ' runs.
        Cursor = Cursors.WaitCursor
        InteropHelper.blCache = False

        iPageNum = 1
        numPageNumber.Value = iPageNum
    End Sub

    Private Sub numPageNumber_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numPageNumber.ValueChanged
        ' Page changes made while the form is still loading are ignored.
        If blnFormLoading = False Then


            ' Convert.ToInt16 limits the page number to 32767; a larger value throws
            ' OverflowException.
            iPageNum = Convert.ToInt16(numPageNumber.Value)
            PageNavigation()

        End If
    End Sub


#Region " XML Stuff "

    ''' <summary>
    ''' Fills the decimal-display choices and the location list, then restores the saved display
    ''' decimals, types and location from the XML settings. Keys "1" to "3" back the choices, but
    ''' the saved setting is the SelectedIndex (0 to 2), not the key.
    ''' </summary>
    Private Function GetInvSettings()
        Dim dct As New Dictionary(Of String, String)
        dct.Add("1", "4 Decimals")
        dct.Add("2", "Item Default")
        dct.Add("3", "Suppress Decimals")
        cmbDisplayDecimal.DataSource = New BindingSource(dct, Nothing)
        cmbDisplayDecimal.DisplayMember = "Value"
        cmbDisplayDecimal.ValueMember = "Key"

        Try

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' Adds a synthetic "All" location described as "<<All Locations>>" to the real
            ' tblInvLoc rows. Only the descriptions go into cboLocation.
            Dim cmd As New SqlCommand("SELECT 'All' strLocName, " & _
                                      "'<<All Locations>>' strDesc " & _
                                      "UNION SELECT strLocName, " & _
                                      "strDesc " & _
                                      "FROM tblInvLoc (NOLOCK) " & _
                                      "ORDER BY strLocName", cn)
            cmd.Parameters.AddWithValue("@UserName", PL_oCurrentUser.UserName)

            Dim da As New SqlDataAdapter(cmd)
            Dim dt As New DataTable
            da.Fill(dt)
            For Each drDataRow As DataRow In dt.Rows
                cboLocation.Items.Add(drDataRow("strDesc"))
            Next

            Try

                ' ReadXml returns text, which is converted to the integer index. In a newly
                ' created settings file every value is "0".
                cmbDisplayDecimal.SelectedIndex = ReadXml("DisplayDecimals")
                cmbMultiTypes.EditValue = ReadXml("Types")
                ' blIgnoreIndexChange stops cboLocation_SelectedIndexChanged from writing the
                ' setting back and refreshing while the saved index is applied.
                blIgnoreIndexChange = True
                Try
                    cboLocation.SelectedIndex = ReadXml("Location")
                    strLocName = cboLocation.Text
                Catch
                    ' A saved index outside the current location list falls back to the first
                    ' entry with an empty strLocName.
                    cboLocation.SelectedIndex = 0
                    strLocName = ""
                End Try
                blIgnoreIndexChange = False
                SalesDecimalQuantity = ReadXml("DisplayDecimals")

            Catch ex As Exception
                'Could not read the picker form settings 
            End Try

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If Not cn.State = ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch

            End Try
        End Try
    End Function

    ''' <summary>
    ''' Returns the inner text of the first element named tagName; for
    ''' &lt;DisplayDecimals&gt;&lt;Value&gt;2&lt;/Value&gt;&lt;/DisplayDecimals&gt; that is "2". If
    ''' the file is missing, fails to load or lacks the tag, it is recreated with defaults and "0"
    ''' is returned.
    ''' </summary>
    Private Function ReadXml(ByVal tagName As String) As String
        If System.IO.File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\\Palladium\\EntInventoryPickerSet.xml") Then
            Try
                'Load the Xml file
                Dim xtr As New XmlTextReader(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\\Palladium\\EntInventoryPickerSet.xml")
                Dim xdoc As New XmlDataDocument
                ' With no resolver set, external references in the file are not fetched.
                xdoc.XmlResolver = Nothing
                xdoc.Load(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\\Palladium\\EntInventoryPickerSet.xml")
                Return xdoc.GetElementsByTagName(tagName)(0).InnerText
            Catch
                System.IO.File.Delete(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\\Palladium\\EntInventoryPickerSet.xml")
                CreateXml()
                Return "0"
            End Try
        Else
            CreateXml()
            Return "0"
        End If
    End Function

    Private Sub cmbDisplayDecimal_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDisplayDecimal.SelectedIndexChanged
        If blnFormLoading = False Then
            ' The index is both saved and applied, so "Item Default" is stored as 1 although its
            ' key is "2".
            WriteXml("DisplayDecimals", cmbDisplayDecimal.SelectedIndex)
            SalesDecimalQuantity = cmbDisplayDecimal.SelectedIndex
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Loads the settings file, replaces the /tblInvSet/tagName element with a new one holding
    ''' &lt;Value&gt;value&lt;/Value&gt;, and saves the file. The file and tag must already exist as
    ''' CreateXml lays them out; GetInvSettings calls ReadXml first, and that call creates the file
    ''' when it is missing.
    ''' </summary>
    Private Function WriteXml(ByVal tagName As String, ByVal value As String)
        Dim xtr As New XmlTextReader(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\\Palladium\\EntInventoryPickerSet.xml")
        xtr.XmlResolver = Nothing
        Dim xdoc As New XmlDocument
        xdoc.Load(xtr)
        xtr.Close()
        Dim rootnode As XmlNode
        Dim root As XmlElement
        Dim newnode As XmlElement

        root = xdoc.DocumentElement
        rootnode = root.SelectSingleNode("/tblInvSet/" & tagName)
        newnode = xdoc.CreateElement(tagName)
        newnode.InnerXml = "<Value>" & value & "</Value>"

        root.ReplaceChild(newnode, rootnode)
        xdoc.Save(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\\Palladium\\EntInventoryPickerSet.xml")

    End Function

    ''' <summary>
    ''' Writes the default settings file over any existing one: a tblInvSet root with
    ''' DisplayDecimals, Types and Location children, each holding a Value of "0". These tag names
    ''' must match those used by ReadXml and WriteXml.
    ''' </summary>
    Private Function CreateXml()

        'Real beginning of a save routine, but only uses XMLWriter.
        Dim xtw As New XmlTextWriter(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\\Palladium\\EntInventoryPickerSet.xml", System.Text.Encoding.UTF8)
        xtw.WriteStartDocument(True)
        xtw.Formatting = Formatting.Indented
        xtw.Indentation = 2

        xtw.WriteStartElement("tblInvSet")      'Start Top Level
        xtw.WriteStartElement("DisplayDecimals")
        xtw.WriteStartElement("Value")
        xtw.WriteString("0")
        xtw.WriteEndElement()       'Close Value Element
        xtw.WriteEndElement()       'Close DisplayDecimals Element
        xtw.WriteStartElement("Types")
        xtw.WriteStartElement("Value")
        xtw.WriteString("0")
        xtw.WriteEndElement()       'Close Value Element
        xtw.WriteEndElement()       'Close Types Element
        xtw.WriteStartElement("Location")
        xtw.WriteStartElement("Value")
        xtw.WriteString("0")
        xtw.WriteEndElement()       'Close Value Element
        xtw.WriteEndElement()       'Close Location Element
        xtw.WriteEndElement()       'Close tblInvSet Element


        xtw.WriteEndDocument()
        xtw.Close()
    End Function

#End Region

    ''' <summary>
    ''' Ignored while GetInvSettings applies the saved index. Otherwise it marks the form dirty,
    ''' saves the index and refreshes with the new location.
    ''' </summary>
    Private Sub cboLocation_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLocation.SelectedIndexChanged
        If Not blIgnoreIndexChange = True Then
            InteropHelper.blCache = True
            _isDirty = True
            strLocName = cboLocation.Text
            WriteXml("Location", cboLocation.SelectedIndex)
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds strInvType from the checked names, each code with a leading comma, so "Inventory,
    ''' Services" gives ",1,4". Unknown names are skipped.
    ''' </summary>
    Private Sub cmbMultiTypes_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMultiTypes.EditValueChanged
        Dim j As Integer = 0
        strInvType = String.Empty
        Dim strSelected As String() = cmbMultiTypes.EditValue.Split(",")
        For j = 0 To strSelected.Length - 1
            If (strSelected(j).ToLower.Trim = "inventory") Then
                strInvType &= ",1"
            ElseIf (strSelected(j).ToLower.Trim = "journals") Then
                strInvType &= ",5"
            ElseIf (strSelected(j).ToLower.Trim = "services") Then
                strInvType &= ",4"
            ElseIf (strSelected(j).ToLower.Trim = "buyout") Then
                strInvType &= ",11"
            End If
        Next

        ' The selection is saved only after loading, so restoring it in GetInvSettings does not
        ' write it straight back.
        If Not blnFormLoading Then
            WriteXml("Types", cmbMultiTypes.EditValue)
        End If
        Try
            ' When no known type is checked, the first item is selected instead and Exit Sub skips
            ' the refresh; the new EditValue drives the next pass through this handler. Errors
            ' while resetting are swallowed.
            If strInvType = "" Then
                If cmbMultiTypes.Properties.Items.Count > 0 Then
                    cmbMultiTypes.EditValue = cmbMultiTypes.Properties.Items.FirstOrDefault().Value
                    Exit Sub
                End If

            End If
        Catch ex As Exception

        End Try
        RefreshForm()
    End Sub

    Private Sub cmbMultiTypes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbMultiTypes.KeyDown
        ' Every key is suppressed, so the types can only be changed through the drop-down.
        e.SuppressKeyPress = True
    End Sub

    ''' <summary>
    ''' Opens the category filter preset to the current indices, and copies the new indices and
    ''' names back only when the dialog reports success. The refresh at the end runs whether or not
    ''' the dialog succeeded.
    ''' </summary>
    Private Sub btnCategory_Click(sender As Object, e As EventArgs) Handles btnCategory.Click
        Dim CategoryFilter As New usItemCategoryFilter
        CategoryFilter.indCurrentCategory = indCurrentCategory
        CategoryFilter.indCurrentSubCategory = indCurrentSubCategory
        CategoryFilter.indCurrentGroupSubCategory = indCurrentGroupSubCategory

        CategoryFilter.ShowDialog()
        If CategoryFilter.result = True Then

            indCurrentCategory = CategoryFilter.indCurrentCategory
            indCurrentSubCategory = CategoryFilter.indCurrentSubCategory
            indCurrentGroupSubCategory = CategoryFilter.indCurrentGroupSubCategory


            strCurrentCategory = CategoryFilter.strCurrentCategory
            strCurrentSubCategory = CategoryFilter.strCurrentSubCategory
            strCurrentGroupSubCategory = CategoryFilter.strCurrentGroupSubCategory

            Dim strCurrentCategoryDispTemp As String
            Dim strCurrentSubCategoryDispTemp As String
            Dim strCurrentGroupSubCategoryDispTemp As String



            ' Names longer than six characters are cut to their first four characters plus "..",
            ' so "Hardware" shows as "Hard.." while "Tools" is kept.
            If strCurrentCategory.Length > 6 Then
                strCurrentCategoryDispTemp = strCurrentCategory.Substring(0, 4) & ".."
            Else
                strCurrentCategoryDispTemp = strCurrentCategory
            End If

            If strCurrentSubCategory.Length > 6 Then
                strCurrentSubCategoryDispTemp = strCurrentSubCategory.Substring(0, 4) & ".."
            Else
                strCurrentSubCategoryDispTemp = strCurrentSubCategory
            End If
            If strCurrentGroupSubCategory.Length > 6 Then
                strCurrentGroupSubCategoryDispTemp = strCurrentGroupSubCategory.Substring(0, 4) & ".."
            Else
                strCurrentGroupSubCategoryDispTemp = strCurrentGroupSubCategory
            End If

            ' The button text shows only the category, while the tooltip carries the full path,
            ' such as "Category: Tools>Hand>Pliers" when all three levels are set.
            If indCurrentCategory = 0 Then
                btnCategory.Text = "Category"
                btnCategory.ToolTipText = "Category"
            ElseIf indCurrentSubCategory = 0 And indCurrentCategory > 0 Then
                btnCategory.Text = "Category: " & strCurrentCategoryDispTemp
                btnCategory.ToolTipText = "Category: " & strCurrentCategory
            ElseIf indCurrentGroupSubCategory = 0 And indCurrentSubCategory > 0 Then
                btnCategory.Text = "Category: " & strCurrentCategoryDispTemp & ">"
                btnCategory.ToolTipText = "Category: " & strCurrentCategory & ">" & strCurrentSubCategory
            ElseIf indCurrentGroupSubCategory > 0 Then
                btnCategory.Text = "Category: " & strCurrentCategoryDispTemp & ">"
                btnCategory.ToolTipText = "Category: " & strCurrentCategory & ">" & strCurrentSubCategory & ">" & strCurrentGroupSubCategory
            End If
        End If
        If Not blIgnoreIndexChange = True Then
            InteropHelper.blCache = True
            _isDirty = True
            RefreshForm()
        End If
    End Sub

    ''the quantity (column 3) may only be edited when the item does not use a bill of materials (column 5)
    ''here we need to get that value from column 5 of the row being edited
    Private Sub grdSelected_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles grdSelected.CellBeginEdit
        If e.ColumnIndex = 3 Then
            ' Column 5 is converted through text, so it must hold a Boolean or "True"/"False";
            ' CBool cannot convert an empty string.
            If CBool(Convert.ToString(grdSelected(5, e.RowIndex).Value)) = True Then
                e.Cancel = True
            End If
        End If

    End Sub
    Private Sub frmInvPickerNew_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Keys.Prior is the Page Up key and moves one page back; btnBack.Enabled keeps the page
        ' at 1 or above.
        If (e.KeyCode = Keys.Prior) Then
            If (btnBack.Enabled) Then
                iPageNum -= 1
                numPageNumber.Value = iPageNum
            End If
        End If
        If (e.KeyCode = Keys.Next) Then
            ' Keys.Next is the Page Down key and moves one page forward, only while btnNext is
            ' enabled.
            If (btnNext.Enabled) Then
                iPageNum += 1
                numPageNumber.Value = iPageNum
            End If
        End If

    End Sub

    Private Sub frmInvPickerNew_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ' Skipped until _pickercontrol exists, and while the panel has no height.
        If (Not _pickercontrol Is Nothing) AndAlso pnlInventory.Height > 0 Then
            ' pageSize follows the panel height: a height of 470 gives 470 / 23 = 20.43, rounded
            ' up to 21. The page is then rebuilt with the new size.
            pageSize = Math.Ceiling(pnlInventory.Height / 23)
            PageNavigation()
        End If
    End Sub
End Class
End Namespace
