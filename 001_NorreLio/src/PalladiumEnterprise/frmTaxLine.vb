Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Shows the tax detail lines of one tax line (a clTaxLine) for the amount given, and lets the
''' user enter each line's tax amount. The caller adds one flxTaxLine row per detail line below
''' the header row (0 tax name, 1 status, 2 rate, 3 included, 4 item exempt, 5 source exempt,
''' 6 tax amount) and, on OK, reads the amounts back from column 6 of rows 1, 2, …
''' </summary>
Public Class frmTaxLine

    Private ReadOnly decAmount As Decimal

    Public Sub New(ByVal Amount As Decimal)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        decAmount = Amount
        lblAmount.Text = "Amount: " & decAmount.ToString("#,##0.00")
    End Sub

    Private Sub flxTaxLine_StartEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxTaxLine.StartEdit
        ' Only the tax amount is entered here; the rest describes the tax definition.
        If e.Col <> 6 Then e.Cancel = True
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        flxTaxLine.FinishEditing()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace
