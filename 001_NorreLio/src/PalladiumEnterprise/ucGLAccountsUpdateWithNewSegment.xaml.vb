' Lets the user add a new general ledger segment to existing account numbers. The control runs
' inside a WinForms dialog, and Open records the segment details and then fills two grids: the
' current accounts and the codes defined for that segment. Choosing a code builds a preview list
' of accounts with that code appended. Editing a preview row's code rewrites that segment and
' rebuilds the description. Each data method has two paths: with no connection or transaction it
' uses its own connections and shows errors in a dialog; given both, it uses them and rethrows
' errors to the caller.
Imports System.Windows.Forms
Imports Palladium.DAL
Imports System.ComponentModel
Imports DevExpress.Xpf.Grid
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise

Public Class ucGLAccountsUpdateWithNewSegment

#Region "Variables"
    ''' <summary>
    ''' Found in UserControl_Loaded from the ElementHost that hosts this control. The Cancel and
    ''' Update handlers close this form and set its DialogResult.
    ''' </summary>
    Private parentForm As Form
    Private dataLayer As Global.Palladium.DAL.DAL
    ''' <summary>
    ''' One-based position of the segment being added. It is used both as the segment lookup key
    ''' and, minus one, as the index into a dash-split account number.
    ''' </summary>
    Private segmentId As Integer
    Private segmentLength As Integer
    Private segmentFormat As Integer
    Private segmentName As String
    ''' <summary>
    ''' Holds the first row returned by GLSegmentFormatSetup_SelectAll. Its strGLAccountSegment
    ''' decides which accounts get the new code appended.
    ''' </summary>
    Private objGLSegmentFormatSetup As New Global.Palladium.DAL.GLSegmentFormatSetup
    ''' <summary>
    ''' Replaced with a fresh list each time the selected segment code changes, so earlier previews
    ''' are discarded.
    ''' </summary>
    Private lstNewAccountNumber As New BindingList(Of Global.Palladium.DAL.Account)
    ''' <summary>
    ''' Set by the six-argument Open and cleared by the four-argument one. Later lookups use the
    ''' transactional path only when both this and sqlTran are set.
    ''' </summary>
    Private conn As SqlConnection
    Private sqlTran As SqlTransaction
#End Region

