' Loads the receipt form's exchange rates, handles account and customer picks, and keeps each
' receipts-grid line consistent after an edit. Both rate loaders use the form connection cn. Each
' opens it only if it is not already open, and closes it only if it opened it, so a caller holding
' it open keeps it open. The picker handlers fill text boxes, call RefreshForm, then load the
' matching rate for the document date. The grid AfterEdit handler fits the edited cell to column
' 8, writes the result into dtReceiptsData by the GUID in column 22, and ends with CalcIT.
Option Compare Text

Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1SuperTooltip
Imports NorreLio.Palladium.BusinessService
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Settings.mEnums
Imports NorreLio.Palladium.Views

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmReceipts
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region "Module Level Storage"

#End Region

    ''' <summary>
    ''' Sets nudBankExchange from tblCurrencyExc. An empty currency code leaves the rate as it was,
    ''' and the home currency is fixed at 1 without a database read.
    ''' </summary>
    Private Sub LoadBankExchangeRate()

        If Len(strBankCurrencyCode) = 0 Then
            Exit Sub
        End If

        If strBankCurrencyCode = PL_HomeCurrencyCode Then
            nudBankExchange.Value = 1

            Exit Sub

        End If

        Dim blnCloseConnection As Boolean

        Try
            ' blnCloseConnection records whether this method opened the connection, so the Finally
            ' block closes only a connection it opened.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
                blnCloseConnection = True
            End If

            ' The subquery takes the latest rate dated on or before the document date. With rows
            ' dated the 1st and the 10th and a document dated the 5th, the rate from the 1st is
            ' used.
            Dim SQCom As New SqlCommand("SELECT decRate FROM tblCurrencyExc WHERE strCurrency = @SQCurrency AND dteDate = (SELECT MAX(dteDate) FROM tblCurrencyExc WHERE strCurrency = @SQCurrency AND dteDate <= @SQTransDate)", cn)

            SQCom.Parameters.AddWithValue("@SQCurrency", strBankCurrencyCode)
            SQCom.Parameters.AddWithValue("@SQTransDate", dtpDocDate.Value)

            Using SQReader As SqlDataReader = SQCom.ExecuteReader
                ' When no rate is dated on or before the document date, the reader is empty and
                ' the control keeps its previous value.
                If SQReader.HasRows = True Then
                    SQReader.Read()
                    nudBankExchange.Value = CDec(SQReader(0))
                End If
                SQReader.Close()
            End Using

        Catch ex As Exception
            ' Errors are shown and not rethrown, so the previous rate stays in the control.
            ErrorDialog.Show(ex, Me, False)
        Finally
            If blnCloseConnection Then
                ' Any failure while closing is ignored, so the cleanup cannot raise a second
                ' error.
                Try
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                Catch
                End Try
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same lookup and ownership rules as the bank rate, but reads strCustCurrencyCode and
    ''' sets nudCustExchange. It is Friend, so other code in the assembly can call it.
    ''' </summary>
    Friend Sub LoadCustExchangeRate()

        If Len(strCustCurrencyCode) = 0 Then
            Exit Sub
        End If

        If strCustCurrencyCode = PL_HomeCurrencyCode Then
            nudCustExchange.Value = 1

            Exit Sub

        End If

        Dim blnCloseConnection As Boolean

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
                blnCloseConnection = True
            End If

            Dim SQCom As New SqlCommand("SELECT decRate FROM tblCurrencyExc WHERE strCurrency = @SQCurrency AND dteDate = (SELECT MAX(dteDate) FROM tblCurrencyExc WHERE strCurrency = @SQCurrency AND dteDate <= @SQTransDate)", cn)

            SQCom.Parameters.AddWithValue("@SQCurrency", strCustCurrencyCode)
            SQCom.Parameters.AddWithValue("@SQTransDate", dtpDocDate.Value)

            Using SQReader As SqlDataReader = SQCom.ExecuteReader
                If SQReader.HasRows = True Then
                    SQReader.Read()
                    nudCustExchange.Value = CDec(SQReader(0))
                End If
                SQReader.Close()
            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            If blnCloseConnection Then
                Try
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                Catch
                End Try
            End If
        End Try

    End Sub

