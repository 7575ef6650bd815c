' 001's weights dialog (frmItemWeight, opened by the sales, delivery and contract-billing forms with the
' weights list they keep): each item's unit, weight and volumetric weight, and their grand total.
Imports NorreLio.PalladiumEnterprise
Imports Xunit

Namespace Forms

    Public Class ItemWeightTests

        <Fact>
        Public Sub ListsTheItemsWeightsAndTotalsThem()
            ' the callers' list starts with a blank line, which is skipped
            Dim lst As New List(Of frmItemWeightList) From {
                New frmItemWeightList With {.partNumber = "", .partDescription = "", .Unit = ""},
                New frmItemWeightList With {.partNumber = "BOX-1", .partDescription = "Box", .Unit = "EA", .Weight = 1.5D, .Volumetric = 2.25D},
                New frmItemWeightList With {.partNumber = "BAG-2", .partDescription = "Bag", .Unit = "KG", .Weight = 3D, .Volumetric = 0.5D}}

            Using frm As New frmItemWeight(lst)
                Dim grid = frm.flxItemWeight
                Dim items = Enumerable.Range(1, grid.Rows.Count - 1).Where(Function(r) Not grid.Rows(r).IsNode AndAlso CStr(grid(r, 1)) <> "").Select(Function(r) CStr(grid(r, 1)) & "|" & CStr(grid(r, 3)) & "|" & CDec(grid(r, 4))).ToList()
                Assert.Equal({"BOX-1|EA|1.5", "BAG-2|KG|3"}, items)
                Dim total As Integer = Assert.Single(Enumerable.Range(1, grid.Rows.Count - 1).Where(Function(r) grid.Rows(r).IsNode))
                Assert.Equal(4.5D, CDec(grid(total, 4)))
                Assert.Equal(2.75D, CDec(grid(total, 5)))
            End Using
        End Sub

    End Class

End Namespace