#Region "Procedures"
    Private Sub RefreshForm()
        ' A new data layer is built on every non-transactional refresh, replacing the one created
        ' in UserControl_Loaded.
        dataLayer = New DAL(mSysVariables.PL_CurrentConnectionString)
        tblSegmentName.Text = segmentName
        Dim segmentLst As List(Of GLSegmentFormatSetup) = dataLayer.GLSegmentFormatSetup_SelectAll
        ' An empty format table leaves the previous format object in place.
        If segmentLst.Count > 0 Then objGLSegmentFormatSetup = segmentLst(0)
        ' Grid-fill errors are shown here, but a failure in the format query above goes up to
        ' Open's own handler.
        Try
            FillAccountNumberGrid()
            FillSegmentCodeGrid()
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub
    Private Sub RefreshForm(ByVal connection As SqlConnection, ByVal transaction As SqlTransaction)
        If connection Is Nothing Or transaction Is Nothing Then
            Call RefreshForm()
        ElseIf connection IsNot Nothing And transaction IsNot Nothing Then
            ' Reuses the data layer from UserControl_Loaded when one exists. Unlike the plain
            ' refresh, this path does not create a new one.
            If dataLayer Is Nothing Then
                dataLayer = New DAL(mSysVariables.PL_CurrentConnectionString)
            End If

            Try
                tblSegmentName.Text = segmentName
                Dim segmentLst As List(Of GLSegmentFormatSetup) = dataLayer.GLSegmentFormatSetup_SelectAll(connection, transaction)
                If segmentLst.Count > 0 Then objGLSegmentFormatSetup = segmentLst(0)
                FillAccountNumberGrid(connection, transaction)
                FillSegmentCodeGrid(connection, transaction)
            Catch ex As Exception
                ' Rethrown so the caller that owns the transaction can decide whether to roll it
                ' back.
                Throw ex
            End Try
        End If
    End Sub
    Private Sub FillSegmentCodeGrid()
        Dim poSearchCriteria As New GLSegmentSetup
        poSearchCriteria.intSegmentId = segmentId
        ' Searching with only intSegmentId set lists every code defined for this segment.
        Dim poList As BindingList(Of GLSegmentSetup) = dataLayer.GLSegmentSetup_Search(poSearchCriteria)
        dgSegmentCodes.ItemsSource = poList
    End Sub
    Private Sub FillSegmentCodeGrid(ByVal connection As SqlConnection, ByVal transaction As SqlTransaction)
        Try
            If connection Is Nothing Or transaction Is Nothing Then
                Call FillSegmentCodeGrid()
            ElseIf connection IsNot Nothing And transaction IsNot Nothing Then
                Dim poSearchCriteria As New GLSegmentSetup
                poSearchCriteria.intSegmentId = segmentId
                Dim poList As BindingList(Of GLSegmentSetup) = dataLayer.GLSegmentSetup_Search(poSearchCriteria, connection, transaction)
                dgSegmentCodes.ItemsSource = poList
            End If
        Catch ex As Exception
            ' The same null test as above decides how errors are reported: a dialog for standalone
            ' calls, a rethrow inside a caller's transaction.
            If connection Is Nothing Or transaction Is Nothing Then
                ErrorDialog.Show(ex, parentForm, False)
            ElseIf connection IsNot Nothing And transaction IsNot Nothing Then
                Throw ex
            End If
        End Try
    End Sub
    Private Sub FillAccountNumberGrid()
        Dim poList As BindingList(Of Account) = dataLayer.Accounts_SelectAll
        dgOldAccountNumbers.ItemsSource = poList
    End Sub
    Private Sub FillAccountNumberGrid(ByVal connection As SqlConnection, ByVal transaction As SqlTransaction)
        Try
            If connection Is Nothing Or transaction Is Nothing Then
                Call FillAccountNumberGrid()
            ElseIf connection IsNot Nothing And transaction IsNot Nothing Then
                Dim poList As BindingList(Of Account) = dataLayer.Accounts_SelectAll(connection, transaction)
                dgOldAccountNumbers.ItemsSource = poList
            End If
        Catch ex As Exception
            If connection Is Nothing Or transaction Is Nothing Then
                ErrorDialog.Show(ex, parentForm, False)
            ElseIf connection IsNot Nothing And transaction IsNot Nothing Then
                Throw ex
            End If
        End Try
    End Sub
    Private Sub LoadSegmentCodeItems(ByVal targetAccount As Account)
        ' Cleared first so repeated calls leave the list holding each code once, with no
        ' duplicates.
        targetAccount.segmentCodesCollection.Clear()
        ' Chooses the path from the fields stored by Open, not from parameters, so it follows
        ' whatever connection mode the control was opened with.
        If conn Is Nothing Or sqlTran Is Nothing Then
            Dim poSearchCriteria As New GLSegmentSetup
            poSearchCriteria.intSegmentId = segmentId
            Dim poList As BindingList(Of GLSegmentSetup) = dataLayer.GLSegmentSetup_Search(poSearchCriteria)
            For Each segementSetup As GLSegmentSetup In poList
                targetAccount.segmentCodesCollection.Add(segementSetup.strCode)
            Next
        ElseIf conn IsNot Nothing And sqlTran IsNot Nothing Then
            Try
                Dim poSearchCriteria As New GLSegmentSetup
                poSearchCriteria.intSegmentId = segmentId
                Dim poList As BindingList(Of GLSegmentSetup) = dataLayer.GLSegmentSetup_Search(poSearchCriteria, conn, sqlTran)
                For Each segementSetup As GLSegmentSetup In poList
                    targetAccount.segmentCodesCollection.Add(segementSetup.strCode)
                Next
            Catch ex As Exception
                Throw ex
            End Try
        End If
    End Sub
#End Region

