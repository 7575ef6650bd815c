' Keeps each labour row's hours and cost consistent after a cell edit in flxLabour. Issue columns
' 13 to 15 and return columns 19 to 21 are paired so that entering one clears the other, and
' entries are made positive. Issues are checked against the hours left when column 1 has text, and
' returns against the hours already issued. Every issue or return branch ends by rewriting the row
' cost in column 18, as a positive amount from issues or a negative one from returns. Edits to
' columns 4, 6 and 8 clear the related pair, then call the handler again for the issue column so
' the same code rebuilds the cost, and blnOverUnder decides whether issue-limit breaches raise an
' error or are allowed.
Imports NorreLio.Palladium.Common.Settings

Imports NorreLio.PalladiumEnterprise.Constants
Imports NorreLio.PalladiumEnterprise.Enumerations
Imports NorreLio.PalladiumEnterprise.frmManufacture
Imports NorreLio.PalladiumEnterprise.mSystemVariables

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufacturePostWIP
    Inherits System.Windows.Forms.Form

#Region " Variables "

    ''' <summary>
    ''' When False, over and under issue are rejected. When True, over issue asks for confirmation
    ''' and under issue is accepted.
    ''' </summary>
    Friend WithEvents flxLabour As C1.Win.C1FlexGrid.C1FlexGrid
#End Region

#Region " Text Box's Event "

