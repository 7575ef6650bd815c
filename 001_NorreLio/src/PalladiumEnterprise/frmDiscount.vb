' Works out and checks the overall discount for a document. The constructor builds the controls in
' code. On its own connection, opened from the shared connection string, it looks up the first
' active inventory item by part number whose revenue account (for sales) or expense account
' (otherwise) is flagged as the linked discount account. The caller sets decOrderTotal before
' showing the form. Shown and every percentage change turn that total into txtValue, and OK copies
' the accepted value to decDisValue.
Imports System.Data.SqlClient
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' A document's overall discount (frmPOSSales' Apply Discount): the discount item, the item whose
''' revenue (sales) or expense (purchases) goes to the linked discount account, and its value,
''' typed or worked out as a percentage of decOrderTotal.
''' </summary>
Public Class frmDiscount
    Inherits System.Windows.Forms.Form

    Friend decOrderTotal As Decimal
    Friend decDisValue As Decimal

    Friend WithEvents lblIncExc As New Label With {.Location = New Point(12, 10), .AutoSize = True}
    Friend WithEvents txtPartNumber As New TextBox With {.ReadOnly = True, .Location = New Point(110, 35), .Width = 180}
    Friend WithEvents txtDesc As New TextBox With {.Location = New Point(110, 62), .Width = 180}
    Friend WithEvents nudPercent As New NumericUpDown With {.DecimalPlaces = 2, .Maximum = 100, .Value = 5, .Location = New Point(110, 89), .Width = 80}
    Friend WithEvents txtValue As New TextBox With {.Location = New Point(110, 116), .Width = 100, .TextAlign = HorizontalAlignment.Right}
    Friend WithEvents OK_Button As New Button With {.Text = "OK", .Location = New Point(135, 150), .Width = 75}
    ''' <summary>
    ''' Cancel closes through its own DialogResult, while OK has none set and closes only when its
    ''' Click handler assigns one.
    ''' </summary>
    Friend WithEvents Cancel_Button As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Location = New Point(215, 150), .Width = 75}

    Public Sub New(ByVal TaxType As NorreLio.Palladium.Common.Tax.modTxFunctions.PL_TaxType)
        Me.Text = "Discount"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ClientSize = New Size(305, 185)
        Me.Controls.Add(New Label With {.Text = "Item:", .Location = New Point(12, 38), .AutoSize = True})
        Me.Controls.Add(New Label With {.Text = "Description:", .Location = New Point(12, 65), .AutoSize = True})
        Me.Controls.Add(New Label With {.Text = "Percentage:", .Location = New Point(12, 92), .AutoSize = True})
        Me.Controls.Add(New Label With {.Text = "Value:", .Location = New Point(12, 119), .AutoSize = True})
        Me.Controls.AddRange(New Control() {lblIncExc, txtPartNumber, txtDesc, nudPercent, txtValue, OK_Button, Cancel_Button})
        Me.AcceptButton = OK_Button
        Me.CancelButton = Cancel_Button

        ' Any tax type other than Sales takes the purchase side: the item's expense account joined
        ' to an account flagged for purchase discounts.
        Dim strJoin As String = If(TaxType = NorreLio.Palladium.Common.Tax.modTxFunctions.PL_TaxType.Sales, "A.intGLNumber = I.intGLRevenue AND A.bitLinkSalesDisc = 1", "A.intGLNumber = I.intExpAcct AND A.bitLinkPurDisc = 1")
        Using cnDisc As New SqlConnection(mSystemVariables.cn.ConnectionString)
            cnDisc.Open()
            ' When no item qualifies, no row is read, txtPartNumber stays empty and OK refuses the
            ' discount.
            Using rdr As SqlDataReader = New SqlCommand("SELECT TOP 1 I.strPartNumber, I.strDesc FROM tblInv I JOIN tblAccounts A ON " & strJoin & " WHERE ISNULL(I.bitInactive, 0) = 0 ORDER BY I.strPartNumber", cnDisc).ExecuteReader
                If rdr.Read Then
                    txtPartNumber.Text = CStr(rdr(0))
                    txtDesc.Text = CStr(rdr(1))
                End If
            End Using
        End Using
    End Sub

    Private Sub frmDiscount_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Shown runs after the caller has set decOrderTotal, so the opening value uses the real
        ' total with the default 5%.
        nudPercent_ValueChanged(Nothing, Nothing)
    End Sub

    Private Sub nudPercent_ValueChanged(sender As Object, e As EventArgs) Handles nudPercent.ValueChanged
        ' Math.Round rounds half to even here: a total of 1,234.50 at 5% gives 61.725, which
        ' rounds to 61.72. A value the user typed is overwritten on the next percentage change.
        txtValue.Text = Format(Math.Round(decOrderTotal * nudPercent.Value / 100, 2), "#,##0.00")
    End Sub

    ''' <summary>Refused without a discount item or a value above zero.</summary>
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Dim decValue As Decimal
        If Len(txtPartNumber.Text) = 0 Then
            MessageBox.Show("No discount item is linked to the discount account.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' Decimal.TryParse accepts the thousands separators the format above adds, so "1,234.56"
        ' parses. Unparsable text, zero or a negative keeps the dialog open.
        If Not Decimal.TryParse(txtValue.Text, decValue) OrElse decValue <= 0 Then
            MessageBox.Show("Please enter a discount value.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        decDisValue = decValue
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
End Namespace