#Region "Call in User"

    Public Sub Open(ByVal intSegmentId As Integer, _
                    ByVal intSegmentLength As Integer, _
                    ByVal intSegmentFromat As Integer, _
                    ByVal strSegmentName As String)
        Try
            segmentId = intSegmentId
            segmentLength = intSegmentLength
            segmentFormat = intSegmentFromat
            segmentName = strSegmentName
            ' Clearing these makes every later lookup use its own connection, even if an earlier
            ' Open passed a transaction.
            conn = Nothing
            sqlTran = Nothing
            Call RefreshForm()
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

    Public Sub Open(ByVal intSegmentId As Integer, _
                ByVal intSegmentLength As Integer, _
                ByVal intSegmentFromat As Integer, _
                ByVal strSegmentName As String, _
                ByVal connection As SqlConnection, _
                ByVal transaction As SqlTransaction)
        Try
            ' If either one is missing, it falls back to the standalone Open, which also clears
            ' any stored connection and transaction.
            If connection Is Nothing Or transaction Is Nothing Then
                Call Open(intSegmentId, intSegmentLength, intSegmentFromat, strSegmentName)
            ElseIf connection IsNot Nothing And transaction IsNot Nothing Then
                segmentId = intSegmentId
                segmentLength = intSegmentLength
                segmentFormat = intSegmentFromat
                segmentName = strSegmentName
                ' Stored so event handlers fired later by the grid can reuse the caller's
                ' transaction.
                conn = connection
                sqlTran = transaction
                Call RefreshForm(connection, transaction)
            End If
        Catch ex As Exception
            If connection Is Nothing Or transaction Is Nothing Then
                ErrorDialog.Show(ex, parentForm, False)
            ElseIf connection IsNot Nothing And transaction IsNot Nothing Then
                Throw ex
            End If
        End Try
    End Sub

#End Region


