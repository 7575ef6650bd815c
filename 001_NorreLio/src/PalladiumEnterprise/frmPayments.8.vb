' Handles payment-page actions on the payments form: editing withholding tax per tax line, opening
' the AP enquiry browser for the current vendor, numbering payment documents, grid tooltips and
' enabling controls. The withholding edit fills a dialog grid from the form's oTaxLine and writes
' the entered amounts back to it. It then updates nudWithholdTaxAmt and reruns MatchAmounts with
' blnAutoMatchClick raised. GetNextDocNumber changes the shared counter lngNextPYNumber whenever
' it is given an increment.
Imports NorreLio.Palladium.BusinessService
Imports NorreLio.Palladium.Common.DateTimeFunctions
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Accounting
Imports NorreLio.Palladium.Common.Tax
Imports System.Math
Imports C1.Win.C1FlexGrid
Imports C1.C1Excel
Imports C1.C1Preview

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmPayments
    Inherits System.Windows.Forms.Form

    'paymentpage
    'Tax Info
#Region "Payment Page"
  
    Private Sub cmdChangeWT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChangeWT.Click
        Try

            ' The connection is opened here and closed in Finally, whether the edit succeeds or
            ' throws.
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim oForm As New frmTaxLine(nudWithholdTaxAmt.Value)

            Dim oTaxLine As clTaxLine = Nothing
            oTaxLine = Me.oTaxLine

            For X As Integer = 0 To oTaxLine.Count - 1
                Dim oDRow As C1.Win.C1FlexGrid.Row
                oDRow = oForm.flxTaxLine.Rows.Add

                oDRow(0) = oTaxLine.DetailLine(X).DefinitionName
                Select Case oTaxLine.DetailLine(X).Status
                    Case modTxFunctions.PL_TaxStatus.Exempt
                        oDRow(1) = "Exempt"
                    Case modTxFunctions.PL_TaxStatus.NonTaxable
                        oDRow(1) = "Non Taxable"
                    Case modTxFunctions.PL_TaxStatus.Taxable
                        oDRow(1) = "Taxable"
                End Select
                oDRow(2) = oTaxLine.DetailLine(X).Rate
                oDRow(3) = oTaxLine.DetailLine(X).Included
                oDRow(4) = oTaxLine.DetailLine(X).ItemIsExempt
                oDRow(5) = oTaxLine.DetailLine(X).SourceIsExempt
                ' A tax line with a zero amount is shown with the current withholding total, so
                ' the user starts from that figure.
                If oTaxLine.DetailLine(X).ReturnTaxAmount <> 0 Then
                    oDRow(6) = oTaxLine.DetailLine(X).ReturnTaxAmount
                Else
                    oDRow(6) = Me.nudWithholdTaxAmt.Value
                End If

            Next

            If oForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                For X As Integer = 0 To oTaxLine.Count - 1
                    ' Grid row 0 is skipped, so tax line X maps to grid row X + 1, in the order
                    ' the rows were added above.
                    oTaxLine.DetailLine(X).EnterTaxAmount = oForm.flxTaxLine(X + 1, 6)
                Next

                ' When LineNotValid is True, the entered amounts stay on the lines but the
                ' withholding total is not replaced.
                If oTaxLine.LineNotValid = True Then GoTo skipme
                Me.nudWithholdTaxAmt.Value = oTaxLine.ReturnTotalTax
skipme:
                If Me.nudWithholdTaxAmt.Value <> 0 And Me.nudPayAmt.Value <> 0 Then
                    ' The flag is raised only while MatchAmounts runs.
                    blnAutoMatchClick = True
                    MatchAmounts()
                    blnAutoMatchClick = False
                End If

            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
    End Sub

    Private Sub cmdEnquiries_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEnquiries.Click
        Dim oForm As New frmBrowserAP(True)
        ' The form is shown before its fields are set, and RefreshData runs after them, so it
        ' loads with this vendor.
        oForm.Show(Me)
        oForm.txtVendNumber.Text = Me.txtVendNumber.Text
        oForm.txtVendName.Text = Me.txtVendName.Text
        oForm.cboShowQuotes.SelectedIndex = 0
        oForm.RefreshData(False)
        oForm.LoadColumnSettings()
    End Sub

    Private Sub txtCustNumber_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVendNumber.TextChanged
        ' Enquiries need both a vendor number and the current user's APBrowser permission.
        If Me.txtVendNumber.Text.Length > 0 And PL_oCurrentUser.APBrowser Then
            cmdEnquiries.Enabled = True
        Else
            cmdEnquiries.Enabled = False
        End If
    End Sub

    Private Function GetNextDocNumber(Optional ByVal AddIncrement As Long = 0) As String

        ' A nonzero AddIncrement permanently advances the shared counter, not just the returned
        ' value.
        lngNextPYNumber += AddIncrement

        Dim Ret As String = ""
        ' Pads to nine digits: counter 43 gives seven zeros and "PY-000000043", or
        ' "PY-A-000000043" when PYNumber is "A". Counters of nine or more digits get no padding.
        For x As Integer = 1 To 9 - Len(CStr(lngNextPYNumber))
            Ret += "0"
        Next
        If Len(PL_oCurrentUser.PYNumber) > 0 Then
            Ret = PL_oCurrentUser.PYNumber & "-" & Ret
        End If

        Return "PY-" & Ret & lngNextPYNumber

    End Function

    Private Sub flxPayments_MouseEnterCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxPayments.MouseEnterCell
        Try
            ' Columns 4 to 7 all being zero means only a local amount remains. A cell that cannot
            ' convert falls to Catch, which clears the tooltip.
            If CDec(flxPayments(e.Row, 4)) = 0 And CDec(flxPayments(e.Row, 5)) = 0 And CDec(flxPayments(e.Row, 6)) = 0 And CDec(flxPayments(e.Row, 7)) = 0 Then
                Me.C1SuperTooltip1.SetToolTip(Me.flxPayments, "Local Amount exists with no Foreign Values. Please Write Off using the Process Journal Function.")
            Else
                Me.C1SuperTooltip1.SetToolTip(Me.flxPayments, "")
            End If
        Catch
            Me.C1SuperTooltip1.SetToolTip(Me.flxPayments, "")
        End Try

    End Sub

    Private Sub ToolStrip1_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStrip1.EnabledChanged
        ' Keeps the menu, panels and grid enabled exactly when the toolbar is.
        Me.MenuStrip1.Enabled = Me.ToolStrip1.Enabled
        Me.Panel1.Enabled = Me.ToolStrip1.Enabled
        Me.flxPayments.Enabled = Me.ToolStrip1.Enabled
        Me.Panel2.Enabled = Me.ToolStrip1.Enabled
    End Sub


#End Region

End Class
End Namespace