#Region "Search and Clear"

    Private Sub ResetDateCombo()

        dtpDocDate.MinDate = PL_MinDate
        dtpDocDate.MaxDate = PL_MaxDate

    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click, mnuNavHome.Click

        clCommon.BackToHome(Me)

    End Sub

    Private Sub cmdFind1_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles cmdFind1.Click

        ' While blnUsingCashBook is set, this button does nothing and the account stays unchanged.
        If blnUsingCashBook Then
            Exit Sub
        End If

        Dim frmAccountPicker As New NorreLio.PalladiumEnterprise.frmAccountPicker(frmAccountPicker.AcctToFind.Receipts, False, True, "All Currencies", "", PL_DepartmentReq.None, DateTime.MinValue, False, "", Nothing, False)

        If frmAccountPicker.ShowDialog(Me) = DialogResult.OK Then

            'populate display fields
            txtAcct1.Text = frmAccountPicker.strPickedAcctDeptString
            txtDesc1.Text = frmAccountPicker.strPickedAccountDesc

            ' RefreshForm runs before the rate lookup, and the lookup uses dtpDocDate as it stands
            ' afterwards.
            RefreshForm()

            LoadBankExchangeRate()

        End If
    End Sub

    Private Sub cmdCustLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCustLookup.Click

        ' If ClearForm(False) reports failure, the picker is never shown.
        If ClearForm(False) = False Then
            Exit Sub

        End If

        Dim frmCustomerPicker As New frmCustomerPickerNew(True, "", True, "", "", DateTime.MinValue, False, Nothing)

        ' Shows the inactive toggle and its separator so inactive customers can be listed.
        frmCustomerPicker.btnInactive.Visible = True
        frmCustomerPicker.tsInactiveSep.Visible = True

        If frmCustomerPicker.ShowDialog(Me) = DialogResult.OK Then

            'populate display fields
            txtCustNumber.Text = frmCustomerPicker.strCustNumberPicked
            txtCustName.Text = frmCustomerPicker.strCustNamePicked

            RefreshForm()

            LoadCustExchangeRate()

        End If
    End Sub

