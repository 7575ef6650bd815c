' Checks a transfer grid against bin allocation lists before it is saved, and returns False at the
' first grid row whose from-bin or to-bin issued quantities do not add up to that row's quantity.
Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.IO.Ports
Imports System.Linq
Imports C1.Win.C1FlexGrid
Imports DevExpress.Export
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports Palladium.BusinessService
Imports Palladium.Common
Imports Palladium.DAL
Imports Palladium.Views

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvTransfer
    Inherits System.Windows.Forms.Form


#Region "Methods"

    Private Function CheckBinQtyandRowIds() As Boolean
        Try
            ' Only transfer types 2 and 3 are checked; any other type returns True without looking
            ' at the grid.
            If strTransType = 2 Or strTransType = 3 Then
                For i As Integer = 1 To flxTransfer.Rows.Count - 1
                    ' Row 0 is skipped by starting at 1, and rows with a blank first cell are
                    ' skipped too.
                    If Not String.IsNullOrWhiteSpace(flxTransfer.Item(i, 0)) Then

                        ' Adds decIssueQty over every entry whose lngBinId equals the row's
                        ' from-bin id, and a bin with no entries sums to 0. For example, entries
                        ' of 4 and 6 for bin 12 give 10.
                        Dim FromBinQty = (From s In listInvBinExtFromBinRowId
                                          Where (s.lngBinId = Convert.ToInt64(flxTransfer.Item(i, COL_FROMBINROWID))) Select s.decIssueQty).Sum()

                        Dim ToBinQty = (From s In listInvBinExtToBinRowId
                                        Where (s.lngBinId = Convert.ToInt64(flxTransfer.Item(i, COL_TOBINROWID))) Select s.decIssueQty).Sum()

                        ' The sum must equal the quantity in column 2, and the message names the
                        ' line item from column 18.
                        If CDec(FromBinQty) <> CDec(flxTransfer.Item(i, 2)) Then
                            MessageBox.Show("Issued Qty (" & (FromBinQty) & ") is not equal to Transfer From Qty (" & (flxTransfer.Item(i, 2) & ") on line item " & flxTransfer.Item(i, 18)) & ".", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Return False
                        End If

                        ' The destination bins are checked the same way, against the same column 2
                        ' quantity.
                        If CDec(ToBinQty) <> CDec(flxTransfer.Item(i, 2)) Then
                            MessageBox.Show("Issued Qty (" & (ToBinQty) & ") is not equal to Transfer To Qty (" & (flxTransfer.Item(i, 2) & ") on line item " & flxTransfer.Item(i, 18)) & ".", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Return False
                        End If

                    End If
                Next
            End If

            Return True
        Catch ex As Exception
            ' A bad cell value or a Nothing list also blocks the save, and the error is shown.
            ErrorDialog.Show(ex, Me, False)
            Return False

        End Try
    End Function


#End Region

End Class
End Namespace
