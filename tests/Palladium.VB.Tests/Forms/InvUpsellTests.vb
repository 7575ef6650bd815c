' 001's up-sell dialog (frmInvUpsell, opened by the sales and quote forms with each line's up-sell items
' in its grid): Select All ticks every item, Remove All clears them, and OK hands the ticks back.
Imports System.Windows.Forms
Imports NorreLio.PalladiumEnterprise
Imports Xunit

Namespace Forms

    Public Class InvUpsellTests

        <Fact>
        Public Sub SelectAllTicksEveryUpsellItemForTheCaller()
            Using frm As New frmInvUpsell
                frm.flxUpsellItems.Rows.Count = 1 ' the callers keep only the header
                For Each strItem As String In {"CABLE", "PLUG"}
                    Dim r As C1.Win.C1FlexGrid.Row = frm.flxUpsellItems.Rows.Add ' as the callers fill it
                    r(0) = "LAMP" : r(1) = False : r(2) = strItem : r(3) = strItem.ToLower : r(4) = 2D : r(5) = 4.5D
                Next
                DialogPlay.Play(Sub() frm.Show(), Function(dlg) False)

                frm.cmdSelectAllItems.PerformClick()
                Assert.Equal({True, True}, {CBool(frm.flxUpsellItems(1, 1)), CBool(frm.flxUpsellItems(2, 1))})
                frm.cmdSelectAllItems.PerformClick()
                Assert.Equal({False, False}, {CBool(frm.flxUpsellItems(1, 1)), CBool(frm.flxUpsellItems(2, 1))})

                frm.flxUpsellItems(2, 1) = True
                frm.OK_Button.PerformClick()
                Assert.Equal(DialogResult.OK, frm.DialogResult)
                Assert.Equal("PLUG", CStr(Assert.Single(Enumerable.Range(1, 2).Where(Function(i) CBool(frm.flxUpsellItems(i, 1))).Select(Function(i) frm.flxUpsellItems(i, 2)))))
            End Using
        End Sub

    End Class

End Namespace
