' Acts as a bridge from the hosting application's windows to its older Windows Forms screens: each
' public member builds one form, sets its mode and fields, shows it and sometimes reads a value
' back. The document-number methods read the prefix of the number to pick the form and mode, and
' stop with an error dialog when the current user lacks the matching right and is not an admin.
' The journal methods open a journal entry form invisibly, fill its C1 grid with generated lines
' and then show it modally. The shared connection string and connection in the system-variable
' modules feed the class's data access object and the repair query, and SetNewConnectionString
' replaces all of them together.
Imports C1.Win.C1Command
Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient
Imports System.Reflection
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.Controls
Imports Palladium.DAL
Imports Palladium.Entities

Namespace NorreLio.PalladiumEnterprise
    Public Class clWPFOptions
        ''' <summary>
        ''' Data access object built from the shared connection string when the instance is created;
        ''' SetNewConnectionString replaces it, so instances created earlier keep their old
        ''' connection until that call.
        ''' </summary>
        Dim dataAccess As Global.Palladium.DAL.DAL = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)

        ''' <summary>
        ''' Opens an empty sales invoice form as a separate, non-modal top-level window, with no
        ''' document loaded.
        ''' </summary>
        Public Sub OpenSalesInvocie()
            Dim objfrmSales = New frmSales(frmSales.SalesType.Invoice, False, False, False, "", "")
            objfrmSales.TopLevel = True
            objfrmSales.Show()
        End Sub

        ''' <summary>
        ''' Opens an empty purchase invoice form as a non-modal top-level window.
        ''' </summary>
        Public Sub OpenPurchase()
            Dim objfrmPurchases = New frmPurchases(frmPurchases.PurchaseType.PurchaseInvoice, False)
            objfrmPurchases.TopLevel = True
            objfrmPurchases.Show()
        End Sub

        ''' <summary>
        ''' Picks the purchase form mode from the first three characters of the number; a number
        ''' with none of the listed prefixes opens nothing.
        ''' </summary>
        Public Sub OpenPurchaseWithDocNumber(docNumber As String)
            ' A DN- number takes this branch too, so it gets the purchase invoice right check and
            ' is loaded with LoadPI into a purchase invoice form.
            If docNumber.StartsWith("PI-") Or docNumber.StartsWith("DN-") Then
                ' Admins pass every right check; another user is blocked only when the module flag
                ' is False. For example, an admin whose invoice flag is False still gets the form.
                If mSystemVariables.PL_oCurrentUser.APPurchaseInvoices = False And mSystemVariables.PL_oCurrentUser.IsAdmin = False Then
                    Try

                        ' The exception is thrown and caught at once only so that the shared error
                        ' dialog can show it; the Exit Sub below is what stops the form from
                        ' opening.
                        Throw New UserPrivilegeException("Your current security rights do not include the purchase invoice module.")

                    Catch ex As Exception
                        mSystemVariables.ErrorDialog.Show(ex, New System.Windows.Forms.Form(), False)
                    End Try

                    Exit Sub
                End If

                Dim objfrmPurchases = New frmPurchases(frmPurchases.PurchaseType.PurchaseInvoice, False)
                objfrmPurchases.TopLevel = True
                objfrmPurchases.Show()

                ' The document is loaded after Show, so the form's load handling has run before
                ' LoadPI fills it.
                objfrmPurchases.LoadPI(docNumber)
            ElseIf docNumber.StartsWith("DN-") Then
                If (mSystemVariables.PL_APCreateReturn = 0 Or mSystemVariables.PL_oCurrentUser.APReturnSelection = False) And mSystemVariables.PL_oCurrentUser.IsAdmin = False Then
                    Try

                        Throw New UserPrivilegeException("Your current security rights do not include the purchase orders module.")

                    Catch ex As Exception
                        mSystemVariables.ErrorDialog.Show(ex, New System.Windows.Forms.Form(), False)
                    End Try

                    Exit Sub
                End If


                Dim objfrmPurchases = New frmPurchases(frmPurchases.PurchaseType.PurchaseInvoice, False)
                objfrmPurchases.TopLevel = True
                objfrmPurchases.Show()
                objfrmPurchases.LoadPI(docNumber)
            ElseIf docNumber.StartsWith("PO-") Then
                If mSystemVariables.PL_oCurrentUser.APPurchaseOrders = False And mSystemVariables.PL_oCurrentUser.IsAdmin = False Then
                    Try

                        Throw New UserPrivilegeException("Your current security rights do not include the purchase orders module.")

                    Catch ex As Exception
                        mSystemVariables.ErrorDialog.Show(ex, New System.Windows.Forms.Form(), False)
                    End Try
                    Exit Sub
                End If


                ' Purchase orders and requisitions share the purchase form in other modes and load
                ' through LoadDocument rather than LoadPI.
                Dim objfrmPurchases = New frmPurchases(frmPurchases.PurchaseType.PurchaseOrder, False)
                objfrmPurchases.TopLevel = True
                objfrmPurchases.Show()
                objfrmPurchases.LoadDocument(docNumber)
            ElseIf docNumber.StartsWith("RQ-") Then
                If mSystemVariables.PL_oCurrentUser.APPurchaseRequisitions = False And mSystemVariables.PL_oCurrentUser.IsAdmin = False Then
                    Try

                        Throw New UserPrivilegeException("Your current security rights do not include the purchase requisitions module.")

                    Catch ex As Exception
                        mSystemVariables.ErrorDialog.Show(ex, New System.Windows.Forms.Form(), False)
                    End Try

                    Exit Sub
                End If


                Dim objfrmPurchases = New frmPurchases(frmPurchases.PurchaseType.Requisition, False)
                objfrmPurchases.TopLevel = True
                objfrmPurchases.Show()
                objfrmPurchases.LoadDocument(docNumber)
            End If
        End Sub

        ''' <summary>
        ''' Same prefix dispatch for sales documents: IN-, CN- and CR- load through LoadInv, while
        ''' SO-, QU- and QS- load through LoadDocument; any other prefix opens nothing.
        ''' </summary>
        Public Sub OpenSalesWithDocNumber(docNumber As String)
            If docNumber.StartsWith("IN-") Then
                If mSystemVariables.PL_oCurrentUser.ARSalesInvoices = False And mSystemVariables.PL_oCurrentUser.IsAdmin = False Then
                    Try

                        Throw New UserPrivilegeException("Your current security rights do not include the sales invoice module.")

                    Catch ex As Exception
                        mSystemVariables.ErrorDialog.Show(ex, New System.Windows.Forms.Form(), False)
                    End Try

                    Exit Sub
                End If

                ' Unlike the purchase methods, these sales forms are shown without setting
                ' TopLevel first.
                Dim objFrm = New frmSales(frmSales.SalesType.Invoice, False, False, False, "", "")
                objFrm.Show()
                objFrm.LoadInv(docNumber)


            ElseIf docNumber.StartsWith("SO-") Then

                If mSystemVariables.PL_oCurrentUser.ARSalesOrders = False And mSystemVariables.PL_oCurrentUser.IsAdmin = False Then
                    Try

                        Throw New UserPrivilegeException("Your current security rights do not include the sales orders module.")

                    Catch ex As Exception
                        mSystemVariables.ErrorDialog.Show(ex, New System.Windows.Forms.Form(), False)
                    End Try

                    Exit Sub
                End If


                Dim objFrm = New frmSales(frmSales.SalesType.SalesOrder, False, False, False, "", "")
                objFrm.Show()
                objFrm.LoadDocument(docNumber)


            ElseIf docNumber.StartsWith("QU-") Then


                If mSystemVariables.PL_oCurrentUser.ARSalesQuotes = False And mSystemVariables.PL_oCurrentUser.IsAdmin = False Then
                    Try

                        Throw New UserPrivilegeException("Your current security rights do not include the sales quotes module.")

                    Catch ex As Exception
                        mSystemVariables.ErrorDialog.Show(ex, New System.Windows.Forms.Form(), False)
                    End Try

                    Exit Sub
                End If

                Dim objFrm = New frmSales(frmSales.SalesType.Quote, False, False, False, "", "")
                objFrm.Show()
                objFrm.LoadDocument(docNumber)


            ElseIf docNumber.StartsWith("QS-") Then

                If mSystemVariables.PL_oCurrentUser.ARSalesQuSystem = False And mSystemVariables.PL_oCurrentUser.IsAdmin = False Then
                    Try

                        Throw New UserPrivilegeException("Your current security rights do not include the free hand quotes invoice module.")

                    Catch ex As Exception
                        mSystemVariables.ErrorDialog.Show(ex, New System.Windows.Forms.Form(), False)
                    End Try

                    Exit Sub
                End If

                ' QS- numbers use their own quote form instead of the shared sales form.
                Dim objFrm = New frmSalesQuote()
                objFrm.Show()
                objFrm.LoadDocument(docNumber)

            ElseIf docNumber.StartsWith("CN-") Then


                If mSystemVariables.PL_oCurrentUser.ARCreditNotes = False And mSystemVariables.PL_oCurrentUser.IsAdmin = False Then
                    Try

                        Throw New UserPrivilegeException("Your current security rights do not include the credit notes module.")

                    Catch ex As Exception
                        mSystemVariables.ErrorDialog.Show(ex, New System.Windows.Forms.Form(), False)
                    End Try

                    Exit Sub
                End If


                Dim objFrm = New frmSales(frmSales.SalesType.CreditNote, False, False, False, "", "")
                objFrm.Show()
                objFrm.LoadInv(docNumber)

            ElseIf docNumber.StartsWith("CR-") Then

                If mSystemVariables.PL_oCurrentUser.ARSalesCreditRequests = False And mSystemVariables.PL_oCurrentUser.IsAdmin = False Then
                    Try

                        Throw New UserPrivilegeException("Your current security rights do not include the credit requests module.")

                    Catch ex As Exception
                        mSystemVariables.ErrorDialog.Show(ex, New System.Windows.Forms.Form(), False)
                    End Try

                    Exit Sub
                End If

                Dim objFrm = New frmSales(frmSales.SalesType.CreditRequest, False, False, False, "", "")
                objFrm.Show()
                objFrm.LoadInv(docNumber)
            End If

        End Sub

        ''' <summary>
        ''' Returns the number of a newly added account, or an empty string when none was added or
        ''' anything failed, since the empty Catch swallows every exception.
        ''' </summary>
        Public Function OpenAccountAdd() As String
            Dim accountadd = New frmAccounts()
            Try

                ' The accounts form is never shown; it is used only to run its New button logic,
                ' after choosing the first entry in its year list.
                accountadd.Hide()
                accountadd.cboYear.SelectedIndex = 0

                ' AccountNumberAdded is read after PerformClick returns, so the click must finish
                ' its whole add step before that.
                accountadd.btnNew.PerformClick()
                If Len(accountadd.AccountNumberAdded) > 0 Then
                    Return accountadd.AccountNumberAdded
                End If
            Catch
            Finally
                ' Finally closes the hidden form on every path, including the early Return and any
                ' exception.
                accountadd.Close()
            End Try
            Return ""
        End Function

        ''' <summary>
        ''' Opens the payments form and loads the payment with the given journal id; the empty
        ''' string is passed as the second LoadPY argument.
        ''' </summary>
        Public Sub OpenPayments(journalId As Long)
            Dim objfrmPayments = New frmPayments()
            objfrmPayments.TopLevel = True
            objfrmPayments.Show()
            objfrmPayments.LoadPY(journalId, "")

        End Sub

        ''' <summary>
        ''' Same as OpenPayments for receipts, passing an empty string and False as the extra LoadRC
        ''' arguments.
        ''' </summary>
        Public Sub OpenReceipts(journalId As Long)
            Dim objfrmReceipts = New frmReceipts()
            objfrmReceipts.TopLevel = True
            objfrmReceipts.Show()
            objfrmReceipts.LoadRC(journalId, "", False)
        End Sub

        ''' <summary>
        ''' Opens an empty sales form in credit note mode.
        ''' </summary>
        Public Sub OpenCN()
            Dim objfrmSales = New frmSales(frmSales.SalesType.CreditNote, False, False, False, "", "")
            objfrmSales.TopLevel = True
            objfrmSales.Show()
        End Sub

        ''' <summary>
        ''' Gives a docking tab a grey tab area with white tab text and black text on the selected
        ''' tab; any exception while styling is ignored and leaves the tab as far as it got.
        ''' </summary>
        Public Shared Sub SetC1DockingTabColor(ByRef C1DockingTab1 As C1.Win.C1Command.C1DockingTab)
            Try
                C1DockingTab1.TabAreaBackColor = Color.FromArgb(125, 132, 138)
                C1DockingTab1.TabStyle = TabStyleEnum.VisualStudio
                C1DockingTab1.VisualStyle = C1.Win.C1Command.VisualStyle.Custom
                C1DockingTab1.VisualStyleBase = C1.Win.C1Command.VisualStyle.Custom
                ' Each page's own tab color is set to the same grey as the tab area.
                For Each dockTabPage As C1.Win.C1Command.C1DockingTabPage In C1DockingTab1.TabPages
                    dockTabPage.TabBackColor = Color.FromArgb(125, 132, 138)
                    dockTabPage.TabForeColorSelected = Color.Black
                    dockTabPage.TabForeColor = Color.White

                Next
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Builds a four-line asset disposal journal for the asset with the given code and opens it
        ''' modally if the user agrees. With price 10000, recoupment 6000, proceeds 5000 and net
        ''' book value 4000, the debits are 6000 + 5000 and the credits 10000 + 1000, so the lines
        ''' balance at 11000.
        ''' </summary>
        Public Sub OpenJournalEntryForm(Code As String, Proceeds As Decimal, NetBookValue As Decimal, PurchasePrice As Decimal, DepreciationRecoupment As Decimal)

            Dim journalform = New frmJournalEntry()
            ' Any exception is swallowed by the empty Catch, and Finally closes the journal form
            ' whether or not it was shown.
            Try

                Dim objAsset = dataAccess.Assets_Select(Code, Nothing, Nothing)

                ' Answering No skips all of the building; the form, created but never shown, is
                ' closed in Finally.
                Dim result As DialogResult = MessageBox.Show("Would you like to post the Journal Now?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If result = DialogResult.Yes Then
                    ' The form is shown while invisible, so its handlers run before its grid is
                    ' filled, without it appearing on screen.
                    journalform.Visible = False
                    journalform.Show()
                    Dim AssetAccNo As String = String.Empty
                    Dim AssetAccTitle As String = String.Empty
                    Dim DeprecAccNo As String = String.Empty
                    Dim DeprecAccTitle As String = String.Empty
                    Dim ProceedsAccNo As String = String.Empty
                    Dim ProceedsAccTitle As String = String.Empty
                    Dim ProfitLossAccNo As String = String.Empty
                    Dim ProfitLossAccTitle As String = String.Empty
                    Dim AssetTypeCode As String = String.Empty

                    ' Account numbers and titles all come from the asset's type; if the type is
                    ' not found, no lines are built and no dialog appears.
                    Dim objAssetType = dataAccess.AssetTypes_Select(objAsset.strAssetTypeCode)


                    If objAssetType IsNot Nothing Then
                        DeprecAccNo = objAssetType.intDepAccNo
                        AssetAccNo = objAssetType.intAssetAccNo
                        ProfitLossAccNo = objAssetType.strProfitLossOnSaleAccNo
                        DeprecAccTitle = dataAccess.Accounts_Select(DeprecAccNo).strDesc
                        AssetAccTitle = dataAccess.Accounts_Select(AssetAccNo).strDesc
                        ProfitLossAccTitle = dataAccess.Accounts_Select(ProfitLossAccNo).strDesc

                        Dim objAccount As Global.Palladium.DAL.Account = New Global.Palladium.DAL.Account()
                        ' A search object with only the default-bank flag set; the first match
                        ' found becomes the proceeds account, and without one the proceeds line
                        ' has empty account fields.
                        objAccount.bitDefBank = True

                        Dim accounts = dataAccess.Accounts_Search(objAccount)
                        If accounts IsNot Nothing And accounts.Count > 0 Then
                            ProceedsAccNo = accounts(0).intGLNumber
                            ProceedsAccTitle = accounts(0).strDesc
                        End If

                        AssetTypeCode = objAssetType.strCode

                        journalform.txtComment.Text = "Asset Disposal"
                        ' Cuts the grid back to its first row so that only the lines added below
                        ' remain. Across these journal methods, column 1 holds the module, 2 the
                        ' account, 3 its description, 4 the asset type code, 5 the comment, 8 the
                        ' debit and 9 the credit.
                        journalform.flxEntries.Rows.Count = 1


                        ' The loop with a Select Case adds the four lines in a fixed order: asset
                        ' account, depreciation account, proceeds account, then profit or loss
                        ' account.
                        For i As Integer = 1 To 4
                            Select Case i

                                Case 1
                                    Dim newr As Row = journalform.flxEntries.Rows.Add
                                    newr.Item(1) = "GL"
                                    newr.Item(5) = "Asset Disposal"
                                    newr.Item(4) = AssetTypeCode
                                    newr.Item(2) = AssetAccNo
                                    newr.Item(3) = AssetAccTitle
                                    newr.Item(8) = 0
                                    ' The asset account is credited with the full purchase price.
                                    newr.Item(9) = PurchasePrice

                                Case 2
                                    'debit deprecation account no with deprecation recoupment
                                    Dim newr As Row = journalform.flxEntries.Rows.Add
                                    newr.Item(1) = "GL"
                                    newr.Item(5) = "Asset Disposal"
                                    newr.Item(4) = AssetTypeCode
                                    newr.Item(2) = DeprecAccNo
                                    newr.Item(3) = DeprecAccTitle
                                    newr.Item(8) = DepreciationRecoupment
                                    newr.Item(9) = 0

                                Case 3
                                    Dim newr As Row = journalform.flxEntries.Rows.Add
                                    newr.Item(1) = "GL"
                                    newr.Item(5) = "Asset Disposal"
                                    newr.Item(4) = AssetTypeCode
                                    newr.Item(2) = ProceedsAccNo
                                    newr.Item(3) = ProceedsAccTitle
                                    ' The proceeds account is debited with the sale proceeds.
                                    newr.Item(8) = Proceeds
                                    newr.Item(9) = 0

                                Case 4
                                    'credit with decision of which account no (pl on disp or deprec recouvry)
                                    Dim newr As Row = journalform.flxEntries.Rows.Add
                                    newr.Item(1) = "GL"
                                    newr.Item(5) = "Asset Disposal"
                                    newr.Item(4) = AssetTypeCode
                                    newr.Item(2) = ProfitLossAccNo
                                    newr.Item(3) = ProfitLossAccTitle


                                    ' The difference goes on whichever side balances the journal:
                                    ' proceeds 5000 against book value 4000 credits 1000, while
                                    ' proceeds 3000 against book value 4000 debits 1000. Equal
                                    ' values debit zero.
                                    If Proceeds > NetBookValue Then
                                        newr.Item(8) = 0
                                        newr.Item(9) = Proceeds - NetBookValue
                                    Else
                                        newr.Item(8) = NetBookValue - Proceeds
                                        newr.Item(9) = 0
                                    End If

                            End Select

                        Next

                        ' The journal is dated with the session date, not the disposal date.
                        journalform.dtpDate.Value = mSysVariables.dteSessionDate
                        ' WinForms cannot show a visible form modally, so the form is hidden
                        ' before ShowDialog.
                        journalform.Hide()
                        journalform.ShowDialog()


                    End If
                End If

            Catch ex As Exception

            Finally
                journalform.Close()
            End Try
        End Sub


        ''' <summary>
        ''' Turns a dictionary of depreciation entries into journal lines and opens them modally
        ''' after the user agrees; the dictionary keys are not used and each value becomes one line.
        ''' </summary>
        Public Sub OpenJournalEntryFormFromDepreciation(journalEntries As Dictionary(Of String, DepreciationEntity), DepreciateDate As Date)
            Dim journalform = New frmJournalEntry()
            Dim result As DialogResult = MessageBox.Show("Would you like to post the Journal Now?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If result = DialogResult.Yes Then
                journalform.Visible = False
                journalform.Show()
                journalform.txtComment.Text = "Asset Depreciation"
                journalform.flxEntries.Rows.Count = 1
                For Each kvp In journalEntries
                    Dim newr As Row = journalform.flxEntries.Rows.Add
                    newr.Item(1) = "GL"
                    newr.Item(2) = kvp.Value.AccountNumber
                    newr.Item(3) = kvp.Value.AccountDescription
                    newr.Item(4) = kvp.Value.AssetType
                    newr.Item(5) = "Asset Depreciation"
                    ' When either amount is negative, both are negated and switched between the
                    ' sides: Debit -50 with Credit 0 becomes debit 0 and credit 50. Otherwise they
                    ' are copied as they are.
                    If kvp.Value.Credit < 0 OrElse kvp.Value.Debit < 0 Then 'if Debit and Credit are Negative
                        newr.Item(8) = -kvp.Value.Credit
                        newr.Item(9) = -kvp.Value.Debit
                    Else 'If Debit and Credit are Not Negative
                        newr.Item(8) = kvp.Value.Debit
                        newr.Item(9) = kvp.Value.Credit
                    End If
                Next
                ' Lines are sorted by column 3, the account description.
                journalform.flxEntries.Sort(SortFlags.Ascending, 3)
                ' This journal takes the depreciation date passed in, while the other journal
                ' methods use the session date.
                journalform.dtpDate.Value = DepreciateDate
                journalform.Hide()
                journalform.ShowDialog()
            End If
        End Sub

        ''' <summary>
        ''' Builds a reversing journal for deleted depreciation history: each history row gives a
        ''' debit on its asset type's depreciation account and an equal credit on its expense
        ''' account. Lines with the same account, type, description, module and comment are then
        ''' merged and summed.
        ''' </summary>
        Public Sub OpenJournalEntryFormFromAssets(lstDepreciationHistory As List(Of DepreciationHistoryEntity))
            Dim journalform = New frmJournalEntry()
            Dim result As DialogResult = MessageBox.Show("Would you like to post the Journal Now?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If result = DialogResult.Yes Then
                journalform.Visible = False
                journalform.Show()

                ' A working table with the journal columns is used so that the two sides can be
                ' grouped and totalled before reaching the grid.
                Dim dt As DataTable = New DataTable()
                dt.Columns.Add("Module", Type.[GetType]("System.String"))
                dt.Columns.Add("Account", Type.[GetType]("System.String"))
                dt.Columns.Add("AccountDescription", Type.[GetType]("System.String"))
                dt.Columns.Add("AccountTypeCode", Type.[GetType]("System.String"))
                dt.Columns.Add("Comment", Type.[GetType]("System.String"))
                dt.Columns.Add("Debit", Type.[GetType]("System.Decimal"))
                dt.Columns.Add("Credit", Type.[GetType]("System.Decimal"))


                ' First pass, the debit side: the asset and its type are looked up again for every
                ' history row.
                For Each objDepHist In lstDepreciationHistory
                    Dim dRow As DataRow = dt.NewRow
                    dRow("Module") = "GL"
                    dRow("Comment") = "Delete Asset Depreciation"

                    Dim objAsset = dataAccess.Assets_Select(objDepHist.strAssetCode, Nothing, Nothing)
                    Dim objAssetType = dataAccess.AssetTypes_Select(objAsset.strAssetTypeCode)

                    dRow("AccountTypeCode") = objAssetType.strCode

                    dRow("Account") = objAssetType.intDepAccNo
                    Dim objAccount = dataAccess.Accounts_Select(objAssetType.intDepAccNo)
                    dRow("AccountDescription") = objAccount.strDesc
                    ' The amount comes from the first of the five update-GL flags that is True,
                    ' checked in order 1 to 5; the matching other-value field of the history row
                    ' is used.
                    If objAssetType.blnUpdateGLCode1 = True Then
                        dRow("Debit") = objDepHist.decOtherValue1
                    ElseIf objAssetType.blnUpdateGLCode2 = True Then
                        dRow("Debit") = objDepHist.decOtherValue2
                    ElseIf objAssetType.blnUpdateGLCode3 = True Then
                        dRow("Debit") = objDepHist.decOtherValue3
                    ElseIf objAssetType.blnUpdateGLCode4 = True Then
                        dRow("Debit") = objDepHist.decOtherValue4
                    ElseIf objAssetType.blnUpdateGLCode5 = True Then
                        dRow("Debit") = objDepHist.decOtherValue5
                    End If
                    dRow("Credit") = 0

                    dt.Rows.Add(dRow)
                Next

                ' Clone copies only the columns, so the second pass starts with an empty table of
                ' the same shape for the credit side.
                Dim dt2 As DataTable = dt.Clone()
                For Each objDepHist In lstDepreciationHistory
                    Dim dRow As DataRow = dt2.NewRow
                    dRow("Module") = "GL"
                    dRow("Comment") = "Delete Asset Depreciation"

                    Dim objAsset = dataAccess.Assets_Select(objDepHist.strAssetCode, Nothing, Nothing)
                    Dim objAssetType = dataAccess.AssetTypes_Select(objAsset.strAssetTypeCode)

                    dRow("AccountTypeCode") = objAssetType.strCode

                    ' The credit side uses the type's expense account instead of the depreciation
                    ' account, with the same flag-selected amount.
                    dRow("Account") = objAssetType.intExpAccNo
                    Dim objAccount = dataAccess.Accounts_Select(objAssetType.intExpAccNo)
                    dRow("AccountDescription") = objAccount.strDesc

                    If objAssetType.blnUpdateGLCode1 = True Then
                        dRow("Credit") = objDepHist.decOtherValue1
                    ElseIf objAssetType.blnUpdateGLCode2 = True Then
                        dRow("Credit") = objDepHist.decOtherValue2
                    ElseIf objAssetType.blnUpdateGLCode3 = True Then
                        dRow("Credit") = objDepHist.decOtherValue3
                    ElseIf objAssetType.blnUpdateGLCode4 = True Then
                        dRow("Credit") = objDepHist.decOtherValue4
                    ElseIf objAssetType.blnUpdateGLCode5 = True Then
                        dRow("Credit") = objDepHist.decOtherValue5
                    End If
                    dRow("Debit") = 0

                    dt2.Rows.Add(dRow)
                Next
                ' After Merge, the first table holds both sides, with debit rows and credit rows
                ' in separate rows.
                dt.Merge(dt2)

                InteropHelper.blCache = True
                ' Groups on the five text columns and sums the amounts. For example, two history
                ' rows of one type with values 100 and 150 give one depreciation-account debit of
                ' 250 and one expense-account credit of 250.
                Dim distinctIds = From dtRow In dt.AsEnumerable()
                                  Group dtRow By journal = New With {Key .AccountTypeCode = dtRow.Field(Of String)("AccountTypeCode"),
                                                                     Key .Account = dtRow.Field(Of String)("Account"),
                                                                     Key .[Module] = dtRow.Field(Of String)("Module"),
                                                                     Key .AccountDescription = dtRow.Field(Of String)("AccountDescription"),
                                                                     Key .Comment = dtRow.Field(Of String)("Comment")}
                                  Into journalGroup = Group
                                  Select New With {.[Module] = journal.[Module],
                                                   .Account = journal.Account,
                                                   .AccountDescription = journal.AccountDescription,
                                                   .AccountTypeCode = journal.AccountTypeCode,
                                                   .Comment = journal.Comment,
                                                   .Debit = journalGroup.Sum(Function(r) r.Field(Of Decimal)("Debit")),
                                                   .Credit = journalGroup.Sum(Function(r) r.Field(Of Decimal)("Credit"))}

                ' The grouped anonymous rows are turned back into a DataTable so that they can be
                ' read by column name below.
                dt = InteropHelper.ToDataTable(distinctIds)

                journalform.txtComment.Text = "Delete Asset Depreciation"
                journalform.flxEntries.Rows.Count = 1
                ' One grid line is added per grouped row, mapped to the same column positions used
                ' by the other journal methods.
                For Each journalRow As DataRow In dt.Rows
                    Dim newr As Row = journalform.flxEntries.Rows.Add
                    newr.Item(1) = journalRow("Module")
                    newr.Item(5) = journalRow("Comment")
                    newr.Item(4) = journalRow("AccountTypeCode")
                    newr.Item(2) = journalRow("Account")
                    newr.Item(3) = journalRow("AccountDescription")
                    newr.Item(8) = journalRow("Debit")
                    newr.Item(9) = journalRow("Credit")
                Next
                journalform.flxEntries.Sort(SortFlags.Ascending, 3)
                journalform.dtpDate.Value = mSysVariables.dteSessionDate
                journalform.Hide()
                journalform.ShowDialog()

            End If
        End Sub

        ''' <summary>
        ''' Builds a two-line journal for one asset type from the given depreciation history,
        ''' totalling each row's amount chosen by the type's first True update-GL flag. With no
        ''' matching type, nothing is built and no dialog appears.
        ''' </summary>
        Public Sub OpenJournalEntryFormFromAssetAdd(cboAssetTypes As String, dgDeprecationHist As List(Of DepreciationHistoryEntity))
            Dim journalform = New frmJournalEntry()
            Dim result As DialogResult = MessageBox.Show("Would you like to post the Journal Now?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If result = DialogResult.Yes Then
                journalform.Visible = False
                journalform.Show()
                Dim DebitAccNo As String = String.Empty
                Dim DebitAccTitle As String = String.Empty
                Dim CreditAccNo As String = String.Empty
                Dim CreditAccTitle As String = String.Empty
                Dim AssetTypeCode As String = String.Empty

                Dim objAssetType = dataAccess.AssetTypes_Select(cboAssetTypes)
                If objAssetType IsNot Nothing Then
                    DebitAccNo = objAssetType.intDepAccNo
                    CreditAccNo = objAssetType.intExpAccNo
                    DebitAccTitle = dataAccess.Accounts_Select(DebitAccNo).strDesc
                    CreditAccTitle = dataAccess.Accounts_Select(CreditAccNo).strDesc
                    AssetTypeCode = objAssetType.strCode

                    ' Both totals receive the same amounts, so they are always equal; they only
                    ' decide the sides of the two lines.
                    Dim totalDebit As Decimal = 0.0
                    Dim totalCredit As Decimal = 0.0
                    For Each objDepHist In dgDeprecationHist
                        If objAssetType.blnUpdateGLCode1 = True Then
                            totalDebit += objDepHist.decOtherValue1
                            totalCredit += objDepHist.decOtherValue1
                        ElseIf objAssetType.blnUpdateGLCode2 = True Then
                            totalDebit += objDepHist.decOtherValue2
                            totalCredit += objDepHist.decOtherValue2
                        ElseIf objAssetType.blnUpdateGLCode3 = True Then
                            totalDebit += objDepHist.decOtherValue3
                            totalCredit += objDepHist.decOtherValue3
                        ElseIf objAssetType.blnUpdateGLCode4 = True Then
                            totalDebit += objDepHist.decOtherValue4
                            totalCredit += objDepHist.decOtherValue4
                        ElseIf objAssetType.blnUpdateGLCode5 = True Then
                            totalDebit += objDepHist.decOtherValue5
                            totalCredit += objDepHist.decOtherValue5
                        End If
                    Next

                    journalform.txtComment.Text = "Delete Asset Depreciation"
                    journalform.flxEntries.Rows.Count = 1
                    For i As Integer = 1 To 2
                        Dim newr As Row = journalform.flxEntries.Rows.Add
                        newr.Item(1) = "GL"
                        newr.Item(5) = "Delete Asset Depreciation"
                        newr.Item(4) = AssetTypeCode
                        ' The depreciation account line: a total of 300 is debited 300, and a
                        ' total of -300 is credited 300.
                        If i = 1 Then
                            newr.Item(2) = DebitAccNo
                            newr.Item(3) = DebitAccTitle
                            If totalCredit < 0 Then
                                newr.Item(8) = 0
                                newr.Item(9) = totalCredit * -1
                            Else
                                newr.Item(8) = totalCredit
                                newr.Item(9) = 0
                            End If
                        ElseIf i = 2 Then
                            newr.Item(2) = CreditAccNo
                            newr.Item(3) = CreditAccTitle
                            If totalDebit < 0 Then
                                newr.Item(8) = totalDebit * -1
                                newr.Item(9) = 0
                            Else
                                newr.Item(8) = 0
                                newr.Item(9) = totalDebit
                            End If
                        End If
                    Next

                    journalform.flxEntries.Sort(SortFlags.Ascending, 3)
                    journalform.dtpDate.Value = mSysVariables.dteSessionDate
                    journalform.Hide()
                    journalform.ShowDialog()
                End If

            End If
        End Sub

        ''' <summary>
        ''' Builds the reversing journal for an asset disposal from the values stored on the asset,
        ''' with each of the four lines on the opposite side to OpenJournalEntryForm.
        ''' </summary>
        Public Sub OpenJournalEntryFormAssetDisposalOnReverse(Asset As AssetEntity)
            Dim journalform = New frmJournalEntry()
            Dim result As DialogResult = MessageBox.Show("Would you like to post the Journal Now?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If result = DialogResult.Yes Then

                journalform.Visible = False
                journalform.Show()

                Dim AssetAccNo As String = String.Empty
                Dim AssetAccTitle As String = String.Empty
                Dim DeprecAccNo As String = String.Empty
                Dim DeprecAccTitle As String = String.Empty
                Dim ProceedsAccNo As String = String.Empty
                Dim ProceedsAccTitle As String = String.Empty
                Dim ProfitLossAccNo As String = String.Empty
                Dim ProfitLossAccTitle As String = String.Empty
                Dim AssetTypeCode As String = String.Empty

                Dim objAssetType = dataAccess.AssetTypes_Select(Asset.AssetTypeCode)


                If objAssetType IsNot Nothing Then
                    DeprecAccNo = objAssetType.intDepAccNo
                    AssetAccNo = objAssetType.intAssetAccNo
                    ProfitLossAccNo = objAssetType.strProfitLossOnSaleAccNo
                    DeprecAccTitle = dataAccess.Accounts_Select(DeprecAccNo).strDesc
                    AssetAccTitle = dataAccess.Accounts_Select(AssetAccNo).strDesc
                    ProfitLossAccTitle = dataAccess.Accounts_Select(ProfitLossAccNo).strDesc

                    Dim objAccount As Global.Palladium.DAL.Account = New Global.Palladium.DAL.Account()
                    objAccount.bitDefBank = True

                    Dim accounts = dataAccess.Accounts_Search(objAccount)
                    If accounts IsNot Nothing And accounts.Count > 0 Then
                        ProceedsAccNo = accounts(0).intGLNumber
                        ProceedsAccTitle = accounts(0).strDesc
                    End If

                    AssetTypeCode = objAssetType.strCode
                    Dim PurchasePrice As Decimal = Asset.PurchasePrice
                    ' The multiplication binds before the subtractions, so the value is price plus
                    ' profit or loss minus disposal amount: 10000 + 1000 - 5000 gives 6000.
                    Dim NetBookValue As Decimal = Asset.PurchasePrice - Asset.ProfitOrLossOnSale * -1 - Asset.DisposalAmount
                    Dim Proceeds As Decimal = Asset.DisposalAmount
                    Dim ProfitLoss As Decimal = Asset.ProfitOrLossOnSale

                    journalform.txtComment.Text = "Asset Disposal"
                    journalform.flxEntries.Rows.Count = 1


                    ' With price 10000, profit 1000 and disposal 5000, the lines debit 10000 and
                    ' 1000 and credit 6000 and 5000, which balance at 11000.
                    For i As Integer = 1 To 4
                        Select Case i

                            Case 1
                                'debit asset account no with asset value amount
                                Dim newr As Row = journalform.flxEntries.Rows.Add
                                newr.Item(1) = "GL"
                                newr.Item(5) = "Asset Disposal"
                                newr.Item(4) = AssetTypeCode
                                newr.Item(2) = AssetAccNo
                                newr.Item(3) = AssetAccTitle
                                newr.Item(8) = PurchasePrice
                                newr.Item(9) = 0

                            Case 2
                                Dim newr As Row = journalform.flxEntries.Rows.Add
                                newr.Item(1) = "GL"
                                newr.Item(5) = "Asset Disposal"
                                newr.Item(4) = AssetTypeCode
                                newr.Item(2) = DeprecAccNo
                                newr.Item(3) = DeprecAccTitle
                                newr.Item(8) = 0
                                ' The depreciation account is credited with the value computed
                                ' above.
                                newr.Item(9) = NetBookValue

                            Case 3
                                'credit bank account with proceeds
                                Dim newr As Row = journalform.flxEntries.Rows.Add
                                newr.Item(1) = "GL"
                                newr.Item(5) = "Asset Disposal"
                                newr.Item(4) = AssetTypeCode
                                newr.Item(2) = ProceedsAccNo
                                newr.Item(3) = ProceedsAccTitle
                                newr.Item(8) = 0
                                newr.Item(9) = Proceeds

                            Case 4
                                'credit with decision of which account no (pl on disp or deprec recouvry)
                                Dim newr As Row = journalform.flxEntries.Rows.Add
                                newr.Item(1) = "GL"
                                newr.Item(5) = "Asset Disposal"
                                newr.Item(4) = AssetTypeCode
                                newr.Item(2) = ProfitLossAccNo
                                newr.Item(3) = ProfitLossAccTitle
                                ' A positive profit or loss is debited, and zero or a negative
                                ' value is credited as its absolute amount; -500 credits 500.
                                If ProfitLoss > 0 Then
                                    newr.Item(8) = ProfitLoss
                                    newr.Item(9) = 0
                                Else
                                    newr.Item(8) = 0
                                    newr.Item(9) = ProfitLoss * -1
                                End If
                        End Select

                    Next

                    journalform.dtpDate.Value = mSysVariables.dteSessionDate
                    journalform.Hide()
                    journalform.ShowDialog()

                End If
            End If
        End Sub




        ''' <summary>
        ''' Opens the receivables browser already filtered to one customer. The filter fields are
        ''' set after Show, then RefreshData runs before LoadColumnSettings, so the data is loaded
        ''' with those filters.
        ''' </summary>
        Public Sub OpenBrowserARForm(custNumber As String, custName As String)
            Dim objFrmBrowserAR = New frmBrowserAR(True)
            objFrmBrowserAR.Show()
            objFrmBrowserAR.txtCustNumber.Text = custNumber
            objFrmBrowserAR.txtCustName.Text = custName
            objFrmBrowserAR.cboShowQuotes.SelectedIndex = 0


            objFrmBrowserAR.RefreshData(False)
            objFrmBrowserAR.LoadColumnSettings()

        End Sub

        ''' <summary>
        ''' Opens the inventory enquiry browser for the given part and customer name, passing an
        ''' empty string as its third argument.
        ''' </summary>
        Public Sub OpenInventoryEnquiriesForm(partNumber As String, CustName As String)
            Dim objfrmBrowserInv = New frmBrowserInv(partNumber, CustName, "")
            objfrmBrowserInv.Show()

        End Sub

        ''' <summary>
        ''' Opens the journal entry form non-modally and loads the given document number into it.
        ''' </summary>
        Public Sub OpenJournalEntryFormUsingDocNumber(strDocNumber As String)
            Dim objfrmJournal = New frmJournalEntry()
            objfrmJournal.Show()
            objfrmJournal.LoadDocument(strDocNumber)
        End Sub

        ''' <summary>
        ''' Runs the hidden inventory form's New button and returns what was added. In
        ''' freehand-quote mode it returns the part number and description read back from the form,
        ''' giving two entries; otherwise it returns the added part number alone, or an empty list
        ''' if none.
        ''' </summary>
        Public Function OpenInventoryForm(blnSalesFreehandQuotes As Boolean, strNewPart As String, strNewPartDesc As String, strNewVendNumber As String) As List(Of String)

            Dim inventoryform = New frmInvItems
            Dim UpdatedInventories As New List(Of String)
            Try
                inventoryform.Hide()
                ' These fields are set before PerformClick so that the New button's code runs with
                ' the given quote settings and part values.
                inventoryform.blnSalesFreehandQuotes = blnSalesFreehandQuotes
                inventoryform.strNewPart = strNewPart
                inventoryform.strNewPartDesc = strNewPartDesc
                inventoryform.strNewVendNumber = strNewVendNumber

                inventoryform.btnNew.PerformClick()
                If blnSalesFreehandQuotes = True Then

                    ' The values are read back after the click, so they can differ from those
                    ' passed in if the add step changed them.
                    Dim partnumber As String = inventoryform.strNewPart
                    Dim partdesc As String = inventoryform.strNewPartDesc

                    UpdatedInventories.Add(partnumber)
                    UpdatedInventories.Add(partdesc)

                ElseIf Len(inventoryform.ItemPartNumberAdded) > 0 Then
                    Dim partnumber As String = inventoryform.ItemPartNumberAdded
                    UpdatedInventories.Add(partnumber)
                End If
            Catch
            Finally
                ' The hidden form is always closed; if an exception occurred, the list holds
                ' whatever was added before it.
                inventoryform.Close()
            End Try
            Return UpdatedInventories


        End Function

        ''' <summary>
        ''' Shows the bin location picker modally for the given location and returns the text of the
        ''' first selected bin, or an empty string when nothing is selected.
        ''' </summary>
        Public Function OpenBinPicker(txtlocation As String) As String
            Dim BinPickerForm = New frmInvBinLocationPicker(txtlocation)

            If BinPickerForm.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                BinPickerForm.Close()
            End If

            ' The selected items are still read from the picker after the dialog has ended.
            If Not IsNothing(BinPickerForm.lvwInventory) And Not IsNothing(BinPickerForm.lvwInventory.SelectedItems) AndAlso BinPickerForm.lvwInventory.SelectedItems.Count > 0 Then
                Dim binLocation As String = BinPickerForm.lvwInventory.SelectedItems.Item(0).Text
                Return binLocation
            Else
                Return ""
            End If
        End Function

        ''' <summary>
        ''' Opens the sales import and export form modally.
        ''' </summary>
        Public Sub OpenSalesImportExport()
            Dim objfrmSalesImportExport = New frmSalesImportExport()
            objfrmSalesImportExport.ShowDialog()
        End Sub

        ''' <summary>
        ''' Opens one purchase form for each distinct vendor in a freehand quote, in requisition,
        ''' order or invoice mode according to the transfer type; any other type opens nothing.
        ''' </summary>
        Public Sub OpenConvertAPFromFreehandQuotes(strTransferType As String, ByVal lstsales As List(Of FreehandQuotesEntity), txtDocNumber As String, txtCustNumber As String)
            ' Sorting by vendor name puts equal names next to each other, so comparing each name
            ' with the previous one finds every vendor once. Names B, A, empty and A open forms
            ' for A and then B.
            lstsales = lstsales.OrderBy(Function(x) x.VendName).ToList()
            Dim strFirstVendName As String = ""
            Dim strVendName As String = ""

            Select Case strTransferType
                Case "PQ"
                    For i As Integer = 0 To lstsales.Count - 1 Step 1
                        Dim freehandQuote As FreehandQuotesEntity = lstsales.Item(i)

                        ' Rows with an empty vendor name are skipped and do not change the
                        ' remembered previous name.
                        If Len(freehandQuote.VendName) > 0 Then
                            strVendName = freehandQuote.VendName
                            If Not strFirstVendName = strVendName Then
                                Dim objfrmP = New frmPurchases(frmPurchases.PurchaseType.Requisition, False)
                                objfrmP.Show()
                                ' The freehand-quote fields and the vendor are set before
                                ' LoadDocument is called on the quote's document number.
                                objfrmP.blnSalesFreehandQuotes = True
                                objfrmP.strSalesFQDocNumber = txtDocNumber
                                objfrmP.strSalesFQCustName = txtCustNumber
                                objfrmP.txtVendNumber.Text = strVendName
                                objfrmP.strFQVendNumber = strVendName
                                objfrmP.blnSalesFQCurrencyDiffers = freehandQuote.IsCurrencyDifferes
                                objfrmP.LoadDocument(txtDocNumber)

                                ' DoEvents lets the new form finish showing before it is brought
                                ' to the front, which matters because several forms may open one
                                ' after another in this loop.
                                Windows.Forms.Application.DoEvents()
                                objfrmP.Activate()
                            End If
                            strFirstVendName = strVendName
                        End If
                    Next
                Case "PO"
                    For i As Integer = 0 To lstsales.Count - 1 Step 1
                        Dim freehandQuote As FreehandQuotesEntity = lstsales.Item(i)
                        If Len(freehandQuote.VendName) > 0 Then
                            strVendName = freehandQuote.VendName
                            If Not strFirstVendName = strVendName Then
                                Dim objfrmP = New frmPurchases(frmPurchases.PurchaseType.PurchaseOrder, False)
                                objfrmP.Show()
                                objfrmP.blnSalesFreehandQuotes = True
                                objfrmP.strSalesFQDocNumber = txtDocNumber
                                objfrmP.strSalesFQCustName = txtCustNumber
                                objfrmP.txtVendNumber.Text = strVendName
                                objfrmP.strFQVendNumber = strVendName
                                objfrmP.blnSalesFQCurrencyDiffers = freehandQuote.IsCurrencyDifferes
                                objfrmP.LoadDocument(txtDocNumber)

                                Windows.Forms.Application.DoEvents()
                                objfrmP.Activate()
                            End If
                            strFirstVendName = strVendName
                        End If
                    Next

                Case "PI"
                    For i As Integer = 0 To lstsales.Count - 1 Step 1
                        Dim freehandQuote As FreehandQuotesEntity = lstsales.Item(i)
                        If Len(freehandQuote.VendName) > 0 Then
                            strVendName = freehandQuote.VendName
                            If Not strFirstVendName = strVendName Then
                                Dim objfrmP = New frmPurchases(frmPurchases.PurchaseType.PurchaseInvoice, False)
                                objfrmP.Show()
                                objfrmP.blnSalesFreehandQuotes = True
                                objfrmP.strSalesFQDocNumber = txtDocNumber
                                objfrmP.strSalesFQCustName = txtCustNumber
                                objfrmP.txtVendNumber.Text = strVendName
                                objfrmP.strFQVendNumber = strVendName
                                objfrmP.blnSalesFQCurrencyDiffers = freehandQuote.IsCurrencyDifferes
                                ' The invoice mode loads through LoadPI instead of LoadDocument,
                                ' like the PI- branch of OpenPurchaseWithDocNumber.
                                objfrmP.LoadPI(txtDocNumber)

                                Windows.Forms.Application.DoEvents()
                                objfrmP.Activate()
                            End If
                            strFirstVendName = strVendName
                        End If
                    Next

            End Select
        End Sub

        ''' <summary>
        ''' Switches the current user: the last logon is updated for the user held before the
        ''' switch, then the user with the given name is loaded into the shared current-user
        ''' variable.
        ''' </summary>
        Public Sub SetUserData(strUserName As String)
            Dim objDAL As clUsers = New clUsers
            objDAL.UpdateLastLogon(mSystemVariables.PL_oCurrentUser)
            mSystemVariables.PL_oCurrentUser = objDAL.Item(strUserName)

            'Update the Landing page
            For Each currentWindow As System.Windows.Window In System.Windows.Application.Current.Windows
                ' Landing page windows are found by whether the string form of their data context
                ' contains LandingPage, and the matching context is cast to the landing page view
                ' model so its user name can be updated.
                If Not currentWindow Is Nothing AndAlso
                  Not currentWindow.DataContext Is Nothing AndAlso
                  currentWindow.DataContext.ToString().Contains("LandingPage") Then
                    CType(currentWindow.DataContext, Global.Palladium.ViewModels.ViewModels.Home.LandingPageViewModel).UserName = strUserName
                End If
            Next
        End Sub

        ''' <summary>
        ''' Returns whatever serial number or name the disk information class reports.
        ''' </summary>
        Public Function GetHDDInfo() As String
            Dim hddinfo As clHDDInfo = New clHDDInfo()
            Return hddinfo.GetSerialOrName()
        End Function

        ''' <summary>
        ''' Moves all database access to a new connection string: this instance's data access
        ''' object, the shared string that new data access objects are built from, and the shared
        ''' connection that OpenAssetRepair opens and queries.
        ''' </summary>
        Public Sub SetNewConnectionString(dbConnectSTR As String)
            dataAccess = New Global.Palladium.DAL.DAL(dbConnectSTR)
            mSysVariables.PL_CurrentConnectionString = dbConnectSTR
            mSystemVariables.cn = New SqlConnection(dbConnectSTR)
        End Sub

        ''' <summary>
        ''' Totals the repair charges of a workshop document's parts, shows the asset repair window
        ''' with that total as a single line, and saves an asset repair record when the window
        ''' returns OK. Any exception is shown in the modal error dialog.
        ''' </summary>
        Public Sub OpenAssetRepair(intAssetCostType As Integer, docNumber As String, assetNumber As String, ProcessDocDTEntities As System.Collections.ObjectModel.ObservableCollection(Of SalesEntity), DocDate As Date, Optional addInfo As String = "")
            Try

                'Sets current value of Asset repair cost to be inputted at cost price in repair window
                Dim decRepairPrice As Decimal = 0.0

                Dim strPartNumber As String = String.Empty
                Dim strPartDesc As String = String.Empty
                ' Line number 1 is used both for the single grid line and for the saved repair.
                Dim lineCount As Integer = 1

                Dim totalRepairQty As Decimal = 0

                For Each salesRow As SalesEntity In ProcessDocDTEntities
                    ' The part number and description saved with the repair come from the document
                    ' line numbered 1.
                    If salesRow.LineNumber = 1 Then
                        strPartNumber = salesRow.Number
                        strPartDesc = salesRow.Description
                    End If
                    totalRepairQty = totalRepairQty + salesRow.UsedQty
                    ' The shared connection is opened only if it is not open already, and it is
                    ' left open afterwards.
                    If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                    Dim objCmdRepairCharge As New SqlClient.SqlCommand("select top(1) decRepairCharge from tblinv where strpartnumber = @sqpartnumber", mSystemVariables.cn)
                    objCmdRepairCharge.Parameters.AddWithValue("@sqpartnumber", salesRow.Number)
                    ' A part with no inventory row makes ExecuteScalar return Nothing, which
                    ' converts to a charge of zero.
                    Dim decRepairCharge As Decimal = objCmdRepairCharge.ExecuteScalar()
                    ' The repair price is the sum of charge times used quantity; for example,
                    ' charges 20 and 15 with quantities 3 and 2 give 60 + 30 = 90.
                    decRepairPrice = decRepairPrice + (decRepairCharge * salesRow.UsedQty)
                Next

                Dim rpars = New frmAssetRepair()
                rpars.ucAssetRepairs.intAssetCostType = intAssetCostType
                rpars.ucAssetRepairs.strSelectedAssetCode = assetNumber
                rpars.ucAssetRepairs.txtDocNumber.Text = docNumber
                ' The grid headers are renamed because this window shows the document as a single
                ' job line instead of inventory parts.
                rpars.ucAssetRepairs.colPartNumber.Header = "Document Number"
                rpars.ucAssetRepairs.colPartDesc.Header = "Additional Info"
                rpars.ucAssetRepairs.colQty.Header = "Job"
                rpars.ucAssetRepairs.colPrice.Header = "Cost"

                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

                'Create FlexGrid DATA TABLE
                Dim documentLinesDataTable As DataTable = New DataTable()
                documentLinesDataTable.Columns.Add("DocId", GetType(String))
                documentLinesDataTable.Columns.Add("LineNo", GetType(Integer))
                documentLinesDataTable.Columns.Add("PartNumber", GetType(String))
                documentLinesDataTable.Columns.Add("PartDesc", GetType(String))
                documentLinesDataTable.Columns.Add("Qty", GetType(Decimal))
                documentLinesDataTable.Columns.Add("Price", GetType(Decimal))
                documentLinesDataTable.Columns.Add("Amount", GetType(Decimal))

                ' A separate data access object built from the shared connection string is used
                ' for saving the repair.
                Dim repairDal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
                Dim documentLinesDataTableRow As DataRow = documentLinesDataTable.NewRow()
                documentLinesDataTableRow("docid") = docNumber
                documentLinesDataTableRow("lineno") = lineCount
                ' The document number fills the part-number column, which is headed Document
                ' Number above, and the additional info fills the description column.
                documentLinesDataTableRow("partnumber") = docNumber
                documentLinesDataTableRow("partdesc") = addInfo
                ' One job at the total price, so quantity 1 makes amount and price equal.
                documentLinesDataTableRow("qty") = 1
                documentLinesDataTableRow("price") = decRepairPrice
                documentLinesDataTableRow("Amount") = decRepairPrice
                documentLinesDataTable.Rows.Add(documentLinesDataTableRow)

                rpars.ucAssetRepairs.documentLinesDataTable = documentLinesDataTable
                rpars.ucAssetRepairs.IsPurchaseInvoiceAdjust = False
                Dim strDocDate As DevExpress.Xpf.Editors.BaseEdit = rpars.ucAssetRepairs.dtpRepairDate
                strDocDate.EditValue = DocDate
                rpars.ucAssetRepairs.blnFromWorkshop = True
                rpars.ucAssetRepairs.decAssetRepairCost = decRepairPrice


                If rpars.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Dim objAssetRepair = New AssetRepair()
                    objAssetRepair.strAssetCode = rpars.ucAssetRepairs.strSelectedAssetCode
                    ' The repair date is read back from the date editor, so a date changed in the
                    ' window is the one saved.
                    objAssetRepair.dteRepairDate = CDate(strDocDate.EditValue)
                    objAssetRepair.strCostCode = rpars.ucAssetRepairs.txtCostType.Text
                    objAssetRepair.strVendNumber = "Workshop"
                    ' The cost saved is the total computed here, not a value read back from the
                    ' window.
                    objAssetRepair.decCost = decRepairPrice
                    objAssetRepair.strAddInfo = rpars.ucAssetRepairs.txtAddInfo.Text
                    objAssetRepair.strInvPDocID = rpars.ucAssetRepairs.txtDocNumber.Text
                    objAssetRepair.strPartNumber = strPartNumber
                    objAssetRepair.intLineNo = lineCount
                    objAssetRepair.intAssetCostType = intAssetCostType


                    repairDal.AssetRepairs_Save(objAssetRepair, False)

                End If

            Catch ex As Exception

                mSystemVariables.ErrorDialog.ShowDialog(ex, New System.Windows.Forms.Form(), False)

            End Try
        End Sub



        ''' <summary>
        ''' Shows the vendor picker modally and returns the picked vendor number, or an empty string
        ''' when it is cancelled or an exception is shown in the error dialog.
        ''' </summary>
        Public Function OpenVendorPicker() As String
            Try
                Dim vendorpickerform = New frmVendorPickerNew(True, "", "", Date.MinValue, False, "", Nothing)
                If vendorpickerform.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    Return vendorpickerform.strVendNumberPicked
                Else
                    Return String.Empty

                End If
            Catch ex As Exception

                mSystemVariables.ErrorDialog.ShowDialog(ex, New System.Windows.Forms.Form(), False)

                Return ""
            End Try
        End Function

        ''' <summary>
        ''' Shows the GL account segmentation window modally and returns its Result value once it
        ''' closes.
        ''' </summary>
        Public Function OpenGLAccountSegmentation() As Boolean
            Dim GLAccountWindow As New ucGLAccountSegmentation()
            GLAccountWindow.ShowDialog()
            Return GLAccountWindow.Result
        End Function

        ''' <summary>
        ''' Opens Purchase Reorder Screen to process document automatically.
        ''' </summary>
        Public Sub OpenPurchaseReorderFromQuotation(DocNumber As String)
            ' Sets the process-job flag and document number before ShowDialog, so the reorder
            ' screen has them when it opens.
            Dim frmPurchaseReorder As New winPurchaseReorder
            frmPurchaseReorder.blnFromProcessJob = True
            frmPurchaseReorder.DocNumberPJ = DocNumber
            frmPurchaseReorder.ShowDialog()
        End Sub

        ''' <summary>
        ''' 005's documents-awaiting-approval view opens a pending purchase requisition for its
        ''' approver, as FrmPODocsAwaitingApproval's double-click does.
        ''' </summary>
        Public Sub OpenAwaitingPRApprovalFormByDocNumber(docNumber As String)
            Dim frmPO As New frmPurchases(frmPurchases.PurchaseType.Requisition, False)
            ' The approver flag and number are set before ShowDialog, so the requisition form
            ' opens on that pending document.
            frmPO.blnLoadApproverDoc = True
            frmPO.strApproverDocNumber = docNumber
            frmPO.ShowDialog()
        End Sub

        ''' <summary>The same view's pending inventory requisition, opened for approval.</summary>
        Public Sub OpenAwaitingIRApprovalFormByDocNumber(docNumber As String)
            Dim frmIR As New frmInvAdjustments
            ' The adjustment type is set first, putting the form into approval mode, before the
            ' approver document number is given.
            frmIR.SetAdjustmentType(Settings.mEnums.PL_AdjustmentDocType.PL_IRApproval)
            frmIR.blnLoadApproverDoc = True
            frmIR.strApproverDocNumber = docNumber
            frmIR.ShowDialog()
        End Sub

    End Class
End Namespace
