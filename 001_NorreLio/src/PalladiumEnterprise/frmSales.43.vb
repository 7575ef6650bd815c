' Helpers for the sales form that look up part and customer settings, authorise changes of sales
' person, and handle instalment-sale terms on the sales grid. Most lookups open the shared
' connection cn, run one parameterised query and close it again in a Finally block.
' IsISTermSelected is the hub for instalment terms: it reads the chosen term, sets the required
' date, loads the customer category's instalment settings into form fields and re-selects the
' customer's own term. RemoveHPFinanceCharge depends on that call, because it needs
' strFinChargeService to find the finance-charge lines to delete.
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.DataAccess.Repository
Imports NorreLio.Palladium.Entities
Imports NorreLio.Palladium.ViewModels

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

#Region " Variables "

#End Region

#Region "Methods"

    ''' <summary>
    ''' Reads the decimal-places setting for the part in column 1 of the given grid row; if no part
    ''' matches or any error occurs, intDecPlaces keeps its previous value.
    ''' </summary>
    Private Sub SetDecimal(ByVal Row As Integer)
        Try
            Dim dtDecimal As DataTable
            ' The part number is put into the SQL text with each single quote doubled, so a value
            ' such as O'Ring stays inside the string literal.
            dtDecimal = frmSales.GetDBRecordsasDataset("SELECT intDecimalQuantity FROM tblInv (NOLOCK) WHERE strPartNumber = '" & Replace(CStr(flxSales.Item(Row, 1)), "'", "''") & "'")

            If dtDecimal.Rows.Count > 0 Then
                intDecPlaces = dtDecimal.Rows(0).Item("intDecimalQuantity")
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Runs the SQL text and returns all rows as a DataTable, or Nothing if any step throws.
    ''' </summary>
    Public Shared Function GetDBRecordsasDataset(sqlString As String) As DataTable

        Try
            Dim dt As New DataTable

            Dim cs As String = PL_CurrentConnectionString

            Dim co As New SqlClient.SqlConnection(cs)
            co.Open()
            Dim da As New SqlClient.SqlDataAdapter(sqlString, co)
            ' Closing here does not stop the Fill below, because SqlDataAdapter.Fill opens a
            ' closed connection itself and closes it again afterwards.
            co.Close()

            da.Fill(dt)
            Return dt

        Catch ex As Exception
        End Try

    End Function
    ''' <summary>
    ''' Asks for a password from an approving user when the sales person is changed, and records who
    ''' approved it in oAuthorizeTracking. cboSalesPerson.Tag holds the last approved index, which
    ''' is used both to detect a real change and to roll back.
    ''' </summary>
    Private Sub SalesPersonChangeShowAuth()
        Dim frmAuth As New frmAuthorization(frmAuthorization.AuthType.Sales)
        Dim oAuthTrack As clAuthTrack

        frmAuth.Text = "Sales Person Change " & frmAuth.Text

        Try
            Dim clUs As New clUsers()

            ' Only users who may approve sales-person changes and are not locked out are offered
            ' in the dialog.
            For Each clU As cUser In clUs
                If clU.ARSalesPersonChangeApproval And Not clU.IsLockedOut Then
                    frmAuth.lvwUsers.Items.Add(clU.UserName, 0)
                End If
            Next

            ' Reselecting the approved sales person needs no approval.
            If cboSalesPerson.SelectedIndex = cboSalesPerson.Tag Then
                blnApplyToAllLines = False

                Exit Sub
            End If

            ' When not adjusting and no sales person was approved yet (Tag = -1), the first choice
            ' is taken without approval.
            If blnAdjusting = False And blnAdjustingInv = False And cboSalesPerson.Tag = -1 Then
                blnApplyToAllLines = False
                Exit Sub
            End If

            blnApplyToAllLines = True

            ' Repeats until a listed user's password matches; cancelling the dialog restores the
            ' previous selection and sets blnAbnormalexit so the caller can tell the change was
            ' refused.
            Do
