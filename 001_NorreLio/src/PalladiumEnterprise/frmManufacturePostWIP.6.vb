' Validates and prices edits to the machinery grid for three kinds of hours, which the messages
' call variable, setup and breakdown. Each kind has its own group of columns: a base (4, 6, 8),
' hours already issued (10, 11, 12), an issue entry (13, 14, 15) and a return entry (19, 20, 21).
' Editing a base column clears that kind's issue and return, then reruns the handler on the issue
' column, so the issue checks and the cost refresh happen in one place. Issues are checked against
' base minus issued and returns against issued, and each entry branch ends by rewriting the cost
' in column 18. The flag blnOverUnder decides whether an issue that differs from the balance is
' refused or allowed.
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Entities.Manufacturing
Imports Excel = Microsoft.Office.Interop.Excel
Imports Palladium.Entities

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufacturePostWIP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Branches are chosen by e.Col alone. sender is never read, which is why the reruns from the
    ''' base-column branches can pass Nothing.
    ''' </summary>
    Private Sub flxMachinery_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxMachinery.AfterEdit
        If e.Col = 4 Then
            flxMachinery.Item(e.Row, 13) = 0D
            flxMachinery.Item(e.Row, 19) = 0D

            ' With the issue now zero, the rerun can hit the under-issue rejection. That is shown
            ' and leaves zero, and the cost is recalculated.
            Dim eRow As New C1.Win.C1FlexGrid.RowColEventArgs(e.Row, 13)
            flxMachinery_AfterEdit(Nothing, eRow)
        End If

        ' Setup hours follow the same pattern: base column 6 clears issue 14 and return 20, and
        ' the rerun checks column 14 against column 6 minus column 11.
        If e.Col = 6 Then
            flxMachinery.Item(e.Row, 14) = 0D
            flxMachinery.Item(e.Row, 20) = 0D

            Dim eRow As New C1.Win.C1FlexGrid.RowColEventArgs(e.Row, 14)
            flxMachinery_AfterEdit(Nothing, eRow)
        End If

        ' Breakdown hours follow the same pattern: base column 8 clears issue 15 and return 21,
        ' and the rerun checks column 15 against column 8 minus column 12.
        If e.Col = 8 Then
            flxMachinery.Item(e.Row, 15) = 0D
            flxMachinery.Item(e.Row, 21) = 0D

            Dim eRow As New C1.Win.C1FlexGrid.RowColEventArgs(e.Row, 15)
            flxMachinery_AfterEdit(Nothing, eRow)
        End If

        If e.Col = 13 Then
            Try
                ' A nonzero issue clears the variable-hour return, so a row holds either an issue
                ' or a return of this kind. An issue of zero leaves an existing return in place.
                If CDec(flxMachinery.Item(e.Row, e.Col)) <> 0 Then
                    flxMachinery.Item(e.Row, 19) = 0D
                End If
                ' Negative entries are flipped before the checks, so typing -3 is treated as an
                ' issue of 3.
                If flxMachinery.Item(e.Row, e.Col) < 0D Then
                    flxMachinery.Item(e.Row, e.Col) = flxMachinery.Item(e.Row, e.Col) * (-1D)
                End If

                ' The balance checks run only when column 1 holds text. With an empty string
                ' there, the entry is kept as typed and only the cost is refreshed.
                If CStr(flxMachinery.Item(e.Row, 1)).Length > 0 Then
                    ' Over issue means the entry exceeds base minus already issued. Example: base
                    ' 10 and issued 4 give a balance of 6, so entering 8 lands here. A cleared
                    ' blnOverUnder throws, and the catch zeroes the entry; a set flag asks the
                    ' user instead.
                    If CDec(flxMachinery.Item(e.Row, 4) - flxMachinery.Item(e.Row, 10)) < CDec(flxMachinery.Item(e.Row, e.Col)) Then
                        If blnOverUnder = False Then
                            Throw New Palladium.Common.Settings.InvalidUserOperationException("Over Issue Is Not Allowed. Contact Your System Administrator.")
                        Else
                            If MessageBox.Show("You are about to Over Issue." & vbNewLine & vbNewLine & _
                                               mSystemVariables.PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                                ' Any answer but Yes caps the entry at the balance (6 in the
                                ' example above) rather than zeroing it. Answering Yes keeps 8.
                                flxMachinery.Item(e.Row, e.Col) = CDec(flxMachinery.Item(e.Row, 4) - flxMachinery.Item(e.Row, 10))
                            End If
                        End If
                    ElseIf CDec(flxMachinery.Item(e.Row, 4) - flxMachinery.Item(e.Row, 10)) > CDec(flxMachinery.Item(e.Row, e.Col)) Then
                        ' Under issue, for example 5 against a balance of 6, is refused only when
                        ' blnOverUnder is cleared. When the flag is set, the smaller entry stands
                        ' without a prompt.
                        If blnOverUnder = False Then
                            Throw New Palladium.Common.Settings.InvalidUserOperationException("Under Issue Is Not Allowed. Contact Your System Administrator.")
                        End If
                    End If
                End If
            Catch ex As Exception
                ' Any failure, including the over- and under-issue exceptions thrown above, ends
                ' here: it is shown and the issue is set to zero.
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
                flxMachinery.Item(e.Row, e.Col) = 0D
            End Try

            ' Cost is the three issue columns times columns 5, 7 and 9, rounded to two places. For
            ' example, 6 × 12.5 + 2 × 20 + 0 gives 115.00. Return columns are not part of this
            ' sum, so it replaces any negative return cost written earlier.
            flxMachinery.Item(e.Row, 18) = Math.Round(CDec((flxMachinery.Item(e.Row, 13) * flxMachinery.Item(e.Row, 5)) + (flxMachinery.Item(e.Row, 14) * flxMachinery.Item(e.Row, 7)) + (flxMachinery.Item(e.Row, 15) * flxMachinery.Item(e.Row, 9))), 2)
        End If

        ' Setup-hour issue: same steps as column 13, using column 6 minus column 11 as the balance
        ' and clearing return column 20.
        If e.Col = 14 Then
            Try
                If CDec(flxMachinery.Item(e.Row, e.Col)) <> 0 Then
                    flxMachinery.Item(e.Row, 20) = 0D
                End If
                If flxMachinery.Item(e.Row, e.Col) < 0D Then
                    flxMachinery.Item(e.Row, e.Col) = flxMachinery.Item(e.Row, e.Col) * (-1D)
                End If

                If CStr(flxMachinery.Item(e.Row, 1)).Length > 0 Then
                    If CDec(flxMachinery.Item(e.Row, 6) - flxMachinery.Item(e.Row, 11)) < CDec(flxMachinery.Item(e.Row, e.Col)) Then
                        If blnOverUnder = False Then
                            Throw New Palladium.Common.Settings.InvalidUserOperationException("Over Issue Is Not Allowed. Contact Your System Administrator.")
                        Else
                            If MessageBox.Show("You are about to Over Issue." & vbNewLine & vbNewLine & _
                                               mSystemVariables.PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                                flxMachinery.Item(e.Row, e.Col) = CDec(flxMachinery.Item(e.Row, 6) - flxMachinery.Item(e.Row, 11))
                            End If
                        End If
                    ElseIf CDec(flxMachinery.Item(e.Row, 6) - flxMachinery.Item(e.Row, 11)) > CDec(flxMachinery.Item(e.Row, e.Col)) Then
                        If blnOverUnder = False Then
                            Throw New Palladium.Common.Settings.InvalidUserOperationException("Under Issue Is Not Allowed. Contact Your System Administrator.")
                        End If
                    End If
                End If
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
                flxMachinery.Item(e.Row, e.Col) = 0D
            End Try

            ' This sum is the same in all three issue branches, so editing any one issue column
            ' prices all three issue columns together.
            flxMachinery.Item(e.Row, 18) = Math.Round(CDec((flxMachinery.Item(e.Row, 13) * flxMachinery.Item(e.Row, 5)) + (flxMachinery.Item(e.Row, 14) * flxMachinery.Item(e.Row, 7)) + (flxMachinery.Item(e.Row, 15) * flxMachinery.Item(e.Row, 9))), 2)
        End If
        ' Breakdown-hour issue: same steps as column 13, using column 8 minus column 12 as the
        ' balance and clearing return column 21.
        If e.Col = 15 Then
            Try
                If CDec(flxMachinery.Item(e.Row, e.Col)) <> 0 Then
                    flxMachinery.Item(e.Row, 21) = 0D
                End If
                If flxMachinery.Item(e.Row, e.Col) < 0D Then
                    flxMachinery.Item(e.Row, e.Col) = flxMachinery.Item(e.Row, e.Col) * (-1D)
                End If
                If CStr(flxMachinery.Item(e.Row, 1)).Length > 0 Then
                    If CDec(flxMachinery.Item(e.Row, 8) - flxMachinery.Item(e.Row, 12)) < CDec(flxMachinery.Item(e.Row, e.Col)) Then
                        If blnOverUnder = False Then
                            Throw New Palladium.Common.Settings.InvalidUserOperationException("Over Issue Is Not Allowed. Contact Your System Administrator.")
                        Else
                            If MessageBox.Show("You are about to Over Issue." & vbNewLine & vbNewLine & _
                                               mSystemVariables.PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                                flxMachinery.Item(e.Row, e.Col) = CDec(flxMachinery.Item(e.Row, 8) - flxMachinery.Item(e.Row, 12))
                            End If
                        End If
                    ElseIf CDec(flxMachinery.Item(e.Row, 8) - flxMachinery.Item(e.Row, 12)) > CDec(flxMachinery.Item(e.Row, e.Col)) Then
                        If blnOverUnder = False Then
                            Throw New Palladium.Common.Settings.InvalidUserOperationException("Under Issue Is Not Allowed. Contact Your System Administrator.")
                        End If
                    End If
                End If
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
                flxMachinery.Item(e.Row, e.Col) = 0D
            End Try

            flxMachinery.Item(e.Row, 18) = Math.Round(CDec((flxMachinery.Item(e.Row, 13) * flxMachinery.Item(e.Row, 5)) + (flxMachinery.Item(e.Row, 14) * flxMachinery.Item(e.Row, 7)) + (flxMachinery.Item(e.Row, 15) * flxMachinery.Item(e.Row, 9))), 2)
        End If

        ' A nonzero return clears the variable-hour issue in column 13, mirroring the clearing
        ' done from the issue side.
        If e.Col = 19 Then
            Try
                If CDec(flxMachinery.Item(e.Row, e.Col)) <> 0 Then
                    flxMachinery.Item(e.Row, 13) = 0D
                End If
                ' Negative returns are flipped to positive, as issues are.
                If CDec(flxMachinery.Item(e.Row, e.Col)) < 0 Then
                    flxMachinery.Item(e.Row, e.Col) = flxMachinery.Item(e.Row, e.Col) * (-1D)
                End If
                ' The limit check runs only when column 0 is a positive number and the return is
                ' positive. Column 0 is read from the grid's current row, not from e.Row. Because
                ' And evaluates both sides, a non-numeric column 0 or entry throws and ends in the
                ' catch.
                If CInt(flxMachinery.Item(flxMachinery.Row, 0)) > 0 And CDec(flxMachinery.Item(e.Row, e.Col)) > 0 Then
                    ' A return is limited by the hours already issued in column 10, not by the
                    ' balance. For example, with 4 issued, returning 5 shows a warning and resets
                    ' the entry to zero rather than capping it at 4.
                    If CDec(flxMachinery.Item(e.Row, e.Col)) > CDec(flxMachinery.Item(e.Row, 10)) Then
                        MessageBox.Show("Return Variable Hours cannot be Greater than the Issued Variable Hours." _
                                        , Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        flxMachinery.Item(e.Row, e.Col) = 0D
                    End If
                End If

            Catch ex As Exception
                ' As in the issue branches, failures here are reported before the value is
                ' cleared.
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
                flxMachinery.Item(e.Row, e.Col) = 0D
            End Try

            ' Return cost uses the same rates over the return columns and is negated. Returning 3
            ' variable hours at 12.5 gives -37.50. It overwrites column 18, so any issue cost
            ' shown there is dropped.
            flxMachinery.Item(e.Row, 18) = _
                       Math.Round(CDec(flxMachinery.Item(e.Row, 19) * flxMachinery.Item(e.Row, 5) + _
                                  flxMachinery.Item(e.Row, 20) * flxMachinery.Item(e.Row, 7) + _
                                  flxMachinery.Item(e.Row, 21) * flxMachinery.Item(e.Row, 9)), 2) * -1
        End If

        ' Setup-hour return: a nonzero value clears issue column 14, and the limit is the issued
        ' setup hours in column 11.
        If e.Col = 20 Then
            Try
                If CDec(flxMachinery.Item(e.Row, e.Col)) <> 0 Then
                    flxMachinery.Item(e.Row, 14) = 0D
                End If
                If CDec(flxMachinery.Item(e.Row, e.Col)) < 0 Then
                    flxMachinery.Item(e.Row, e.Col) = flxMachinery.Item(e.Row, e.Col) * (-1D)
                End If
                If CInt(flxMachinery.Item(flxMachinery.Row, 0)) > 0 And CDec(flxMachinery.Item(e.Row, e.Col)) > 0 Then
                    If CDec(flxMachinery.Item(e.Row, e.Col)) > CDec(flxMachinery.Item(e.Row, 11)) Then
                        MessageBox.Show("Return Setup Hours cannot be Greater than the Issued Setup Hours." _
                                        , Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        flxMachinery.Item(e.Row, e.Col) = 0D
                    End If
                End If

            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
                flxMachinery.Item(e.Row, e.Col) = 0D
            End Try

            flxMachinery.Item(e.Row, 18) = _
                       Math.Round(CDec(flxMachinery.Item(e.Row, 19) * flxMachinery.Item(e.Row, 5) + _
                                  flxMachinery.Item(e.Row, 20) * flxMachinery.Item(e.Row, 7) + _
                                  flxMachinery.Item(e.Row, 21) * flxMachinery.Item(e.Row, 9)), 2) * -1
        End If

        ' Breakdown-hour return: a nonzero value clears issue column 15, and the limit is the
        ' issued breakdown hours in column 12.
        If e.Col = 21 Then
            Try
                If CDec(flxMachinery.Item(e.Row, e.Col)) <> 0 Then
                    flxMachinery.Item(e.Row, 15) = 0D
                End If
                If CDec(flxMachinery.Item(e.Row, e.Col)) < 0 Then
                    flxMachinery.Item(e.Row, e.Col) = flxMachinery.Item(e.Row, e.Col) * (-1D)
                End If
                If CInt(flxMachinery.Item(flxMachinery.Row, 0)) > 0 And CDec(flxMachinery.Item(e.Row, e.Col)) > 0 Then
                    If CDec(flxMachinery.Item(e.Row, e.Col)) > CDec(flxMachinery.Item(e.Row, 12)) Then
                        MessageBox.Show("Return Breakdown Hours cannot be Greater than the Issued Breakdown Hours." _
                                        , Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        flxMachinery.Item(e.Row, e.Col) = 0D
                    End If
                End If

            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
                flxMachinery.Item(e.Row, e.Col) = 0D
            End Try

            ' The return cost is rebuilt from all three return columns, as in the other return
            ' branches, so the result in column 18 is the same whichever return column was edited
            ' last.
            flxMachinery.Item(e.Row, 18) = _
                       Math.Round(CDec(flxMachinery.Item(e.Row, 19) * flxMachinery.Item(e.Row, 5) + _
                                  flxMachinery.Item(e.Row, 20) * flxMachinery.Item(e.Row, 7) + _
                                  flxMachinery.Item(e.Row, 21) * flxMachinery.Item(e.Row, 9)), 2) * -1
        End If


    End Sub
End Class
End Namespace
