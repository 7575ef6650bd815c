' Backs the AR document line-field, delivery, airtime and account-naming parts of the company
' options form. The AR section is an edit-in-place pattern: New/Edit open a header panel, and Save
' checks the input and writes one row to flxDocOptFieldsAR. Each row carries its drop-down items
' as a List(Of String) in Row.UserData. ClearDocOptAR then resets the panel and buttons. The
' nested list grid follows the same New/Edit/Save/Clear cycle, using lblDocOptARListIndex as its
' edit cursor. CanTypeChangeAR queries stored invoice and order line data to stop a field being
' retyped as Date when its existing values don't parse as dates.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid

Imports NorreLio.Palladium.Common.Settings.mEntEnums
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmCompanyOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Data access object; in this file it is used only to load the account naming list.
    ''' </summary>
    Private dal As Global.Palladium.DAL.DAL


#Region "AR Documents Options"

    ''' <summary>
    ''' Writes the header panel into flxDocOptFieldsAR using columns 0 name, 1 heading, 2 mandatory,
    ''' 3 type caption, 4 type enum and 5 sort key. lblDocOptARIndex holds the grid row being
    ''' edited, or -1 for a new field.
    ''' </summary>
    Private Sub btnDocOptARSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDocOptARSave.Click

        Try
            If cboDocOptARField.SelectedIndex = -1 Then Throw New InvalidUserOperationException("Field cannot be Blank.")
            If txtDocOptARHeading.Text.Length = 0 Then Throw New InvalidUserOperationException("Heading cannot be Blank.")

            ' Row 0 is the fixed header, so data rows start at 1. A name match is allowed only on
            ' the row being edited, so saving a field under its own name passes.
            For c As Integer = 1 To flxDocOptFieldsAR.Rows.Count - 1

                If StrComp(cboDocOptARField.Text, flxDocOptFieldsAR.Item(c, 0), CompareMethod.Text) = 0 Then
                    If CInt(lblDocOptARIndex.Text) <> c Then
                        Throw New InvalidUserOperationException("Field already exists.")
                    End If
                End If
            Next

            ' A Rows.Count of 1 means only the header row, so no list items were entered.
            If optDocOptARList.Checked And flxDocOptFieldsARList.Rows.Count = 1 Then Throw New InvalidUserOperationException("Drop-down List Items Need to be Specified.")

            ' An edited row is removed and re-added at the end; the sort below puts it back in
            ' place.
            If CInt(lblDocOptARIndex.Text) > -1 Then flxDocOptFieldsAR.Rows.Remove(CInt(lblDocOptARIndex.Text))
            flxDocOptFieldsAR.Redraw = False

            Dim objRow As Row = flxDocOptFieldsAR.Rows.Add
            objRow.Item(0) = cboDocOptARField.Text
            objRow.Item(1) = txtDocOptARHeading.Text
            objRow.Item(2) = chkDocOptARMandatory.Checked

            If optDocOptARFreeText.Checked Then
                objRow.Item(3) = "Free Text"
                objRow.Item(4) = PL_DocLineOptType.FreeText
            ElseIf optDocOptARDate.Checked Then
                objRow.Item(3) = "Date"
                objRow.Item(4) = PL_DocLineOptType.Datefield
            ElseIf optDocOptARList.Checked Then
                objRow.Item(3) = "Drop-down List"
                objRow.Item(4) = PL_DocLineOptType.ListData
            End If

            ' Sort key: "Field 3" becomes 3 and then "03", so after the ascending string sort on
            ' column 5 "Field 10" follows "Field 9".
            objRow.Item(5) = String.Format("{0:00}", CInt(cboDocOptARField.Text.Replace("Field", "").Trim))

            ' Non-list types still get an empty list, so RowColChange always finds a List(Of
            ' String) on rows saved here.
            Dim lstValues As List(Of String) = New List(Of String)

            If optDocOptARList.Checked Then
                For x As Integer = 1 To flxDocOptFieldsARList.Rows.Count - 1
                    lstValues.Add(flxDocOptFieldsARList.Item(x, 0))
                Next
            End If

            objRow.UserData = lstValues

        Catch ex As Exception
            ' Exit Sub skips the resize, sort and ClearDocOptAR, so the panel stays open for the
            ' user to correct the input. Finally still restores Redraw.
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            flxDocOptFieldsAR.Redraw = True
        End Try

        flxDocOptFieldsAR.AutoSizeRows()
        flxDocOptFieldsAR.Sort(SortFlags.Ascending, 5)
        ClearDocOptAR()
    End Sub

    Private Sub btnDocOptARCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDocOptARCancel.Click
        ClearDocOptAR()
    End Sub

    ''' <summary>
    ''' Shared by all three type options. Showing the list panel grows the header panel to fit the
    ''' list grid.
    ''' </summary>
    Private Sub optARDocLinesType_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optDocOptARDate.CheckedChanged, optDocOptARFreeText.CheckedChanged, optDocOptARList.CheckedChanged
        pnlDocOptARLines.Visible = optDocOptARList.Checked

        If optDocOptARList.Checked Then
            pnlAROptFieldsHeader.Size = New Size(pnlAROptFieldsHeader.Size.Width, 277)
        Else
            pnlAROptFieldsHeader.Size = New Size(pnlAROptFieldsHeader.Size.Width, 108)
            ' Leaving the list type drops every list item already entered, keeping only the header
            ' row.
            flxDocOptFieldsARList.Rows.Count = 1
        End If

        CanTypeChangeAR()
    End Sub

    ''' <summary>
    ''' Validates a switch to Date against live data. It unions the non-empty values of the chosen
    ''' strLineField column from tblInvoiceDocPDT and tblOrderDocPDT. If any value fails
    ''' Date.TryParse, it restores the option the field had in the grid and reports the error.
    ''' </summary>
    Private Sub CanTypeChangeAR()
        ' With no field chosen there is no column to query.
        If cboDocOptARField.SelectedIndex < 0 Then Exit Sub

        Try
            Dim IsStringDate As Boolean = True
            ' Defaults to FreeText when the field has no row in the grid yet, as in a new field.
            Dim mPreviousType As PL_DocLineOptType = CType(PL_DocLineOptType.FreeText, PL_DocLineOptType)

            For c As Integer = 1 To flxDocOptFieldsAR.Rows.Count - 1
                If StrComp(cboDocOptARField.Text, flxDocOptFieldsAR.Item(c, 0), CompareMethod.Text) = 0 Then
                    mPreviousType = CType(flxDocOptFieldsAR.Item(c, 4), PL_DocLineOptType)
                End If
            Next

            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim mFieldIndex As String = cboDocOptARField.Text.Replace("Field", "").Trim
            ' The field number is spliced into column names in the SQL text, so it is limited to
            ' digit characters.
            If Not mFieldIndex.All(AddressOf Char.IsDigit) Then Throw New InvalidUserOperationException("Field is not valid.")

            Dim sCmd As New SqlCommand(String.Format("SELECT DISTINCT strLineField{0} FROM tblInvoiceDocPDT WHERE LEN(strLineField{0}) > 0 union all SELECT DISTINCT strLineField{0} FROM tblOrderDocPDT WHERE LEN(strLineField{0}) > 0", mFieldIndex), cn)
            Dim sRst As SqlDataReader = sCmd.ExecuteReader

            Using sRst
                Do Until sRst.Read = False

                    ' Parsing runs only while Date is selected and no failure has been seen. Once
                    ' one value fails, the rest are read but not tested.
                    If optDocOptARDate.Checked AndAlso IsStringDate Then
                        Dim OutResult As Date
                        IsStringDate = Date.TryParse(sRst(0), OutResult)
                    End If

                Loop
            End Using

            ' Setting an option raises CheckedChanged and re-enters this method. Date is then no
            ' longer selected in that pass, so no test runs there.
            If IsStringDate = False Then
                If mPreviousType = PL_DocLineOptType.FreeText Then
                    optDocOptARFreeText.Checked = True
                ElseIf mPreviousType = PL_DocLineOptType.Datefield Then
                    optDocOptARDate.Checked = True
                ElseIf mPreviousType = PL_DocLineOptType.ListData Then
                    optDocOptARList.Checked = True
                End If
                Throw New InvalidUserOperationException("Field Type cannot be Date, as Existing Data is inconsistent to a Date Format.")
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try : If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try

    End Sub

    ''' <summary>
    ''' Returns the AR header editor to browse mode: no edit row (-1), FreeText type, and
    ''' New/Edit/Delete/OK enabled. Save and Cancel are hidden.
    ''' </summary>
    Private Sub ClearDocOptAR()
        lblDocOptARIndex.Text = "-1"
        cboDocOptARField.SelectedIndex = -1
        txtDocOptARHeading.Clear()
        chkDocOptARMandatory.Checked = False

        ' Selecting FreeText also fires optARDocLinesType_CheckedChanged. That shrinks the panel
        ' and clears the list grid.
        optDocOptARFreeText.Checked = True

        OK_Button.Enabled = True
        btnDocOptARNew.Enabled = True
        btnDocOptAREdit.Enabled = True
        btnDocOptARDelete.Visible = True
        btnDocOptARSave.Visible = False
        btnDocOptARCancel.Visible = False
        pnlAROptFieldsHeader.Visible = False
    End Sub

    ''' <summary>
    ''' Shows the selected field's saved drop-down items in the read-only flxDocOptFieldsARListMain.
    ''' The panel is hidden for the header row, for rows without UserData and for empty lists.
    ''' </summary>
    Private Sub flxDocOptFieldsAR_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles flxDocOptFieldsAR.RowColChange
        pnlDocOptFieldARList.Visible = False

        If flxDocOptFieldsAR.Row < 1 Then Exit Sub
        If flxDocOptFieldsAR.Rows(flxDocOptFieldsAR.Row).UserData Is Nothing Then Exit Sub

        ' Reset to the header row so items from the previously selected field don't carry over.
        flxDocOptFieldsARListMain.Rows.Count = 1

        Dim mValues As List(Of String) = flxDocOptFieldsAR.Rows(flxDocOptFieldsAR.Row).UserData

        For Each val As String In mValues
            flxDocOptFieldsARListMain.Rows.Add.Item(0) = val
        Next

        pnlDocOptFieldARList.Visible = mValues.Count > 0
        flxDocOptFieldsARListMain.Sort(SortFlags.Ascending, 0)
    End Sub

    ''' <summary>
    ''' Edit is reached only while its button is visible.
    ''' </summary>
    Private Sub flxDocOptFieldsAR_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles flxDocOptFieldsAR.DoubleClick
        If btnDocOptAREdit.Visible Then btnDocOptAREdit.PerformClick()
    End Sub

    Private Sub flxDocOptFieldsAR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles flxDocOptFieldsAR.KeyDown
        If e.KeyCode = Keys.Delete And btnDocOptARDelete.Enabled Then btnDocOptARDelete.PerformClick()
    End Sub

    ''' <summary>
    ''' Opens the list item editor for a new item. lblDocOptARListIndex is left at -1 by
    ''' ClearDocOptARList, so Save appends.
    ''' </summary>
    Private Sub btnDocOptARListNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDocOptARListNew.Click
        btnDocOptARListNew.Enabled = False
        btnDocOptARListEdit.Enabled = False
        btnDocOptARListDelete.Visible = False
        btnDocOptARListSave.Visible = True
        btnDocOptARListCancel.Visible = True
        gpxDocOptARListEdit.Visible = True
        txtDocOptARListDesc.Focus()
    End Sub

    ''' <summary>
    ''' Loads the selected list row into the editor and records its row number so Save replaces it.
    ''' Does nothing on the header row.
    ''' </summary>
    Private Sub btnDocOptARListEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDocOptARListEdit.Click

        If flxDocOptFieldsARList.Row >= 1 Then
            btnDocOptARListNew.Enabled = False
            btnDocOptARListEdit.Enabled = False
            btnDocOptARListDelete.Visible = False
            btnDocOptARListSave.Visible = True
            btnDocOptARListCancel.Visible = True
            gpxDocOptARListEdit.Visible = True
            txtDocOptARListDesc.Text = flxDocOptFieldsARList.Item(flxDocOptFieldsARList.Row, 0)
            lblDocOptARListIndex.Text = flxDocOptFieldsARList.Row
            txtDocOptARListDesc.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Sends a DEL keystroke to the grid so removal goes through BeforeDeleteRow and its
    ''' confirmation.
    ''' </summary>
    Private Sub btnDocOptARListDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDocOptARListDelete.Click
        flxDocOptFieldsARList.Focus()
        SendKeys.Send("{DEL}")
    End Sub

    ''' <summary>
    ''' Same duplicate and replace logic as the field Save, applied to drop-down items. Matching
    ''' ignores case because of CompareMethod.Text, so "Red" and "red" count as the same item.
    ''' </summary>
    Private Sub btnDocOptARListSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDocOptARListSave.Click
        Try

            If txtDocOptARListDesc.Text.Length = 0 Then Throw New InvalidUserOperationException("Description cannot be Blank.")

            For c As Integer = 1 To flxDocOptFieldsARList.Rows.Count - 1

                If StrComp(txtDocOptARListDesc.Text, flxDocOptFieldsARList.Item(c, 0), CompareMethod.Text) = 0 Then
                    If CInt(lblDocOptARListIndex.Text) <> c Then
                        Throw New InvalidUserOperationException("The Item Specified Already Exists in the List.")
                    End If
                End If
            Next

            If CInt(lblDocOptARListIndex.Text) > -1 Then flxDocOptFieldsARList.Rows.Remove(CInt(lblDocOptARListIndex.Text))
            flxDocOptFieldsARList.Redraw = False

            Dim objRow1 As Row = flxDocOptFieldsARList.Rows.Add
            objRow1.Item(0) = txtDocOptARListDesc.Text

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            flxDocOptFieldsARList.Redraw = True
        End Try

        ' Items are kept in ascending order; btnDocOptARSave copies them into UserData in this
        ' order.
        flxDocOptFieldsARList.AutoSizeRows()
        flxDocOptFieldsARList.Sort(SortFlags.Ascending, 0)
        ClearDocOptARList()
    End Sub

    Private Sub btnDocOptARListCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDocOptARListCancel.Click
        ClearDocOptARList()
    End Sub

    Private Sub flxDocOptFieldsARList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles flxDocOptFieldsARList.DoubleClick
        btnDocOptARListEdit.PerformClick()
    End Sub

    ''' <summary>
    ''' Runs only in browse mode, while the Delete button is visible. It always cancels the grid's
    ''' own delete and removes the current row itself, after a Yes answer.
    ''' </summary>
    Private Sub flxDocOptFieldsARList_BeforeDeleteRow(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxDocOptFieldsARList.BeforeDeleteRow
        If btnDocOptARListDelete.Visible Then
            e.Cancel = True
            Try
                If flxDocOptFieldsARList.Row < 1 Then Exit Sub
                If MessageBox.Show("Are you sure you want to remove this item?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    flxDocOptFieldsARList.Rows.Remove(flxDocOptFieldsARList.Row)
                Else
                    e.Cancel = True
                End If
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Resets the list item editor; the -1 index makes the next Save append a new row.
    ''' </summary>
    Private Sub ClearDocOptARList()
        txtDocOptARListDesc.Clear()
        btnDocOptARListNew.Enabled = True
        btnDocOptARListEdit.Enabled = True
        btnDocOptARListDelete.Visible = True
        btnDocOptARListSave.Visible = False
        btnDocOptARListCancel.Visible = False
        gpxDocOptARListEdit.Visible = False
        lblDocOptARListIndex.Text = "-1"
    End Sub

#End Region

#Region "Local Only - Optional Deliveries (Temp)"

    ''' <summary>
    ''' Ties each delivery text box to its checkbox by name: the first three characters are replaced
    ''' with "chk", so txtDelDriver1 maps to chkDelDriver1. The search covers nested containers and
    ''' acts only when exactly one control matches.
    ''' </summary>
    Private Sub OptionalDeliveryChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDelDriver1.TextChanged, txtDelDriver2.TextChanged, txtDelDriver3.TextChanged, txtDelDriver4.TextChanged, txtDelDriver5.TextChanged, txtDelDriver6.TextChanged, txtDelVehicle1.TextChanged, txtDelVehicle2.TextChanged, txtDelVehicle3.TextChanged, txtDelVehicle4.TextChanged, txtDelVehicle5.TextChanged, txtDelVehicle6.TextChanged, txtDelRoute1.TextChanged, txtDelRoute2.TextChanged, txtDelRoute3.TextChanged, txtDelRoute4.TextChanged, txtDelRoute5.TextChanged, txtDelRoute6.TextChanged
        If TypeOf (sender) Is TextBox Then
            Dim mtextbox As TextBox = sender
            Dim mControl() As Control = Me.Controls.Find(String.Format("chk{0}", mtextbox.Name.Substring(3)), True)

            If mControl.Length = 1 Then
                Dim mCheckbox As CheckBox = mControl(0)

                If mtextbox.Text.Length > 0 Then
                    mCheckbox.Enabled = True
                Else
                    ' An empty text box unchecks its option as well as disabling it, so an option
                    ' can't stay on without a value.
                    mCheckbox.Checked = False
                    mCheckbox.Enabled = False
                End If
            End If
        End If
    End Sub

#End Region

#Region "Vouchers / Airtime"

    ''' <summary>
    ''' When the checkbox is checked the settings group is enabled. Unchecking it clears the
    ''' provider, URL, credentials, key and voucher crediting.
    ''' </summary>
    Private Sub chkAirtimeDisable_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAirtimeDisable.CheckedChanged
        gbxAirSettings.Enabled = chkAirtimeDisable.Checked

        If chkAirtimeDisable.Checked = False Then
            cboAirProviders.SelectedIndex = -1
            txtAirURL.Clear()
            txtAirAccNo.Clear()
            txtAirUsername.Clear()
            txtAirPassword.Clear()
            txtAirKey.Clear()
            chkVoucherAllowCrediting.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Index 0 and index 1 each fill a fixed service address. Any other selection, including -1
    ''' after clearing, leaves the URL text as it is.
    ''' </summary>
    Private Sub cboAirProviders_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAirProviders.SelectedIndexChanged
        If cboAirProviders.SelectedIndex = 0 Then
            txtAirURL.Text = "https://vpstss01.vpsvirtual.com/CLIRetail/CLIRetailListener_State.asmx"
        ElseIf cboAirProviders.SelectedIndex = 1 Then
            txtAirURL.Text = "http://vpstss01.vpsvirtual.com/CliNMTest/CliVPS.asmx"
        End If
    End Sub

#End Region

#Region "Account Class Naming Convenion"

    ''' <summary>
    ''' Appends one row per record from dal.LoadListData into columns 1 to 3. It then groups the
    ''' rows by account type (column 1) under bold subtotal node rows placed above each group.
    ''' </summary>
    Private Function AccountClassNamingConvenion()

        Try
            Dim rst As DataTable = dal.LoadListData

            If rst.Rows.Count > 0 Then
                For Each r As DataRow In rst.Rows
                    Dim objRow As Row = Me.flxNamingConventions.Rows.Add
                    objRow.Item(1) = CStr(r.Item("strAcctType"))
                    objRow.Item(2) = CStr(r.Item("strDefaultLabel"))
                    objRow.Item(3) = CStr(r.Item("strCustomLabel"))
                Next
            End If

            With Me.flxNamingConventions
                ' Removes any existing subtotal rows before grouping again, so node rows are not
                ' doubled.
                .Subtotal(AggregateEnum.Clear)
                .SubtotalPosition = SubtotalPositionEnum.AboveData
                .Tree.Column = 1
                .Tree.Style = TreeStyleFlags.SimpleLeaf
                Dim cs As CellStyle = .Styles(CellStyleEnum.Subtotal0)
                cs.BackColor = Color.LightSkyBlue
                cs.ForeColor = Color.Black
                cs.Font = New Font(Me.Font, FontStyle.Bold)
                ' Column 0 is the group-by argument and column 1 is the total-on argument. The
                ' "{0}" caption shows the group's value on each node row.
                .Subtotal(AggregateEnum.None, 0, 1, .Cols(1).SafeIndex, "{0}")
                .Cols.Fixed = 1
                ' Shows the tree outline expanded to level 1.
                .Tree.Show(1)
                .Redraw = True
            End With

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try : If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try

    End Function

#End Region

End Class
End Namespace
