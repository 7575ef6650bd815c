' Handles editing of the rates/services and rate billing grids on the warehouse delivery form, and
' the courier integration settings. Grid AfterEdit events route to FlxAfterEditRatesServices or
' FlxAfterEditRateBilling; for rates/services this resolves a part number by database lookup or
' picker, resolves tax codes and syncs the fixed rate, then calls UpdateDatatable. ValidateEdit
' runs earlier, while the cell still holds its old value, and passes old and new values to
' RemoveRowFromDatatable and UpdateRates. The shared connection cn is opened and closed around
' each query, and strAutoSearch carries typed text into the picker. A form Tag of "Closing"
' suppresses the after-edit handling.
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.PalladiumEnterprise.PalladiumControls

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmWHDelivery
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enabled only while ChkEnbleEnvironIntegration is checked; unchecking it also blanks every
    ''' field inside.
    ''' </summary>
    Friend WithEvents grpCourierIntegrationSetting As System.Windows.Forms.GroupBox
    Friend WithEvents txtCourierSenderAccNo As System.Windows.Forms.TextBox
    Friend WithEvents txtCourierSenderCompany As System.Windows.Forms.TextBox
    Friend WithEvents txtCourierSenderContactPerson As System.Windows.Forms.TextBox
    Friend WithEvents txtCourierSenderWorkTel As System.Windows.Forms.TextBox
    Friend WithEvents cboCourierOpt As System.Windows.Forms.ComboBox
    Friend WithEvents txtCourierStoreCode As System.Windows.Forms.TextBox
    Friend WithEvents txtCourierSenderWebsite As System.Windows.Forms.TextBox
    Friend WithEvents txtCourierSenderAdd5 As System.Windows.Forms.TextBox
    Friend WithEvents txtCourierSenderAdd4 As System.Windows.Forms.TextBox
    Friend WithEvents txtCourierSenderAdd1 As System.Windows.Forms.TextBox
    Friend WithEvents ChkEnbleEnvironIntegration As CheckBox
    Friend WithEvents rdbSalesOrder As RadioButton
    Friend WithEvents rdbSalesInvoice As RadioButton
    ''' <summary>
    ''' Its caption is switched between invoice and order wording by the two radio buttons.
    ''' </summary>
    Friend WithEvents gbxPrefix As GroupBox
    Friend WithEvents lblTestResult As Label
    Friend WithEvents cboServiceType As ComboBox

    Friend Function FlxAfterEditRatesServices(ByVal Col As Integer, ByVal Row As Integer, Optional ByVal blnCancelAssign As Boolean = False, Optional ByVal blnSerialLot As Boolean = False) As Boolean

        ' Reset on every edit so a stale search text never reaches a picker opened below.
        strAutoSearch = ""

        If Me.Tag = "Closing" Then Exit Function

        Try
            If Col = 1 Then
                Dim strSearchInv As String = flxRatesServices.Item(Row, 1)
                ' The typed text is saved first because clearing the row wipes column 1 as well.
                flxRatesServices.Rows(Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                If Len(strSearchInv) = 0 Then
                    ' Empty column 1 opens the service picker directly; cancelling it leaves the
                    ' row cleared.
                    Dim oFindInv As New frmInvPickerNew(frmInvPickerNew.InvTypeFind.Service, "", strAutoSearch, False, "REGULAR", "", False, False, "", False, "")
                    strAutoSearch = ""  'Set this to nothing so that messagebox will be shown for the widget screen
                    oFindInv.ShowList = True
                    If oFindInv.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Function

                    PopulatResultsToRatesServicesGrid(Row, Col, oFindInv)
                    Exit Function
                Else
                    Try
                        If cn.State <> ConnectionState.Open Then cn.Open()
                        Dim strPartNumber As String = ""
                        ' Matches either the part number or either barcode, limited to intType 4,
                        ' active and bitOtherCmp 0 rows; SingleRow means only the first match is
                        ' used.
                        Dim SQCmdFind As New SqlClient.SqlCommand("SELECT strPartNumber, strDesc FROM tblInv WHERE (strPartNumber = @SQPart OR strBarCode = @SQBarCode OR strBarCode2 = @SQBarCode) AND intType = 4 AND bitInactive = 0 AND tblInv.bitOtherCmp = 0", cn)
                        SQCmdFind.Parameters.AddWithValue("@SQPart", strSearchInv)
                        SQCmdFind.Parameters.AddWithValue("@SQBarCode", strSearchInv)
                        Using SQDrFind As SqlClient.SqlDataReader = SQCmdFind.ExecuteReader(CommandBehavior.SingleRow)
                            If SQDrFind.HasRows Then
                                SQDrFind.Read()
                                strPartNumber = SQDrFind.Item(0)

                                flxRatesServices.Item(Row, 1) = strPartNumber  'Partnumber
                                flxRatesServices.Item(Row, 2) = CStr(SQDrFind.Item("strDesc"))

                                ' Column 6 starts at zero for a newly resolved service.
                                flxRatesServices.Item(Row, 6) = 0D
                                SQDrFind.Close()
                            Else
                                'Partnumber Not Found
                                SQDrFind.Close()
                                Beep() : flxRatesServices.Rows(Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                                flxRatesServices.Select(Row, 0, True)
                                Dim ef As New C1.Win.C1FlexGrid.RowColEventArgs(Row, Col)

                                ' With no match the typed text goes into strAutoSearch, and
                                ' CellButtonClick opens the picker with it; the Exit Function also
                                ' skips the UpdateDatatable call at the end.
                                strAutoSearch = strSearchInv
                                flxRatesServices_CellButtonClick(Nothing, ef)
                                Exit Function
                            End If

                        End Using

                        ' Reached only after a successful lookup, so a new blank row is offered
                        ' only when this row now holds a valid part.
                        flxRatesServices.Rows(Row).UserData = Nothing

                        ValidateGridAddNewIfNeeded()

                    Catch ex As Exception
                        Throw ex
                    Finally
                        Try
                            ' Closing is wrapped so a failure here cannot hide the result or
                            ' exception of the lookup.
                            If cn.State <> ConnectionState.Closed Then cn.Close()
                        Catch : End Try
                    End Try
                End If

            End If


            ' Columns 4 and 5 both resolve a tax code; a match on either the code or the
            ' description, case-insensitive, fills both cells.
            If Col = 4 Or Col = 5 Then
                'Gts Taxcode
                Dim blnFound As Boolean = False

                Dim frmPicker As New frmTaxCodePicker

                'Load List of Tax Codes
                oTaxCodes = New clTaxCodes(modTxFunctions.PL_TaxType.Output, cn)
                For intCount As Integer = 0 To oTaxCodes.Count - 1
                    frmPicker.lvwTaxCode.Items.Add(Me.oTaxCodes.Code(intCount).Code).SubItems.Add(oTaxCodes.Code(intCount).Description)

                    ' Example: typing "ab" in column 4 when a code "AB" exists sets column 4 to
                    ' "AB" and column 5 to its description, with no dialog shown.
                    If Col = 4 AndAlso (flxRatesServices.Item(Row, 4).ToString.ToUpper = oTaxCodes.Code(intCount).Code.ToString.ToUpper Or flxRatesServices.Item(Row, 4).ToString.ToUpper = oTaxCodes.Code(intCount).Description.ToString.ToUpper) Then
                        'Just assign
                        blnFound = True
                        flxRatesServices.Item(Row, 4) = oTaxCodes.Code(intCount).Code
                        flxRatesServices.Item(Row, 5) = oTaxCodes.Code(intCount).Description

                        Exit For
                    ElseIf Col = 5 AndAlso (flxRatesServices.Item(Row, 5).ToString.ToUpper = Me.oTaxCodes.Code(intCount).Code.ToString.ToUpper Or flxRatesServices.Item(Row, 5).ToString.ToUpper = Me.oTaxCodes.Code(intCount).Description.ToString.ToUpper) Then
                        'Just assign
                        blnFound = True
                        flxRatesServices.Item(Row, 4) = oTaxCodes.Code(intCount).Code
                        flxRatesServices.Item(Row, 5) = oTaxCodes.Code(intCount).Description
                        Exit For


                    End If
                Next

                ' The picker was filled with every code during the loop, so it is ready to show
                ' when nothing matched.
                If blnFound = False Then
                    ' Cancelling blanks both tax cells and exits, skipping UpdateDatatable.
                    If frmPicker.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                        flxRatesServices.Item(Row, 4) = "" : flxRatesServices.Item(Row, 5) = ""
                        flxRatesServices.Select(Row, 5, True)
                        Exit Function
                    End If

                    ' Assumes OK is returned only with an item selected in the list.
                    flxRatesServices.Item(Row, 4) = frmPicker.lvwTaxCode.SelectedItems(0).Text
                    flxRatesServices.Item(Row, 5) = frmPicker.lvwTaxCode.SelectedItems(0).SubItems(1).Text
                End If

            End If

            ' The fixed-rate control mirrors column 6 only when column 3 reads exactly "Fixed
            ' Rate"; a value outside the NumericUpDown range throws and lands in the handler
            ' below.
            If Col = 6 Then
                If flxRatesServices.Item(Row, 3) = "Fixed Rate" Then
                    nudFixedRate.Value = flxRatesServices.Item(Row, 6)
                End If
            End If

        Catch ex As Exception
            ' Any failure is shown and the whole row is cleared, then UpdateDatatable still runs
            ' below.
            ErrorDialog.Show(ex, Me, False)
            flxRatesServices.Rows(Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)

            flxRatesServices.Select(Row, 2, True)

        End Try

        ' Reached only on paths that did not exit early (successful lookup, tax code assigned, or
        ' no handled column).
        UpdateDatatable("", "", "")


    End Function
    ''' <summary>
    ''' Keeps one blank trailing row in each grid: a row is appended only when every data row below
    ''' the header is filled, columns 1 and 2 for rates/services and 1 to 3 for billing.
    ''' </summary>
    Private Sub ValidateGridAddNewIfNeeded()
        Dim blnBlank As Boolean = False

        ' Example: header plus two complete rows gives Rows.Count 3; no blank row is found, so the
        ' count becomes 4 and the new row is scrolled into view.
        For intRow As Integer = 1 To flxRatesServices.Rows.Count - 1
            If Len(CStr(flxRatesServices.Item(intRow, 1))) = 0 Or _
                Len(CStr(flxRatesServices.Item(intRow, 2))) = 0 Then
                blnBlank = True
            End If
        Next

        If Not blnBlank Then
            flxRatesServices.Rows.Count += 1
            flxRatesServices.ShowCell(flxRatesServices.Rows.Count - 1, 1)
        End If

        blnBlank = False

        For intRow As Integer = 1 To flxRateBilling.Rows.Count - 1
            If Len(CStr(flxRateBilling.Item(intRow, 1))) = 0 Or _
                Len(CStr(flxRateBilling.Item(intRow, 2))) = 0 Or _
                Len(CStr(flxRateBilling.Item(intRow, 3))) = 0 Then
                blnBlank = True
            End If
        Next

        If Not blnBlank Then
            flxRateBilling.Rows.Count += 1
            flxRateBilling.ShowCell(flxRateBilling.Rows.Count - 1, 1)
        End If
    End Sub

    Private Sub flxRatesServices_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs)
        If e.Row <> 0 Then
            ' Until a part number is in column 1, only column 1 can be edited; the header row is
            ' exempt.
            If CStr(flxRatesServices.Item(e.Row, 1)) = "" And Not e.Col = 1 Then
                e.Cancel = True

            End If
        End If

    End Sub

    Private Sub flxRatesServices_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs)
        FlxAfterEditRatesServices(e.Col, e.Row, False, False)
    End Sub

    Private Sub flxRatesServices_KeyDown(sender As Object, e As KeyEventArgs)
        Try
            ' Enter opens the picker only when the selection starts in column 1 and does not
            ' include the header row.
            If flxRatesServices.Selection.c1 = 1 And flxRatesServices.Selection.ContainsRow(0) = False Then
                If e.KeyCode = Keys.Enter Then
                    e.SuppressKeyPress = True

                    ' The grid raises KeyDown only while no cell editor is open (Enter in an open
                    ' editor commits the typed text through AfterEdit), so nothing typed is lost
                    ' here. Any edit still pending is discarded before the picker opens.
                    flxRatesServices.FinishEditing(True)
                    ' The selected row and column are packed as event arguments so the cell-button
                    ' handler runs as if the button were clicked.
                    Dim ef As New C1.Win.C1FlexGrid.RowColEventArgs(flxRatesServices.Selection.r1, flxRatesServices.Selection.c1)
                    flxRatesServices_CellButtonClick(Nothing, ef)
                End If
            End If
        Catch
        End Try

    End Sub

    Private Sub flxRateBilling_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs)
        FlxAfterEditRateBilling(e.Col, e.Row, False, False)
    End Sub

    ''' <summary>
    ''' Unlike the rates/services grid, billing edits do no lookup; they only refresh the datatable
    ''' and ensure a blank trailing row.
    ''' </summary>
    Friend Function FlxAfterEditRateBilling(ByVal Col As Integer, ByVal Row As Integer, Optional ByVal blnCancelAssign As Boolean = False, Optional ByVal blnSerialLot As Boolean = False) As Boolean

        strAutoSearch = ""

        If Me.Tag = "Closing" Then Exit Function

        UpdateDatatable("", "", "")

        ValidateGridAddNewIfNeeded()
    End Function

    Private Sub ChkEnbleEnvironIntegration_CheckedChanged(sender As Object, e As EventArgs)
        ' Unchecking blanks every courier field before disabling the group.
        If ChkEnbleEnvironIntegration.Checked = False Then
            cboCourierOpt.SelectedItem = ""
            txtCourierSenderAccNo.Text = ""
            txtCourierSenderContactPerson.Text = ""
            txtCourierSenderCompany.Text = ""
            txtCourierSenderAdd1.Text = ""
            txtCourierSenderAdd4.Text = ""
            txtCourierSenderAdd5.Text = ""
            txtCourierSenderWebsite.Text = ""
            txtCourierSenderWorkTel.Text = ""
            cboServiceType.SelectedItem = ""
            txtCourierStoreCode.Text = ""
            grpCourierIntegrationSetting.Enabled = False
        Else
            grpCourierIntegrationSetting.Enabled = True
            ' Enabling defaults the document choice to sales invoice.
            rdbSalesInvoice.Checked = True

        End If
    End Sub

    Private Sub btnAddServiceType_Click(sender As Object, e As EventArgs)
        ' The service types dialog may add or change codes, so the combo is reloaded after it
        ' closes.
        Dim f As New frmServiceTypes
        f.ShowDialog(Me)
        ' The prior selection is kept because Items.Clear below drops it.
        Dim strServiceTypeSelect = CStr(cboServiceType.SelectedItem)
        cboServiceType.Items.Clear()
        Try
        If cn.State <> ConnectionState.Open Then cn.Open()

        ' Only active service types are listed, sorted by code.
        Dim cmd As New SqlClient.SqlCommand("SELECT strServiceTypeCode FROM tblServiceTypes WHERE bitInactive = 0 ORDER BY strServiceTypeCode", cn)
        Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
            While dr.Read
                Me.cboServiceType.Items.Add(CStr(dr(0)))
            End While
            dr.Close()
        End Using
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try
        ' Restores the previous choice if it is still in the reloaded list; otherwise nothing
        ' stays selected.
        cboServiceType.SelectedItem = strServiceTypeSelect
    End Sub

    Private Sub rdbSalesInvoice_CheckedChanged(sender As Object, e As EventArgs)
        If rdbSalesInvoice.Checked = True Then
            ' Both radio handlers set the same caption for the same state, so the result is
            ' consistent whichever one fires; any old test result is cleared because it applied to
            ' the other prefix.
            gbxPrefix.Text = "Prefix For Invoice Setting"
        Else
            gbxPrefix.Text = "Prefix For Order Setting"
        End If
        lblTestResult.Text = ""
    End Sub

    Private Sub rdbSalesOrder_CheckedChanged(sender As Object, e As EventArgs)
        If rdbSalesOrder.Checked = True Then
            gbxPrefix.Text = "Prefix For Order Setting"
        Else
            gbxPrefix.Text = "Prefix For Invoice Setting"
        End If
        lblTestResult.Text = ""
    End Sub

    ''' <summary>
    ''' Runs before the new value is stored, so Item still returns the old value and Editor.Text the
    ''' new one; the current grid column decides which argument slot carries them.
    ''' </summary>
    Private Sub flxRatesServices_ValidateEdit(sender As Object, e As C1.Win.C1FlexGrid.ValidateEditEventArgs)
        If flxRatesServices.Col = 1 Then
            Dim snewstring As String
            Dim soldstring As String

            soldstring = ""
            Try
                ' ToString on an empty cell throws; the catch leaves the old value as "".
                soldstring = flxRatesServices.Item(e.Row, e.Col).ToString()
            Catch exc As Exception
            End Try

            snewstring = ""
            Try
                snewstring = flxRatesServices.Editor.Text
            Catch ex As Exception
            End Try


            If soldstring <> snewstring Then


                ' Column 1 passes the old part number in the fourth slot of RemoveRowFromDatatable
                ' and the new one in the third slot of UpdateRates.
                RemoveRowFromDatatable(flxRatesServices.Row, "", "", soldstring)

                UpdateRates("", "", snewstring)

            End If
        End If

        If flxRatesServices.Col = 3 Then
            Dim snewstring As String
            Dim soldstring As String

            soldstring = ""
            Try
                soldstring = flxRatesServices.Item(e.Row, e.Col).ToString()
            Catch exc As Exception
            End Try

            snewstring = ""
            Try
                snewstring = flxRatesServices.Editor.Text
            Catch ex As Exception
            End Try


            ' Example: changing column 3 from "X" to "Y" calls RemoveRowFromDatatable(row, "X",
            ' "", "") then UpdateRates("Y", "", ""); an unchanged value calls neither.
            If soldstring <> snewstring Then

                RemoveRowFromDatatable(flxRatesServices.Row, soldstring, "", "")

                UpdateRates(snewstring, "", "")

            End If
        End If

        If flxRatesServices.Col = 4 Then
            Dim snewstring As String
            Dim soldstring As String

            soldstring = ""
            Try
                soldstring = flxRatesServices.Item(e.Row, e.Col).ToString()
            Catch exc As Exception
            End Try

            snewstring = ""
            Try
                snewstring = flxRatesServices.Editor.Text
            Catch ex As Exception
            End Try


            ' Column 4 uses the third slot of RemoveRowFromDatatable and the second of
            ' UpdateRates; the tax code itself is resolved later in AfterEdit.
            If soldstring <> snewstring Then

                RemoveRowFromDatatable(flxRatesServices.Row, "", soldstring, "")

                UpdateRates("", snewstring, "")
            End If

        End If
    End Sub
End Class
End Namespace