#Region "Events"

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As Windows.RoutedEventArgs)
        ' Setting DialogResult before Close lets the code that opened the form read the outcome.
        ' parentForm must already have been set by UserControl_Loaded.
        parentForm.DialogResult = DialogResult.Cancel
        parentForm.Close()
    End Sub


    Private Sub UserControl_Loaded(ByVal sender As Object, ByVal e As Windows.RoutedEventArgs) Handles MyBase.Loaded
        dataLayer = New DAL(mSysVariables.PL_CurrentConnectionString)
        ' WPF content hosted in WinForms sits in an HwndSource. Its window handle leads back to
        ' the ElementHost, whose parent is taken as the dialog form. parentForm stays Nothing when
        ' there is no HwndSource or the host's parent is not a Form.
        Dim source As System.Windows.Interop.HwndSource = TryCast(System.Windows.PresentationSource.FromVisual(Me), System.Windows.Interop.HwndSource)

        If source IsNot Nothing Then
            Dim host As System.Windows.Forms.Integration.ElementHost = TryCast(System.Windows.Forms.Control.FromChildHandle(source.Handle), System.Windows.Forms.Integration.ElementHost)
            parentForm = TryCast(host.Parent, System.Windows.Forms.Form)
        End If
    End Sub


    Private Sub mnuUpdate_Click(ByVal sender As Object, ByVal e As Windows.RoutedEventArgs)
        Try
            ' With no host form there is nothing to close, so the click does nothing.
            If IsNothing(parentForm) Then Exit Sub

            parentForm.DialogResult = DialogResult.OK
            parentForm.Close()

        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

    Private Sub dgSegmentCodes_CurrentItemChanged(ByVal sender As Object, ByVal e As DevExpress.Xpf.Grid.CurrentItemChangedEventArgs)
        ' The grid raises this event with no current item, for example while its source is
        ' replaced, so there is nothing to preview yet.
        If dgSegmentCodes.CurrentItem Is Nothing Then Exit Sub

        lstNewAccountNumber = New BindingList(Of Account)
        Try
            Dim intSegmentSetupId As Integer = TryCast(dgSegmentCodes.CurrentItem, GLSegmentSetup).intSegmentSetupId
            Dim strSegmentCode As String = TryCast(dgSegmentCodes.CurrentItem, GLSegmentSetup).strCode
            Dim strSegmentDesc As String = TryCast(dgSegmentCodes.CurrentItem, GLSegmentSetup).strDescription

            ' Builds one preview row for each current account, in grid order, from
            ' dgOldAccountNumbers' bound source.
            For Each Acc As Account In dgOldAccountNumbers.ItemsSource
                Dim newAccount As New Account
                Dim strGLNumber As String = String.Empty, strDesc As String = String.Empty

                ' Appends the code only to accounts that have exactly one segment fewer than the
                ' format. For example, if the format splits into three parts, "1000-100" becomes
                ' "1000-100-05" with the code's description added after a space. Numbers that
                ' already have three parts, or fewer than two, are copied unchanged.
                If Acc.intGLNumber.Split("-").Length = objGLSegmentFormatSetup.strGLAccountSegment.Split("-").Length - 1 Then
                    strGLNumber = Acc.intGLNumber & "-" & strSegmentCode
                    strDesc = Acc.strDesc & " " & strSegmentDesc
                Else
                    strGLNumber = Acc.intGLNumber
                    strDesc = Acc.strDesc
                End If

                newAccount.intGLNumber = strGLNumber
                ' Keeps the original number so each preview row can be matched back to the account
                ' it came from.
                newAccount.strOldGLNumber = Acc.intGLNumber
                newAccount.strDesc = strDesc
                newAccount.bitAllowCenters = Acc.bitAllowCenters
                newAccount.bitBank = Acc.bitBank
                newAccount.bitBudget = Acc.bitBudget
                newAccount.bitDefBank = Acc.bitDefBank
                newAccount.bitInactive = Acc.bitInactive
                newAccount.bitInventory = Acc.bitInventory
                newAccount.bitIsLinkedAccount = Acc.bitIsLinkedAccount
                newAccount.bitLinkAddCost = Acc.bitLinkAddCost
                newAccount.bitLinkAdjWriteOff = Acc.bitLinkAdjWriteOff
                newAccount.bitLinkAP = Acc.bitLinkAP
                newAccount.bitLinkAR = Acc.bitLinkAR
                newAccount.bitLinkAssCosts = Acc.bitLinkAssCosts
                newAccount.bitLinkCEarnings = Acc.bitLinkCEarnings
                newAccount.bitLinkDeposit = Acc.bitLinkDeposit
                newAccount.bitLinkExc = Acc.bitLinkExc
                newAccount.bitLinkGRV = Acc.bitLinkGRV
                newAccount.bitLinkPrePay = Acc.bitLinkPrePay
                newAccount.bitLinkPurDisc = Acc.bitLinkPurDisc
                newAccount.bitLinkREarnings = Acc.bitLinkREarnings
                newAccount.bitLinkSalesDisc = Acc.bitLinkSalesDisc
                newAccount.bitRecon = Acc.bitRecon
                newAccount.bitUsed = Acc.bitUsed
                newAccount.bitUsedLY = Acc.bitUsedLY
                newAccount.Currencies = Acc.Currencies
                newAccount.decBalance = Acc.decBalance
                newAccount.decBalanceF = Acc.decBalanceF
                newAccount.decLYEndBalance = Acc.decLYEndBalance
                newAccount.decLYEndBalanceF = Acc.decLYEndBalanceF
                newAccount.decLYOpenBalance = Acc.decLYOpenBalance
                newAccount.decLYOpenBalanceF = Acc.decLYOpenBalanceF
                newAccount.decOpenBalance = Acc.decOpenBalance
                newAccount.decOpenBalanceF = Acc.decOpenBalanceF
                newAccount.intAccClass = Acc.intAccClass
                newAccount.intAccType = Acc.intAccType
                newAccount.intCheqNumber = Acc.intCheqNumber
                newAccount.intGroupCode = Acc.intGroupCode
                newAccount.strCurrency = Acc.strCurrency
                newAccount.strField1 = Acc.strField1
                newAccount.strField2 = Acc.strField2
                newAccount.strField3 = Acc.strField3
                newAccount.strField4 = Acc.strField4
                newAccount.strField5 = Acc.strField5
                newAccount.strField6 = Acc.strField6
                ' The chosen code and its setup id are stored even on rows whose number was left
                ' unchanged.
                newAccount.strSegmentCode = strSegmentCode
                newAccount.intSegmentSetupId = intSegmentSetupId
                newAccount.strSegmentDesc = strSegmentDesc

                lstNewAccountNumber.Add(newAccount)
            Next

            dgNewAccountNumbers.ItemsSource = lstNewAccountNumber
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub
#End Region


    Private Sub tblNewAccountNumberView_HiddenEditor(sender As Object, e As EditorEventArgs)
        ' Commits as soon as the editor closes on these columns, so the bound Account receives the
        ' typed number or description right away.
        If e.Column.FieldName = "intGLNumber" OrElse e.Column.FieldName = "strDesc" Then
            dgNewAccountNumbers.View.CommitEditing()
        End If
    End Sub
    Private Sub tblNewAccountNumberView_ValidateRow(sender As Object, e As GridRowValidationEventArgs)
        Dim strAccountNumber As String = CType(e.Row, Account).intGLNumber
        Dim strAccountDescription As String = CType(e.Row, Account).strDesc
    End Sub

    Private Sub tblNewAccountNumberView_OnShowingEditor(sender As Object, e As ShowingEditorEventArgs)
        ' Each time an editor opens on a row, that row's list of segment codes is cleared and
        ' reloaded for the current segment.
        Dim entity As Account = TryCast(dgNewAccountNumbers.GetRow(e.RowHandle), Account)
        If entity IsNot Nothing Then
            If entity IsNot Nothing OrElse entity.segmentCodesCollection.Count = 0 Then
                Call LoadSegmentCodeItems(entity)
            End If
        End If
    End Sub
    Private Sub tblNewAccountNumberView_CellValueChanging(sender As Object, e As CellValueChangedEventArgs)
        If e.Column.FieldName = "strSegmentCode" Then
            Dim selectedAccount As Account = TryCast(dgNewAccountNumbers.GetRow(e.RowHandle), Account)
            ' The current number must have at least segmentId dash-separated parts. Otherwise the
            ' index below is out of range.
            Dim segmentLst() As String = selectedAccount.intGLNumber.Split("-")
            ' Replaces only the new segment's position. For example, with segmentId 3,
            ' "1000-100-05" and a new value "07" gives "1000-100-07".
            segmentLst(segmentId - 1) = e.Value
            selectedAccount.intGLNumber = String.Join("-", segmentLst)

            Dim updateSegmentLst() As String = selectedAccount.intGLNumber.Split("-")
            Dim concatenateDesc As String = String.Empty
            ' Rebuilds the whole description from the segments. Each part is looked up by its
            ' one-based position as the segment id, together with its code.
            For i As Integer = 0 To updateSegmentLst.Length - 1
                Dim searchSegment As New GLSegmentSetup
                searchSegment.intSegmentId = i + 1
                searchSegment.strCode = updateSegmentLst(i)
                Dim segmentLst1 As New BindingList(Of GLSegmentSetup)

                If conn Is Nothing Or sqlTran Is Nothing Then
                    segmentLst1 = dataLayer.GLSegmentSetup_Search(searchSegment)
                ElseIf conn IsNot Nothing And sqlTran IsNot Nothing Then
                    Try
                        segmentLst1 = dataLayer.GLSegmentSetup_Search(searchSegment, conn, sqlTran)
                    Catch ex As Exception
                        Throw ex
                    End Try
                End If

                ' A description is used only when the lookup finds exactly one setup. Parts with
                ' no match or several matches add nothing.
                If segmentLst1 IsNot Nothing And segmentLst1.Count = 1 Then
                    If i + 1 <> updateSegmentLst.Length Then
                        ' A space goes after each non-blank description except the last part's.
                        ' For example, "Sales", "" and "North" give "Sales North". If the last
                        ' part has no match, a trailing space can remain.
                        concatenateDesc &= segmentLst1(0).strDescription & IIf(Not String.IsNullOrWhiteSpace(segmentLst1(0).strDescription), " ", "")
                    Else
                        concatenateDesc &= segmentLst1(0).strDescription
                    End If
                End If
            Next
            ' Overwrites any description the user typed, including the text built when the preview
            ' was generated.
            selectedAccount.strDesc = concatenateDesc
        End If
    End Sub


End Class

End Namespace
