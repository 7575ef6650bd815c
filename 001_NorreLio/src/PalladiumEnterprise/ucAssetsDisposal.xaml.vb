' Lists fixed assets in a grid filtered by disposal state and active state, and opens the disposal
' dialog or reverses an existing disposal for the selected asset. Loading sets both combo boxes,
' runs the first RefreshForm, and only then attaches the combo handlers, so each later change in
' either combo reloads the grid. Editing, double-clicking, selection changes and reversal all
' re-read the selected asset by its code through the data layer rather than using the grid row.
' After a dialog closes with OK or a disposal is reversed, the grid is reloaded with the current
' combo selections.
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Forms.Integration
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.GlobalOperations
Imports Palladium.DAL
Imports DevExpress.Xpf.Grid

Namespace NorreLio.PalladiumEnterprise
Public Class ucAssetsDisposal
    ''' <summary>
    ''' Windows Forms form that hosts this WPF control; it is passed as the owner of error dialogs
    ''' and stays Nothing if the host cannot be found.
    ''' </summary>
    Dim parentForm As Form
    ''' <summary>
    ''' Data layer built on load from the current connection string and shared by every handler
    ''' below, so nothing here may run before Loaded.
    ''' </summary>
    Dim dataAccess As DAL

    Private Sub UserControl_Loaded(sender As Object, e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        ' Must be created before refreshForm below, which reads through it.
        dataAccess = New DAL(mSysVariables.PL_CurrentConnectionString)

        'Grab the Form That Hosts Me
        Dim source As System.Windows.Interop.HwndSource =
            TryCast(System.Windows.PresentationSource.FromVisual(Me), System.Windows.Interop.HwndSource)
        ' The control sits inside an ElementHost, so the hosting form is reached by mapping the
        ' WPF window handle back to that host control and taking its parent.
        If Not source Is Nothing Then
            Dim element As ElementHost = TryCast(System.Windows.Forms.Control.FromChildHandle(source.Handle), ElementHost)
            parentForm = TryCast(element.Parent, Form)
        End If

        ' Defaults are "not disposed" (filter 2) and "active only" (status 1); the same values are
        ' passed straight to refreshForm so the first load matches the combos.
        cboFilter.SelectedIndex = 2
        cboStatus.SelectedIndex = 1
        refreshForm(1, 2)

        ' Handlers are attached after the defaults are set, so setting SelectedIndex above does
        ' not trigger extra reloads.
        AddHandler cboFilter.SelectionChanged, AddressOf cboFilter_SelectionChanged
        AddHandler cboStatus.SelectionChanged, AddressOf cboStatus_SelectionChanged
    End Sub

    ''' <summary>
    ''' assetStatus 0 keeps inactive assets and 1 keeps only those with bitInactive False;
    ''' filterIndex 0 is all assets, 1 only those with a disposal date and 2 only those without one.
    ''' Any other pair leaves the list empty.
    ''' </summary>
    Private Sub RefreshForm(assetStatus As Integer, ByVal filterIndex As Integer)
        Try
            ' Clears the grid first so a failure part way leaves it empty rather than showing
            ' stale rows.
            dgItems.ItemsSource = Nothing
            Dim assetList As New List(Of Asset)
            Select Case filterIndex
                Case 0
                    If assetStatus = 0 Then
                        assetList = dataAccess.Assets_SelectAll()
                    ElseIf assetStatus = 1 Then
                        ' For this case the inactive filter is applied by the search call rather
                        ' than in memory.
                        Dim srch As New Asset
                        srch.bitInactive = False
                        assetList = dataAccess.Assets_Search(srch)
                    End If

                Case 1
                    assetList = dataAccess.Assets_SelectAll()
                    ' Disposed assets are those whose nullable disposal date has a value; the
                    ' active filter is then applied to that subset.
                    Dim tempAssetList As New List(Of Asset)
                    For Each item In assetList
                        If item.dteDisposalDate.HasValue Then
                            tempAssetList.Add(item)
                        End If
                    Next
                    If assetStatus = 0 Then
                        assetList = tempAssetList
                    ElseIf assetStatus = 1 Then
                        assetList = New List(Of Asset)
                        For Each item In tempAssetList
                            If item.bitInactive = False Then
                                assetList.Add(item)
                            End If
                        Next
                    End If
                Case 2
                    assetList = dataAccess.Assets_SelectAll()
                    ' Mirror of case 1: keeps assets with no disposal date, then optionally drops
                    ' inactive ones.
                    Dim tempAssetList As New List(Of Asset)
                    For Each item In assetList
                        If Not item.dteDisposalDate.HasValue Then
                            tempAssetList.Add(item)
                        End If
                    Next
                    If assetStatus = 0 Then
                        assetList = tempAssetList
                    ElseIf assetStatus = 1 Then
                        assetList = New List(Of Asset)
                        For Each item In tempAssetList
                            If item.bitInactive = False Then
                                assetList.Add(item)
                            End If
                        Next
                    End If
            End Select

            ' Each asset is copied into an AssetExt so the grid can show a center path and asset
            ' type description alongside the base fields.
            Dim extList As New List(Of AssetExt)
            For Each item In assetList
                Dim tempAsset As New AssetExt
                'Copy the Base Properties to the Extended Class
                tempAsset = DirectCast(General.CopyBasePropertiesToDerivedClass(item, tempAsset), AssetExt)
                If Not IsNothing(tempAsset.uidCenterID) Then
                    ' Uses the shared connection, opening it only if needed; the Finally block
                    ' below closes it after all rows are processed.
                    If Not mSystemVariables.cn.State = ConnectionState.Open Then
                        mSystemVariables.cn.Open()
                    End If
                    ' Center path is level 1 followed by each non-null level 2 to 5 joined with
                    ' backslashes, e.g. levels "A", "B", null, null, null give "A\B". Level 1 is
                    ' read without a null check.
                    Dim cmdCenter As New SqlClient.SqlCommand("SELECT strLvl1, strLvl2, strLvl3, strLvl4, strLvl5 FROM tblCenters WHERE uidCenterID = @SQCenterID", mSystemVariables.cn)
                    cmdCenter.Parameters.AddWithValue("@SQCenterID", item.uidCenterID)
                    Dim centerName As String = ""
                    Using readerCenter As SqlClient.SqlDataReader = cmdCenter.ExecuteReader
                        readerCenter.Read()
                        centerName = CType(readerCenter.Item(0), String)
                        If readerCenter.IsDBNull(1) = False Then centerName += "\" & CType(readerCenter.Item(1), String)
                        If readerCenter.IsDBNull(2) = False Then centerName += "\" & CType(readerCenter.Item(2), String)
                        If readerCenter.IsDBNull(3) = False Then centerName += "\" & CType(readerCenter.Item(3), String)
                        If readerCenter.IsDBNull(4) = False Then centerName += "\" & CType(readerCenter.Item(4), String)
                        readerCenter.Close()
                    End Using
                    tempAsset.CenterName = centerName
                End If
                ' One asset type lookup per row, keyed by the trimmed type code.
                tempAsset.AssetType = dataAccess.AssetTypes_Select(item.strAssetTypeCode.Trim()).strDescription
                extList.Add(tempAsset)
            Next

            dgItems.ItemsSource = extList
        Catch ex As Exception
            dgItems.ItemsSource = Nothing
            ' Any failure in loading or lookups shows the error dialog owned by the hosting form
            ' instead of propagating.
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        Finally
            ' Closes the shared connection whatever happened, and ignores any error from closing
            ' so it cannot mask the original outcome.
            Try
                If Not mSystemVariables.cn.State = ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    Private Sub mnuEdit_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles mnuEdit.Click
        ' A nonzero count converts to True, so the dialog opens only when something is selected.
        If dgItems.SelectedItems.Count Then
            Dim myForm As New frmAssetDisposal
            Try
                ' Re-reads the asset by code so the dialog is filled from stored values, not the
                ' grid's copy.
                Dim item As Asset = dataAccess.Assets_Select(TryCast(dgItems.SelectedItem, Asset).strAssetCode)
                myForm.ucAssetDisposal.txtCode.Text = item.strAssetCode
                myForm.ucAssetDisposal.txtDescription.Text = item.strAssetDesc
                ' The last date starts at the purchase date and is moved forward below to the
                ' latest depreciation date, if any is later.
                myForm.ucAssetDisposal.dteLastDate = item.dtePurchaseDate.Value
                myForm.ucAssetDisposal.nudPurchasePrice.Value = item.decPurchasePrice.Value
                myForm.ucAssetDisposal.nudRevaluationValue.Value = item.decRevaluationValue.Value

                Dim srchRec As New DepreciationHistory
                srchRec.strAssetCode = item.strAssetCode
                ' Depreciation history for this asset drives both the last date and the
                ' accumulated depreciation total.
                Dim lstrecs As List(Of DepreciationHistory) = dataAccess.DepreciationHistory_Search(srchRec)
                Dim decNetBookValue As Decimal = 0
                If lstrecs.Count > 0 Then
                    For Each rec As DepreciationHistory In lstrecs
                        If rec.dteDepreciationDate > myForm.ucAssetDisposal.dteLastDate Then
                            myForm.ucAssetDisposal.dteLastDate = rec.dteDepreciationDate
                        End If
                    Next

                    ' Only the first asset type flag that is set, checked 1 to 5, chooses which
                    ' value set is summed; if none is set the total stays 0.
                    Dim nbvAssetType As AssetType = dataAccess.AssetTypes_Select(item.strAssetTypeCode)
                    If nbvAssetType.blnNBVDisplay1 Then
                        For Each r As DepreciationHistory In lstrecs
                            ' E.g. history rows with decOtherValue1 of 1000 and 1500 and an
                            ' opening value of 500 give an accumulated total of 3000.
                            decNetBookValue = decNetBookValue + r.decOtherValue1
                        Next
                        decNetBookValue = decNetBookValue + item.decOpeningAccumulatedDepreciation1
                    ElseIf nbvAssetType.blnNBVDisplay2 Then
                        For Each r As DepreciationHistory In lstrecs
                            decNetBookValue = decNetBookValue + r.decOtherValue2
                        Next
                        decNetBookValue = decNetBookValue + item.decOpeningAccumulatedDepreciation2
                    ElseIf nbvAssetType.blnNBVDisplay3 Then
                        For Each r As DepreciationHistory In lstrecs
                            decNetBookValue = decNetBookValue + r.decOtherValue3
                        Next
                        decNetBookValue = decNetBookValue + item.decOpeningAccumulatedDepreciation3
                    ElseIf nbvAssetType.blnNBVDisplay4 Then
                        For Each r As DepreciationHistory In lstrecs
                            decNetBookValue = decNetBookValue + r.decOtherValue4
                        Next
                        decNetBookValue = decNetBookValue + item.decOpeningAccumulatedDepreciation4
                    ElseIf nbvAssetType.blnNBVDisplay5 Then
                        For Each r As DepreciationHistory In lstrecs
                            decNetBookValue = decNetBookValue + r.decOtherValue5
                        Next
                        decNetBookValue = decNetBookValue + item.decOpeningAccumulatedDepreciation5
                    End If
                Else
                    ' With no history at all, the five opening accumulated depreciation values are
                    ' summed without regard to the type's flags.
                    decNetBookValue = decNetBookValue + (item.decOpeningAccumulatedDepreciation1 + item.decOpeningAccumulatedDepreciation2 + item.decOpeningAccumulatedDepreciation3 + item.decOpeningAccumulatedDepreciation4 + item.decOpeningAccumulatedDepreciation5)
                End If
                ' The accumulated total is shown as depreciation recoupment and also subtracted to
                ' give net book value.
                myForm.ucAssetDisposal.nudDepreciationRecoupment.Value = decNetBookValue
                Dim dcNetBookValue As Decimal = 0
                ' A positive revaluation replaces purchase price as the base: purchase 10000, no
                ' revaluation and 3000 accumulated give a net book value of 7000.
                If item.decRevaluationValue > 0 Then
                    dcNetBookValue = item.decRevaluationValue - decNetBookValue
                Else
                    dcNetBookValue = item.decPurchasePrice - decNetBookValue
                End If

                myForm.ucAssetDisposal.nudNetBookValue.Value = dcNetBookValue
                ' A disposed asset shows its recorded disposal and has the date, proceeds and
                ' reason button locked; otherwise the dialog starts at the session date with zero
                ' amounts and editing enabled.
                If item.dteDisposalDate IsNot Nothing Then
                    myForm.ucAssetDisposal.dtpDisposalDate.EditValue = item.dteDisposalDate
                    myForm.ucAssetDisposal.txtDisposalReason.Text = item.strDisposalCode
                    myForm.ucAssetDisposal.nudProceed.Value = item.decDisposalAmount
                    myForm.ucAssetDisposal.nudProfitOrLossOnSale.Value = item.decProfitOrLossOnSale

                    myForm.ucAssetDisposal.dtpDisposalDate.IsEnabled = False
                    myForm.ucAssetDisposal.nudProceed.IsEnabled = False
                    myForm.ucAssetDisposal.btnDisposalReason.IsEnabled = False
                Else
                    myForm.ucAssetDisposal.dtpDisposalDate.EditValue = mSysVariables.dteSessionDate
                    myForm.ucAssetDisposal.txtDisposalReason.Text = String.Empty
                    myForm.ucAssetDisposal.nudProceed.Value = 0
                    myForm.ucAssetDisposal.nudProfitOrLossOnSale.Value = 0

                    myForm.ucAssetDisposal.dtpDisposalDate.IsEnabled = True
                    myForm.ucAssetDisposal.nudProceed.IsEnabled = True
                    myForm.ucAssetDisposal.btnDisposalReason.IsEnabled = True
                End If
                ' Only an OK result reloads the grid, keeping the current combo selections.
                If myForm.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
                refreshForm(cboStatus.SelectedIndex, cboFilter.SelectedIndex)
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
            End Try
        End If
    End Sub

    Private Sub dgItems_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs) Handles dgItems.MouseDoubleClick
        ' Double-clicking a row behaves exactly like the Edit menu item.
        mnuEdit_Click(mnuEdit, New System.Windows.RoutedEventArgs)
    End Sub

    Private Sub cboFilter_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        ' The argument order is status then filter, matching RefreshForm's parameters.
        refreshForm(cboStatus.SelectedIndex, cboFilter.SelectedIndex)

    End Sub

    Private Sub cboStatus_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        refreshForm(cboStatus.SelectedIndex, cboFilter.SelectedIndex)

    End Sub


    ''' <summary>
    ''' Reversal is enabled only for an asset whose stored record has a disposal date; when the
    ''' selection becomes empty the button keeps its last state.
    ''' </summary>
    Private Sub dgItems_SelectionChanged(sender As Object, e As GridSelectionChangedEventArgs) Handles dgItems.SelectionChanged
        If dgItems.SelectedItem IsNot Nothing Then
            Dim item As Asset = dataAccess.Assets_Select(TryCast(dgItems.SelectedItem, Asset).strAssetCode)
            If item.dteDisposalDate IsNot Nothing Then
                btnReverseDisposal.IsEnabled = True
            Else
                btnReverseDisposal.IsEnabled = False
            End If
        End If
    End Sub

    Private Sub btnReverseDisposal_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles btnReverseDisposal.Click
        If dgItems.SelectedItem IsNot Nothing Then
            Dim item As Asset = dataAccess.Assets_Select(TryCast(dgItems.SelectedItem, Asset).strAssetCode)
            ' Any answer other than No goes ahead with the reversal.
            If System.Windows.MessageBox.Show("Are you sure you want to reverse this asset?", System.Windows.Forms.Application.ProductName, System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question) <> System.Windows.MessageBoxResult.No Then
                Dim myJournal As New frmJournalEntry
                ' The journal is optional: the disposal fields below are cleared and saved whether
                ' or not a journal is built or posted.
                If System.Windows.MessageBox.Show("Would you like to post the Journal Now?", System.Windows.Forms.Application.ProductName, System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question) = System.Windows.MessageBoxResult.Yes Then
                    ' The journal form is shown invisibly so its grid can be filled before it is
                    ' hidden and reopened modally.
                    myJournal.Visible = False
                    myJournal.Show()
                    Dim strAssetAccountNumber As String = String.Empty
                    Dim strODAccountName As String = String.Empty
                    Dim strDOAccountNumber As String = String.Empty
                    Dim strDOAccountName As String = String.Empty
                    Dim strBDAccountNumber As String = String.Empty
                    Dim strBankAccountName As String = String.Empty
                    Dim strPLSalesAccountNumber As String = String.Empty
                    Dim strPLSalesAccountName As String = String.Empty
                    Dim strCostCenter As String = String.Empty

                    ' The asset type supplies the asset, depreciation and profit or loss account
                    ' numbers; account names come from separate account lookups.
                    Dim messgType As AssetType = dataAccess.AssetTypes_Select(item.strAssetTypeCode)
                    If messgType IsNot Nothing Then
                        strDOAccountNumber = messgType.intDepAccNo
                        strAssetAccountNumber = messgType.intAssetAccNo
                        strPLSalesAccountNumber = messgType.strProfitLossOnSaleAccNo

                        strDOAccountName = dataAccess.Accounts_Select(strDOAccountNumber).strDesc
                        strODAccountName = dataAccess.Accounts_Select(strAssetAccountNumber).strDesc
                        strPLSalesAccountName = dataAccess.Accounts_Select(strPLSalesAccountNumber).strDesc

                        Dim srchAcct As New Account
                        srchAcct.bitDefBank = True
                        ' The first account flagged as default bank is used for the proceeds line.
                        Dim lstacct As List(Of Account) = dataAccess.Accounts_Search(srchAcct)
                        If lstacct IsNot Nothing And lstacct.Count > 0 Then
                            strBDAccountNumber = lstacct(0).intGLNumber
                            strBankAccountName = lstacct(0).strDesc
                        End If
                        ' The asset type code is placed in the cost center column of every journal
                        ' line.
                        strCostCenter = messgType.strCode
                        Dim decODBalance As Decimal
                        Dim decDOBalance As Decimal
                        Dim decBDBalance As Decimal
                        Dim decPLSBalance As Decimal

                        decODBalance = CDec(item.decPurchasePrice)
                        ' Works out to purchase price plus profit or loss minus proceeds, so the
                        ' four lines balance.
                        decDOBalance = CDec(item.decPurchasePrice - (item.decProfitOrLossOnSale * -1) - item.decDisposalAmount)
                        decBDBalance = CDec(item.decDisposalAmount)
                        decPLSBalance = CDec(item.decProfitOrLossOnSale)

                        myJournal.txtComment.Text = "Asset Disposal"
                        ' Trims the grid to its first row, removing any earlier entries before the
                        ' four lines are added.
                        myJournal.flxEntries.Rows.Count = 1
                        ' Lines go in a fixed order: asset account, depreciation account, bank,
                        ' then profit or loss. Columns 8 and 9 hold the two sides of each line.
                        For intCount As Integer = 1 To 4
                            Select Case intCount
                                Case 1
                                    Dim ODRow As C1.Win.C1FlexGrid.Row = myJournal.flxEntries.Rows.Add
                                    ODRow.Item(1) = "GL"
                                    ODRow.Item(5) = "Asset Disposal"
                                    ODRow.Item(4) = strCostCenter
                                    ODRow.Item(2) = strAssetAccountNumber
                                    ODRow.Item(3) = strODAccountName
                                    ' E.g. purchase 10000, proceeds 6000 and profit 1000 give
                                    ' 10000 here, 5000 on the depreciation line, 6000 on the bank
                                    ' line and 1000 on the profit or loss line, so each column
                                    ' totals 11000.
                                    ODRow.Item(8) = decODBalance
                                    ODRow.Item(9) = 0

                                Case 2
                                    Dim DORow As C1.Win.C1FlexGrid.Row = myJournal.flxEntries.Rows.Add
                                    DORow.Item(1) = "GL"
                                    DORow.Item(5) = "Asset Disposal"
                                    DORow.Item(4) = strCostCenter
                                    DORow.Item(2) = strDOAccountNumber
                                    DORow.Item(3) = strDOAccountName
                                    DORow.Item(8) = 0
                                    DORow.Item(9) = decDOBalance

                                Case 3
                                    Dim BankRow As C1.Win.C1FlexGrid.Row = myJournal.flxEntries.Rows.Add
                                    BankRow.Item(1) = "GL"
                                    BankRow.Item(5) = "Asset Disposal"
                                    BankRow.Item(4) = strCostCenter
                                    BankRow.Item(2) = strBDAccountNumber
                                    BankRow.Item(3) = strBankAccountName
                                    BankRow.Item(8) = 0
                                    BankRow.Item(9) = decBDBalance

                                Case 4
                                    Dim PLSRow As C1.Win.C1FlexGrid.Row = myJournal.flxEntries.Rows.Add
                                    PLSRow.Item(1) = "GL"
                                    PLSRow.Item(5) = "Asset Disposal"
                                    PLSRow.Item(4) = strCostCenter
                                    PLSRow.Item(2) = strPLSalesAccountNumber
                                    PLSRow.Item(3) = strPLSalesAccountName
                                    ' A positive profit or loss goes in column 8; zero or a loss
                                    ' is negated into column 9, e.g. -500 becomes 500 there.
                                    If decPLSBalance > 0 Then
                                        PLSRow.Item(8) = decPLSBalance
                                        PLSRow.Item(9) = 0
                                    Else
                                        PLSRow.Item(8) = 0
                                        PLSRow.Item(9) = decPLSBalance * -1
                                    End If

                            End Select
                        Next
                        myJournal.dtpDate.Value = mSysVariables.dteSessionDate
                        myJournal.Hide()
                        ' Shown modally, so the reversal below continues only after the journal
                        ' form closes.
                        myJournal.ShowDialog()
                    End If
                End If

                ' Clears every disposal field so the asset counts as not disposed under the
                ' disposal-date filter.
                item.dteDisposalDate = Nothing
                item.strDisposalCode = Nothing
                item.decDisposalAmount = 0
                item.decProfitOrLossOnSale = 0
                dataAccess.Assets_Save(item, False)

                ' Reloads the grid, so under the "disposed" filter the reversed asset drops out of
                ' the list.
                refreshForm(cboStatus.SelectedIndex, cboFilter.SelectedIndex)
            End If
        End If
    End Sub

End Class
End Namespace
