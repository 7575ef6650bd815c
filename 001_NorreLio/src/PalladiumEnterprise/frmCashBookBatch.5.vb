' Handles editing in the receipts grid of the cash book batch form and inserting rows into either
' detail grid. After a cell edit, flxReceipts_AfterEdit picks a branch by column: for the account
' column it checks the entry against the account tables, fills the row defaults and a document
' number, and builds the row's tax line; other branches handle the document number, comment,
' amount and tax code columns. flxReceipts_BeforeEdit locks cells until the row has an account.
' The form-level connection cn is opened and closed around each query. The flags blnGridFocus,
' blnAcctDialogUsed, strAutoSearch and blnDTLinesChanged are shared with the rest of the form.
#Region "   Reference Extensibility"

Imports NorreLio.Palladium
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Tax
Imports PalModule
Imports NorreLio.Palladium.DataAccess.GL.FinancialTransactionNS
Imports Palladium.DAL.Services.FinancialTransactionNS
Imports cnPallSvc = NorreLio.Palladium.DataAccess.ConnectionNS.SqlConnectionManagerService


#End Region

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmCashBookBatch
  Inherits System.Windows.Forms.Form

#Region "   Declarations & Properties"

  ' Detail Lines Change Variables

#End Region

#Region "   Sales Received Detail Grid Column Click Events"

  ''' <summary>
  ''' Errors not caught inside a column branch reach the outer Catch, which clears the row and
  ''' reopens the account lookup. Every exit after the two early guards runs the Finally, which
  ''' recalculates totals.
  ''' </summary>
  Private Sub flxReceipts_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxReceipts.AfterEdit
    ' Keeps the raw account entry so that a reopened lookup can be seeded with it through
    ' strAutoSearch.
    Dim strLastAcct As String = ""

    ' Cleared on each edit so an old search text is not reused; it is set again only just before
    ' the lookup is reopened.
    strAutoSearch = ""
    ' These guards sit outside the Try, so closing the form or a programmatic reselect
    ' (blnGridFocus, raised further down) skips CalcTotal as well.
    If Me.Tag = "Closing" Then Exit Sub
    If blnGridFocus Then Exit Sub
    Try
      Select Case e.Col
        Case 1  ' G/L Account Column
          Dim strLastAcctDisplay As String = ""

          Dim strAcctEntered As String = flxReceipts(e.Row, 1)
          strLastAcct = strAcctEntered
          ' When the account text contains a hyphen, only the part before the first hyphen is
          ' converted, so "1200-05" gives 1200. Non-numeric text makes CInt throw, and the outer
          ' Catch then reopens the lookup.
          Dim strAcctToCheck As String = mSysFunctions.GetAccountNumber(strAcctEntered)

          ' Validate GL Number Entry
          Dim intGLNum As Integer = 0
          If strAcctToCheck.Contains("-") Then
            intGLNum = CInt(strAcctToCheck.Split("-"c)(0))
          Else
            intGLNum = CInt(strAcctToCheck)
          End If

          Dim intDeptNum As Integer = 0

          ' Department rules apply only when departments are enabled and the account was typed
          ' rather than picked in the account dialog.
          If mSystemVariables.PL_DepartmentsEnabled Then
            intDeptNum = mSysFunctions.GetDepartmentNumber(strAcctEntered)
            If Not blnAcctDialogUsed Then
              ' With NotRequired and no department, any answer other than Yes clears the row. With
              ' Required and no department, the entry is refused. Any other setting is not checked
              ' here.
              If GLRPJDeptRequired = Palladium.Common.Settings.mEnums.PL_DepartmentReq.NotRequired And intDeptNum = 0 Then
                If MessageBox.Show("Department Not Selected for Account." & vbCrLf & vbCrLf & mSystemVariables.PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                  flxReceipts.Rows(e.Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                  Exit Sub
                End If
              ElseIf GLRPJDeptRequired = Palladium.Common.Settings.mEnums.PL_DepartmentReq.Required And intDeptNum = 0 Then
                MessageBox.Show("Your System Administrator Has Determined That Department Cannot Be Left Blank for any Account. Please Select The Appropriate Department And Try Again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                flxReceipts.Rows(e.Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                Exit Sub
              End If
            End If
          End If

          ' The row is wiped before being rebuilt, so old amounts, tax data and the document
          ' number cell are rebuilt from defaults below.
          flxReceipts.Rows(e.Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)

          Dim objAcctLegend As clAcctLegend = New clAcctLegend(False, Nothing)
          Dim objAcctClass As clAccountLegend = objAcctLegend(0)
          Dim objAcctClassLast As clAccountLegend = objAcctLegend(4)

          ' Format & Validate GL Number Entry 
          If intGLNum <= 0 Then
            If Len(strAcctEntered) > 0 Then
              Beep()
              flxReceipts.Rows(e.Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
              flxReceipts.Select(e.Row, 1, True)
              Dim args = New C1.Win.C1FlexGrid.RowColEventArgs(e.Row, e.Col)
              strAutoSearch = strLastAcct
              flxReceipts_CellButtonClick(Nothing, args)
            End If
            Exit Sub
          End If

          ' Short entries are multiplied by 10 until they reach the first legend's GLNumberFrom
          ' (for example 12 -> 120 -> 1200 when the start is 1000). Long entries are divided by 10
          ' until they fall below 9999, or below 6000 without user-defined categories. For
          ' example, 60000 -> 6000 -> 600.
          If mSystemVariables.PL_UserDefinedFinancialCategory Then

            If intGLNum < objAcctClass.GLNumberFrom Then
              Do
                intGLNum = intGLNum * 10
              Loop While intGLNum < objAcctClass.GLNumberFrom
            ElseIf intGLNum >= 9999 Then
              Do
                intGLNum = intGLNum / 10
              Loop While intGLNum >= 9999
            End If

          Else

            If intGLNum < objAcctClass.GLNumberFrom Then
              Do
                intGLNum = intGLNum * 10
              Loop While intGLNum < objAcctClass.GLNumberFrom
            ElseIf intGLNum >= 6000 Then
              Do
                intGLNum = intGLNum / 10
              Loop While intGLNum >= 6000
            End If
          End If

          ' Format & Validate Dept Number Selection
          Try
            ' cn is shared with the rest of the form; the Finally below closes it whether or not
            ' the checks succeed.
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand
            cmd.Connection = cn

            'Check Account Validity
            If dtpDate.Value < mSysVariables.dteCurrentYearBegan Then

              ' Without blnAllowLinkedJE, accounts linked to earnings, AR, AP, deposit or prepay
              ' are excluded, as are asset accounts of non-service, non-buyout account sets. With
              ' it, only class 28 is excluded. Every variant keeps group codes 1 and 2 and the
              ' allowed currencies.
              If Not blnAllowLinkedJE Then
                cmd.CommandText = "SELECT intGLNumber, strDesc " &
                                    "FROM tblAccountsLY WHERE bitInactive = 0 AND " &
                                    "bitLinkCEarnings = 0 AND bitLinkAR = 0 AND bitLinkAP = 0 AND " &
                                    "bitLinkDeposit = 0 AND bitLinkPrePay = 0 AND " &
                                    "intGLNumber NOT IN (SELECT intGLAsset FROM tblAccountSets WHERE blnService = 0 AND blnBuyout = 0) AND " &
                                    "bitInactive = 0 AND " &
                                    "(intGroupCode = 1 OR intGroupCode = 2) AND intGLNumber = @SQGLNumber AND " &
                                    "(strCurrency = @SQHomeCurrency OR strCurrency = @SQForeignCurrency)"
              Else
                cmd.CommandText = "SELECT intGLNumber, strDesc " &
                                    "FROM tblAccountsLY WHERE bitInactive = 0 AND (intAccClass <> 28) AND " &
                                    "(intGroupCode = 1 OR intGroupCode = 2) AND intGLNumber = @SQGLNumber AND " &
                                    "(strCurrency = @SQHomeCurrency OR strCurrency = @SQForeignCurrency)"
              End If
            Else

              If Not blnAllowLinkedJE Then
                cmd.CommandText = "SELECT intGLNumber, strDesc " &
                                  "FROM tblAccounts WHERE bitInactive = 0 AND " &
                                  "bitLinkCEarnings = 0 AND bitLinkAR = 0 AND bitLinkAP = 0 AND " &
                                  "bitLinkDeposit = 0 AND bitLinkPrePay = 0 AND " &
                                  "intGLNumber NOT IN (SELECT intGLAsset FROM tblAccountSets WHERE blnService = 0 AND blnBuyout = 0) AND " &
                                  "bitInactive = 0 AND " &
                                  "(intGroupCode = 1 OR intGroupCode = 2) AND intGLNumber = @SQGLNumber AND " &
                                  "(strCurrency = @SQHomeCurrency OR strCurrency = @SQForeignCurrency)"
              Else
                cmd.CommandText = "SELECT intGLNumber, strDesc " &
                                  "FROM tblAccounts WHERE bitInactive = 0 AND (intAccClass <> 28) AND " &
                                  "(intGroupCode = 1 OR intGroupCode = 2) AND intGLNumber = @SQGLNumber AND " &
                                  "(strCurrency = @SQHomeCurrency OR strCurrency = @SQForeignCurrency)"
              End If
            End If
            cmd.Parameters.AddWithValue("@SQGLNumber", strAcctToCheck)
            cmd.Parameters.AddWithValue("@SQHomeCurrency", mSystemVariables.PL_HomeCurrencyCode)
            ' Without multicurrency both currency parameters hold the home code, so only
            ' home-currency accounts match.
            If mSystemVariables.PL_MulticurrencyEnabled Then
              cmd.Parameters.AddWithValue("@SQForeignCurrency", cboCurrencyCodes.Text)
            Else
              cmd.Parameters.AddWithValue("@SQForeignCurrency", mSystemVariables.PL_HomeCurrencyCode)
            End If
            ' On a match, the account is shown in display form with its department and the
            ' description goes into column 2. With no match, the row is cleared and the lookup is
            ' reopened, seeded with the raw entry.
            Using rdr As SqlClient.SqlDataReader = cmd.ExecuteReader(CommandBehavior.SingleRow)
              If rdr.HasRows Then
                rdr.Read()
                flxReceipts(e.Row, 1) = mSysFunctions.GetAccountNumberForDisplay(CStr(rdr(0)), intDeptNum)
                strLastAcctDisplay = mSysFunctions.GetAccountNumberForDisplay(CStr(rdr(0)), intDeptNum)
                flxReceipts(e.Row, 2) = CStr(rdr(1))
                rdr.Close()
              Else
                rdr.Close()
                Beep()
                flxReceipts.Rows(e.Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                flxReceipts.Select(e.Row, 1, True)
                Dim args = New C1.Win.C1FlexGrid.RowColEventArgs(e.Row, e.Col)
                strAutoSearch = strLastAcct
                flxReceipts_CellButtonClick(Nothing, args)
                Exit Sub
              End If
            End Using

            ' Validate Department
            If intDeptNum <> 0 Then
              Dim cmd2 As SqlClient.SqlCommand = New SqlClient.SqlCommand
              cmd2.Connection = cn
              If dtpDate.Value < Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan Then
                cmd2.CommandText = "SELECT COUNT(intGLNumber) FROM tblAccountsDeptLY WHERE " _
                  & "intGLNumber = @SQAccount AND intDept = @SQDept"
              Else
                cmd2.CommandText = "SELECT COUNT(intGLNumber) FROM tblAccountsDept WHERE " _
                  & "intGLNumber = @SQAccount AND intDept = @SQDept"
              End If
              cmd2.Parameters.AddWithValue("@SQAccount", strAcctToCheck)
              cmd2.Parameters.AddWithValue("@SQDept", intDeptNum)
              Dim intDeptCount As Integer = CInt(cmd2.ExecuteScalar)
              If intDeptCount < 1 Then
                Throw New Palladium.Common.Settings.InvalidUserOperationException("Department number not found.")
              End If
            End If


            ' Auto increment doc numbers if the button is check marked in toolbar
            '*************************************************************************************************


            If chkAutoIncrement.Checked = True Then


              If IsNothing(flxReceipts.Rows(e.Row).UserData) And e.Row > 1 Then

                Dim strNewDocNumber As String = txtDocNumber.Text
                Dim strPrevDocNumber As String = flxReceipts.Item(e.Row - 1, 3)
                Dim strIDNumber As String = strPrevDocNumber

                Dim intIDNumberLen As Integer = 0
                Dim intIDNumberVal As Integer = 0
                Dim strPrevID As String = ""

                Try

                  ' A wholly numeric previous number is incremented at the same width, for example
                  ' "0042" -> "0043".
                  If IsNumeric(strPrevDocNumber) Then
                    intIDNumberLen = strIDNumber.Length
                    intIDNumberVal = CType(strPrevDocNumber, Integer)
                    GoTo BuildNewID
                  End If

' Leading characters are dropped one at a time until the rest is numeric. '-' and '+' are tested
' as 'Z' so signs never count as digits. For example, "INV-009" is reduced to "-009"; then "009"
' gives value 9, width 3 and prefix "INV-".
DetectPrevID:

                  If strIDNumber.Length > 1 Then
                    If IsNumeric(Mid(Replace(Replace(strIDNumber, "-", "Z"), "+", "Z"), 2, Len(strIDNumber))) Then
                      intIDNumberVal = CType(Mid(strIDNumber, 2, Len(strIDNumber)), Integer)
                      intIDNumberLen = Mid(strIDNumber, 2, Len(strIDNumber)).Length
                      strPrevID = Mid(strPrevDocNumber, 1, Len(strPrevDocNumber) - intIDNumberLen)
                      GoTo BuildNewID
                    Else
                      strIDNumber = Mid(strIDNumber, 2)
                    End If
                  Else
                    If IsNumeric(strIDNumber) Then
                      intIDNumberVal = CType(strIDNumber, Integer)
                      intIDNumberLen = strIDNumber.Length
                      strPrevID = Mid(strPrevDocNumber, 1, Len(strPrevDocNumber) - intIDNumberLen)
                      GoTo BuildNewID
                    Else
                      strIDNumber = ""
                    End If
                  End If


                  ' When nothing numeric is found, the header document number is kept.
                  If strIDNumber = "" Then GoTo DefaultID
                  GoTo DetectPrevID


BuildNewID:

                  ' Padding never truncates, so "A99" becomes "A100". A tail too large for Integer
                  ' makes the conversion throw, and the Catch falls back to the header number.
                  If intIDNumberLen > 0 Then
                    intIDNumberVal += 1
                    strNewDocNumber = strPrevID & CStr(intIDNumberVal).PadLeft(intIDNumberLen, CType("0", Char))
                  End If


DefaultID:

                Catch ex As Exception
                  strNewDocNumber = txtDocNumber.Text
                End Try
                flxReceipts(e.Row, 3) = strNewDocNumber
                ' Storing the number in UserData lets a later account re-edit of this row reuse it
                ' instead of deriving it again.
                flxReceipts.Rows(e.Row).UserData = strNewDocNumber

              ElseIf Not IsNothing(flxReceipts.Rows(e.Row).UserData) Then
                flxReceipts(e.Row, 3) = CType(flxReceipts.Rows(e.Row).UserData, String)
              Else
                flxReceipts(e.Row, 3) = txtDocNumber.Text
              End If


            ElseIf Not IsNothing(flxReceipts.Rows(e.Row).UserData) Then

              flxReceipts(e.Row, 3) = CType(flxReceipts.Rows(e.Row).UserData, String)

            Else

              flxReceipts(e.Row, 3) = txtDocNumber.Text

            End If

            '*************************************************************************************************

            flxReceipts(e.Row, 4) = txtComment.Text
            ' A fresh row starts at zero amounts. Column 6 gets the default receipts tax code and
            ' column 9 holds the row's clTaxLine object, which the amount and tax code branches
            ' read back.
            flxReceipts(e.Row, 5) = 0D
            flxReceipts(e.Row, 7) = 0D
            flxReceipts(e.Row, 8) = 0D
            If Not oTaxCodesReceipts.TaxNotSetup Then
              flxReceipts(e.Row, 6) = strDefCBReceipts
              Dim TaxDefInput As New Palladium.Common.Tax.clTaxLine(oTaxCodesReceipts, oCustomerExemptions, Nothing)
              TaxDefInput.InputTaxCode = strDefCBReceipts  ' Place Input Tax Code Into Code Classes
              flxReceipts(e.Row, 9) = TaxDefInput
            Else
              flxReceipts(e.Row, 6) = ""
            End If

            ' The new tax line is evaluated at amount 0 so the tax and total columns come from it.
            If Not oTaxCodesReceipts.TaxNotSetup Then

              Try
                Dim TaxLine As Palladium.Common.Tax.clTaxLine = flxReceipts(e.Row, 9)

                TaxLine.InputLineAmount = flxReceipts(e.Row, 5)
                TaxLine.InputTaxCode = flxReceipts(e.Row, 6)


                If Not TaxLine.LineNotValid Then
                  flxReceipts(e.Row, 7) = TaxLine.ReturnTotalTax()
                  flxReceipts(e.Row, 8) = TaxLine.ReturnTotal()
                End If
              Catch f As Exception
                Throw f
              End Try

            End If

            ' After a dialog pick, the cursor moves to the comment column. blnGridFocus is raised
            ' around Select so any AfterEdit it triggers exits at the guard.
            If blnAcctDialogUsed Then
              If flxReceipts.ColSel <> 4 Then
                blnGridFocus = True
                Me.flxReceipts.Select(CType(e.Row, Integer), 4, True)
                blnGridFocus = False
              End If
              blnAcctDialogUsed = False
            End If

          Catch ex As Exception
            flxReceipts.Rows(e.Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Exit Sub
          Finally
            Try
              If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
          End Try

          ' Reached only on success; it rewrites column 1 with the formatted account.
          flxReceipts(e.Row, 1) = strLastAcctDisplay

        ' A hand-typed document number is kept in UserData only when it differs from the header
        ' number, so it survives a later account re-edit.
        Case 3

          If CType(flxReceipts(e.Row, 3), String) <> txtDocNumber.Text Then
            flxReceipts.Rows(e.Row).UserData = CType(flxReceipts(e.Row, 3), String)
          End If

        ' Comments longer than 50 characters are cut to 50. An empty comment only shows a message
        ' and the cell stays empty.
        Case 4  ' Comment Column
          Try
            Dim strCommentCheck As String = CType(flxReceipts(e.Row, 4), String)
            If Len(strCommentCheck) > 50 Then
              strCommentCheck = Mid(strCommentCheck, 1, 50)
              flxReceipts(e.Row, 4) = strCommentCheck
            ElseIf Len(strCommentCheck) = 0 Then
              Throw New Palladium.Common.Settings.InvalidUserOperationException("Please Enter a Line Comment.")
            End If
          Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Exit Sub
          End Try


        ' Negative amounts are flipped to positive, for example -25 becomes 25. The total column
        ' first mirrors the amount; if a tax code is set, the tax line replaces the amount with
        ' its subtotal and fills the tax and total columns.
        Case 5  ' Amount Column
          blnDTLinesChanged = True
          If CType(flxReceipts(e.Row, 5), Decimal) < 0 Then flxReceipts(e.Row, 5) = CType(flxReceipts(e.Row, 5), Decimal) * -1

          ' (GST Processing Code)
          flxReceipts(e.Row, 8) = CType(flxReceipts(e.Row, 5), Decimal)

          If Not oTaxCodesReceipts.TaxNotSetup And CStr(flxReceipts(e.Row, 6)) <> vbNullString Then

            Try
              Dim TaxLine As Palladium.Common.Tax.clTaxLine = flxReceipts(e.Row, 9)

              TaxLine.InputLineAmount = flxReceipts(e.Row, 5)
              TaxLine.InputTaxCode = flxReceipts(e.Row, 6)
              If Not TaxLine.LineNotValid Then
                flxReceipts(e.Row, 5) = TaxLine.ReturnSubTotal()
                flxReceipts(e.Row, 7) = TaxLine.ReturnTotalTax()
                flxReceipts(e.Row, 8) = TaxLine.ReturnTotal()
              End If
            Catch f As Exception
              ' Rethrowing sends tax errors to the outer Catch, which clears the row.
              Throw f
            End Try

          End If

        ' The edited tax code is passed to SaveDefaultReceipts while cn is open. A code that
        ' exists recalculates the row. An unknown code is replaced by the tax line's current code
        ' and the tax code lookup is opened for column 6.
        Case 6

          blnDTLinesChanged = True
          If Not oTaxCodesReceipts.TaxNotSetup Then
            Dim strResponse As String = flxReceipts(e.Row, 6)

            Try
              If cn.State <> ConnectionState.Open Then cn.Open()
              Call Me.SaveDefaultReceipts(strResponse)
            Catch ex As Exception
              flxReceipts.Rows(e.Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
              mSystemVariables.ErrorDialog.Show(ex, Me, False)
              Exit Sub
            Finally
              Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
              Catch
              End Try
            End Try
            Dim TaxLine As Palladium.Common.Tax.clTaxLine = flxReceipts(e.Row, 9)

            If oTaxCodesReceipts.CodeExists(strResponse) Then
              TaxLine.InputTaxCode = strResponse
              If Not TaxLine.LineNotValid Then
                flxReceipts(e.Row, 5) = TaxLine.ReturnSubTotal()
                flxReceipts(e.Row, 7) = TaxLine.ReturnTotalTax()
                flxReceipts(e.Row, 8) = TaxLine.ReturnTotal()
              End If
            Else
              flxReceipts(e.Row, 6) = TaxLine.ReadTaxCode
              Dim args2 As C1.Win.C1FlexGrid.RowColEventArgs = New C1.Win.C1FlexGrid.RowColEventArgs(e.Row, 6)
              flxReceipts_CellButtonClick(Nothing, args2)
            End If
          End If

      End Select

    Catch exx As Exception
      Beep()
      flxReceipts.Rows(e.Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
      flxReceipts.Select(e.Row, 1, True)

      Dim args = New C1.Win.C1FlexGrid.RowColEventArgs(e.Row, e.Col)
      strAutoSearch = strLastAcct

      flxReceipts_CellButtonClick(Nothing, args)

    Finally
      ' Runs for every exit inside the Try, so totals and the blank entry row stay current after
      ' any edit.
      Call CalcTotal()
      ValidateGridAddNewIfNeededReceipts()
    End Try


  End Sub

#End Region

#Region "   Sales Received Detail Grid Pre-Entry Events"

  ''' <summary>
  ''' Edits to columns after 2 are refused until the row has both an account and a description. The
  ''' tax code column is locked when tax is not set up, and column 7 also needs a tax code in the
  ''' row.
  ''' </summary>
  Private Sub flxReceipts_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxReceipts.BeforeEdit
    If e.Row = 0 Then Exit Sub
    If e.Col > 2 Then
      If Len(CStr(flxReceipts(e.Row, 1))) = 0 Or Len(CStr(flxReceipts(e.Row, 2))) = 0 Then e.Cancel = True
    End If
    If e.Col = 6 Then
      If oTaxCodesReceipts.TaxNotSetup Then
        e.Cancel = True
        Exit Sub
      End If
    End If
    If e.Col = 7 Then
      If oTaxCodesReceipts.TaxNotSetup Or Len(CStr(flxReceipts(e.Row, 6))) = 0 Then e.Cancel = True
    End If
  End Sub