#Region " Labour Event "


    ''' <summary>
    ''' Issue columns 13, 14 and 15 pair with return columns 19, 20 and 21 for variable, setup and
    ''' breakdown hours. Column 18 holds the row cost.
    ''' </summary>
    Private Sub flxLabour_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxLabour.AfterEdit
        ' Only one branch matches a given column, so after the recursive call below returns, none
        ' of the later branches run for this edit.
        If e.Col = 4 Then
            flxLabour.Item(e.Row, 13) = 0D
            flxLabour.Item(e.Row, 19) = 0D
            ' The zeroed issue still passes through the limit checks. With column 1 set, 8 in
            ' column 4 and 5 in column 10, 0 is below the 3 remaining, so when blnOverUnder is
            ' False the under-issue message is shown before the cost is recalculated.
            Dim e1 As C1.Win.C1FlexGrid.RowColEventArgs = New C1.Win.C1FlexGrid.RowColEventArgs(e.Row, 13)
            ' Re-running the handler for column 13 recalculates the cost in column 18 from the
            ' zeroed issue hours. Column 19 was already cleared above.
            flxLabour_AfterEdit(Nothing, e1)
        End If
        ' Changing column 6 clears the setup issue and return, then recalculates through column
        ' 14.
        If e.Col = 6 Then
            ' Setup counterpart of the column 4 branch; the column 14 branch measures remaining
            ' hours as column 6 minus column 11.
            flxLabour.Item(e.Row, 14) = 0D
            flxLabour.Item(e.Row, 20) = 0D
            Dim e1 As C1.Win.C1FlexGrid.RowColEventArgs = New C1.Win.C1FlexGrid.RowColEventArgs(e.Row, 14)
            ' The handler never reads sender, so passing Nothing in the recursive calls has no
            ' effect on the result.
            flxLabour_AfterEdit(Nothing, e1)
        End If
        ' Changing column 8 clears the breakdown issue and return, then recalculates through
        ' column 15.
        If e.Col = 8 Then
            ' Breakdown counterpart; the column 15 branch measures remaining hours as column 8
            ' minus column 12.
            flxLabour.Item(e.Row, 15) = 0D
            flxLabour.Item(e.Row, 21) = 0D
            Dim e1 As C1.Win.C1FlexGrid.RowColEventArgs = New C1.Win.C1FlexGrid.RowColEventArgs(e.Row, 15)
            flxLabour_AfterEdit(Nothing, e1)
        End If
        ' Variable-hours issue. Edits here never touch columns 14 or 15, but their values still
        ' feed the cost below.
        If e.Col = 13 Then
            Try
                ' An issue and a return of the same kind are never both non-zero; a non-zero issue
                ' clears the matching return column.
                If CDec(flxLabour.Item(e.Row, e.Col)) <> 0D Then
                    flxLabour.Item(e.Row, 19) = 0D
                End If
                ' A negative entry is made positive, so the direction comes from the column, not
                ' from the sign.
                If flxLabour.Item(e.Row, e.Col) < 0D Then
                    ' For example, -2.5 is stored as 2.5 before the limit checks, so it is
                    ' measured against the remaining hours as 2.5.
                    flxLabour.Item(e.Row, e.Col) = flxLabour.Item(e.Row, e.Col) * -1D
                End If
                ' The issue limits are checked only when column 1 has text.
                If CStr(flxLabour.Item(e.Row, 1)).Length > 0 Then
                    ' Remaining hours are column 4 minus column 10. For example, 8 minus 5 leaves
                    ' 3, so entering 4 is an over issue and entering 2 is an under issue.
                    If CDec(flxLabour.Item(e.Row, 4) - flxLabour.Item(e.Row, 10)) < CDec(flxLabour.Item(e.Row, e.Col)) Then
                        If Not blnOverUnder Then
                            ' Thrown only to reach the Catch below, which shows the message and
                            ' resets the entry to 0.
                            Throw (New InvalidUserOperationException("Over Issue Is Not Allowed. Contact Your System Administrator."))
                        Else
                            ' Answering anything but Yes caps the entry at the remaining hours,
                            ' for example 3.
                            If MessageBox.Show("You are about to Over Issue." & vbCrLf & vbCrLf & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                                ' Answering Yes leaves the over issue as typed, for example 4
                                ' against 3 remaining.
                                flxLabour.Item(e.Row, e.Col) = CDec(flxLabour.Item(e.Row, 4) - flxLabour.Item(e.Row, 10))
                            End If
                        End If
                    ElseIf CDec(flxLabour.Item(e.Row, 4) - flxLabour.Item(e.Row, 10)) > CDec(flxLabour.Item(e.Row, e.Col)) Then
                        ' With blnOverUnder True, an under issue passes without a prompt. An entry
                        ' equal to the remaining hours matches neither test.
                        If Not blnOverUnder Then
                            Throw (New InvalidUserOperationException("Under Issue Is Not Allowed. Contact Your System Administrator."))
                        End If
                    End If
                End If
            Catch ex As Exception
                ' Any exception in the block lands here, including a cell value that cannot be
                ' converted, and the entry becomes 0. The cost line after End Try still runs with
                ' that 0.
                ErrorDialog.Show(ex, Me, False)
                flxLabour.Item(e.Row, e.Col) = 0D
            End Try
            ' Cost is the issued variable, setup and breakdown hours times their rates (columns 5,
            ' 7, 9), rounded to 2 places. For example, 2 × 15.50 + 1 × 20 = 51.00. It overwrites
            ' any return cost in column 18.
            flxLabour.Item(e.Row, 18) = Math.Round(CDec((flxLabour.Item(e.Row, 13) * flxLabour.Item(e.Row, 5)) + (flxLabour.Item(e.Row, 14) * flxLabour.Item(e.Row, 7)) + (flxLabour.Item(e.Row, 15) * flxLabour.Item(e.Row, 9))), 2)
        End If
        ' Same flow as the column 13 branch for setup hours, with column 20 as the paired return
        ' and column 7 as the rate in the cost.
        If e.Col = 14 Then
            Try
                If CDec(flxLabour.Item(e.Row, e.Col)) <> 0D Then
                    flxLabour.Item(e.Row, 20) = 0D
                End If

                If flxLabour.Item(e.Row, e.Col) < 0D Then
                    flxLabour.Item(e.Row, e.Col) = flxLabour.Item(e.Row, e.Col) * -1D
                End If
                If CStr(flxLabour.Item(e.Row, 1)).Length > 0 Then
                    ' For example, 2 in column 6 minus 0.5 in column 11 leaves 1.5 setup hours.
                    If CDec(flxLabour.Item(e.Row, 6) - flxLabour.Item(e.Row, 11)) < CDec(flxLabour.Item(e.Row, e.Col)) Then
                        If Not blnOverUnder Then
                            Throw (New InvalidUserOperationException("Over Issue Is Not Allowed. Contact Your System Administrator."))
                        Else
                            If MessageBox.Show("You are about to Over Issue." & vbCrLf & vbCrLf & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                                ' Answering No caps the entry at that remaining figure, for
                                ' example 1.5.
                                flxLabour.Item(e.Row, e.Col) = CDec(flxLabour.Item(e.Row, 6) - flxLabour.Item(e.Row, 11))
                            End If
                        End If
                    ElseIf CDec(flxLabour.Item(e.Row, 6) - flxLabour.Item(e.Row, 11)) > CDec(flxLabour.Item(e.Row, e.Col)) Then
                        If Not blnOverUnder Then
                            Throw (New InvalidUserOperationException("Under Issue Is Not Allowed. Contact Your System Administrator."))
                        End If
                    End If
                End If
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
                flxLabour.Item(e.Row, e.Col) = 0D
            End Try
            ' This is the same formula as the column 13 cost line, so the cost covers all three
            ' issue kinds whichever one was edited.
            flxLabour.Item(e.Row, 18) = Math.Round(CDec((flxLabour.Item(e.Row, 13) * flxLabour.Item(e.Row, 5)) + (flxLabour.Item(e.Row, 14) * flxLabour.Item(e.Row, 7)) + (flxLabour.Item(e.Row, 15) * flxLabour.Item(e.Row, 9))), 2)
        End If
        ' Breakdown issue, handled like columns 13 and 14, with column 21 as its paired return and
        ' column 9 as its rate.
        If e.Col = 15 Then
            Try
                If CDec(flxLabour.Item(e.Row, e.Col)) <> 0D Then
                    flxLabour.Item(e.Row, 21) = 0D
                End If

                If flxLabour.Item(e.Row, e.Col) < 0D Then
                    flxLabour.Item(e.Row, e.Col) = flxLabour.Item(e.Row, e.Col) * -1D
                End If
                If CStr(flxLabour.Item(e.Row, 1)).Length > 0 Then
                    ' For example, 4 in column 8 minus 4 in column 12 leaves 0, so any positive
                    ' entry is an over issue.
                    If CDec(flxLabour.Item(e.Row, 8) - flxLabour.Item(e.Row, 12)) < CDec(flxLabour.Item(e.Row, e.Col)) Then
                        If Not blnOverUnder Then
                            Throw (New InvalidUserOperationException("Over Issue Is Not Allowed. Contact Your System Administrator."))
                        Else
                            If MessageBox.Show("You are about to Over Issue." & vbCrLf & vbCrLf & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                                flxLabour.Item(e.Row, e.Col) = CDec(flxLabour.Item(e.Row, 8) - flxLabour.Item(e.Row, 12))
                            End If
                        End If
                    ElseIf CDec(flxLabour.Item(e.Row, 8) - flxLabour.Item(e.Row, 12)) > CDec(flxLabour.Item(e.Row, e.Col)) Then
                        If Not blnOverUnder Then
                            Throw (New InvalidUserOperationException("Under Issue Is Not Allowed. Contact Your System Administrator."))
                        End If
                    End If
                End If
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
                flxLabour.Item(e.Row, e.Col) = 0D
            End Try
            flxLabour.Item(e.Row, 18) = Math.Round(CDec((flxLabour.Item(e.Row, 13) * flxLabour.Item(e.Row, 5)) + (flxLabour.Item(e.Row, 14) * flxLabour.Item(e.Row, 7)) + (flxLabour.Item(e.Row, 15) * flxLabour.Item(e.Row, 9))), 2)
        End If
        ' Variable-hours return. Unlike the issue branches, this limit does not depend on
        ' blnOverUnder, and an excess is reported with a plain message rather than an exception.
        If e.Col = 19 Then
            Try
                If CDec(flxLabour.Item(e.Row, e.Col)) <> 0D Then
                    ' This clears only the variable issue. Setup and breakdown issues in columns
                    ' 14 and 15 keep their values.
                    flxLabour.Item(e.Row, 13) = 0D
                End If
                If CDec(flxLabour.Item(e.Row, e.Col)) < 0D Then
                    flxLabour.Item(e.Row, e.Col) = flxLabour.Item(e.Row, e.Col) * -1D
                End If
                ' The limit against issued hours in column 10 applies only when column 0 of the
                ' current row is positive and the return is positive.
                If CInt(flxLabour.Item(flxLabour.Row, 0)) > 0 And CDec(flxLabour.Item(e.Row, e.Col)) > 0 Then
                    ' For example, with 5 issued in column 10, returning 6 is refused and reset to
                    ' 0, while returning 5 is kept.
                    If CDec(flxLabour.Item(e.Row, e.Col)) > CDec(flxLabour.Item(e.Row, 10)) Then
                        MessageBox.Show("Return Variable Hours cannot be Greater than the Issued Variable Hours.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        flxLabour.Item(e.Row, e.Col) = 0D
                    End If
                End If
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
                flxLabour.Item(e.Row, e.Col) = 0D
            End Try
            ' Return cost is stored negative. For example, returning 2 variable hours at 15.50
            ' gives -31.00.
            flxLabour.Item(e.Row, 18) = Math.Round(CDec((flxLabour.Item(e.Row, 19) * flxLabour.Item(e.Row, 5)) + (flxLabour.Item(e.Row, 20) * flxLabour.Item(e.Row, 7)) + (flxLabour.Item(e.Row, 21) * flxLabour.Item(e.Row, 9))), 2) * -1
        End If
        ' Setup return, same flow as column 19, checked against the setup hours already issued in
        ' column 11.
        If e.Col = 20 Then
            Try
                If CDec(flxLabour.Item(e.Row, e.Col)) <> 0D Then
                    flxLabour.Item(e.Row, 14) = 0D
                End If
                If CDec(flxLabour.Item(e.Row, e.Col)) < 0D Then
                    flxLabour.Item(e.Row, e.Col) = flxLabour.Item(e.Row, e.Col) * -1D
                End If
                ' The two conditions are joined with And, not AndAlso, so both conversions run
                ' even when the first is false. An unconvertible value in either cell reaches the
                ' Catch.
                If CInt(flxLabour.Item(flxLabour.Row, 0)) > 0 And CDec(flxLabour.Item(e.Row, e.Col)) > 0 Then
                    If CDec(flxLabour.Item(e.Row, e.Col)) > CDec(flxLabour.Item(e.Row, 11)) Then
                        MessageBox.Show("Return Setup Hours cannot be Greater than the Issued Setup Hours.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        flxLabour.Item(e.Row, e.Col) = 0D
                    End If
                End If
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
                flxLabour.Item(e.Row, e.Col) = 0D
            End Try
            ' Only the three return columns enter this cost. Any issue hours left in columns 13
            ' and 15 on the row no longer count toward column 18 after this edit.
            flxLabour.Item(e.Row, 18) = Math.Round(CDec((flxLabour.Item(e.Row, 19) * flxLabour.Item(e.Row, 5)) + (flxLabour.Item(e.Row, 20) * flxLabour.Item(e.Row, 7)) + (flxLabour.Item(e.Row, 21) * flxLabour.Item(e.Row, 9))), 2) * -1
        End If
        ' Breakdown return, checked against the breakdown hours issued in column 12.
        If e.Col = 21 Then
            Try
                If CDec(flxLabour.Item(e.Row, e.Col)) <> 0D Then
                    flxLabour.Item(e.Row, 15) = 0D
                End If
                If CDec(flxLabour.Item(e.Row, e.Col)) < 0D Then
                    flxLabour.Item(e.Row, e.Col) = flxLabour.Item(e.Row, e.Col) * -1D
                End If
                If CInt(flxLabour.Item(flxLabour.Row, 0)) > 0 And CDec(flxLabour.Item(e.Row, e.Col)) > 0 Then
                    If CDec(flxLabour.Item(e.Row, e.Col)) > CDec(flxLabour.Item(e.Row, 12)) Then
                        MessageBox.Show("Return Breakdown Hours cannot be Greater than the Issued Breakdown Hours.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        flxLabour.Item(e.Row, e.Col) = 0D
                    End If
                End If
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
                flxLabour.Item(e.Row, e.Col) = 0D
            End Try
            ' For example, returning 1 breakdown hour at a rate of 30 in column 9, with no other
            ' returns, gives -30.00.
            flxLabour.Item(e.Row, 18) = Math.Round(CDec((flxLabour.Item(e.Row, 19) * flxLabour.Item(e.Row, 5)) + (flxLabour.Item(e.Row, 20) * flxLabour.Item(e.Row, 7)) + (flxLabour.Item(e.Row, 21) * flxLabour.Item(e.Row, 9))), 2) * -1
        End If
    End Sub

#End Region

#End Region

End Class
End Namespace