#End Region

    Private Sub flxReceipts_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxReceipts.AfterEdit

        ' This flag is set while the handler rewrites cells and cleared just before CalcIT.
        blnFlexAfterEditInProgres = True

        If e.Col = 11 Then

            'ensure that the sign of the amount is the same as the balance being paid
            Try
                ' Flips the sign to match column 8: a balance of -50 and an entry of 20 give -20.
                ' A value CDec cannot convert drops into the Catch and becomes 0.
                If CDec(flxReceipts(e.Row, 11)) > 0 And CDec(flxReceipts(e.Row, 8)) < 0 Then
                    flxReceipts(e.Row, 11) = CDec(flxReceipts(e.Row, 11)) * -1
                ElseIf CDec(flxReceipts(e.Row, 11)) < 0 And CDec(flxReceipts(e.Row, 8)) > 0 Then
                    flxReceipts(e.Row, 11) = CDec(flxReceipts(e.Row, 11)) * -1
                End If
            Catch
                flxReceipts(e.Row, 11) = 0
            End Try

            'ensure that you can't pay more than 100% of the transaction
            If CDec(flxReceipts(e.Row, 11)) > CDec(flxReceipts(e.Row, 8)) And CDec(flxReceipts(e.Row, 8)) > 0 Then
                flxReceipts(e.Row, 11) = CDec(flxReceipts(e.Row, 8))

            ElseIf CDec(flxReceipts(e.Row, 11)) < CDec(flxReceipts(e.Row, 8)) And CDec(flxReceipts(e.Row, 8)) < 0 Then
                flxReceipts(e.Row, 11) = CDec(flxReceipts(e.Row, 8))
            End If

            'update the amount owed
            If CDec(flxReceipts(e.Row, 11)) + CDec(flxReceipts(e.Row, 12)) > CDec(flxReceipts(e.Row, 8)) And CDec(flxReceipts(e.Row, 8)) > 0 Then
                flxReceipts(e.Row, 12) = CDec(flxReceipts(e.Row, 8)) - CDec(flxReceipts(e.Row, 11))
            ElseIf CDec(flxReceipts(e.Row, 11)) + CDec(flxReceipts(e.Row, 12)) < CDec(flxReceipts(e.Row, 8)) And CDec(flxReceipts(e.Row, 8)) < 0 Then
                flxReceipts(e.Row, 12) = CDec(flxReceipts(e.Row, 8)) - CDec(flxReceipts(e.Row, 11))
            Else
                If CDec(flxReceipts(e.Row, 11)) <> 0 Then
                    flxReceipts(e.Row, 12) = CDec(flxReceipts(e.Row, 8)) - CDec(flxReceipts(e.Row, 11))
                End If

            End If

            'prevent discount being taken unless fully settled
            If isHPCustomer AndAlso
                CDec(flxReceipts.Rows(e.Row)(11)) > 0 AndAlso
                (flxReceipts.Rows(e.Row)(12) < (flxReceipts.Rows(e.Row)(8) - flxReceipts.Rows(e.Row)(10))) Then
                ' For HP customers, a positive column 11 is rejected while column 12 is below
                ' column 8 minus column 10. Column 11 is reset to 0 and the edit is cancelled.
                MessageBox.Show("Discounts can only be taken upon full settlement", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                flxReceipts.Rows(e.Row)(11) = 0
                e.Cancel = True
            End If

            ' Each grid GUID needs a matching dtReceiptsData row; otherwise taking element 0 of
            ' the empty Select result throws.
            dtReceiptsData.Select("GUID = '" & flxReceipts.Rows(e.Row)(22).ToString & "'")(0)(11) = CDec(flxReceipts.Rows(e.Row)(11))

        End If

        If e.Col = 12 Then

            ' A blank cell becomes 0 so the CDec calls below can convert it.
            If IsDBNull(flxReceipts(e.Row, 12)) OrElse flxReceipts(e.Row, 12) Is Nothing Then
                flxReceipts(e.Row, 12) = 0
            End If

            'ensure that the sign of the amount is the same as the balance being adjusted
            If CDec(flxReceipts(e.Row, 12)) > 0 And CDec(flxReceipts(e.Row, 8)) < 0 Then
                ' Same sign rule as column 11, applied to column 12.
                flxReceipts(e.Row, 12) = CDec(flxReceipts(e.Row, 12)) * -1
            ElseIf CDec(flxReceipts(e.Row, 12)) < 0 And CDec(flxReceipts(e.Row, 8)) > 0 Then
                flxReceipts(e.Row, 12) = CDec(flxReceipts(e.Row, 12)) * -1
            End If

            'ensure that you can't adjust more than 100% of the transaction
            If CDec(flxReceipts(e.Row, 12)) > CDec(flxReceipts(e.Row, 8)) And CDec(flxReceipts(e.Row, 8)) > 0 Then
                flxReceipts(e.Row, 12) = CDec(flxReceipts(e.Row, 8))

            ElseIf CDec(flxReceipts(e.Row, 12)) < CDec(flxReceipts(e.Row, 8)) And CDec(flxReceipts(e.Row, 8)) < 0 Then
                flxReceipts(e.Row, 12) = CDec(flxReceipts(e.Row, 8))
            End If

            'update the amount owed
            If CDec(flxReceipts(e.Row, 11)) + CDec(flxReceipts(e.Row, 12)) > CDec(flxReceipts(e.Row, 8)) And CDec(flxReceipts(e.Row, 8)) > 0 Then
                ' Reduces column 11 to the remainder. With a balance of 100, column 12 at 80 and
                ' column 11 at 50, column 11 becomes 20. There is no Else here, so column 11 is
                ' otherwise left as it was.
                flxReceipts(e.Row, 11) = CDec(flxReceipts(e.Row, 8)) - CDec(flxReceipts(e.Row, 12))

            ElseIf CDec(flxReceipts(e.Row, 11)) + CDec(flxReceipts(e.Row, 12)) < CDec(flxReceipts(e.Row, 8)) And CDec(flxReceipts(e.Row, 8)) < 0 Then
                flxReceipts(e.Row, 11) = (CDec(flxReceipts(e.Row, 8)) - CDec(flxReceipts(e.Row, 12)))
            End If

            ' When a receipt amount is entered, column 12 is totalled across the lines. If the
            ' total passes decReceiptAmtWHT, the edited line gets what is left after the other
            ' lines and nudDeposit. With 500 available, other lines at 300 and a deposit of 50,
            ' the edited line becomes 150.
            If CDec(nudReceiptAmt.Value) <> 0 Then
                Dim decXSum, decOtherSum, decOtherOSAdj As Decimal
                For Each row As Row In flxReceipts.Rows
                    ' Skips row 0, the grid's fixed header row.
                    If row.Index > 0 Then
                        If row.Index = e.Row Then
                            decXSum += CDec(flxReceipts(e.Row, 12))
                            decOtherOSAdj += CDec(flxReceipts(e.Row, 9))
                        Else
                            decXSum += CDec(flxReceipts(row.Index, 12))
                            decOtherSum += CDec(flxReceipts(row.Index, 12))
                            decOtherOSAdj += CDec(flxReceipts(e.Row, 9))
                        End If
                    End If
                Next

                If CDec(nudReceiptAmt.Value) > 0 Then
                    If decXSum > decReceiptAmtWHT Then
                        flxReceipts(e.Row, 12) = decReceiptAmtWHT - (decOtherSum + nudDeposit.Value)
                    End If
                Else
                    If decXSum < CDec(nudReceiptAmt.Value) Then
                        flxReceipts(e.Row, 12) = decReceiptAmtWHT - (decOtherSum + nudDeposit.Value)
                    End If
                End If

            End If

            ' Repeats the discount check, because the steps above may have changed columns 11 and
            ' 12.
            If isHPCustomer AndAlso
                CDec(flxReceipts.Rows(e.Row)(11)) > 0 AndAlso
                flxReceipts.Rows(e.Row)(12) < (flxReceipts.Rows(e.Row)(8) - flxReceipts.Rows(e.Row)(10)) Then
                MessageBox.Show("Discounts can only be taken upon full settlement", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                flxReceipts.Rows(e.Row)(11) = 0
                e.Cancel = True
            End If

            dtReceiptsData.Select("GUID = '" & flxReceipts.Rows(e.Row)(22).ToString & "'")(0)(12) = CDec(flxReceipts.Rows(e.Row)(12))

        End If

        'to handle when adjust all is not checked
        Try
            ' Column 12 divided by (1 + (col8 - col7) / col7) equals column 12 × col7 / col8. With
            ' col7 = 100, col8 = 110 and column 12 = 55, the result is 50. A zero or empty column
            ' 7 ends in the Catch and gives 0.
            flxReceipts(e.Row, 21) = flxReceipts(e.Row, 12) / (1 + ((flxReceipts(e.Row, 8) - flxReceipts(e.Row, 7)) / flxReceipts(e.Row, 7)))
        Catch
            flxReceipts(e.Row, 21) = 0
        End Try

        ' This runs for an edit in any column, not only 11 and 12, so column 21 in the table
        ' always follows the grid.
        dtReceiptsData.Select("GUID ='" & flxReceipts.Rows(e.Row)(22).ToString & "'")(0)(21) = CDec(flxReceipts.Rows(e.Row)(21))

        ' The flag is cleared before CalcIT, so CalcIT runs with it off.
        blnFlexAfterEditInProgres = False
        CalcIT(False)

    End Sub

End Class
End Namespace
