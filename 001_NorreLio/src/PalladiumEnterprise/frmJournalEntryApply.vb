' Lets the user pick open, unsettled payable or receivable documents in one currency and apply
' debit or credit amounts to them in a grid before confirming. RefreshForm queries the documents
' into two list views: a visible one and a hidden copy that DoSearch filters back into the visible
' one. A double-click moves the selected document into the flxAPARApplied grid with its amounts
' and edit locks. BeforeEdit and AfterEdit check each grid edit, keeping Debit and Credit
' exclusive, capping them at the original amount and, in foreign mode, keeping the exchange rate
' and local amount in step. OK validates the data rows and sorts the grid before closing with
' DialogResult.OK.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Friend Class frmJournalEntryApply
    ''' <summary>
    ''' Chooses payables or receivables. The value drives which controls are hidden, the label
    ''' texts, the query in RefreshForm, the module passed to the advanced search and the
    ''' debit/credit sign rules in the double-click handler.
    ''' </summary>
    Friend Enum TypeToFind
        AccountsPayable = 1
        AccountsReceivable = 2
    End Enum
    ''' <summary>
    ''' Load sets this to True when strCurrency differs from the home currency code. It decides
    ''' whether grid columns 8 to 10 are filled and whether local amounts and exchange rates are
    ''' recalculated on edit.
    ''' </summary>
    Friend blnForeign As Boolean = False
    Dim invToFind As TypeToFind
    Dim dtePickerStartDate As Date
    Dim dtePickerEndDate As Date
    Dim strCurrency As String = ""
    ''' <summary>
    ''' Rows restored into the grid during Load. When it is Nothing, the grid starts with only its
    ''' header row.
    ''' </summary>
    Dim oJEAppliedUserData As clJEApplied
    ''' <summary>
    ''' Only stores the arguments; nothing is queried until Load. JEAppliedUserData arrives as
    ''' Object and is assigned to the clJEApplied field, so it must be Nothing or convertible to
    ''' that type. The date range is only forwarded to the advanced search.
    ''' </summary>
    Public Sub New(ByVal ToFind As TypeToFind, ByVal dteStartDate As Date, ByVal dteEndDate As Date, ByVal Currency As String, ByVal JEAppliedUserData As Object)
        ' This call is required by the designer.
        InitializeComponent()
        invToFind = ToFind
        dtePickerStartDate = dteStartDate
        dtePickerEndDate = dteEndDate
        strCurrency = Currency
        oJEAppliedUserData = JEAppliedUserData
    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            Dim f As Integer
            ' Row 0 is the header, so data rows start at 1. Column 6 is Debit, 7 Credit and 10 the
            ' local amount. A home-currency row needs a non-zero Debit or Credit. A foreign row
            ' also passes with only a local amount, as rows built from a zero-amount document with
            ' a local balance carry.
            For f = 1 To flxAPARApplied.Rows.Count - 1
                'If the Home Currency Amount & Foreign Amount captured is 0 then throw an error
                If (blnForeign = False And CDec(flxAPARApplied(f, 6)) = 0 And CDec(flxAPARApplied(f, 7)) = 0) Or _
                   (blnForeign = True And CDec(flxAPARApplied(f, 6)) = 0 And CDec(flxAPARApplied(f, 7)) = 0 And CDec(flxAPARApplied(f, 10)) = 0) Then
                    ' Focusing and selecting the Debit cell of the failing row leaves the user on
                    ' it. The throw skips the sort and close, so the dialog stays open.
                    flxAPARApplied.Focus()
                    flxAPARApplied.Select(f, 6, True)
                    Throw New InvalidUserOperationException("No Amount has been captured. Line: " & f)
                End If
            Next f
            ' Applied rows are ordered by column 1, the vendor or customer number, so the grid
            ' holds them in that order when the dialog closes with OK.
            flxAPARApplied.Cols(1).Sort = C1.Win.C1FlexGrid.SortFlags.Ascending
            flxAPARApplied.Sort(C1.Win.C1FlexGrid.SortFlags.UseColSort, 1)
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub frmJournalEntryApply_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Hides the other party's controls and puts the vendor or customer wording into the
            ' list header, its copy and the header of grid column 2, so one form serves both
            ' modes.
            Select Case invToFind
                Case TypeToFind.AccountsPayable
                    tssCustomer.Visible = False
                    lblCustomer.Visible = False
                    txtCustName.Visible = False
                    lblVendor.Text = PL_NameVendors & ":"
                    chName.Text = PL_NameVendors
                    chNameCopy.Text = PL_NameVendors
                    flxAPARApplied.Item(0, 2) = PL_NameVendors
                Case TypeToFind.AccountsReceivable
                    tssVendor.Visible = False
                    lblVendor.Visible = False
                    txtVendName.Visible = False
                    lblCustomer.Text = PL_NameCustomer & ":"
                    chName.Text = PL_NameCustomer
                    chNameCopy.Text = PL_NameCustomer
                    flxAPARApplied.Item(0, 2) = PL_NameCustomer
            End Select

            'If the Currency Code selected is same as the Home Currency Code
            'make the Amount fields bigger and hide the foreign currency columns
            'Otherwise keep the exchange columns to show the foreign amounts
            If StrComp(strCurrency, PL_HomeCurrencyCode, vbTextCompare) = 0 Then
                ' StrComp with vbTextCompare ignores case, so a code differing only in letter case
                ' counts as the home currency. The hidden grid columns are Currency, Exchange and
                ' Local Amount, and the zero-width list columns are the rate and the formatted
                ' local amount.
                flxAPARApplied.Cols(1).Width = 110
                flxAPARApplied.Cols(2).Width = 170
                flxAPARApplied.Cols(3).Width = 100
                flxAPARApplied.Cols(4).Width = 110
                flxAPARApplied.Cols(5).Width = 130
                flxAPARApplied.Cols(6).Width = 110
                flxAPARApplied.Cols(7).Width = 110
                flxAPARApplied.Cols(8).Visible = False
                flxAPARApplied.Cols(9).Visible = False
                flxAPARApplied.Cols(10).Visible = False
                lvwAPARDocs.Columns(0).Width = 120
                lvwAPARDocs.Columns(1).Width = 200
                lvwAPARDocs.Columns(2).Width = 110
                lvwAPARDocs.Columns(3).Width = 130
                lvwAPARDocs.Columns(4).Width = 160
                lvwAPARDocs.Columns(5).Width = 130
                lvwAPARDocs.Columns(6).Width = 0
                lvwAPARDocs.Columns(7).Width = 0
            Else
                'set the flag blnForeign to True to be used throughout the code when needed
                blnForeign = True
            End If

            'by default sort the listview with the Document column 
            cboSort.SelectedIndex = 3

            'load user data selection
            If oJEAppliedUserData IsNot Nothing Then
                Dim i As Integer
                ' The collection is zero-based while the loop counts from 1, hence Item(i - 1).
                ' Columns 8 to 10 are only restored in foreign mode. Columns 12 and 13 are left
                ' empty, so BeforeEdit reads them as False and lets both Debit and Credit be
                ' edited on restored rows.
                For i = 1 To oJEAppliedUserData.Count
                    Dim objItem As C1.Win.C1FlexGrid.Row
                    objItem = flxAPARApplied.Rows.Add()
                    objItem.Item(1) = oJEAppliedUserData.Item(i - 1).CuVeNumber        'Number
                    objItem.Item(2) = oJEAppliedUserData.Item(i - 1).CuVeName          'Name
                    objItem.Item(3) = oJEAppliedUserData.Item(i - 1).DocDate           'Date
                    objItem.Item(4) = oJEAppliedUserData.Item(i - 1).Document          'Document
                    objItem.Item(5) = oJEAppliedUserData.Item(i - 1).Reference         'Reference
                    objItem.Item(6) = oJEAppliedUserData.Item(i - 1).Debit             'Amount
                    objItem.Item(7) = oJEAppliedUserData.Item(i - 1).Credit            'Amount
                    If blnForeign = True Then
                        objItem.Item(8) = oJEAppliedUserData.Item(i - 1).Currency      'Currency
                        objItem.Item(9) = oJEAppliedUserData.Item(i - 1).Exchange      'Exchange
                        objItem.Item(10) = oJEAppliedUserData.Item(i - 1).LocalAmount  'Local Amount    
                    End If
                    objItem.Item(11) = oJEAppliedUserData.Item(i - 1).OriginalAmount    'Original Amount
                Next
                ' Set after the rows are added because RefreshForm's Finally, reached through the
                ' sort selection above, has already set OK from the row count before any user data
                ' existed.
                OK_Button.Enabled = True
            End If

            txtSearch.TextBox.Select()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub btnAdvancedSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvancedSearch.Click
        ' The two branches differ only in the module passed, AP or AR. The current search text and
        ' the constructor's date range seed the advanced search. Only the first selected item's
        ' text is passed to DoSearch as the filter, and an OK with no selection leaves the list as
        ' it is.
        Select Case invToFind
            Case TypeToFind.AccountsPayable
                Dim Find As New frmDocumentAdvSearch(txtSearch.Text, frmDocumentAdvSearch.ModuleType.AP, dtePickerStartDate, dtePickerEndDate, 0, frmDocumentAdvSearch.SalesType.Invoices, frmDocumentAdvSearch.PurchaseType.PurchaseInvoices)
                If Find.ShowDialog(Me) = DialogResult.OK Then
                    If Find.lvwMaster.SelectedItems.Count = 0 Then Exit Sub
                    DoSearch(Find.lvwMaster.SelectedItems(0).Text)
                End If
            Case TypeToFind.AccountsReceivable
                Dim Find As New frmDocumentAdvSearch(txtSearch.Text, frmDocumentAdvSearch.ModuleType.AR, dtePickerStartDate, dtePickerEndDate, 0, frmDocumentAdvSearch.SalesType.Invoices, frmDocumentAdvSearch.PurchaseType.PurchaseInvoices)
                If Find.ShowDialog(Me) = DialogResult.OK Then
                    If Find.lvwMaster.SelectedItems.Count = 0 Then Exit Sub
                    DoSearch(Find.lvwMaster.SelectedItems(0).Text)
                End If
        End Select
    End Sub

    Private Sub cboSort_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboSort.SelectedIndexChanged
        ' A sort change reruns the whole query with the new ORDER BY and refills the visible list
        ' with every row, so any filter DoSearch had applied is no longer shown.
        RefreshForm()
    End Sub

    Private Sub lvwAPARDocs_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwAPARDocs.DoubleClick
        Try
            Dim i As Integer
            Dim row As C1.Win.C1FlexGrid.Row
            'Check for duplicates...if already in list then throw an error
            For i = 1 To flxAPARApplied.Rows.Count - 1
                ' The document ID (list column 3) is compared with grid column 4, ignoring case,
                ' so one document can't be applied twice. The throw leaves before any row is
                ' added.
                If StrComp(lvwAPARDocs.SelectedItems.Item(0).SubItems(3).Text, CStr(flxAPARApplied(i, 4)), CompareMethod.Text) = 0 Then Throw New InvalidUserOperationException("This Document has already been included within the Selected Items: (" & CStr(flxAPARApplied.Item(i, 4)) & ")")
            Next i
            'Proceed if not already
            row = flxAPARApplied.Rows.Add()
            ' Columns 1 to 5 copy the identifying fields. The date text was produced by Format
            ' with a short date in RefreshForm and is parsed back here with CDate.
            row.Item(1) = lvwAPARDocs.SelectedItems.Item(0).Text            '#Num
            row.Item(2) = lvwAPARDocs.SelectedItems.Item(0).SubItems(1).Text 'Name
            row.Item(3) = CDate(lvwAPARDocs.SelectedItems.Item(0).SubItems(2).Text) 'Date
            row.Item(4) = lvwAPARDocs.SelectedItems.Item(0).SubItems(3).Text 'Doc ID
            row.Item(5) = lvwAPARDocs.SelectedItems.Item(0).SubItems(4).Text 'Reference

            Dim decTransAmount As Decimal
            ' SubItems(8) is the unformatted transaction amount: the foreign sum for foreign rows,
            ' otherwise the local one. SubItems(9) is the unformatted local sum. Columns 12 and 13
            ' are edit locks read by BeforeEdit: 12 blocks Credit and 13 blocks Debit.
            decTransAmount = CDec(lvwAPARDocs.SelectedItems.Item(0).SubItems(8).Text)

            Select Case invToFind
                Case TypeToFind.AccountsPayable 'Credit Entry -> Pay made to supplier reduces accounts payable liability
                    ' A zero transaction amount with a non-zero local amount sets Debit, Credit
                    ' and Original to 0 and shows only the negated local amount. A local amount of
                    ' -50 gives column 10 = 50 and locks Credit, leaving Debit editable. A local
                    ' amount of +50 gives -50 and locks Debit.
                    If decTransAmount = 0 And CDec(lvwAPARDocs.SelectedItems.Item(0).SubItems(9).Text) <> 0 Then
                        row.Item(6) = 0D                                    'Debit
                        row.Item(7) = 0D                                    'Credit
                        row.Item(10) = CDec(lvwAPARDocs.SelectedItems.Item(0).SubItems(9).Text) * -1    'LocalAmount
                        row.Item(11) = 0D                                                                'Original Amount
                        If CDec(lvwAPARDocs.SelectedItems.Item(0).SubItems(9).Text) * -1 > 0 Then
                            row.Item(12) = True
                        Else
                            row.Item(13) = True
                        End If
                    ElseIf lvwAPARDocs.SelectedItems.Item(0).SubItems(3).Text.Contains("DN-") Or decTransAmount < 0 Then  'Debit Entry -> additional charge on the amount to be paid to a supplier
                        row.Item(6) = 0D                    'Debit
                        row.Item(7) = decTransAmount * -1   'Credit
                        row.Item(11) = row.Item(7)
                        row.Item(13) = True
                        If decTransAmount = 0 Then
                            row.Item(12) = True
                        End If
                    Else
                        ' All remaining documents become a Debit of their amount with Credit
                        ' locked. A zero amount here locks both sides.
                        row.Item(6) = decTransAmount        'Debit
                        row.Item(7) = 0D                    'Credit
                        row.Item(11) = row.Item(6)
                        row.Item(12) = True
                        If decTransAmount = 0 Then
                            row.Item(13) = True
                        End If
                    End If
                Case TypeToFind.AccountsReceivable
                    ' Receivables mirror the payables rules with the sides swapped. The
                    ' zero-amount case locks Debit when the local amount is negative, a CN-
                    ' document or a negative amount becomes a Debit, and all others become a
                    ' Credit.
                    If decTransAmount = 0 And CDec(lvwAPARDocs.SelectedItems.Item(0).SubItems(9).Text) <> 0 Then
                        row.Item(6) = 0D
                        row.Item(7) = 0D
                        row.Item(10) = CDec(lvwAPARDocs.SelectedItems.Item(0).SubItems(9).Text) * -1    'LocalAmount
                        row.Item(11) = 0D                                                                'Original Amount
                        If CDec(lvwAPARDocs.SelectedItems.Item(0).SubItems(9).Text) * -1 > 0 Then
                            row.Item(13) = True
                        Else
                            row.Item(12) = True
                        End If
                    ElseIf lvwAPARDocs.SelectedItems.Item(0).SubItems(3).Text.Contains("CN-") Or decTransAmount < 0 Then
                        ' For example, an amount of -75 gives Debit 75 and Original 75, with
                        ' Credit locked.
                        row.Item(6) = decTransAmount * -1
                        row.Item(7) = 0D
                        row.Item(11) = row.Item(6)
                        row.Item(12) = True
                        If decTransAmount = 0 Then
                            row.Item(13) = True
                        End If
                    Else
                        row.Item(6) = 0D
                        row.Item(7) = decTransAmount
                        row.Item(11) = row.Item(7)
                        row.Item(13) = True
                        If decTransAmount = 0 Then
                            row.Item(12) = True
                        End If
                    End If
            End Select

            'If the Currency Code selected is NOT same as the Home Currency Code 
            'i.e blnForeign = True
            'Just add these two columns so Exchange amount can be calculated for SubTotals...
            If blnForeign = True Then
                ' The rate comes from list column 6, which RefreshForm fills with 1 for
                ' non-foreign transactions and with decExchange otherwise.
                row.Item(8) = strCurrency                                       'Currency
                row.Item(9) = CDec(lvwAPARDocs.SelectedItems.Item(0).SubItems(6).Text) 'Exchange
                'If a Debit or Credit amount has been set,
                'then check if the Local Amount has a negative number. If so change sign
                'Otherwise, use the positive number
                If Not (row.Item(6) = 0 And row.Item(7) = 0) Then
                    If CDec(lvwAPARDocs.SelectedItems.Item(0).SubItems(9).Text) < 0 Then
                        row.Item(10) = CDec(lvwAPARDocs.SelectedItems.Item(0).SubItems(9).Text) * -1   'LocalAmount
                    Else
                        row.Item(10) = CDec(lvwAPARDocs.SelectedItems.Item(0).SubItems(9).Text)        'LocalAmount
                    End If
                End If
            End If
            ' RowColChange only ever disables OK, when the grid is down to its header row;
            ' enabling happens here, in Load and in RefreshForm.
            OK_Button.Enabled = True
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Reacts by column after each committed grid edit. Debit (6) and Credit (7) are floored at 0,
    ''' made mutually exclusive and capped at Original (11). Exchange (9) is kept non-zero. In
    ''' foreign mode, edits to 6, 7 or 9 recompute the local amount (10). An edit to 10 back-solves
    ''' the rate, or on a row with no Debit or Credit picks the editable side from its sign.
    ''' </summary>
    Private Sub flxAPARApplied_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxAPARApplied.AfterEdit
        Try
            'Ensure the value entered in the flexgrid for DR or CR is not lower than zero
            If e.Col = 6 Then
                If CDec(flxAPARApplied(e.Row, e.Col)) < 0 Then
                    flxAPARApplied(e.Row, e.Col) = 0D
                End If
                If CDec(flxAPARApplied(e.Row, e.Col)) > 0 Then
                    flxAPARApplied(e.Row, 7) = 0D
                End If
                'Make sure the amount captured does not exceed the amount due
                If CDec(flxAPARApplied(e.Row, e.Col)) > CDec(flxAPARApplied(e.Row, 11)) Then
                    ' For example, Original 100, an entered 150 and rate 1.5 give Debit 100 and
                    ' local 150.00. The local amount is set here because the throw below skips the
                    ' recompute further down.
                    flxAPARApplied(e.Row, e.Col) = CDec(flxAPARApplied(e.Row, 11))
                    flxAPARApplied(e.Row, 10) = Math.Round(CDec(flxAPARApplied(e.Row, e.Col) * flxAPARApplied(e.Row, 9)), 2)
                    Throw New InvalidUserOperationException("The Amount captured can't Exceed the Original Amount: " & Math.Round(flxAPARApplied(e.Row, 11), 2))
                End If
            End If

            'Ensure the value entered in the flexgrid for DR or CR is not lower than zero
            If e.Col = 7 Then
                ' Same rules as the Debit column with the sides swapped: a positive Credit clears
                ' Debit and is capped at Original.
                If CDec(flxAPARApplied(e.Row, e.Col)) < 0 Then
                    flxAPARApplied(e.Row, e.Col) = 0D
                End If
                If CDec(flxAPARApplied(e.Row, e.Col)) > 0 Then
                    flxAPARApplied(e.Row, 6) = 0D
                End If
                'Make sure the amount captured does not exceed the amount due
                If CDec(flxAPARApplied(e.Row, e.Col)) > CDec(flxAPARApplied(e.Row, 11)) Then
                    flxAPARApplied(e.Row, e.Col) = CDec(flxAPARApplied(e.Row, 11))
                    flxAPARApplied(e.Row, 10) = Math.Round(CDec(flxAPARApplied(e.Row, e.Col) * flxAPARApplied(e.Row, 9)), 2)
                    Throw New InvalidUserOperationException("The Amount captured can't Exceed the Original Amount: " & Math.Round(flxAPARApplied(e.Row, 11), 2))
                End If
            End If

            'If user tries to enter a zero...replace by 1 to avoid dividing by zero error
            'and flag the exchange value so the exchange cell is flagged accordingly
            If e.Col = 9 Then
                If CDec(flxAPARApplied(e.Row, e.Col)) = 0 Then
                    flxAPARApplied(e.Row, e.Col) = 1D
                End If
            End If

            ' For example, Debit 80 at rate 1.25 gives local 100.00, rounded to 2 places. With
            ' neither side positive, the local amount becomes 0. In home-currency mode column 10
            ' is left untouched.
            If e.Col = 6 Or e.Col = 7 Or e.Col = 9 Then
                If blnForeign Then
                    If CDec(flxAPARApplied(e.Row, 6)) > 0 Then
                        flxAPARApplied(e.Row, 10) = Math.Round(CDec(flxAPARApplied(e.Row, 6) * flxAPARApplied(e.Row, 9)), 2)
                    ElseIf CDec(flxAPARApplied(e.Row, 7)) > 0 Then
                        flxAPARApplied(e.Row, 10) = Math.Round(CDec(flxAPARApplied(e.Row, 7) * flxAPARApplied(e.Row, 9)), 2)
                    Else
                        flxAPARApplied(e.Row, 10) = 0D
                    End If
                End If
            End If

            'Calculate the subtotals for Exchange Variance
            If e.Col = 10 Then
                Try
                    ' With a Debit or Credit present, the local amount is made positive and the
                    ' rate is back-solved to 4 places. For example, local 101 over Debit 80 gives
                    ' 1.2625. When Debit isn't positive, the divisor is Credit.
                    If CDec(flxAPARApplied(e.Row, 6)) <> 0 Or CDec(flxAPARApplied(e.Row, 7)) <> 0 Then
                        If CDec(flxAPARApplied(e.Row, 10)) < 0 Then flxAPARApplied(e.Row, 10) = CDec(flxAPARApplied(e.Row, 10)) * -1

                        If CDec(flxAPARApplied(e.Row, 6)) > 0 Then  'If transaction amount is a debit
                            flxAPARApplied(e.Row, 9) = Math.Round(flxAPARApplied(e.Row, 10) / flxAPARApplied(e.Row, 6), 4)
                        Else 'If transaction amount is a credit
                            flxAPARApplied(e.Row, 9) = Math.Round(flxAPARApplied(e.Row, 10) / flxAPARApplied(e.Row, 7), 4)
                        End If
                    Else
                        ' With no Debit or Credit, the sign of the local amount picks the editable
                        ' side. Zero or positive locks Credit, and negative locks Debit, matching
                        ' the lock rule of the double-click handler.
                        If CDec(flxAPARApplied(e.Row, 10)) >= 0 Then
                            flxAPARApplied(e.Row, 12) = True
                            flxAPARApplied(e.Row, 13) = False
                        Else
                            flxAPARApplied(e.Row, 12) = False
                            flxAPARApplied(e.Row, 13) = True
                        End If
                    End If
                Catch
                    ' Any failure in this block, such as a cell that can't convert to Decimal,
                    ' sets the rate to 1 instead of reaching the error dialog.
                    flxAPARApplied(e.Row, 9) = 1D
                End Try
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Makes the locks take effect. An edit to Debit is cancelled when column 13 is set, and an
    ''' edit to Credit when column 12 is set. The header row is skipped, and CBool reads an empty
    ''' flag cell as False, so rows without flags stay editable.
    ''' </summary>
    Private Sub flxAPARApplied_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxAPARApplied.BeforeEdit
        If e.Row <> 0 Then
            If e.Col = 6 Then
                If CBool(flxAPARApplied(e.Row, 13)) = True Then
                    e.Cancel = True
                End If
            End If
            If e.Col = 7 Then
                If CBool(flxAPARApplied(e.Row, 12)) = True Then
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    Private Sub flxAPARApplied_RowColChange(ByVal sender As Object, ByVal e As EventArgs) Handles flxAPARApplied.RowColChange
        ' Rows.Count includes the header row, so a count of 1 means no data rows remain.
        If flxAPARApplied.Rows.Count - 1 = 0 Then
            OK_Button.Enabled = False
        End If
    End Sub

    Private Sub DeleteRowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteRowToolStripMenuItem.Click
        Try
            ' Removes the grid's current row without confirmation; an error from the removal is
            ' shown in the error dialog.
            flxAPARApplied.Rows.Remove(flxAPARApplied.Row)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Reruns the open-document query for the current mode, currency, name filter and sort. It
    ''' fills lvwAPARDocs and the identical hidden lvwAPARDocsCopy that DoSearch filters from. Both
    ''' lists are cleared after BeginUpdate and always ended in Finally, so they redraw even after
    ''' an error. The applied grid is not changed.
    ''' </summary>
    Private Sub RefreshForm()
        'Select the data from the database and populate the screen with the resulting records
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            lvwAPARDocs.BeginUpdate()
            lvwAPARDocs.Items.Clear()
            lvwAPARDocsCopy.BeginUpdate()
            lvwAPARDocsCopy.Items.Clear()
            Dim sqlCMD As New SqlClient.SqlCommand
            sqlCMD.Connection = cn
            Dim cmd As String = ""

            Select Case invToFind
                Case TypeToFind.AccountsPayable
                    'Make sure those AP Transactions which are the result of Voids are also grouped with the transactions to which they are related
                    cmd = "SELECT tblVendors.strVendName, tblVendors.strVendDesc, " _
                          & "tblVendTrans.dteJournalDate, " _
                          & "CASE WHEN ISNULL(tblVendTrans.strJEDocID,'') = '' THEN " _
                          & "CASE WHEN ISNULL(tblVendTrans.strInvPDocID,'') = '' THEN CAST(tblVendTrans.lngVendTrID AS nvarchar(50)) ELSE tblVendTrans.strInvPDocID END " _
                          & "ELSE tblVendTrans.strJEDocID " _
                          & "END AS strInvPDocID, " _
                          & "tblVendTrans.strInvDepNumber, SUM(tblVendTransDT.decAmount), tblVendTrans.bitIsForeign, " _
                          & "SUM(tblVendTransDT.decAmountF), " _
                          & "tblVendTrans.strCurrency, tblVendTrans.decExchange " _
                          & "FROM tblVendTrans " _
                          & "INNER JOIN tblVendTransDT ON tblVendTrans.lngVendTrID = tblVendTransDT.lngVendTrID " _
                          & "INNER JOIN tblVendors ON tblVendTrans.strVendName = tblVendors.strVendName " _
                          & "LEFT JOIN tblInvoiceDocP ON tblVendTrans.strInvPDocID = tblInvoiceDocP.strInvPDocID " _
                          & "WHERE (tblVendTrans.strCurrency = @SQCurrency) " _
                          & "AND (tblVendTransDT.bitReversed = 0) AND (tblVendTrans.bitSettled = 0) AND (CASE WHEN ISNULL(tblVendTrans.strJEDocID,'') = '' THEN CASE WHEN ISNULL(tblVendTrans.strInvPDocID,'') = '' THEN CAST(tblVendTrans.lngVendTrID AS nvarchar(50)) ELSE tblVendTrans.strInvPDocID END ELSE tblVendTrans.strJEDocID END <> '') " _
                          & "GROUP BY tblVendors.strVendName, tblVendors.strVendDesc, tblVendTrans.dteJournalDate, " _
                          & "CASE WHEN ISNULL(tblVendTrans.strJEDocID,'') = '' THEN CASE WHEN ISNULL(tblVendTrans.strInvPDocID,'') = '' THEN CAST(tblVendTrans.lngVendTrID AS nvarchar(50)) ELSE tblVendTrans.strInvPDocID END ELSE tblVendTrans.strJEDocID END, " _
                          & "tblVendTrans.strInvDepNumber, tblVendTrans.bitIsForeign, tblVendTrans.strCurrency, tblVendTrans.decExchange"
                    ' The query above keys each document by its JE document ID, else its purchase
                    ' invoice ID, else the transaction ID as text; a transaction 42 with neither
                    ' ID lists as "42". It sums unreversed detail amounts and keeps only unsettled
                    ' transactions in strCurrency. The vendor filter becomes a HAVING clause
                    ' because the text already ends with GROUP BY, and vendor name is one of the
                    ' grouped columns.
                    If txtVendName.Text.Length > 0 Then
                        cmd = cmd & " HAVING (tblVendors.strVendName = @SQVendor)"
                        sqlCMD.Parameters.AddWithValue("@SQVendor", txtVendName.Text)
                    End If
                    ' Parameters are bound by name, so they can be added before or after the text
                    ' is finished.
                    sqlCMD.Parameters.AddWithValue("@SQCurrency", strCurrency)

                Case TypeToFind.AccountsReceivable
                    ' The inner query Z groups customer transactions the same way, falling back
                    ' from JE document ID to invoice ID to sales order number to transaction ID,
                    ' and counts payment plan rows per invoice. The outer WHERE drops a document
                    ' only when it has a payment plan and its reference contains OVERDUE INTEREST
                    ' (.
                    cmd = "SELECT Z.strCustName, Z.strCustDesc, Z.dteJournalDate, " _
                          & "ISNULL(Z.strInvDocID,'') AS strInvDocID, " _
                          & "Z.strInvDepNumber, Z.decAmount, " _
                          & "Z.bitIsForeign, Z.decAmountF, Z.strCurrency, Z.decExchange " _
                          & "FROM " _
                          & "(SELECT tblCustTrans.strCustName, tblCustomers.strCustDesc, tblCustTrans.dteJournalDate, " _
                          & "CASE WHEN ISNULL(tblCustTrans.strJEDocID, '') = '' THEN CASE WHEN ISNULL(tblCustTrans.strInvDocID, '') = '' THEN CASE WHEN ISNULL(tblCustTrans.strSoNumber, '') = '' THEN CAST(tblCustTrans.lngCustTrID AS NVARCHAR(50)) ELSE tblCustTrans.strSoNumber END ELSE tblCustTrans.strInvDocID END ELSE tblCustTrans.strJEDocID END AS strInvDocID, " _
                          & "tblCustTrans.strInvDepNumber, SUM(tblCustTransDT.decAmount) AS decAmount, " _
                          & "tblCustTrans.bitIsForeign, SUM(tblCustTransDT.decAmountF) AS decAmountF, " _
                          & "tblCustTrans.strCurrency, tblCustTrans.decExchange, ISNULL((SELECT COUNT(strInvDocID) FROM tblPaymentPlan WHERE tblPaymentPlan.strInvDocId = tblCustTrans.strInvDocID),0) AS intPaymentPlan " _
                          & "FROM tblCustTrans " _
                          & "INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " _
                          & "INNER JOIN tblCustomers ON tblCustTrans.strCustName = tblCustomers.strCustName " _
                          & "WHERE (tblCustTrans.strCurrency = @SQCurrency) " _
                          & "AND (tblCustTransDT.bitReversed = 0) " _
                          & "AND (tblCustTrans.bitSettled = 0) " _
                          & "GROUP BY tblCustTrans.strCustName, tblCustomers.strCustDesc, tblCustTrans.dteJournalDate, tblCustTrans.strInvDocID, tblCustTrans.strSoNumber, " _
                          & "CASE WHEN ISNULL(tblCustTrans.strJEDocID, '') = '' THEN CASE WHEN ISNULL(tblCustTrans.strInvDocID, '') = '' THEN CASE WHEN ISNULL(tblCustTrans.strSoNumber, '') = '' THEN CAST(tblCustTrans.lngCustTrID AS NVARCHAR(50)) ELSE tblCustTrans.strSoNumber END ELSE tblCustTrans.strInvDocID END ELSE tblCustTrans.strJEDocID END, " _
                          & "tblCustTrans.strInvDepNumber, " _
                          & "tblCustTrans.bitIsForeign, tblCustTrans.strCurrency, tblCustTrans.decExchange) Z " _
                          & "LEFT JOIN tblInvoiceDoc ON Z.strInvDocID = tblInvoiceDoc.strInvDocID " _
                          & "LEFT JOIN tblOrderDoc ON Z. strInvDocID = tblOrderDoc.strOrdDocID " _
                          & "WHERE (Z.intPaymentPlan = 0 OR Z.strInvDepNumber NOT LIKE ('%OVERDUE INTEREST (%'))"
                    ' The customer filter joins the outer WHERE with AND, since this statement
                    ' ends in a WHERE clause rather than GROUP BY.
                    If txtCustName.Text.Length > 0 Then
                        cmd = cmd & " AND Z.strCustName = @SQstrCustName"
                        sqlCMD.Parameters.AddWithValue("@SQstrCustName", txtCustName.Text)
                    End If
                    sqlCMD.Parameters.AddWithValue("@SQCurrency", strCurrency)
            End Select

            'Apply ORDER BY to the SQL statement
            Select Case cboSort.SelectedIndex
                ' ORDER BY is appended last, after any HAVING or AND filter, because it closes the
                ' statement. Indexes 0 to 5 map to name, description, date, document, vendor name
                ' or reference, and amount. Any other index adds no ORDER BY.
                Case 0
                    If invToFind = TypeToFind.AccountsPayable Then
                        cmd = cmd & " ORDER BY tblVendors.strVendName ASC, strInvPDocID ASC"
                    ElseIf invToFind = TypeToFind.AccountsReceivable Then
                        cmd = cmd & " ORDER BY strCustName ASC, strInvDocID ASC"
                    End If
                Case 1
                    If invToFind = TypeToFind.AccountsPayable Then
                        cmd = cmd & " ORDER BY tblVendors.strVendDesc ASC"
                    ElseIf invToFind = TypeToFind.AccountsReceivable Then
                        cmd = cmd & " ORDER BY Z.strCustDesc ASC"
                    End If
                Case 2
                    cmd = cmd & " ORDER BY dteJournalDate DESC"
                Case 3
                    If invToFind = TypeToFind.AccountsPayable Then
                        cmd = cmd & " ORDER BY strInvPDocID DESC"
                    ElseIf invToFind = TypeToFind.AccountsReceivable Then
                        cmd = cmd & " ORDER BY strInvDocID DESC"
                    End If
                Case 4
                    If invToFind = TypeToFind.AccountsPayable Then
                        cmd = cmd & " ORDER BY tblVendors.strVendName ASC"
                    ElseIf invToFind = TypeToFind.AccountsReceivable Then
                        cmd = cmd & " ORDER BY strInvDepNumber ASC"
                    End If
                Case 5
                    If invToFind = TypeToFind.AccountsPayable Then
                        cmd = cmd & " ORDER BY SUM(tblVendTransDT.decAmount) DESC"
                    ElseIf invToFind = TypeToFind.AccountsReceivable Then
                        cmd = cmd & " ORDER BY decAmount DESC"
                    End If
            End Select

            'Now execute command
            sqlCMD.CommandText = cmd
            ' Reader columns are 0 name, 1 description, 2 date, 3 document key, 4 reference, 5
            ' local sum, 6 foreign flag, 7 foreign sum, 8 currency and 9 rate. Each row gets 11
            ' list columns: 5 is the formatted amount, 6 the rate and 7 the formatted local
            ' amount. Columns 8 to 10 hold the raw amount, raw local amount and original amount
            ' that the double-click handler parses.
            Using rdr As SqlClient.SqlDataReader = sqlCMD.ExecuteReader
                Dim lvwItem As ListViewItem
                While rdr.Read
                    lvwItem = lvwAPARDocs.Items.Add(CStr(rdr.Item(0)))      'strVendName/strCustName
                    lvwItem.SubItems.Add(CStr(rdr.Item(1)))                 'strVendDesc/strCustDesc
                    lvwItem.SubItems.Add(Format(CDate(rdr.Item(2)), "SHORT DATE")) 'dteJournalDate
                    lvwItem.SubItems.Add(CStr(rdr.Item(3)))                 'strInvPDocID
                    lvwItem.SubItems.Add(CStr(rdr.Item(4)))                 'strInvDepNumber
                    ' A non-foreign transaction shows rate 1 and uses the local sum in every
                    ' amount column. A foreign one shows and stores the foreign sum, with the
                    ' local sum only in the two local columns.
                    If CBool(rdr.Item(6)) = False Then
                        lvwItem.SubItems.Add(oCurrencyFormat.FormatNumberToCurrency(CDec(rdr.Item(5)), CStr(rdr.Item(8))))            'decAmount (Local)
                        lvwItem.SubItems.Add(CStr(CDec(1)))                                  'Exchange Rate
                        lvwItem.SubItems.Add(oCurrencyFormat.FormatNumberToCurrency(CDec(rdr.Item(5)), PL_HomeCurrencyCode)) 'Local Amount
                        lvwItem.SubItems.Add(CStr(CDec(rdr.Item(5))))   '"Amount Exclude Currency"
                        lvwItem.SubItems.Add(CStr(CDec(rdr.Item(5)))) '"Local Amount Exclude Currency"
                        lvwItem.SubItems.Add(CStr(CDec(rdr.Item(5)))) '"Original Amount" - Hidden Column
                    Else
                        lvwItem.SubItems.Add(oCurrencyFormat.FormatNumberToCurrency(CDec(rdr.Item(7)), CStr(rdr.Item(8))))        'decAmountF (Foreign)
                        lvwItem.SubItems.Add(CStr(CDec(rdr.Item(9))))                      'Exchange Rate
                        lvwItem.SubItems.Add(oCurrencyFormat.FormatNumberToCurrency(CDec(rdr.Item(5)), PL_HomeCurrencyCode)) 'Local Amount
                        lvwItem.SubItems.Add(CStr(CDec(rdr.Item(7))))   '"Amount Exclude Currency"
                        lvwItem.SubItems.Add(CStr(CDec(rdr.Item(5)))) '"Local Amount Exclude Currency"
                        lvwItem.SubItems.Add(CStr(CDec(rdr.Item(7)))) '"Orginal Amount" - Hidden Column
                    End If
                    ' The copy mirrors the visible list column for column, because DoSearch
                    ' rebuilds the visible list from it by index.
                    lvwItem = lvwAPARDocsCopy.Items.Add(CStr(rdr.Item(0)))      'strVendName/strCustName
                    lvwItem.SubItems.Add(CStr(rdr.Item(1)))                     'strVendDesc/strCustDesc
                    lvwItem.SubItems.Add(Format(CDate(rdr.Item(2)), "SHORT DATE")) 'dteJournalDate
                    lvwItem.SubItems.Add(CStr(rdr.Item(3)))                     'strInvPDocID
                    lvwItem.SubItems.Add(CStr(rdr.Item(4)))                     'strInvDepNumber
                    If CBool(rdr.Item(6)) = False Then
                        lvwItem.SubItems.Add(oCurrencyFormat.FormatNumberToCurrency(CDec(rdr.Item(5)), CStr(rdr.Item(8))))            'decAmount (Local)
                        lvwItem.SubItems.Add(CStr(CDec(1)))                           'Exchange Rate
                        lvwItem.SubItems.Add(oCurrencyFormat.FormatNumberToCurrency(CDec(rdr.Item(5)), PL_HomeCurrencyCode)) 'Local Amount
                        lvwItem.SubItems.Add(CStr(CDec(rdr.Item(5))))   '"Amount Exclude Currency"
                        lvwItem.SubItems.Add(CStr(CDec(rdr.Item(5)))) '"Local Amount Exclude Currency"
                        lvwItem.SubItems.Add(CStr(CDec(rdr.Item(5)))) '"Original Amount" - Hidden Column
                    Else
                        lvwItem.SubItems.Add(oCurrencyFormat.FormatNumberToCurrency(CDec(rdr.Item(7)), CStr(rdr.Item(8))))        'decAmountF (Foreign)
                        lvwItem.SubItems.Add(CStr(CDec(rdr.Item(9))))                      'Exchange Rate
                        lvwItem.SubItems.Add(oCurrencyFormat.FormatNumberToCurrency(CDec(rdr.Item(5)), PL_HomeCurrencyCode)) 'Local Amount
                        lvwItem.SubItems.Add(CStr(CDec(rdr.Item(7))))   '"Amount Exclude Currency"
                        lvwItem.SubItems.Add(CStr(CDec(rdr.Item(5)))) '"Local Amount Exclude Currency"
                        lvwItem.SubItems.Add(CStr(CDec(rdr.Item(7)))) '"Orginal Amount" - Hidden Column
                    End If
                End While
                rdr.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' A fresh or failed list keeps the applied rows, so OK stays enabled only while any
            ' remain.
            OK_Button.Enabled = flxAPARApplied.Rows.Count > 1
            lvwAPARDocs.EndUpdate()
            lvwAPARDocsCopy.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the visible list from the hidden copy, keeping rows whose name, description, date,
    ''' document, reference or formatted amount contains the search text, ignoring case. A
    ''' SearchText argument, as passed from the advanced search, takes priority over txtSearch. With
    ''' neither, the method returns before clearing, so the list stays as it was.
    ''' </summary>
    Private Sub DoSearch(Optional ByVal SearchText As String = "")
        Dim Match As Boolean = False
        If Len(txtSearch.Text) = 0 And Len(SearchText) = 0 Then
            Exit Sub 'No need to continue if there is no search criteria!
        End If

        'Use this search for passing through from the advanced search too
        Dim strFind As String = ""
        If Len(SearchText) > 0 Then
            strFind = SearchText
        Else
            strFind = txtSearch.Text
        End If

        Dim LV As ListView = Nothing
        LV = lvwAPARDocsCopy  'Get the copy listview and put back into visible listview lvwAPARDocs

        'Start the search
        lvwAPARDocs.BeginUpdate()
        lvwAPARDocs.Items.Clear() 'Start by clearing the list of any search results from previous search
        Try
            Dim i As Integer 'loop counter
            For i = 0 To LV.Items.Count - 1 'Do for all items in LV
                Match = False 'reset to not highlighted
                Dim xItm As ListViewItem = LV.Items(i)   'Use xItem as temporary reference to current candidate item
                If Len(strFind) = 0 Then 'No search text so show all
                    Match = True
                Else
                    If InStr(xItm.Text, strFind, vbTextCompare) > 0 Then Match = True
                    If InStr(xItm.SubItems(1).Text, strFind, vbTextCompare) > 0 Then Match = True
                    If InStr(xItm.SubItems(2).Text, strFind, vbTextCompare) > 0 Then Match = True
                    If InStr(xItm.SubItems(3).Text, strFind, vbTextCompare) > 0 Then Match = True
                    If InStr(xItm.SubItems(4).Text, strFind, vbTextCompare) > 0 Then Match = True
                    If InStr(xItm.SubItems(5).Text, strFind, vbTextCompare) > 0 Then Match = True
                End If
                If Match Then
                    'It matched so add it to the visible listview
                    Dim lvwItem As ListViewItem
                    lvwItem = lvwAPARDocs.Items.Add(xItm.Text)
                    Dim i2 As Integer
                    ' Copies as many subitems as the visible list has columns, which relies on the
                    ' copy having at least that many.
                    For i2 = 1 To lvwAPARDocs.Columns.Count - 1
                        lvwItem.SubItems.Add(xItm.SubItems(i2).Text)
                    Next i2
                End If
            Next i
        Catch
        Finally
            ' The empty Catch means an error while copying leaves whatever matched so far. The
            ' first remaining item is then selected, and the redraw resumes.
            If lvwAPARDocs.Items.Count > 0 Then lvwAPARDocs.Items(0).Selected = True 'Select the first item in the visible list
            lvwAPARDocs.EndUpdate() 'Update the listview with the amendments made
        End Try
    End Sub

End Class
End Namespace