#End Region

#Region "   Detail Grid Row Insert Events"

  ''' <summary>
  ''' Works on the grid of the selected tab: tab 0 is payments, any other tab is receipts. Nothing
  ''' happens when that grid is read-only.
  ''' </summary>
  Private Sub InsertRowAboveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertRowAboveToolStripMenuItem.Click
    If Me.TabControl1.SelectedIndex = 0 Then
      If flxPayments.AllowEditing Then
        blnDTLinesChanged = True
        ' A grid with only its header row gets a new entry row instead of an insert. With no data
        ' row selected, nothing is inserted.
        If Me.flxPayments.Rows.Count = 1 Then
          ValidateGridAddNewIfNeededPayments()
          Exit Sub
        ElseIf flxPayments.Row < 1 Then
          Exit Sub
        Else
          Me.flxPayments.Rows.Insert(flxPayments.Row)
        End If
        Me.flxPayments.Select((flxPayments.Row - 1), 1, True)
      End If
    Else
      If flxReceipts.AllowEditing Then
        blnDTLinesChanged = True
        If Me.flxReceipts.Rows.Count = 1 Then
          ValidateGridAddNewIfNeededReceipts()
          Exit Sub
        ElseIf flxReceipts.Row < 1 Then
          Exit Sub
        Else
          Me.flxReceipts.Rows.Insert(Me.flxReceipts.Row)
        End If
        Me.flxReceipts.Select((flxReceipts.Row - 1), 1, True)
      End If
    End If
  End Sub

#End Region

End Class
End Namespace
