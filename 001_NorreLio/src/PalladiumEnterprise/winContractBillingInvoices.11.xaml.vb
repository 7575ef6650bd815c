' Reads customer, term and instalment-sale settings from SQL Server through the shared connection
' cn, builds pricing and trade-discount objects, locks the invoice form once it is recorded, and
' adds finance-charge lines to the item grid. The database helpers follow one pattern: open cn if
' it is not open, run a query keyed on txtCustomerNumber.Text, show any error through ErrorDialog,
' and close cn in a Finally block. So they can run one after another without leaving cn open.
' PopulateCboTerms calls IsUsrCatIS first, and WriteISFinChrgeEntry writes the tax code that
' RetreiveISCatSettings stores in strInstallSaleTaxCode.
Imports Palladium.Controls
Imports NorreLio.PalladiumEnterprise.Entities
Imports System.Collections.ObjectModel
Imports System.Data.SqlClient


Namespace NorreLio.PalladiumEnterprise


Partial Public Class winContractBillingInvoices
    Inherits System.Windows.Window

#Region " Methods "

    Friend Sub PopulateCboTerms()

        ' This runs before cn is opened below, because IsUsrCatIS opens and then closes cn itself.
        Dim booISCust = IsUsrCatIS()
        ' The base condition is in parentheses so that the clause appended below limits both
        ' intAllowedIn cases, not only the second one.
        Dim cmdSQL As New SqlClient.SqlCommand("SELECT DISTINCT strTerm FROM tblTerms WHERE (intAllowedIn = 0 OR intAllowedIn = 2)", cn)

        ' The list is cleared so that calling this again replaces the terms instead of adding
        ' duplicates.
        cboTerms.Items.Clear()

        'We populate first with ALL Terms
        If booISCust = False Then
            ' The appended text needs its leading space, giving "...intAllowedIn = 2) AND
            ' intTermType <> 2".
            cmdSQL.CommandText &= " AND intTermType <> 2"
            System.Windows.Controls.ToolTipService.SetToolTip(cboTerms, "Instalment Sale terms are not listed. Customer category is not Instalment Sales compliant.")


        Else
            ' A customer whose category has bitIsHP set sees only terms that are also flagged
            ' bitIsHP.
            cmdSQL.CommandText &= " AND bitIsHP = 1"
            System.Windows.Controls.ToolTipService.SetToolTip(cboTerms, "Only Instalment Sale terms are listed. Once HP always HP.")


        End If

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()


            Using reader As SqlDataReader = cmdSQL.ExecuteReader
                Do While reader.Read
                    cboTerms.Items.Add(CStr(reader(0)))
                Loop
                reader.Close()
            End Using
        Catch ex As Exception
            ' If the terms list cannot be loaded, the parent form is closed after the error is
            ' shown.
            ErrorDialog.Show(ex, parentForm, False)
            parentForm.Close()
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    Private Sub LoadContractPricing()

        Try
            ' This is built from the pricing code and the form's create date; if it fails,
            ' oContractPricing keeps whatever value it had before.
            oContractPricing = New clContractPricing(strContractPricing, dtpCreateDate.DateTime)
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try

    End Sub

    Private Sub LoadTradeDiscountMatrixTypes()

        Try
            oTradeDiscounts = New clTradeDiscounts(strMatrixType, dtpCreateDate.DateTime)
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try

    End Sub

    ''' <summary>
    ''' Returns True only when the customer's category row has bitIsHP set; if no row matches,
    ''' ExecuteScalar gives Nothing and CBool turns that into False.
    ''' </summary>
    Private Function IsUsrCatIS()
        Dim blnIsUsrCatIS As Boolean = False
        Dim strSQL As String

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' The subquery finds the customer by strCustName, using the text in txtCustomerNumber,
            ' and must return at most one row.
            strSQL = "SELECT bitIsHP FROM tblCustomerCat WHERE strCustCategory = (SELECT strCustCategory FROM tblCustomers WHERE strCustName = @SQCust)"
            Dim cmdSQL As New SqlClient.SqlCommand(strSQL, cn)

            cmdSQL.Parameters.AddWithValue("@SQCust", txtCustomerNumber.Text)

            blnIsUsrCatIS = CBool(cmdSQL.ExecuteScalar)

        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
            ' Exit Function returns the function's default value, which is Nothing for this
            ' untyped function, not blnIsUsrCatIS.
            Exit Function
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        Return blnIsUsrCatIS
    End Function

    Private Function ISCustTerm()
        Dim strISCustTerm As String = ""
        Dim strSQL As String

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            strSQL = "SELECT Distinct strTerm from tblCustomers WHERE strCustName = @SQCust"
            Dim cmdSQL As New SqlClient.SqlCommand(strSQL, cn)

            cmdSQL.Parameters.AddWithValue("@SQCust", txtCustomerNumber.Text)

            ' ExecuteScalar takes the first column of the first row, so if the customer has
            ' several distinct terms only one of them is returned.
            strISCustTerm = CStr(cmdSQL.ExecuteScalar)

        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
            Exit Function
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        Return strISCustTerm
    End Function

    Private Sub RetreiveISCatSettings()

        Dim strSQL As String

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' The six columns are read by position below, so their order here must match the
            ' assignments that follow.
            strSQL = "SELECT strInstallSaleFC, strInstallSaleTaxCode, decISDefDep, decISDefIns, decISDefFinChrge, decArrPenalty  FROM tblcustomercat WHERE strCustCategory = (SELECT strCustCategory FROM tblcustomers WHERE strCustname  = @SQCust)"
            Dim cmdSQL As New SqlClient.SqlCommand(strSQL, cn)

            cmdSQL.Parameters.AddWithValue("@SQCust", txtCustomerNumber.Text)

            Using readerIS As SqlDataReader = cmdSQL.ExecuteReader()
                readerIS.Read()
                ' Each value is converted directly; a NULL column or an empty result makes the
                ' conversion throw, which ends up in the Catch with no later fields assigned.
                strFinChargeService = CStr(readerIS(0))
                strInstallSaleTaxCode = CStr(readerIS(1))
                decISDefDep = CDec(readerIS(2))
                decISDefIns = CDec(readerIS(3))
                decISDefFinChrge = CDec(readerIS(4))
                decISArrPenChrge = CDec(readerIS(5))

            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    Private Sub GetCustomerDescription()

        ' With no customer entered, the query is skipped and strCustomerName keeps its previous
        ' value.
        If Len(txtCustomerNumber.Text) = 0 Then Exit Sub

        Dim strSQLCustDesc As String

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmdSQL As New SqlClient.SqlCommand With {.Connection = cn}
            strSQLCustDesc = "SELECT strCustDesc FROM tblCustomers WHERE strCustName = @SQstrName"
            cmdSQL.CommandText = strSQLCustDesc
            cmdSQL.Parameters.AddWithValue("@SQstrName", txtCustomerNumber.Text)

            Using reader = JSqlCommand.ExecuteReader(cmdSQL)
                While reader.Read

                    ' If several rows match, the last one read wins; if no row matches,
                    ' strCustomerName stays unchanged.
                    strCustomerName = CStr(reader(0))

                End While

                reader.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    Private Sub RemoveDiscountLine()

        Try
            For intCount As Integer = dgDocItems.VisibleRowCount - 1 To 1 Step -1


            Next intCount
        Catch ex As Exception
        End Try

    End Sub

    Private Sub LockDownAfterRecord()

        ' Marks the document as posted and clears the remembered customer and strREName before
        ' every editing control is disabled.
        blnPosted = True
        strOldCustomerNumber = ""
        strREName = ""
        cboField1.IsEnabled = False
        cboField2.IsEnabled = False
        cboField3.IsEnabled = False
        cboField4.IsEnabled = False
        cboField5.IsEnabled = False
        cboField6.IsEnabled = False
        cboField7.IsEnabled = False
        cboField8.IsEnabled = False
        cboField9.IsEnabled = False
        cboField10.IsEnabled = False
        cboField11.IsEnabled = False
        cboField12.IsEnabled = False
        dtpField13.IsEnabled = False
        dtpField14.IsEnabled = False
        cboTerms.IsEnabled = False
        cboDelLocations.IsEnabled = False
        cboDeliveryMethod.IsEnabled = False
        cboSalesPerson.IsEnabled = False
        cboDepartment.IsEnabled = False
        txtAdditionalInfo.IsReadOnly = True
        txtShipTo.IsReadOnly = True
        txtReferrence.IsReadOnly = True

        ' Grid editing and drag-drop are switched off together so the posted lines cannot be
        ' changed either way.
        dgDocItems.View.AllowEditing = False
        dgDocItems.View.AllowDrop = False
        nudDiscount.IsEnabled = False
        txtNotes.IsReadOnly = True
        blnDontCalcTotals = True
        ' Navigation is the only thing enabled here, so the user can move to other records after
        ' locking.
        mnuNavPrevious.IsEnabled = True
        mnuNavNext.IsEnabled = True
        nudExchange.IsEnabled = False
        cmdExchange.IsEnabled = False
        nudDeliveryCost.IsReadOnly = True

    End Sub

    ''' <summary>
    ''' Adds one finance-charge line to the grid and returns the new row index, or 0 if any step
    ''' throws.
    ''' </summary>
    Private Function WriteISFinChrgeEntry(ByVal partNumber As String, ByVal amount As Decimal, ByVal dueDate As Date) As Integer

        '   This function will add the necessary finance charge items to the invoice detail

        Try
            ' This may add an empty row, so the row count below is read after the call.
            ValidateGridAddNewIfNeeded(True, False)

            ' intNewRow is the item count at this point; for example, with 3 items in the
            ' collection the line is processed as row 3 and 3 is returned.
            Dim intNewRow As Integer = CType(dgDocItems.ItemsSource, ObservableCollection(Of TestObject)).Count

            'Add Item Number
            dgDocItems.SetFocusedRowCellValue(strNumbers, partNumber)
            ' Each value is written into the focused row and then passed to FlxAfterEdit with its
            ' column index (1, 7, 10) before the next value is set.
            FlxAfterEdit(1, intNewRow, "", False, False, False, False, False, False)


            'Add amount
            dgDocItems.SetFocusedRowCellValue(strPrice, amount)
            FlxAfterEdit(7, intNewRow, "", False, False, False, False, False, False)

            'Add Item No: Tax Codes from Controlcat
            dgDocItems.SetFocusedRowCellValue(strTaxCodes, strInstallSaleTaxCode)
            FlxAfterEdit(10, intNewRow, "", False, False, False, False, False, False)


            WriteISFinChrgeEntry = intNewRow


        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
            ' On failure, 0 is returned, so callers cannot tell that apart from a real row index
            ' of 0.
            WriteISFinChrgeEntry = 0
        End Try

    End Function

#End Region

End Class

End Namespace
