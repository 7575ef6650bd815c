' Handles the per-row buttons of a purchase reorder grid: picking a vendor, picking a tax code and
' editing tax amounts. Each button writes its results back into the focused row of dgDetails. Each
' handler reads the focused row's part number, vendor, price, quantity and tax code. It loads that
' vendor's and that part's tax exemptions from tblVendorEx and tblInvEx, feeds them with the
' shared oTaxCodes into a new clTaxLine, and stores ReturnTotalTax in the TaxRate column.
' CalculateAmount repeats the exemption lookup and tax step on the discounted amount, and the
' vendor and tax-code handlers call it last, so its figures are the ones left in the row. The
' shared connection cn is opened on demand before every command and closed only by the tax-rate
' handler.
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.Common.Tax.modTxFunctions
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Constants
Imports Palladium.DataAccess
Imports Palladium.Entities.Inventory
Imports Palladium.ViewModels.Inventory
Imports Palladium.Common.FS.Excel
Imports Palladium.Common
Imports System.Data.OleDb
Imports DevExpress.Xpf.Grid
Imports Palladium.Entities.MasterData
Imports NorreLio.Palladium.Common.FS.Excel
Imports DevExpress.Spreadsheet
Imports Palladium.Entities.TransactionFile
Imports Palladium.Common.Validations
Imports Palladium.Entities
Imports System.Windows
Imports System.Windows.Media

Namespace NorreLio.PalladiumEnterprise
Partial Public Class winPurchaseReorder
    Inherits Window

    ''' <summary>
    ''' Lets the user pick a vendor for the focused row's part, fills price, tax code, tax and
    ''' discount from the picker where the row has none, then recalculates the row. Any exception,
    ''' including a blank numeric cell that CDec cannot convert, lands in the Catch and leaves
    ''' already-set cells as they are.
    ''' </summary>
    Private Sub btnVendor_Click(sender As Object, e As RoutedEventArgs)

        Try

            ' Read before the picker runs, so this holds the row's vendor as it was before the
            ' pick.
            Dim strInvMaster As String = dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns.Item("strVendName")).ToString

            Dim IPickForm As New frmInvVendorPicker
            ' The picker is told which part to list vendors for.
            IPickForm.strPartNumber = dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns.Item("strPartNumber")).ToString

            ' Cancelling the picker leaves the row untouched.
            If IPickForm.ShowDialog <> System.Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If

            dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns.Item("strVendName"), IPickForm.strInvVendNumberPicked)

            ' Price, tax code and tax come from the picker only when the row's VendPrice is zero;
            ' a row that already has a price keeps it and skips this whole tax lookup.
            If Convert.ToDouble(CDec(dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns.Item("VendPrice")).ToString())) = 0 Then
                dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns.Item("VendPrice"), IPickForm.decInvVendPrice)
                ' With no tax setup the price is still filled in, but no tax code or tax is looked
                ' up.
                If oTaxCodes.TaxNotSetup = False Then

                    ' cn is shared by every handler and btnTaxRate_Click closes it, so its state
                    ' is checked and it is reopened before each command.
                    If cn.State <> ConnectionState.Open Then cn.Open()

                    Dim _MsSqlCn = _
                                    New SqlClient.SqlCommand("select strTaxCode " & _
                                                              " from tblVendors where strVendName =@strVendName", cn)

                    _MsSqlCn.Parameters.AddWithValue("@strVendName", IPickForm.strInvVendNumberPicked)

                    Using dr As SqlClient.SqlDataReader = _MsSqlCn.ExecuteReader
                        ' Only the first matching vendor row is read; its tax code goes into both
                        ' the strTaxCode field and the row's TaxCode cell.
                        If dr.HasRows Then
                            dr.Read()

                            strTaxCode = dr(0).ToString
                            dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns.Item("TaxCode"), strTaxCode)
                        End If
                        dr.Close()
                    End Using
                    ' Tax is computed only when a non-blank tax code is available.
                    If strTaxCode Is Nothing = False AndAlso strTaxCode.Trim.Length > 0 Then
                        ' oVendorExemptions is a field, rebuilt here so exemptions from an earlier
                        ' row do not carry over.
                        oVendorExemptions = New clTaxExemptions

                        If cn.State <> ConnectionState.Open Then cn.Open()

                        Dim _MsSqlCnEx = _
                                    New SqlClient.SqlCommand("SELECT strTaxName FROM tblVendorEx WHERE strVendName = @SQVendName", cn)


                        _MsSqlCnEx.Parameters.AddWithValue("@SQVendName", strInvMaster)

                        Using dr As SqlClient.SqlDataReader = _MsSqlCnEx.ExecuteReader
                            While dr.Read
                                oVendorExemptions.Add(dr(0))

                            End While
                            dr.Close()
                        End Using

                        Dim sPart As String = dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns.Item("strPartNumber")).ToString
                        Dim oItemExemptions As New clTaxExemptions

                        If cn.State <> ConnectionState.Open Then cn.Open()

                        Dim _MsSqlCn1 = _
                                   New SqlClient.SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                        _MsSqlCn1.Parameters.AddWithValue("@SQPart", sPart)

                        Using dr As SqlClient.SqlDataReader = _MsSqlCn1.ExecuteReader
                            While dr.Read
                                oItemExemptions.Add(dr(0))
                            End While
                            dr.Close()
                        End Using

                        Dim oTaxLine As clTaxLine
                        oTaxLine = New clTaxLine(oTaxCodes, oVendorExemptions, oItemExemptions)
                        oTaxLine.InputTaxCode = dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns.Item("TaxCode")).ToString
                        ' The line amount here is price times quantity without the discount, e.g.
                        ' 12.50 × 4 = 50; CalculateAmount later recomputes TaxRate on the
                        ' discounted amount and overwrites this value.
                        oTaxLine.InputLineAmount = CDec(dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns.Item("VendPrice"))) * CDec(dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns.Item("PurchaseQty")).ToString())
                        ' When LineNotValid is true, TaxRate keeps its earlier value.
                        If oTaxLine.LineNotValid = False Then
                            dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns.Item("TaxRate"), oTaxLine.ReturnTotalTax)
                        End If

                    End If
                End If
            End If
            ' The discount follows the same rule as the price: the picker's discount is used only
            ' when the row's VendDisc is zero.
            If Convert.ToDouble(CDec(dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns.Item("VendDisc")).ToString())) = 0 Then
                dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns.Item("VendDisc"), IPickForm.decInvVendDisc)
            End If

            ' Runs for the focused row before the amount and tax are recalculated.
            RetrieveVendorSettings(tableView1.FocusedRowHandle)

            CalculateAmount()

            ' Copies the grid's current source into the window's ItemsSource member after the
            ' edits.
            ItemsSource = dgDetails.ItemsSource

        Catch ex As Exception
            ' Errors go to the shared ErrorDialog, centred on screen, with a new empty WinForms
            ' form passed as its owner.
            Dim oForm As New System.Windows.Forms.Form
            mSystemVariables.ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            mSystemVariables.ErrorDialog.Show(ex, oForm, False)
        End Try

    End Sub

    ''' <summary>
    ''' Lets the user choose a tax code for the focused row from the codes in oTaxCodes, then
    ''' recomputes the row's tax from that code and the vendor and part exemptions.
    ''' </summary>
    Private Sub btnTaxCode_Click(sender As Object, e As RoutedEventArgs)

        Try

            Dim tCodeDefinition As clTaxCodeDefinition
            Dim TCodeLines As New List(Of Tuple(Of String, String, String))
            Dim n As Integer

            For n = 0 To oTaxCodes.Count - 1
                tCodeDefinition = New clTaxCodeDefinition
                tCodeDefinition = oTaxCodes.Code(n)

                TCodeLines.Add(Tuple.Create(tCodeDefinition.Code, tCodeDefinition.Description, tCodeDefinition.Description))
            Next

            Dim IPickForm As New frmTaxCodePicker

            ' The list view gets one item per tax code with the description as its sub-item, so
            ' the selected item's Text is the code itself.
            For n = 0 To oTaxCodes.Count - 1
                IPickForm.lvwTaxCode.Items.Add(oTaxCodes.Code(n).Code).SubItems.Add(oTaxCodes.Code(n).Description)
            Next

            If IPickForm.ShowDialog <> System.Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If

            Dim strCurrentCode = dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns.Item("TaxCode")).ToString

            ' If the dialog returns OK with nothing selected, the current code stays, but the tax
            ' below is still recomputed with it.
            If IPickForm.lvwTaxCode.SelectedItems.Count > 0 Then
                dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns.Item("TaxCode"), IPickForm.lvwTaxCode.SelectedItems(0).Text)
            End If

            'retrieve vendor exemptions
            Dim strVendName As String = dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns.Item("strVendName")).ToString

            ' Vendor exemptions are loaded from tblVendorEx by the row's current vendor name and
            ' item exemptions from tblInvEx by part number; each strTaxName returned is added to
            ' its clTaxExemptions.
            oVendorExemptions = New clTaxExemptions

            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim _MsSqlCn = _
                        New SqlClient.SqlCommand("SELECT strTaxName FROM tblVendorEx WHERE strVendName = @SQVendName", cn)

            _MsSqlCn.Parameters.AddWithValue("@SQVendName", strVendName)

            Using dr As SqlClient.SqlDataReader = _MsSqlCn.ExecuteReader
                While dr.Read
                    oVendorExemptions.Add(dr(0))

                End While
                dr.Close()
            End Using

            'retrieve item exemptions
            Dim sPart As String = dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns.Item("strPartNumber")).ToString
            Dim oItemExemptions As New clTaxExemptions

            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim _MsSqlCn1 = _
                       New SqlClient.SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
            _MsSqlCn1.Parameters.AddWithValue("@SQPart", sPart)

            Using dr As SqlClient.SqlDataReader = _MsSqlCn1.ExecuteReader
                While dr.Read
                    oItemExemptions.Add(dr(0))
                End While
                dr.Close()
            End Using

            Dim oTaxLine As clTaxLine
            oTaxLine = New clTaxLine(oTaxCodes, oVendorExemptions, oItemExemptions)
            oTaxLine.InputTaxCode = dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns.Item("TaxCode")).ToString()
            ' This TaxRate uses the undiscounted amount and is replaced by CalculateAmount a few
            ' steps later, which uses the discounted one.
            oTaxLine.InputLineAmount = CDec(dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns.Item("VendPrice"))) * CDec(dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns.Item("PurchaseQty")).ToString())

            If oTaxLine.LineNotValid = False Then
                dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns.Item("TaxRate"), oTaxLine.ReturnTotalTax)
            End If

            ' The tax line is cleared once its total has been stored.
            oTaxLine.Clear()

            CalculateAmount()

        Catch ex As Exception
            Dim oForm As New System.Windows.Forms.Form
            mSystemVariables.ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            mSystemVariables.ErrorDialog.Show(ex, oForm, False)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the separate tax lines of the row's tax code in a grid where each line's tax amount
    ''' can be edited, then stores the new total in TaxRate and recomputes decAmount.
    ''' </summary>
    Private Sub btnTaxRate_Click(sender As Object, e As RoutedEventArgs)
        Try
            ' The dialog is given the row's current TaxRate; a blank cell makes CDec throw before
            ' anything is shown.
            Dim IPickForm As New frmTaxLine(CDec(dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns.Item("TaxRate")).ToString))

            Dim strCurrentCode = dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns.Item("TaxCode")).ToString
            Dim strCurrentVendName = dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns.Item("strVendName")).ToString

            'retrieve vendor exemptions
            oVendorExemptions = New clTaxExemptions

            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim _MsSqlCn = _
                       New SqlClient.SqlCommand("SELECT strTaxName FROM tblVendorEx WHERE strVendName = @SQVendName", cn)


            _MsSqlCn.Parameters.AddWithValue("@SQVendName", strCurrentVendName)

            Using dr As SqlClient.SqlDataReader = _MsSqlCn.ExecuteReader

                While dr.Read
                    oVendorExemptions.Add(dr(0))

                End While
                dr.Close()
            End Using

            Dim sPart As String = dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns.Item("strPartNumber")).ToString
            Dim oItemExemptions As New clTaxExemptions

            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim _MsSqlCn1 = _
                     New SqlClient.SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)

            _MsSqlCn1.Parameters.AddWithValue("@SQPart", sPart)

            Using dr1 As SqlClient.SqlDataReader = _MsSqlCn1.ExecuteReader()
                While dr1.Read
                    oItemExemptions.Add(dr1(0))
                End While
                dr1.Close()
            End Using

            Dim oTaxLine As clTaxLine
            oTaxLine = New clTaxLine(oTaxCodes, oVendorExemptions, oItemExemptions)

            oTaxLine.InputTaxCode = strCurrentCode
            ' As in the other handlers, the line amount is the undiscounted price times quantity.
            oTaxLine.InputLineAmount = CDec(dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns.Item("VendPrice")).ToString) * CDec(dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns.Item("PurchaseQty")).ToString)
            Dim n As Integer
            Dim oRow As C1.Win.C1FlexGrid.Row
            ' Each detail line becomes one grid row: name, status text, rate, included flag, item
            ' and source exemption flags, and in column 6 the tax amount the user may edit.
            For n = 0 To oTaxLine.Count - 1
                oRow = IPickForm.flxTaxLine.Rows.Add
                oRow(0) = oTaxLine.DetailLine(n).DefinitionName
                ' A status other than these three leaves column 1 empty.
                Select Case oTaxLine.DetailLine(n).Status
                    Case PL_TaxStatus.IsExemptTax
                        oRow(1) = "Exempt"
                    Case PL_TaxStatus.IsNonTaxable
                        oRow(1) = "Non Taxable"
                    Case PL_TaxStatus.IsTaxable
                        oRow(1) = "Taxable"
                End Select
                oRow(2) = oTaxLine.DetailLine(n).Rate
                oRow(3) = oTaxLine.DetailLine(n).Included
                oRow(4) = oTaxLine.DetailLine(n).ItemIsExempt
                oRow(5) = oTaxLine.DetailLine(n).SourceIsExempt
                ' When the tax code has a single line and the row already has a non-zero TaxRate,
                ' that line starts with the row total rather than with its own computed amount.
                If oTaxLine.Count = 1 AndAlso CDec(dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns.Item("TaxRate")).ToString) > 0 Then
                    oRow(6) = CDec(dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns.Item("TaxRate")).ToString)
                Else
                    oRow(6) = oTaxLine.DetailLine(n).ReturnTaxAmount
                End If
            Next n

            ' Cancelling keeps the existing TaxRate, and this early exit skips the cn.Close at the
            ' end.
            If IPickForm.ShowDialog <> System.Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If

            ' Column 6 of grid row n + 1 is read back into detail line n; the offset of one
            ' matches rows appended after the grid's first row.
            For n = 0 To oTaxLine.Count - 1
                oTaxLine.DetailLine(n).EnterTaxAmount = IPickForm.flxTaxLine(n + 1, 6)
            Next

            ' ReturnTotalTax is read only after every EnterTaxAmount has been set.
            If oTaxLine.LineNotValid = False Then
                dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns.Item("TaxRate"), oTaxLine.ReturnTotalTax)
            End If

            'Recalculating amount field
            Dim dcAmt As Decimal = 0
            ' decAmount is recomputed inline rather than through CalculateAmount, because
            ' CalculateAmount would also recompute TaxRate and replace the amounts just entered.
            dcAmt = CDec(dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns.Item("VendPrice")).ToString) * CDec(dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns.Item("PurchaseQty")).ToString)
            dcAmt = dcAmt - (dcAmt * CDec(dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns.Item("VendDisc")).ToString) / 100)
            dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns.Item("decAmount"), dcAmt)

            ' Only this handler closes the shared connection; the others reopen it before use.
            If Not cn.State = ConnectionState.Closed Then cn.Close()

        Catch ex As Exception
            Dim oForm As New System.Windows.Forms.Form
            mSystemVariables.ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            mSystemVariables.ErrorDialog.Show(ex, oForm, False)
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes the focused row's decAmount as price times quantity less the percentage discount.
    ''' It then recomputes TaxRate from that discounted amount, the row's tax code and freshly
    ''' loaded vendor and part exemptions. Example: price 12.50, quantity 4 and discount 10 give 50
    ''' − 50 × 10 / 100 = 45, used both as decAmount and as the tax line amount.
    ''' </summary>
    Private Function CalculateAmount()
        Try
            Dim dcAmt As Decimal = 0
            dcAmt = CDec(dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns.Item("VendPrice")).ToString) * CDec(dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns.Item("PurchaseQty")).ToString)
            dcAmt = dcAmt - (dcAmt * CDec(dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns.Item("VendDisc")).ToString) / 100)
            dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns.Item("decAmount"), dcAmt)

            Dim strCurrentCode = dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns.Item("TaxCode")).ToString
            Dim strCurrentVendName = dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns.Item("strVendName")).ToString

            'retrieve vendor exemptions
            oVendorExemptions = New clTaxExemptions

            If cn.State <> ConnectionState.Open Then cn.Open()

            ' oVendorExemptions is replaced, not appended to, on each call.
            Dim _MsSqlCn = _
                        New SqlClient.SqlCommand("SELECT strTaxName FROM tblVendorEx WHERE strVendName = @SQVendName", cn)


            _MsSqlCn.Parameters.AddWithValue("@SQVendName", strCurrentVendName)


            Using dr As SqlClient.SqlDataReader = _MsSqlCn.ExecuteReader
                While dr.Read
                    oVendorExemptions.Add(dr(0))

                End While
                dr.Close()
            End Using

            Dim sPart As String = dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns.Item("strPartNumber")).ToString
            Dim oItemExemptions As New clTaxExemptions

            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim _MsSqlCn1 = _
                       New SqlClient.SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)

            _MsSqlCn1.Parameters.AddWithValue("@SQPart", sPart)
            Using dr As SqlClient.SqlDataReader = _MsSqlCn1.ExecuteReader()
                While dr.Read
                    oItemExemptions.Add(dr(0))
                End While
                dr.Close()
            End Using

            Dim oTaxLine As clTaxLine
            oTaxLine = New clTaxLine(oTaxCodes, oVendorExemptions, oItemExemptions)
            oTaxLine.InputTaxCode = strCurrentCode
            ' The tax is based on the discounted amount, unlike the button handlers, which set
            ' InputLineAmount to price times quantity.
            oTaxLine.InputLineAmount = dcAmt

            If oTaxLine.LineNotValid = False Then
                dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns.Item("TaxRate"), oTaxLine.ReturnTotalTax)
            End If


        Catch ex As Exception
            Dim oForm As New System.Windows.Forms.Form
            mSystemVariables.ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            mSystemVariables.ErrorDialog.Show(ex, oForm, False)
        End Try
    End Function

    ''' <summary>
    ''' Searches the visual tree under parent depth first and returns the first descendant that is a
    ''' T, or Nothing if there is none. Each child is tested itself, then its whole subtree, before
    ''' the next sibling, so a match deep under the first child is found before a direct match under
    ''' the second. parent itself is never tested.
    ''' </summary>
    Public Shared Function GetVisualChild(Of T As {Visual})(parent As Visual) As T
        Dim child As T = Nothing

        Dim numVisuals As Integer = VisualTreeHelper.GetChildrenCount(parent)
        For i As Integer = 0 To numVisuals - 1
            Dim v As Visual = DirectCast(VisualTreeHelper.GetChild(parent, i), Visual)
            child = TryCast(v, T)

            ' A child that is not a T is searched recursively.
            If child Is Nothing Then
                child = GetVisualChild(Of T)(v)
            End If

            ' Stops at the first match; if no subtree has one, child ends as Nothing and Nothing
            ' is returned.
            If child IsNot Nothing Then
                Exit For
            End If
        Next

        Return child
    End Function

End Class
End Namespace
