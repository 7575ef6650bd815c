' Recalculates a row of the labour or machinery grid after an edit to any of columns 4 through 10.
' A negative entry is made positive. A change to column 4 sets column 5 to that rate times the
' build quantity from FetchQtyToBuild. Column 12 is then set to the row total and
' CalcSummaryTotals refreshes the totals. When blnReversal is set, hours in columns 5, 7 and 9 are
' capped at the limits held in columns 13, 14 and 15. A breach, unless ignored, refreshes the
' totals and throws, and each function's own Catch hands the exception to ErrorDialog.Show.
Imports Palladium.Common.Helpers
Imports C1.Win.C1FlexGrid
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureJobs
    Inherits Form

#Region "Grid Logic"

#Region "BOM Grids' Events"


    ''' <summary>
    ''' Checks and recalculates one flxLabour row after column Col was edited; edits outside 4 to 10
    ''' change nothing. With blnIgnoreRule true, reversal hours are capped silently instead of
    ''' raising a message. Every exception, including the thrown rule breach, ends in
    ''' ErrorDialog.Show and never reaches the caller.
    ''' </summary>
    Friend Function FlxAfterEdit_Labour(ByVal Col As Integer, ByVal Row As Integer, Optional ByVal blnIgnoreRule As Boolean = False) As Boolean
        Try

            'Is it a rate column
            If Col >= 4 And Col <= 10 Then

                ' Records that column 5 was just derived from the rate, so the variable-hours cap
                ' below also applies when only column 4 was edited.
                Dim blnOverridden As Boolean = False

                'Reverse negative values
                If flxLabour(Row, Col) < 0D Then
                    ' Only the edited cell is flipped, e.g. -2.5 becomes 2.5, so the caps and
                    ' products below see a non-negative value.
                    flxLabour(Row, Col) = flxLabour(Row, Col) * -1D
                End If

                'Rate Column
                If Col = 4 Then
                    ' Overwrites column 5 with the derived figure; e.g. a rate of 1.5 and a build
                    ' quantity of 10 give 15.
                    flxLabour(Row, 5) = flxLabour(Row, 4) * FetchQtyToBuild(flxLabour, Row)
                    blnOverridden = True
                End If


                'If Reversal then perform some qty checks
                If blnReversal Then

                    'Variable Hours
                    If Col = 5 Or blnOverridden Then
                        ' Column 13 is the ceiling for reversed variable hours; entering 8 against
                        ' a ceiling of 6 leaves 6 in the cell.
                        Dim decHoursCertify As Decimal = flxLabour(Row, 5)
                        Dim decMaxHoursBreak As Decimal = flxLabour(Row, 13)

                        If decHoursCertify > decMaxHoursBreak Then
                            ' The cap is written before blnIgnoreRule is tested, so the cell never
                            ' keeps a value above the ceiling in either mode.
                            flxLabour(Row, 5) = decMaxHoursBreak
                            If Not blnIgnoreRule Then
                                ' The line cost and summary totals are recalculated before the
                                ' throw so that they match the capped hours.
                                flxLabour(Row, 12) = Math.Round(CDec((flxLabour(Row, 5) * flxLabour(Row, 6)) + (flxLabour(Row, 7) * flxLabour(Row, 8)) + (flxLabour(Row, 9) * flxLabour(Row, 10))), 2)
                                CalcSummaryTotals()
                                ' The message quotes the value as entered, not the capped one, and
                                ' the throw skips the final recalculation, which is why the total
                                ' was refreshed just above.
                                Throw New InvalidUserOperationException(String.Format("Components - Labour ({2}): The Manufacture Variable Hours ({0}) to Reverse can't be greater than the actual Manufactured Variable Hours ({1}).", Math.Round(decHoursCertify, 2).ToString, Math.Round(decMaxHoursBreak, 2).ToString, CStr(flxLabour(Row, 2))))
                            End If
                        End If
                    End If


                    'Setup Hours
                    If Col = 7 Then
                        ' Setup hours are checked only when column 7 itself was edited, against
                        ' the ceiling in column 14.
                        Dim decSetupCert As Decimal = flxLabour(Row, 7)
                        Dim decSetup As Decimal = flxLabour(Row, 14)

                        If decSetupCert > decSetup Then
                            ' As with variable hours, the cap is applied before the message
                            ' decision.
                            flxLabour(Row, 7) = decSetup
                            If Not blnIgnoreRule Then
                                flxLabour(Row, 12) = Math.Round(CDec((flxLabour(Row, 5) * flxLabour(Row, 6)) + (flxLabour(Row, 7) * flxLabour(Row, 8)) + (flxLabour(Row, 9) * flxLabour(Row, 10))), 2)
                                CalcSummaryTotals()
                                Throw New InvalidUserOperationException(String.Format("Components - Labour ({2}): The Manufacture Setup Hours ({0}) to Reverse can't be greater than the actual Manufactured Setup Hours ({1}).", Math.Round(decSetupCert, 2).ToString, Math.Round(decSetup, 2).ToString, CStr(flxLabour(Row, 2))))
                            End If
                        End If
                    End If

                    'Breakdown Hours
                    If Col = 9 Then
                        ' Breakdown hours in column 9 are capped by column 15, again only when
                        ' that column was edited.
                        Dim decBreakCert As Decimal = flxLabour(Row, 9)
                        Dim decBreak As Decimal = flxLabour(Row, 15)

                        If decBreakCert > decBreak Then
                            flxLabour(Row, 9) = decBreak
                            If Not blnIgnoreRule Then
                                flxLabour(Row, 12) = Math.Round(CDec((flxLabour(Row, 5) * flxLabour(Row, 6)) + (flxLabour(Row, 7) * flxLabour(Row, 8)) + (flxLabour(Row, 9) * flxLabour(Row, 10))), 2)
                                CalcSummaryTotals()
                                Throw New InvalidUserOperationException(String.Format("Components - Labour ({2}): The Manufacture Breakdown Hours ({0}) to Reverse can't be greater than the actual Manufactured Breakdown Hours ({1}).", Math.Round(decBreakCert, 2).ToString, Math.Round(decBreak, 2).ToString, CStr(flxLabour(Row, 2))))
                            End If
                        End If
                    End If

                End If

                ' Row total from three hours-times-rate pairs: variable (5 x 6), setup (7 x 8) and
                ' breakdown (9 x 10), rounded to two decimals. For example, 2 x 10 + 1 x 20 + 0.5
                ' x 30 gives 55.00. Reached after a silent cap as well, so the total reflects the
                ' capped hours.
                flxLabour(Row, 12) = Math.Round(CDec((flxLabour(Row, 5) * flxLabour(Row, 6)) + (flxLabour(Row, 7) * flxLabour(Row, 8)) + (flxLabour(Row, 9) * flxLabour(Row, 10))), 2)

                'Run Calculations
                CalcSummaryTotals()

            End If

        Catch ex As Exception
            ' Rule breaches and any other failure end here, after the grid has already been capped
            ' and totalled.
            ErrorDialog.Show(ex, Me, False)
        End Try

    End Function

    ''' <summary>
    ''' Same steps as FlxAfterEdit_Labour applied to flxMachinery, using the same column numbers for
    ''' rate, hours, total and ceilings, so a change to the column layout affects both functions.
    ''' </summary>
    Friend Function FlxAfterEdit_Machinery(ByVal Col As Integer, ByVal Row As Integer, Optional ByVal blnIgnoreRule As Boolean = False) As Boolean
        Try

            'Is it a rate column
            If Col >= 4 And Col <= 10 Then

                Dim blnOverridden As Boolean = False

                'Reverse negative values
                If flxMachinery(Row, Col) < 0D Then
                    ' Only the edited cell's sign is flipped, e.g. -4 becomes 4.
                    flxMachinery(Row, Col) = flxMachinery(Row, Col) * -1D
                End If

                'Rate Column
                If Col = 4 Then
                    ' Column 5 is overwritten with rate times build quantity, e.g. 2 x 5 gives 10,
                    ' and is then subject to the variable-hours cap.
                    flxMachinery(Row, 5) = flxMachinery(Row, 4) * FetchQtyToBuild(flxMachinery, Row)
                    blnOverridden = True
                End If

                'If Reversal then perform some qty checks
                If blnReversal Then

                    'Variable Hours
                    If Col = 5 Or blnOverridden Then
                        Dim decHoursCertify As Decimal = flxMachinery(Row, 5)
                        Dim decMaxHoursBreak As Decimal = flxMachinery(Row, 13)

                        If decHoursCertify > decMaxHoursBreak Then
                            ' The cap from column 13 is kept in the cell whether or not the
                            ' message is raised.
                            flxMachinery(Row, 5) = decMaxHoursBreak
                            If Not blnIgnoreRule Then
                                flxMachinery(Row, 12) = Math.Round(CDec((flxMachinery(Row, 5) * flxMachinery(Row, 6)) + (flxMachinery(Row, 7) * flxMachinery(Row, 8)) + (flxMachinery(Row, 9) * flxMachinery(Row, 10))), 2)
                                CalcSummaryTotals()
                                ' Reports the hours as entered against the ceiling; the final
                                ' recalculation below is skipped, so the total was refreshed
                                ' first.
                                Throw New InvalidUserOperationException(String.Format("Components - Machinery ({2}): The Manufacture Variable Hours ({0}) to Reverse can't be greater than the actual Manufactured Variable Hours ({1}).", Math.Round(decHoursCertify, 2).ToString, Math.Round(decMaxHoursBreak, 2).ToString, CStr(flxMachinery(Row, 2))))
                            End If
                        End If
                    End If

                    'Setup Hours
                    If Col = 7 Then
                        Dim decSetupCert As Decimal = flxMachinery(Row, 7)
                        Dim decSetup As Decimal = flxMachinery(Row, 14)

                        If decSetupCert > decSetup Then
                            ' Setup hours are capped by column 14 before the message decision.
                            flxMachinery(Row, 7) = decSetup
                            If Not blnIgnoreRule Then
                                flxMachinery(Row, 12) = Math.Round(CDec((flxMachinery(Row, 5) * flxMachinery(Row, 6)) + (flxMachinery(Row, 7) * flxMachinery(Row, 8)) + (flxMachinery(Row, 9) * flxMachinery(Row, 10))), 2)
                                CalcSummaryTotals()
                                Throw New InvalidUserOperationException(String.Format("Components - Machinery ({2}): The Manufacture Setup Hours ({0}) to Reverse can't be greater than the actual Manufactured Setup Hours ({1}).", Math.Round(decSetupCert, 2).ToString, Math.Round(decSetup, 2).ToString, CStr(flxMachinery(Row, 2))))
                            End If
                        End If
                    End If

                    'Breakdown Hours
                    If Col = 9 Then
                        Dim decBreakCert As Decimal = flxMachinery(Row, 9)
                        Dim decBreak As Decimal = flxMachinery(Row, 15)

                        If decBreakCert > decBreak Then
                            ' Breakdown hours are capped by column 15 before the message decision.
                            flxMachinery(Row, 9) = decBreak
                            If Not blnIgnoreRule Then
                                flxMachinery(Row, 12) = Math.Round(CDec((flxMachinery(Row, 5) * flxMachinery(Row, 6)) + (flxMachinery(Row, 7) * flxMachinery(Row, 8)) + (flxMachinery(Row, 9) * flxMachinery(Row, 10))), 2)
                                CalcSummaryTotals()
                                Throw New InvalidUserOperationException(String.Format("Components - Machinery ({2}): The Manufacture Breakdown Hours ({0}) to Reverse can't be greater than the actual Manufactured Breakdown Hours ({1}).", Math.Round(decBreakCert, 2).ToString, Math.Round(decBreak, 2).ToString, CStr(flxMachinery(Row, 2))))
                            End If
                        End If
                    End If

                End If

                ' Same three-pair total as the labour grid, rounded to two decimals, then the
                ' summary is refreshed.
                flxMachinery(Row, 12) = Math.Round(CDec((flxMachinery(Row, 5) * flxMachinery(Row, 6)) + (flxMachinery(Row, 7) * flxMachinery(Row, 8)) + (flxMachinery(Row, 9) * flxMachinery(Row, 10))), 2)

                'Run Calculations
                CalcSummaryTotals()

            End If

        Catch ex As Exception
            ' Rule breaches end here as a dialog, with the capped values already in the grid.
            ErrorDialog.Show(ex, Me, False)
        End Try

    End Function

#End Region


#End Region

End Class
End Namespace