290:            If frmAuth.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                    cboSalesPerson.SelectedIndex = cboSalesPerson.Tag
                    frmAuth.Dispose()
                    blnAbnormalexit = True
                    Exit Sub
                End If
                ' With no user selected the attempt counts as a failure; any exception lands in the Catch below.
                If frmAuth.lvwUsers.SelectedItems.Count > 0 AndAlso clUs.Item(frmAuth.lvwUsers.SelectedItems(0).Text).TestPasswordMatches(frmAuth.txtPassword.Text) = True Then
                    Exit Do
                Else
                    MessageBox.Show("Password Failure!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    frmAuth.txtPassword.Clear()
                End If
            Loop

            ' The new selection becomes the approved one, so later checks compare against it.
            cboSalesPerson.Tag = cboSalesPerson.SelectedIndex

            'save the authorized user and the change made
299:        oAuthTrack = New clAuthTrack()
            oAuthTrack.DocType = mEntEnums.AuthType.Sales
            ' Invoices and credit notes take the inventory adjusting flag; other document types
            ' take the general one.
            If TransactionType = SalesType.Invoice Or TransactionType = SalesType.CreditNote Then
                oAuthTrack.Adjust = blnAdjustingInv
            Else
                oAuthTrack.Adjust = blnAdjusting
            End If
            oAuthTrack.AuthUserName = strUsername
            oAuthTrack.UserName = PL_oCurrentUser.UserName
            oAuthTrack.ChangeType = mEntEnums.ChangeType.SalesPerson

            If Len(frmAuth.cboAuthReason.Text) > 0 Then
                oAuthTrack.ReasonCode = frmAuth.cboAuthReason.Text
            End If

            oAuthorizeTracking.Add(oAuthTrack)

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            flxSales.Focus()
        Finally
            frmAuth.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Enables the VAT number box only when the document's value reaches the VAT threshold and
    ''' recording is allowed, pre-filling an empty box with the customer's VAT ID unless in adjust
    ''' mode. Example with decMinValueForVAT = 1000: an invoice of 1200 enables it, a credit note of
    ''' -1500 enables it, a credit note of -800 disables it.
    ''' </summary>
    Friend Sub SetVATNumber(Optional ByVal blnAdjustMode As Boolean = False)
        If TransactionType = SalesType.Invoice And blnRequestVAT And nudTotal.Value >= decMinValueForVAT And btnRecord.Enabled Then
            txtVATNo.Enabled = True
            If Not blnAdjustMode Then
                If String.IsNullOrEmpty(txtVATNo.Text) Then txtVATNo.Text = strCustVATID
            End If
        ElseIf ((TransactionType = SalesType.CreditNote Or TransactionType = SalesType.Invoice And nudTotal.Value < 0) And blnRequestVAT And nudTotal.Value <= decMinValueForVAT * (-1)) And btnRecord.Enabled Then
            txtVATNo.Enabled = True
            If Not blnAdjustMode Then
                If String.IsNullOrEmpty(txtVATNo.Text) Then txtVATNo.Text = strCustVATID
            End If
        Else
            txtVATNo.Enabled = False
            ' Even when disabled, an empty box is filled with the customer's VAT ID.
            If String.IsNullOrEmpty(txtVATNo.Text) Then txtVATNo.Text = strCustVATID
        End If
    End Sub
    ''' <summary>
    ''' Returns the bitIsHP flag of the customer's category, looked up through the name column using
    ''' the text of txtCustNumber. No matching row gives False; an error shows a dialog and returns
    ''' Nothing.
    ''' </summary>
    Private Function IsUsrCatIS()
        Dim blnIsUsrCatIS As Boolean = False
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim strSQL As String = "SELECT bitIsHP FROM tblCustomerCat WHERE strCustCategory = (SELECT strCustCategory FROM tblCustomers WHERE strCustName = @SQCust)"
            Dim cmdRequest As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSQL, cn)
            cmdRequest.Parameters.AddWithValue("@SQCust", txtCustNumber.Text)
            blnIsUsrCatIS = cmdRequest.ExecuteScalar
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Exit Function
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try
        End Try
        Return blnIsUsrCatIS
    End Function
    ''' <summary>
    ''' Returns the customer's term code, found by the same name match; an error shows a dialog and
    ''' returns Nothing.
    ''' </summary>
    Private Function ISCustTerm()
        Dim strCustTerm As String = ""
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim strSQL As String = "SELECT Distinct strTerm from tblCustomers WHERE strCustName = @SQCust"
            Dim cmdRequest As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSQL, cn)
            cmdRequest.Parameters.AddWithValue("@SQCust", txtCustNumber.Text)
            strCustTerm = cmdRequest.ExecuteScalar
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Exit Function
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try
        End Try
        Return strCustTerm
    End Function

    Private Sub AutoIssuePT(ByVal sender As System.Object, ByVal e As EventArgs)
        Dim frmIssue As New frmWHPickTickets

        ' The flow scenario is set before AutoIssue runs for the current document number.
        frmIssue.SetFlowScenario(1)
        frmIssue.AutoIssue(sender, e, txtDocNumber.Text)

    End Sub
    Private Sub AutoPrintPT(ByVal sender As System.Object, ByVal e As EventArgs)
        Dim frmIssue As New frmWHPickTicketsPrint

        frmIssue.AutoPrint(sender, e, txtDocNumber.Text)

    End Sub

    ''' <summary>
    ''' Copies cost, quantity and description from buyout rows into the grid row named by each row's
    ''' fgRowNumber, then recalculates margin and reruns the after-edit handling. Header row 0 is
    ''' skipped; if two buyout rows name the same grid row, the later one wins.
    ''' </summary>
    Private Sub UpdateGridWithBuyoutDT(ByVal dt As DataTable)
        Dim intRow As Integer
        Dim intRowCount2 As Integer

        For intRow = 1 To Me.flxSales.Rows.Count - 1

            For intRowCount2 = 0 To dt.Rows.Count - 1
                If dt.Rows(intRowCount2).Item("fgRowNumber") = intRow Then
                    Me.flxSales.Item(intRow, "Cost") = dt.Rows(intRowCount2).Item("Cost")
                    Me.flxSales.Item(intRow, "Qty") = dt.Rows(intRowCount2).Item("Qty")
                    Me.flxSales.Item(intRow, "Description") = dt.Rows(intRowCount2).Item("Description")
                    Me.flxSales.Item(intRow, 10) = GetLineMarginPercentage(intRow, "", 0)
                    FlxAfterEdit(4, intRow, False, False, False, False, False, False, False, False, 1D, False, False, False)
                End If

            Next

        Next
    End Sub

    ''' <summary>
    ''' Returns True when the selected term is an instalment term. Then it sets the required-date
    ''' label and date, and loads the category's instalment settings. Otherwise it clears the
    ''' finance-charge service and tax code. With no term selected it returns False at once and
    ''' changes nothing.
    ''' </summary>
    Private Function IsISTermSelected() As Boolean
        Dim blnISTerm As Boolean = False

        If Me.cboTerms.SelectedIndex < 0 Then
            Return blnISTerm
        End If


        ' The connection state on entry is saved so the same state can be restored at the end,
        ' after the nested lookups below have opened and closed cn.
        Dim pcnstate As ConnectionState = cn.State

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmdFind As SqlClient.SqlCommand

            cmdFind = New SqlClient.SqlCommand("SELECT intTermType, intISMonths, intStatCalculated FROM tblTerms WHERE strTerm = @SQTerm", cn)

            cmdFind.Parameters.AddWithValue("@SQTerm", Me.cboTerms.Text)

            Using mydata As SqlClient.SqlDataReader = cmdFind.ExecuteReader()
                ' If the term is not found, reading column 0 throws, the error dialog shows and
                ' the term counts as non-instalment.
                mydata.Read()
                If CInt(mydata.Item(0)) = mEntEnums.PL_TermType.PL_TermType_IS Then
                    blnISTerm = True
                    lblRequiredDate.Text = "Required 1/" & CStr(mydata.Item(1)) & ":"
                    intISPeriod = mydata.Item(1)
                    ' The stored statement day is shifted by one before computing the first
                    ' instalment date.
                    intDateStatCalc = CInt(mydata.Item(2)) + 1
                    dtpReqDate.Value = GetFirstInstalmentDate(intDateStatCalc)
                    ' The tooltip shows the due date and one month back plus one day, e.g. 15 Apr
                    ' gives "15 Apr to 16 Mar".
                    Dim dteToDate As Object = DateAdd(DateInterval.Month, -1, dtpReqDate.Value)
                    dteToDate = DateAdd(DateInterval.Day, 1, dteToDate)
                    ToolTip.SetToolTip(dtpReqDate, dtpReqDate.Value & " to " & dteToDate)
                Else
                    blnISTerm = False
                    lblRequiredDate.Text = "Required:"
                    ToolTip.SetToolTip(dtpReqDate, "")
                End If
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try
        End Try

        If (blnISTerm = True) Then
            RetreiveISCatSettings()
            ' After the category settings load, the term list is reset to the customer's own term
            ' code.
            cboTerms.SelectedIndex = cboTerms.FindStringExact(ISCustTerm)
        Else
            strFinChargeService = ""
            strInstallSaleTaxCode = ""
        End If

        If pcnstate = ConnectionState.Open Then
            If cn.State = ConnectionState.Closed Then cn.Open()
        Else
            If cn.State = ConnectionState.Open Then cn.Close()
        End If

        Return blnISTerm
    End Function

    ''' <summary>
    ''' Finds the next statement date on or after the session date. Example: session 20 Mar and day
    ''' 15 gives 15 Apr; session 10 Mar gives 15 Mar. Any day above 28 becomes the month's last day,
    ''' so day 31 in April gives 30 Apr.
    ''' </summary>
    Private Function GetFirstInstalmentDate(ByVal statementCalcDay As Integer)

        Dim dteDate As Object = dteSessionDate

        If dteDate.Day > statementCalcDay Then
            dteDate = DateAdd(DateInterval.Month, 1, dteDate)
        Else
            dteDate = DateAdd(DateInterval.Month, 0, dteDate)
        End If

        If statementCalcDay > 28 Then
            dteDate = New Date(dteDate.Year, dteDate.Month, DateTime.DaysInMonth(dteDate.Year, dteDate.Month))
        Else
            dteDate = New Date(dteDate.Year, dteDate.Month, statementCalcDay)
        End If
        GetFirstInstalmentDate = dteDate

    End Function

    ''' <summary>
    ''' Loads the instalment-sale defaults of the customer's category into form fields:
    ''' finance-charge service, tax code, deposit, insurance, finance charge and arrears penalty. If
    ''' no row exists, the first read throws, and fields read before the error keep their new
    ''' values.
    ''' </summary>
    Private Sub RetreiveISCatSettings()

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim strSQL As String

            strSQL = "SELECT strInstallSaleFC, strInstallSaleTaxCode, decISDefDep, decISDefIns, decISDefFinChrge, decArrPenalty " & _
                    " FROM tblcustomercat WHERE strCustCategory = (SELECT strCustCategory FROM tblcustomers WHERE strCustname  = @SQCust)"

            Dim cmdRequest As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSQL, cn)

            cmdRequest.Parameters.AddWithValue("@SQCust", txtCustNumber.Text)


            Using mydata As SqlClient.SqlDataReader = cmdRequest.ExecuteReader()
                mydata.Read()
                strFinChargeService = mydata(0)
                strInstallSaleTaxCode = mydata(1)
                decISDefDep = mydata(2)
                decISDefIns = mydata(3)
                decISDefFinChrge = mydata(4)
                decISArrPenChrge = mydata(5)
            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try
        End Try


    End Sub

    ''' <summary>
    ''' Deletes every grid line whose column-1 code matches the finance-charge service, compared
    ''' without case. This runs only when an instalment term is selected, since that check is what
    ''' loads strFinChargeService.
    ''' </summary>
    Private Sub RemoveHPFinanceCharge()
        Try

            If IsISTermSelected() = True Then
                ' Walking from the last row up to row 1 keeps removals from shifting rows not yet
                ' visited, and never touches header row 0.
                For intIndex As Integer = Me.flxSales.Rows.Count - 1 To 1 Step -1
                    If StrComp(Me.flxSales.Item(intIndex, 1), strFinChargeService, CompareMethod.Text) = 0 Then
                        Me.flxSales.Rows.Remove(intIndex)
                    End If
                Next intIndex
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub
#End Region
End Class
End Namespace
