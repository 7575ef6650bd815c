' Filters the adjustment grid and totals its variance value. DoSearch hides each row whose column
' 1 and column 2 both fail to start with the search text. CalcTotalVarianceValue sums grid values
' into nudTotalValue according to the option buttons, and does nothing while blnFormLoading is
' set.
Option Explicit On

Imports System.Data.SqlClient
Imports C1.C1Excel
Imports Palladium.DAL
Imports Palladium.Entities

Imports Palladium.ViewModels
Imports NorreLio.PallCOMLib_v4

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvCountNew
    Inherits System.Windows.Forms.Form

    Friend Sub DoSearch(Optional ByVal SearchText As String = "")

        Dim strSearchtext As String = ""

        Try

            ' An empty argument falls back to the text box, so passing "" acts like passing
            ' nothing.
            If Len(SearchText) > 0 Then
                strSearchtext = SearchText
            Else
                strSearchtext = Me.txtSearch.Text
            End If

            Me.flxAdjustment.BeginUpdate()
            For i As Integer = Me.flxAdjustment.Rows.Fixed To Me.flxAdjustment.Rows.Count - 1
                Dim blnShowGridRow As Boolean = False
                ' Mid takes a prefix as long as the search text, so "ab" matches "ABC"; an empty
                ' search shows every row.
                If StrComp(strSearchtext.ToLower, Mid(CStr(Me.flxAdjustment.Item(i, 1)), 1, Len(strSearchtext)).ToLower, CompareMethod.Text) = 0 Then
                    blnShowGridRow = True
                End If
                If StrComp(strSearchtext.ToLower, Mid(CStr(Me.flxAdjustment.Item(i, 2)), 1, Len(strSearchtext)).ToLower, CompareMethod.Text) = 0 Then
                    blnShowGridRow = True
                End If
                Me.flxAdjustment.Rows(i).Visible = (blnShowGridRow)
            Next
            Me.flxAdjustment.EndUpdate()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)

        End Try

    End Sub

    Private Sub CalcTotalVarianceValue()
        If blnFormLoading = True Then
            Exit Sub
        End If

        Try

            Dim decTotalVal As Decimal = 0

            ' The loop starts at row 1, not at Rows.Fixed as in DoSearch.
            For i As Integer = 1 To flxAdjustment.Rows.Count - 1

                If optActual.Checked Then

                    ' In Actual mode, a row with empty column 6 adds column 11 times column 5 (3 ×
                    ' 2.50 = 7.50), unless optLeaveOnHandQty is checked.
                    If flxAdjustment.Item(i, 6) Is Nothing Then

                        If optLeaveOnHandQty.Checked <> True Then
                            decTotalVal = decTotalVal + CDec(flxAdjustment.Item(i, 11) * flxAdjustment.Item(i, 5))
                        End If

                    Else
                        decTotalVal = decTotalVal + CDec(flxAdjustment.Item(i, 13))
                    End If

                ElseIf Not flxAdjustment.Item(i, 6) Is Nothing Then
                    If CDec(flxAdjustment.Item(i, 6)) <> 0 Then
                        decTotalVal = decTotalVal + CDec(flxAdjustment.Item(i, 13))
                    End If
                End If

            Next

            ' Decimal Math.Round rounds midpoints to even, so 12.345 becomes 12.34.
            nudTotalValue.Value = Math.Round(decTotalVal, 2)

        Catch ex As Exception

            ErrorDialog.Show(ex, Me, False)

        End Try
    End Sub


End Class
End Namespace
