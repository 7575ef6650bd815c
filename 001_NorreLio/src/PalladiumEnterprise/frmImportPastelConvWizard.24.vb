' Enables or disables the wizard's Next button according to whether the inventory and service
' account-set grids are fully filled and the unassigned grid has no rows past row 0, unless
' chkWizAccountSets is checked.
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmImportPastelConvWizard
    Inherits System.Windows.Forms.Form


#Region "Helper Methods"

    Private Sub CheckWizardAccountSetsCompleted()
        ' Committing any pending cell edit first lets the checks below see a value the user is
        ' still typing, which would otherwise read as empty.
        flxAccountSetInv.FinishEditing()
        flxAccountSetServ.FinishEditing()
        Try
            ' When this box is checked, every grid check is skipped and Next is enabled.
            If Not chkWizAccountSets.Checked Then
                ' The loop starts at row 1, so row 0 is never checked; one blank cell in columns 1
                ' to 6 of any later row blocks Next.
                For I As Integer = 1 To (flxAccountSetInv.Rows.Count - 1)
                    If CStr(flxAccountSetInv.Item(I, 1)) = "" Or
                        CStr(flxAccountSetInv.Item(I, 2)) = "" Or
                        CStr(flxAccountSetInv.Item(I, 3)) = "" Or
                        CStr(flxAccountSetInv.Item(I, 4)) = "" Or
                        CStr(flxAccountSetInv.Item(I, 5)) = "" Or
                        CStr(flxAccountSetInv.Item(I, 6)) = "" Then

                        btnNext.Enabled = False
                        Exit Sub
                    End If
                Next

                ' Service rows need only columns 1 to 4 filled.
                For I As Integer = 1 To (flxAccountSetServ.Rows.Count - 1)
                    If CStr(flxAccountSetServ.Item(I, 1)) = "" Or
                        CStr(flxAccountSetServ.Item(I, 2)) = "" Or
                        CStr(flxAccountSetServ.Item(I, 3)) = "" Or
                        CStr(flxAccountSetServ.Item(I, 4)) = "" Then

                        btnNext.Enabled = False
                        Exit Sub
                    End If
                Next


                ' A count of 3, for example, leaves two rows past row 0, and that blocks Next.
                If flxUnassignedAS.Rows.Count > 1 Then
                    btnNext.Enabled = False
                    Exit Sub
                End If

            End If

            btnNext.Enabled = True

        Catch ex As Exception
            ' After any exception, the error is shown and Next stays disabled.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            btnNext.Enabled = False
        End Try
    End Sub


#End Region



End Class
End Namespace
