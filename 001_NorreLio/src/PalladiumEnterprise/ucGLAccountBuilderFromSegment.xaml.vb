' Lets the user pick a code for one general-ledger segment and proposes the new account numbers
' that can be formed with it. Open stores the segment details and calls RefreshForm, which loads
' the segment's codes into the combo box. Selecting a code there raises SelectionChanged, which
' builds every code combination with CartesianProduct, joins each into a hyphenated number, and
' lists in the grid those not already stored or already proposed. The data-access object is
' created in Loaded and again in RefreshForm, so Open works before the control is shown. Generate
' sets Result to True only when at least one grid row is selected, and Cancel sets it to False.
Imports System.ComponentModel
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
Public Class ucGLAccountBuilderFromSegment
    Private parentForm As New Form
    Private objDal As Global.Palladium.DAL.DAL
    ''' <summary>
    ''' Read after closing: True only after Generate with at least one selected row, and False after
    ''' Cancel or if neither ran.
    ''' </summary>
    Public Result As Boolean = False

    Private segmentId As Integer
    Private segmentLength As Integer
    Private segmentFormat As Integer
    Private segmentName As String
    ''' <summary>
    ''' Code to preselect in the combo box; when this is empty or whitespace, the first code is
    ''' selected instead.
    ''' </summary>
    Private selectedSegmentName As String = ""

    ''' <summary>
    ''' Replaced by the first format setup row when RefreshForm finds any, otherwise left as a new
    ''' empty instance.
    ''' </summary>
    Dim objGLSegmentFormatSetup As New GLSegmentFormatSetup
    Private totalSegments As Integer
    ''' <summary>
    ''' Rebuilt from scratch on each code selection and bound to the grid; also used to drop numbers
    ''' already generated in the same build.
    ''' </summary>
    Private lstNewAccountNumber As New BindingList(Of Account)

    ''' <summary>
    ''' Creates its own data-access object first, because FillSegmentCodes and the selection handler
    ''' it triggers both depend on objDal.
    ''' </summary>
    Private Sub RefreshForm()
        objDal = New Global.Palladium.DAL.DAL(Global.NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)

        tblSegmentName.Text = segmentName

        Dim lstObjGLSegmentFormatSetup As List(Of GLSegmentFormatSetup) = objDal.GLSegmentFormatSetup_SelectAll()
        If lstObjGLSegmentFormatSetup.Count > 0 Then
            objGLSegmentFormatSetup = lstObjGLSegmentFormatSetup(0)
        End If

        ' Binding the combo box raises SelectionChanged, so the grid is filled as a side effect of
        ' this call; errors here are shown in the error dialog rather than rethrown.
        Try
            FillSegmentCodes()

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

    ''' <summary>
    ''' Binds every stored account to the grid, replacing whatever list was shown before.
    ''' </summary>
    Private Sub FillAccountNumberGrid()
        Dim lstObjAccount As BindingList(Of Account) = objDal.Accounts_SelectAll
        dgAccountNumbers.ItemsSource = lstObjAccount
    End Sub

    ''' <summary>
    ''' Loads the codes of the current segment by passing the search a template that carries the
    ''' segment id.
    ''' </summary>
    Private Sub FillSegmentCodes()
        Dim objSegment As New GLSegmentSetup
        objSegment.intSegmentId = segmentId

        Dim lstObjGLSegmentSetup As BindingList(Of GLSegmentSetup) = objDal.GLSegmentSetup_Search(objSegment)
        cboSegmentCodes.ItemsSource = lstObjGLSegmentSetup
        ' With a preselected code, the matching code is chosen; if none matches, FirstOrDefault
        ' yields Nothing and the combo box is left without a selection.
        If selectedSegmentName Is Nothing = False AndAlso
           String.IsNullOrWhiteSpace(selectedSegmentName) = False Then _
            cboSegmentCodes.SelectedItem =
            lstObjGLSegmentSetup.Where(Function(x) x.strCode = selectedSegmentName).FirstOrDefault
        ' Without a preselected code, the first code is chosen; an empty list makes index 0 throw,
        ' and the handler in RefreshForm shows that error in the dialog.
        If selectedSegmentName Is Nothing OrElse
           String.IsNullOrWhiteSpace(selectedSegmentName) Then _
            cboSegmentCodes.SelectedItem = lstObjGLSegmentSetup(0)
    End Sub

    ''' <summary>
    ''' Must run before the combo box or grid has any data: stores the segment details and the
    ''' optional preselected code, then refreshes.
    ''' </summary>
    Public Sub Open(ByVal intSegmentId As Integer, ByVal intSegmentLength As Integer,
                    ByVal intSegmentFromat As Integer, ByVal strSegmentName As String,
                    ByVal segmentTotals As Integer, Optional ByVal selectedSegment As String = "")

        Try
            segmentId = intSegmentId
            segmentLength = intSegmentLength
            segmentFormat = intSegmentFromat
            segmentName = strSegmentName
            totalSegments = segmentTotals
            selectedSegmentName = selectedSegment

            RefreshForm()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

    Private Sub UserControl_Loaded(sender As Object, e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        objDal = New Global.Palladium.DAL.DAL(Global.NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
    End Sub

    ''' <summary>
    ''' Only checks that at least one row is selected; this handler does not copy the selected rows
    ''' anywhere.
    ''' </summary>
    Private Sub mnuGenerate_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnGenerate.Click
        If IsNothing(Me) = True Then Exit Sub
        If dgAccountNumbers.SelectedItems.Count <= 0 Then
            System.Windows.MessageBox.Show("Please select at least one account number.", _
                            Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
            Exit Sub
        End If

        Result = True

        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnCancel.Click
        If IsNothing(Me) = True Then Exit Sub
        Result = False

        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs whenever the chosen code changes, including the change made while the combo box is
    ''' bound, and replaces the grid contents with freshly generated accounts.
    ''' </summary>
    Private Sub cboSegmentCodes_SelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs) Handles cboSegmentCodes.SelectionChanged
        lstNewAccountNumber = New BindingList(Of Account)
        Try
            ' If the selection is Nothing or of another type, TryCast returns Nothing and the
            ' property access throws, which the Catch below reports.
            Dim intCurrentSegmentCode As String = (TryCast(cboSegmentCodes.SelectedItem, GLSegmentSetup)).strCode
            Dim intCurrentSegmentDescription As String =
                (TryCast(cboSegmentCodes.SelectedItem, GLSegmentSetup)).strDescription
            Dim listOfSegmentCodes As BindingList(Of GLSegmentSetup) =
                objDal.GLSegmentSetup_SelectAll_WHSegmentId(segmentId)
            Dim dicAllCodesRelatedtoCurrentSegment As New Dictionary(Of Int32, List(Of GLSegmentSetup))
            Dim counterOfSegments As Integer = 1
            ' Groups the returned codes by segment id, with one list per distinct id in first-seen
            ' order; each list supplies the candidates for one position of the account number.
            For Each item As Integer In From x In listOfSegmentCodes.ToList Select x.intSegmentId.Value Distinct
                dicAllCodesRelatedtoCurrentSegment.Add(item, (From x In listOfSegmentCodes
                                                              Where x.intSegmentId = item _
                                                             Select x).ToList)
                counterOfSegments += 1
            Next

            ' Holds one code per position, placed at index segment id minus 1; the selected code
            ' is written first, and combination codes overwrite the positions they cover.
            Dim correctAccount(dicAllCodesRelatedtoCurrentSegment.Count) As String
            correctAccount(segmentId - 1) = intCurrentSegmentCode

            Dim lstTotalSegmentsOfAnAccountNo As New List(Of List(Of GLSegmentSetup))
            For int As Integer = 0 To dicAllCodesRelatedtoCurrentSegment.Count - 1
                lstTotalSegmentsOfAnAccountNo.Add(dicAllCodesRelatedtoCurrentSegment.Values(int))
            Next

            ' Every way of taking one code from each group; for example, groups of 2 and 3 codes
            ' give 6 combinations.
            Dim allScenarios As IEnumerable(Of IEnumerable(Of GLSegmentSetup)) = CartesianProduct(Of GLSegmentSetup)(lstTotalSegmentsOfAnAccountNo).ToList

            For intX As Integer = 0 To allScenarios.Count - 1

                Dim combinationAsList = allScenarios.ElementAtOrDefault(intX).ToList()
                    ' Writes each code of the combination into its segment's position; positions
                    ' the combination does not cover keep the selected code or a value from an
                    ' earlier iteration.
                    For total As Integer = 0 To combinationAsList.Count - 1
                        correctAccount(combinationAsList.Item(total).intSegmentId - 1) =
                        combinationAsList.Item(total).strCode
                    Next
                    ' For example, elements "100", "01" and "5" give "100-01-5".
                    Dim strAccountNumber As String = String.Join("-", correctAccount)
                    ' A non-blank GL number returned by the lookup means this account already
                    ' exists.
                    Dim strExistingGLNumber As String = objDal.Accounts_Select(strAccountNumber).intGLNumber

                Dim existingNewAccounts = (From x In lstNewAccountNumber
                    Where x.intGLNumber = strAccountNumber).FirstOrDefault

                ' Only numbers that are neither stored nor already generated in this run are
                ' added, so duplicate combinations produce a single row.
                If String.IsNullOrWhiteSpace(strExistingGLNumber) And
                    existingNewAccounts Is Nothing Then

                    Dim objAccount As New Account
                    objAccount.intGLNumber = strAccountNumber

                    ' Builds the description from each part's code description, looked up with
                    ' position plus 1 as the segment id; parts without exactly one match add
                    ' nothing.
                    Dim parts As String() = strAccountNumber.Split("-"c)
                    Dim description As String = String.Empty
                    For intY As Integer = 0 To parts.Count - 1
                        Dim objGLSegment As New GLSegmentSetup
                        objGLSegment.intSegmentId = intY + 1
                        objGLSegment.strCode = parts(intY)
                        Dim lstGLSegment As BindingList(Of GLSegmentSetup) = objDal.GLSegmentSetup_Search(objGLSegment)
                        If lstGLSegment IsNot Nothing And lstGLSegment.Count = 1 Then
                            ' Adds a separating space after a non-blank description, except for
                            ' the last part; for example, "Sales" and "North" give "Sales North".
                            If (intY + 1) <> parts.Count Then
                                description &= lstGLSegment(0).strDescription &
                                    IIf(String.IsNullOrWhiteSpace(lstGLSegment(0).strDescription), "", " ")
                            Else
                                description &= lstGLSegment(0).strDescription
                            End If

                        End If
                    Next
                    objAccount.strDesc = description
                    ' New accounts start with every flag off, zero balances, cheque number 1 and
                    ' the home currency.
                    objAccount.bitAllowCenters = False
                    objAccount.bitBank = False
                    objAccount.bitBudget = False
                    objAccount.bitDefBank = False
                    objAccount.bitInactive = False
                    objAccount.bitInventory = False
                    objAccount.bitIsLinkedAccount = False
                    objAccount.bitLinkAddCost = False
                    objAccount.bitLinkAdjWriteOff = False
                    objAccount.bitLinkAP = False
                    objAccount.bitLinkAR = False
                    objAccount.bitLinkAssCosts = False
                    objAccount.bitLinkCEarnings = False
                    objAccount.bitLinkDeposit = False
                    objAccount.bitLinkExc = False
                    objAccount.bitLinkGRV = False
                    objAccount.bitLinkPrePay = False
                    objAccount.bitLinkPurDisc = False
                    objAccount.bitLinkREarnings = False
                    objAccount.bitLinkSalesDisc = False
                    objAccount.bitRecon = False
                    objAccount.bitUsed = False
                    objAccount.bitUsedLY = False
                    objAccount.decBalance = 0D
                    objAccount.decBalanceF = 0D
                    objAccount.decLYEndBalance = 0D
                    objAccount.decLYEndBalanceF = 0D
                    objAccount.decLYOpenBalance = 0D
                    objAccount.decLYOpenBalanceF = 0D
                    objAccount.decOpenBalance = 0D
                    objAccount.decOpenBalanceF = 0D
                    objAccount.intCheqNumber = 1
                    objAccount.strCurrency = mSystemVariables.PL_HomeCurrencyCode
                    objAccount.strField1 = ""
                    objAccount.strField2 = ""
                    objAccount.strField3 = ""
                    objAccount.strField4 = ""
                    objAccount.strField5 = ""
                    objAccount.strField6 = ""
                    objAccount.bitLinkManStandardCost = False
                    ' Account type, group and class come from a first-segment code: the selected
                    ' code when segment 1 is being edited, otherwise the first part of the number;
                    ' they stay unset unless exactly one code matches.
                    If segmentId = 1 Then
                        Dim segment As New GLSegmentSetup
                        segment.intSegmentId = segmentId
                        segment.strCode = intCurrentSegmentCode
                        Dim objSegments As BindingList(Of GLSegmentSetup) = objDal.GLSegmentSetup_Search(segment)
                        If objSegments IsNot Nothing And objSegments.Count = 1 Then
                            objAccount.intAccType = objSegments(0).intAccType
                            objAccount.intGroupCode = objSegments(0).intGroupCode
                            objAccount.intAccClass = objSegments(0).intAccClass
                        End If
                    Else
                        Dim segment As New GLSegmentSetup
                        segment.intSegmentId = 1
                        segment.strCode = parts(0)
                        Dim objSegments As BindingList(Of GLSegmentSetup) = objDal.GLSegmentSetup_Search(segment)
                        If objSegments IsNot Nothing And objSegments.Count = 1 Then
                            objAccount.intAccType = objSegments(0).intAccType
                            objAccount.intGroupCode = objSegments(0).intGroupCode
                            objAccount.intAccClass = objSegments(0).intAccClass
                        End If
                    End If

                    lstNewAccountNumber.Add(objAccount)
                End If

            Next

            ' Bound once, after the loop, so the grid receives the complete list.
            dgAccountNumbers.ItemsSource = lstNewAccountNumber


        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

    ''' <summary>
    ''' Starts from one empty sequence and, for each input sequence, extends every partial
    ''' combination by each of its items, keeping input order; no input sequences yield one empty
    ''' combination, and any empty input sequence yields none.
    ''' </summary>
    Private Shared Function CartesianProduct(Of T)(
        sequences As IEnumerable(Of IEnumerable(Of T))) _
        As IEnumerable(Of IEnumerable(Of T))


        Dim emptyProduct As IEnumerable(Of IEnumerable(Of T)) _
            = {Enumerable.Empty(Of T)()}
        Return sequences.Aggregate(emptyProduct,
                               Function(accumulator, sequence)
                                   Return _
                                       From accseq In accumulator
                                       From item In sequence
                                       Select accseq.Concat(New T() {item})
                               End Function)
    End Function

    Private Sub dgAccountNumbers_SelectionChanged(ByVal sender As Object, ByVal e As DevExpress.Xpf.Grid.GridSelectionChangedEventArgs) Handles dgAccountNumbers.SelectionChanged
    End Sub
End Class
End Namespace
