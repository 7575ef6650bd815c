' Lists each part with a non-empty part number in a grid, with weight and volumetric values
' rounded to three decimals, then adds a bold, highlighted grand-total row summing both columns;
' the close button only closes the form.
Namespace NorreLio.PalladiumEnterprise
Friend Class frmItemWeight
    Dim lstPartNumberList As New List(Of String)
    Friend Sub New(ByVal PartNumberList As List(Of frmItemWeightList))
        InitializeComponent()
        ' Sized for every entry plus the header, then trimmed after the loop to the rows filled,
        ' so skipped blank part numbers leave no empty rows.
        flxItemWeight.Rows.Count = PartNumberList.Count + 1
        flxItemWeight.Redraw = False
        Dim i As Integer = 0
        For Each itm In PartNumberList
            If Not (itm.partNumber = "") Then
                flxItemWeight(i + 1, 1) = itm.partNumber
                flxItemWeight(i + 1, 2) = itm.partDescription
                flxItemWeight(i + 1, 3) = itm.Unit
                flxItemWeight(i + 1, 4) = Math.Round(itm.Weight, 3)
                flxItemWeight(i + 1, 5) = Math.Round(itm.Volumetric, 3)
                i += 1
            End If
        Next
        flxItemWeight.Rows.Count = i + 1

        With flxItemWeight.Styles(C1.Win.C1FlexGrid.CellStyleEnum.Subtotal1)
            .BackColor = Color.LightSkyBlue
            .ForeColor = Color.Black
            .Font = New System.Drawing.Font(Me.Font, System.Drawing.FontStyle.Bold)
        End With
        ' Group column -1 gives one grand total over all rows.
        flxItemWeight.Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Sum, -1, -1, 4)
        flxItemWeight.Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Sum, -1, -1, 5)
        flxItemWeight.Tree.Show(1)
        flxItemWeight.Redraw = True

    End Sub

    Private Sub cmdCloseItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCloseItem.Click
        Me.Close()
    End Sub
End Class
End Namespace
