' Checks a purchase reorder form and its detail grid before anything is stored, and calls
' SaveRecords only when every check passes. Header fields come first, then the reference-number
' policy, then each grid row. Input errors are thrown as InvalidUserOperationException and caught
' at the end, where the error dialog shows them. Answering a confirmation prompt with No leaves
' the handler quietly, and nothing is saved.
Option Strict Off

Imports DevExpress.Xpf
Imports NorreLio.Common
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.DataAccess

Namespace NorreLio.PalladiumEnterprise
Partial Public Class winPurchaseReorder
    Inherits System.Windows.Window
#Region "Private Constansts"
#End Region
#Region "Private Components"
#Region "Constructor"
#End Region
#Region "Private Variables"

#End Region
#Region "Private Methods"
#Region "Store New Values"
    Private Sub btnRecord_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles mnuFileRecord.Click, btnRecord.Click
        ' This empty WinForms form exists only to be passed as the owner when the error dialog is
        ' shown in the Catch block.
        Dim tempForm As New Windows.Forms.Form
        Try
            If cmbCompanyLocation.SelectedIndex < 0 Then
                Throw New InvalidUserOperationException("Select the Ship To Location.")
            End If
            If dteDate.Text.Trim = String.Empty Then
                Throw New InvalidUserOperationException("Select the Date")
            End If
            If dteRequired.Text.Trim = String.Empty Then
                Throw New InvalidUserOperationException("Select the Required Date")
            End If

            ' A blank reference depends on the setting: Yes lets the user choose to go on, Force
            ' always stops, and any other value lets it through with no prompt.
            If Len(Trim(txtReference.Text)) = 0 Then
                If ReferenceNumberRequired = mEnums.PL_RefReq.PL_RefReq_Yes Then
                    If MessageBox.Show("Reference Number is Blank. Continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                        Exit Sub
                    End If
                ElseIf ReferenceNumberRequired = mEnums.PL_RefReq.PL_RefReq_Force Then
                    MessageBox.Show("Your system administrator has determined that reference numbers cannot be left blank. Please add the appropriate reference number and try again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            End If

            Dim PartNumber As String
            Dim Vendor As String
            Dim boolExist As Boolean = False
            Dim rowCount As Integer = dgDetails.VisibleRowCount
            ' An empty grid ends the handler with no message and no save.
            If rowCount = 0 Then Exit Sub

            ' The last visible row is never checked. For example, with 3 visible rows only rows 0
            ' and 1 are read.
            For iRow As Integer = 0 To rowCount - 2
                PartNumber = Convert.ToString(dgDetails.GetCellValue(iRow, dgDetails.Columns.Item("strPartNumber")))
                If PartNumber = "" Then Continue For
                Vendor = Convert.ToString(dgDetails.GetCellValue(iRow, dgDetails.Columns.Item("strVendName")))

                ' A vendor name of "0" counts as missing, the same as a blank one.
                If Vendor = "0" Or Vendor.Trim = "" Then
                    Throw New InvalidUserOperationException("Line #" & (iRow + 1) & " Does Not Have a Item Vendor.")
                End If
                ' A vendor of only spaces is stopped by the check above, so every row that gets
                ' here runs the quantity and tax checks and sets boolExist.
                If Vendor.Trim <> String.Empty Then
                    boolExist = True
                    ' CDec of an empty or non-numeric cell throws. The Catch block then reports
                    ' it, so no save happens.
                    If CDec(Convert.ToString(dgDetails.GetCellValue(iRow, dgDetails.Columns.Item("PurchaseQty")))) <= 0 Then
                        Throw New InvalidUserOperationException("Line #" & (iRow + 1) & " Does Not Have a Purchase Quantity.")
                    End If
                    ' Tax codes are only required when tax is set up.
                    If Not oTaxCodes.TaxNotSetup Then
                        If Convert.ToString(dgDetails.GetCellValue(iRow, dgDetails.Columns.Item("TaxCode"))).Trim = String.Empty Then
                            Throw New InvalidUserOperationException("Line #" & (iRow + 1) & " Does Not Have a Tax Code.")
                        End If
                    End If
                End If
                Dim dblPurchaseQty As Decimal = CDec(Convert.ToString(dgDetails.GetCellValue(iRow, dgDetails.Columns.Item("PurchaseQty"))))
                Dim dblMinimumOrderQty As Decimal = CDec(Convert.ToString(dgDetails.GetCellValue(iRow, dgDetails.Columns.Item("decMinimumOrderQuantity"))))
                ' For example, buying 5 when the minimum is 10 brings up a prompt. No is the
                ' default button, so pressing Enter cancels the whole save, while Yes moves on to
                ' the next row.
                If dblPurchaseQty < dblMinimumOrderQty Then
                    If MessageBox.Show("The Purchase Quantity (" & Math.Round(dblPurchaseQty, 2) & ") is Lesser than the Minimum Order Quantity (" & Math.Round(dblMinimumOrderQty, 2) & ") for Part Number (" & PartNumber & "). Would you like to Continue?.", Application.ProductName,
                                     MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                        Exit Sub
                    End If
                End If
            Next
            ' This is still False when every checked row had an empty part number.
            If Not boolExist Then
                Throw New InvalidUserOperationException("Please fill the Reorder Details")
            End If
            SaveRecords()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.StartPosition = Windows.Forms.FormStartPosition.CenterScreen
            mSystemVariables.ErrorDialog.Show(ex, tempForm, False)
        End Try
    End Sub
    Private Sub LoadExchangeRate()
    End Sub
#End Region
#End Region
#Region "Private Functions"
#End Region
#Region "Properties"
#End Region
#End Region
End Class
End Namespace
