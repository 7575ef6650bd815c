' Turns coded account fields into readable text while a listing of accounts is rendered. When the
' group header formats, the account type code picks the group heading; when Section3 formats, four
' flags become Yes or No and the class code becomes a class name. Both handlers read the current
' record through Me.Fields and write straight into label Text, so they keep no state of their own.
' Every branch sets its label, so no label keeps text from an earlier record.
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Holds only the two Format handlers, which the Handles clauses wire to their sections, so nothing
''' else has to call them.
''' </summary>
Public Class arListAccounts


    ''' <summary>
    ''' Sets the group heading from intAccType, using the record that is current when the header
    ''' formats: 1 gives "Assets", 3 gives "Equity" and 5 gives "Expense".
    ''' </summary>
    Private Sub GroupHeaderSection1_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupHeaderSection1.Format
        If (Me.Fields("intAccType").Value = 1) Then
            GroupNameintAccType3.Text = "Assets"
        ElseIf (Me.Fields("intAccType").Value = 2) Then
            GroupNameintAccType3.Text = "Liabilities"
        ElseIf (Me.Fields("intAccType").Value = 3) Then
            GroupNameintAccType3.Text = "Equity"
        ElseIf (Me.Fields("intAccType").Value = 4) Then
            GroupNameintAccType3.Text = "Revenue"
        ElseIf (Me.Fields("intAccType").Value = 5) Then
            GroupNameintAccType3.Text = "Expense"
        Else
            GroupNameintAccType3.Text = "Unknown"
        End If
    End Sub

    ''' <summary>
    ''' Fills the row's display labels from the current record: four Yes or No flags first, then the
    ''' account class name.
    ''' </summary>
    Private Sub Section3_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Section3.Format
        ' Each flag uses the same test: only a value equal to True prints "Yes", and anything
        ' else, including False, prints "No".
        If (Me.Fields("bitBank").Value = True) Then
            bitBank1.Text = "Yes"
        Else
            bitBank1.Text = "No"
        End If

        If (Me.Fields("bitRecon").Value = True) Then
            bitRecon1.Text = "Yes"
        Else
            bitRecon1.Text = "No"
        End If

        If (Me.Fields("bitInventory").Value = True) Then
            bitInventory1.Text = "Yes"
        Else
            bitInventory1.Text = "No"
        End If

        If (Me.Fields("bitIsLinkedAccount").Value = True) Then
            bitIsLinkedAccount1.Text = "Yes"
        Else
            bitIsLinkedAccount1.Text = "No"
        End If


        ' Maps class codes 0 to 45, one label per code. The codes run in blocks that follow the
        ' type order of the group header: 0 to 9 are asset classes, 10 to 20 liability, 21 to 28
        ' equity, 29 to 33 revenue and 34 to 45 expense. For example, 15 falls in the liability
        ' block and gives "Sales Tax Payable".
        If (Me.Fields("intAccClass").Value = 0) Then
            AcctClass1.Text = "Asset"
        ElseIf (Me.Fields("intAccClass").Value = 1) Then
            AcctClass1.Text = "Asset Cash"
        ElseIf (Me.Fields("intAccClass").Value = 2) Then
            AcctClass1.Text = "Bank"
        ElseIf (Me.Fields("intAccClass").Value = 3) Then
            AcctClass1.Text = "Accounts Receivable"
        ElseIf (Me.Fields("intAccClass").Value = 4) Then
            AcctClass1.Text = "Allowance For Bad Debts"
        ElseIf (Me.Fields("intAccClass").Value = 5) Then
            AcctClass1.Text = "Inventory"
        ElseIf (Me.Fields("intAccClass").Value = 6) Then
            AcctClass1.Text = "Investments"
        ElseIf (Me.Fields("intAccClass").Value = 7) Then
            AcctClass1.Text = "Fixed Asset"
        ElseIf (Me.Fields("intAccClass").Value = 8) Then
            AcctClass1.Text = "Accum Amort And Depreciation"
        ElseIf (Me.Fields("intAccClass").Value = 9) Then
            AcctClass1.Text = "Other Asset"
        ElseIf (Me.Fields("intAccClass").Value = 10) Then
            AcctClass1.Text = "Liability"
        ElseIf (Me.Fields("intAccClass").Value = 11) Then
            AcctClass1.Text = "Liablity Cash"
        ElseIf (Me.Fields("intAccClass").Value = 12) Then
            AcctClass1.Text = "CreditCard"
        ElseIf (Me.Fields("intAccClass").Value = 13) Then
            AcctClass1.Text = "Accounts Payable"
        ElseIf (Me.Fields("intAccClass").Value = 14) Then
            AcctClass1.Text = "Other Payable"
        ElseIf (Me.Fields("intAccClass").Value = 15) Then
            AcctClass1.Text = "Sales Tax Payable"
        ElseIf (Me.Fields("intAccClass").Value = 16) Then
            AcctClass1.Text = "Payroll Tax Payable"
        ElseIf (Me.Fields("intAccClass").Value = 17) Then
            AcctClass1.Text = "Employee Deductions Payable"
        ElseIf (Me.Fields("intAccClass").Value = 18) Then
            AcctClass1.Text = "Income Tax Payable"
        ElseIf (Me.Fields("intAccClass").Value = 19) Then
            AcctClass1.Text = "Short Term Debt"
        ElseIf (Me.Fields("intAccClass").Value = 20) Then
            AcctClass1.Text = "Long Term Debt"
        ElseIf (Me.Fields("intAccClass").Value = 21) Then
            ' Code 21 is the first code in the equity block, so a value of 20 or lower never
            ' reaches this branch.
            AcctClass1.Text = "Equity"
        ElseIf (Me.Fields("intAccClass").Value = 22) Then
            AcctClass1.Text = "Equity Cash"
        ElseIf (Me.Fields("intAccClass").Value = 23) Then
            AcctClass1.Text = "Owner Parnter Contributions"
        ElseIf (Me.Fields("intAccClass").Value = 24) Then
            AcctClass1.Text = "Owner Partner Withdrawls"
        ElseIf (Me.Fields("intAccClass").Value = 25) Then
            AcctClass1.Text = "Share Capital"
        ElseIf (Me.Fields("intAccClass").Value = 26) Then
            AcctClass1.Text = "Dividends"
        ElseIf (Me.Fields("intAccClass").Value = 27) Then
            AcctClass1.Text = "Retained Earnings"
        ElseIf (Me.Fields("intAccClass").Value = 28) Then
            AcctClass1.Text = "Current Earnings"
        ElseIf (Me.Fields("intAccClass").Value = 29) Then
            AcctClass1.Text = "Revenue"
        ElseIf (Me.Fields("intAccClass").Value = 30) Then
            AcctClass1.Text = "Operating Revenue"
        ElseIf (Me.Fields("intAccClass").Value = 31) Then
            AcctClass1.Text = "Non Operating Revenue"
        ElseIf (Me.Fields("intAccClass").Value = 32) Then
            AcctClass1.Text = "Other Revenue"
        ElseIf (Me.Fields("intAccClass").Value = 33) Then
            AcctClass1.Text = "Gain"
        ElseIf (Me.Fields("intAccClass").Value = 34) Then
            ' Codes from 34 through 45 are expense classes: 34 is the plain "Expense" entry and 35
            ' to 45 are its subclasses.
            AcctClass1.Text = "Expense"
        ElseIf (Me.Fields("intAccClass").Value = 35) Then
            AcctClass1.Text = "Cost Of Goods Sold"
        ElseIf (Me.Fields("intAccClass").Value = 36) Then
            AcctClass1.Text = "Operating Expense"
        ElseIf (Me.Fields("intAccClass").Value = 37) Then
            AcctClass1.Text = "General And Admin Expense"
        ElseIf (Me.Fields("intAccClass").Value = 38) Then
            AcctClass1.Text = "Amort And Depreciation Expense"
        ElseIf (Me.Fields("intAccClass").Value = 39) Then
            AcctClass1.Text = "Bad Debt Expense"
        ElseIf (Me.Fields("intAccClass").Value = 40) Then
            AcctClass1.Text = "Employee Benefit Expense"
        ElseIf (Me.Fields("intAccClass").Value = 41) Then
            AcctClass1.Text = "Payroll Expense"
        ElseIf (Me.Fields("intAccClass").Value = 42) Then
            AcctClass1.Text = "Interest Expense"
        ElseIf (Me.Fields("intAccClass").Value = 43) Then
            AcctClass1.Text = "Income Tax Expense"
        ElseIf (Me.Fields("intAccClass").Value = 44) Then
            AcctClass1.Text = "Non Operating Expense"
        ElseIf (Me.Fields("intAccClass").Value = 45) Then
            AcctClass1.Text = "Loss"
        Else
            AcctClass1.Text = "UNKNOWN"
        End If
    End Sub

End Class
End Namespace
