Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmWHStockPick
    Inherits System.Windows.Forms.Form

    ' The record, adjust and grid-edit handlers and FlxAfterEdit do the same jobs as the form's WPF
    ' sibling, the stock pick view model.

    Private Sub mnuFileRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecord.Click, mnuFileRecord.Click
        ' A second click while a record is running is ignored.
        If blnRecordInProgress Then Exit Sub
        blnRecordInProgress = True
        Try
            FileRecord()
        Finally
            blnRecordInProgress = False
        End Try
    End Sub

    ''' <summary>
    ''' Reopens a recorded pick for changes: a pick dated before the earliest allowed date is closed.
    ''' The next record reverses the earlier pick first (blnAdjusting) and then records it again.
    ''' </summary>
    Private Sub mnuEditAdjust_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdjust.Click, mnuEditAdjust.Click
        If blnPosted = False Then Exit Sub
        If dtpDocDate.Value < mSysVariables.dteEarliestAllowed Then
            MessageBox.Show("Closed transaction.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        dtpDocDate.MinDate = mSysVariables.dteEarliestAllowed
        dtpDocDate.MaxDate = mSysVariables.dteMaximumAllowed
        dtpDocDate.Enabled = True
        flxSales.AllowEditing = True
        btnAdjust.Enabled = False
        btnRecord.Enabled = True
        mnuFileRemove.Enabled = False
        mnuNavPrevious.Enabled = False
        mnuNavNext.Enabled = False
        mnuNavPreviousNumber.Enabled = False
        mnuNavNextNumber.Enabled = False
        blnAdjusting = True
        blnPosted = False
    End Sub

    Private Sub flxSales_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxSales.AfterEdit
        FlxAfterEdit(e.Col, e.Row)
    End Sub

    ''' <summary>
    ''' Puts a line's picked quantity (column 6) right after an edit: rounded to 2 places, with the
    ''' sign of the ticket quantity (column 4) and no more than it. For example, 5 on the ticket and
    ''' -7 typed gives 7 and then 5. The stock quantity (column 12) follows, the line's bins are
    ''' checked again, and a serial or lot line whose assigned total no longer matches is reopened
    ''' for assignment, unless the call comes from the serial dialog itself (blnSerialLot).
    ''' </summary>
    Friend Function FlxAfterEdit(ByVal Col As Integer, ByVal Row As Integer, Optional ByVal blnSerialLot As Boolean = False) As Boolean
        If CStr(Me.Tag) = "Closing" Then Exit Function
        Try
            Dim decOrder As Decimal = CDec(flxSales(Row, 4))
            Dim decPicked As Decimal = Math.Round(CDec(flxSales(Row, 6)), 2)
            If (decOrder > 0 And decPicked < 0) Or (decOrder < 0 And decPicked > 0) Then decPicked = decPicked * -1
            If (decOrder > 0 And decPicked > decOrder) Or (decOrder < 0 And decPicked < decOrder) Then decPicked = decOrder
            flxSales(Row, 6) = decPicked
            flxSales(Row, 12) = Math.Round(decPicked * CDec(flxSales(Row, 13)), 4)

            CheckQtyAvailableInBin(Row)

            If CBool(flxSales(Row, 9)) And Not blnSerialLot And flxSales.Rows(Row).UserData IsNot Nothing Then
                Dim oSerials As clSerialNumbers = CType(flxSales.Rows(Row).UserData, clSerialNumbers)
                Dim decAssigned As Decimal = 0
                For i As Integer = 0 To oSerials.Count - 1
                    decAssigned += oSerials.Item(i).Quantity
                Next
                If decAssigned <> CDec(flxSales(Row, 12)) Then
                    If CDec(flxSales(Row, 12)) > decAssigned Then
                        MessageBox.Show("The quantity has been increased.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        MessageBox.Show("The quantity has been decreased.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                    RefreshSerialNumbers(Row)
                End If
            End If
            Return True
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Return False
        End Try
    End Function

End Class
End Namespace
