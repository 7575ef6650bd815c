' Lets the user replace the codes of one GL account segment, then rewrites the segment format and
' every account number to match, all inside one database transaction. Open stores the segment's
' id, length, format, name, minimum code length and new full format string. It then loads the same
' segment codes twice: once into a read-only grid of current codes and once into an editable grid
' of new codes, paired row by row by position. Cell checks, row checks and a final check on the
' update click keep new codes long enough, non-blank and distinct. The update click saves the
' segment format, rewrites account numbers by swapping each old code for the new code at the same
' list index, and saves the new codes, committing all three together or rolling back on an
' exception.
Imports System.ComponentModel
Imports NorreLio.PalladiumEnterprise
Imports NorreLio.Palladium.Common.Settings
Imports System.Data.SqlClient
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Editors.Settings
Imports DevExpress.XtraEditors.DXErrorProvider
Imports Palladium.DAL
Imports System.Data
Imports DevExpress.Utils
Imports NorreLio.PalladiumEnterprise.clCommonFunctions

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Hosted inside a Windows Forms form through an ElementHost. The form found at load time receives
''' the dialog result and owns the error dialogs.
''' </summary>
Public Class ucGLSegmentCodeAndAccountsUpdate
    Inherits System.Windows.Controls.UserControl

    ''' <summary>
    ''' Found in UserControl_Loaded by walking from this control's window handle to its ElementHost.
    ''' It stays Nothing when the control is not hosted that way, and then the update and cancel
    ''' handlers close nothing.
    ''' </summary>
    Private parentForm As Windows.Forms.Form
    ''' <summary>
    ''' Recreated on load and on every RefreshForm from the current connection string. The update
    ''' methods hand it an explicit connection and transaction.
    ''' </summary>
    Dim dal As Global.Palladium.DAL.DAL

    ''' <summary>
    ''' Which of the ten segment slots (1 to 10) is being changed. It is also the 1-based position
    ''' of that segment inside a dash-separated account number.
    ''' </summary>
    Dim segmentId As Integer
    Dim segmentLength As Integer
    ''' <summary>
    ''' Format code that drives the new-code editor mask: 0 and 1 give simple masks, and 2 gives
    ''' digits only.
    ''' </summary>
    Dim segmentFormat As Integer
    Dim segmentName As String
    ''' <summary>
    ''' Minimum length a new code must reach. It is checked per cell while editing and again over
    ''' all rows before updating.
    ''' </summary>
    Dim newCharactersMaskLength As Integer
    ''' <summary>
    ''' Replaces the whole account segment format string, and is written into strGLAccountSegment on
    ''' update.
    ''' </summary>
    Dim newFullSegmentFormat As String

    ''' <summary>
    ''' Reconnects and reloads the grids. Any load error is shown against the parent form rather
    ''' than passed back to Open.
    ''' </summary>
    Private Sub RefreshForm(ByVal maskLength As Integer)
        dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
        Try

            FillSegmentCodeGrid()
            FillAccountNumberGrid()

        Catch ex As Exception
            'Display error message 
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

    ''' <summary>
    ''' Enables the update button whenever the additional-character editor changes.
    ''' </summary>
    Private Sub Validation()
        btnUpdate.IsEnabled = True
    End Sub

    ''' <summary>
    ''' Two separate searches with identical criteria give two independent lists, so editing the new
    ''' grid leaves the current-codes grid as loaded. Row i of one list is taken to hold the same
    ''' code as row i of the other, and UpdateAccountNumbers depends on that pairing.
    ''' </summary>
    Private Sub FillSegmentCodeGrid()
        Dim criteria As New GLSegmentSetup()
        criteria.intSegmentId = segmentId

        Dim segmentCodes As BindingList(Of GLSegmentSetup) = dal.GLSegmentSetup_Search(criteria)
        dgSegmentCodes.ItemsSource = segmentCodes

        Dim criteria2 As New GLSegmentSetup()
        criteria2.intSegmentId = segmentId

        Dim segmentCodesNew As BindingList(Of GLSegmentSetup) = dal.GLSegmentSetup_Search(criteria2)
        dgNewSegmentCodes.ItemsSource = segmentCodesNew

        ' The editor on the new-code column is limited to segmentLength characters, and its mask
        ' is also used as the display format.
        Dim settings As New TextEditSettings()
        settings.MaskUseAsDisplayFormat = True
        settings.MaxLength = segmentLength
        settings.MaskIgnoreBlank = False
        ' Example: with segmentLength 4, format 0 gives the mask "llll" and format 1 gives "aaaa".
        ' Format 2 gives "####" for segment 1 and the regular expression [0-9]{4} for any other
        ' segment. Any other format value leaves the mask unset.
        Select Case segmentFormat
            Case 0
                settings.MaskType = MaskType.Simple
                settings.Mask = New String("l"c, segmentLength)
            Case 1
                settings.MaskType = MaskType.Simple
                settings.Mask = New String("a"c, segmentLength)
            Case 2
                settings.MaskType = MaskType.Numeric
                If segmentId = 1 Then
                    settings.Mask = New String("#"c, segmentLength)
                Else
                    settings.MaskType = MaskType.Regular
                    settings.MaskUseAsDisplayFormat = True
                    settings.Mask = New String("[0-9]{" & segmentLength & "}")
                End If

        End Select
        ' The editable grid must have a column named strCode. The same field name is tested in
        ' TableView_HiddenEditor.
        dgNewSegmentCodes.Columns("strCode").EditSettings = settings

    End Sub

    Private Sub FillAccountNumberGrid()
        Dim account As New Global.Palladium.DAL.Account()
        'Get all Accounts
        Dim accounts As BindingList(Of Global.Palladium.DAL.Account) = dal.Accounts_SelectAll()

    End Sub

    ''' <summary>
    ''' Builds the format record to save by copying every field of the first existing record. It
    ''' then overwrites the name, format and length of slot segmentId with the values given to Open.
    ''' A segment id outside 1 to 10 changes no slot, and when no record exists the saved object
    ''' carries only the new full format string. It runs on the caller's connection and transaction,
    ''' so it commits or rolls back with the account and code updates.
    ''' </summary>
    Private Sub UpdateGLSegmentFormatSetup(ByVal connection As SqlConnection, ByVal transaction As SqlTransaction)
        Try
            Dim glSegmentFormat As New Global.Palladium.DAL.GLSegmentFormatSetup()
            Dim glSegmentFormats As List(Of Global.Palladium.DAL.GLSegmentFormatSetup) = dal.GLSegmentFormatSetup_SelectAll(connection, transaction)
            If glSegmentFormats.Count() > 0 Then
                Dim currentSegmentFormat As Global.Palladium.DAL.GLSegmentFormatSetup = glSegmentFormats.Item(0)
                glSegmentFormat.strGLAccountSegment = currentSegmentFormat.strGLAccountSegment
                glSegmentFormat.bitIsUsed = currentSegmentFormat.bitIsUsed

                'Segment 1 Setup
                glSegmentFormat.strSeg1Name = currentSegmentFormat.strSeg1Name
                glSegmentFormat.intSeg1Format = currentSegmentFormat.intSeg1Format
                glSegmentFormat.intSeg1Length = currentSegmentFormat.intSeg1Length

                'Segment 2 Setup
                glSegmentFormat.strSeg2Name = currentSegmentFormat.strSeg2Name
                glSegmentFormat.intSeg2Format = currentSegmentFormat.intSeg2Format
                glSegmentFormat.intSeg2Length = currentSegmentFormat.intSeg2Length

                'Segment 3 Setup
                glSegmentFormat.strSeg3Name = currentSegmentFormat.strSeg3Name
                glSegmentFormat.intSeg3Format = currentSegmentFormat.intSeg3Format
                glSegmentFormat.intSeg3Length = currentSegmentFormat.intSeg3Length

                'Segment 4 Setup
                glSegmentFormat.strSeg4Name = currentSegmentFormat.strSeg4Name
                glSegmentFormat.intSeg4Format = currentSegmentFormat.intSeg4Format
                glSegmentFormat.intSeg4Length = currentSegmentFormat.intSeg4Length

                'Segment 5 Setup
                glSegmentFormat.strSeg5Name = currentSegmentFormat.strSeg5Name
                glSegmentFormat.intSeg5Format = currentSegmentFormat.intSeg5Format
                glSegmentFormat.intSeg5Length = currentSegmentFormat.intSeg5Length

                'Segment 6 Setup
                glSegmentFormat.strSeg6Name = currentSegmentFormat.strSeg6Name
                glSegmentFormat.intSeg6Format = currentSegmentFormat.intSeg6Format
                glSegmentFormat.intSeg6Length = currentSegmentFormat.intSeg6Length

                'Segment 7 Setup
                glSegmentFormat.strSeg7Name = currentSegmentFormat.strSeg7Name
                glSegmentFormat.intSeg7Format = currentSegmentFormat.intSeg7Format
                glSegmentFormat.intSeg7Length = currentSegmentFormat.intSeg7Length

                'Segment 8 Setup
                glSegmentFormat.strSeg8Name = currentSegmentFormat.strSeg8Name
                glSegmentFormat.intSeg8Format = currentSegmentFormat.intSeg8Format
                glSegmentFormat.intSeg8Length = currentSegmentFormat.intSeg8Length

                'Segment 9 Setup
                glSegmentFormat.strSeg9Name = currentSegmentFormat.strSeg9Name
                glSegmentFormat.intSeg9Format = currentSegmentFormat.intSeg9Format
                glSegmentFormat.intSeg9Length = currentSegmentFormat.intSeg9Length

                'Segment 10 Setup
                glSegmentFormat.strSeg10Name = currentSegmentFormat.strSeg10Name
                glSegmentFormat.intSeg10Format = currentSegmentFormat.intSeg10Format
                glSegmentFormat.intSeg10Length = currentSegmentFormat.intSeg10Length
                ' Example: segmentId 3 replaces strSeg3Name, intSeg3Format and intSeg3Length,
                ' while slots 1, 2 and 4 to 10 keep their copied values.
                Select Case segmentId
                    Case 1
                        glSegmentFormat.strSeg1Name = segmentName
                        glSegmentFormat.intSeg1Format = segmentFormat
                        glSegmentFormat.intSeg1Length = segmentLength
                    Case 2
                        glSegmentFormat.strSeg2Name = segmentName
                        glSegmentFormat.intSeg2Format = segmentFormat
                        glSegmentFormat.intSeg2Length = segmentLength
                    Case 3
                        glSegmentFormat.strSeg3Name = segmentName
                        glSegmentFormat.intSeg3Format = segmentFormat
                        glSegmentFormat.intSeg3Length = segmentLength
                    Case 4
                        glSegmentFormat.strSeg4Name = segmentName
                        glSegmentFormat.intSeg4Format = segmentFormat
                        glSegmentFormat.intSeg4Length = segmentLength
                    Case 5
                        glSegmentFormat.strSeg5Name = segmentName
                        glSegmentFormat.intSeg5Format = segmentFormat
                        glSegmentFormat.intSeg5Length = segmentLength
                    Case 6
                        glSegmentFormat.strSeg6Name = segmentName
                        glSegmentFormat.intSeg6Format = segmentFormat
                        glSegmentFormat.intSeg6Length = segmentLength
                    Case 7
                        glSegmentFormat.strSeg7Name = segmentName
                        glSegmentFormat.intSeg7Format = segmentFormat
                        glSegmentFormat.intSeg7Length = segmentLength
                    Case 8
                        glSegmentFormat.strSeg8Name = segmentName
                        glSegmentFormat.intSeg8Format = segmentFormat
                        glSegmentFormat.intSeg8Length = segmentLength
                    Case 9
                        glSegmentFormat.strSeg9Name = segmentName
                        glSegmentFormat.intSeg9Format = segmentFormat
                        glSegmentFormat.intSeg9Length = segmentLength
                    Case 10
                        glSegmentFormat.strSeg10Name = segmentName
                        glSegmentFormat.intSeg10Format = segmentFormat
                        glSegmentFormat.intSeg10Length = segmentLength
                End Select
            End If
            'Full Segment Format 

            glSegmentFormat.strGLAccountSegment = newFullSegmentFormat
            ' Saved after the full format string has overridden the value copied from the existing
            ' record.
            dal.GLSegmentFormatSetup_Save(glSegmentFormat, connection, transaction)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Saves every row of the editable grid, changed or not, in grid order and within the shared
    ''' transaction.
    ''' </summary>
    Private Sub UpdateSegmentCodes(ByVal connection As SqlConnection, ByVal transaction As SqlTransaction)
        Try

            For Each segmentCode As Global.Palladium.DAL.GLSegmentSetup In dgNewSegmentCodes.ItemsSource
                dal.GLSegmentSetup_Save(segmentCode, connection, transaction)
            Next

        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    ''' <summary>
    ''' Drops the constraints tied to account numbers and rebuilds every account with its segment
    ''' code swapped. It sends the rebuilt accounts as one DataTable and then adds the constraints
    ''' back, all on the caller's connection and transaction.
    ''' </summary>
    Private Sub UpdateAccountNumbers(ByVal connection As SqlConnection, ByVal transaction As SqlTransaction)
        Try
            dal.AccountNumberRelatedConstraint_Drop(connection, transaction)
            Dim existingAccounts As System.ComponentModel.BindingList(Of Global.Palladium.DAL.Account) = dal.Accounts_SelectAll(connection, transaction)
            Dim updatedAccounts As New BindingList(Of Global.Palladium.DAL.Account)

            For Each account In existingAccounts
                Dim currentAccount As String = account.intGLNumber
                Dim newAccount As New Global.Palladium.DAL.Account()
                Dim newAccountNumber As String = String.Empty
                ' Account numbers are split on dashes, and comps(segmentId - 1) is the part being
                ' replaced.
                Dim comps() As String = currentAccount.Split("-"c)
                ' Only accounts whose number has at least segmentId parts get the code swap and
                ' the copied fields.
                If segmentId <= comps.Length Then
                    Dim criteria As New GLSegmentSetup()
                    criteria.intSegmentId = segmentId
                    Dim segmentCodes As BindingList(Of GLSegmentSetup) = dal.GLSegmentSetup_Search(criteria, connection, transaction)
                    ' Matching uses the in-memory current-codes list, not the database search
                    ' above. The first equal code wins.
                    For Each segmentCode As Global.Palladium.DAL.GLSegmentSetup In dgSegmentCodes.ItemsSource
                        If segmentCode.strCode = comps(segmentId - 1) Then
                            ' Example: account 1000-200-30 with segmentId 2 gives comps {1000,
                            ' 200, 30}. If 200 sits at index 5 of the current list and index 5 of
                            ' the new list holds 250, the new number is 1000-250-30.
                            Dim segmentIndex As Integer = CType(dgSegmentCodes.ItemsSource, BindingList(Of GLSegmentSetup)).IndexOf(segmentCode)
                            Dim newSegmentCode = CType(dgNewSegmentCodes.ItemsSource, BindingList(Of GLSegmentSetup)).Item(segmentIndex)
                            Dim replaceCode As String = newSegmentCode.strCode
                            comps(segmentId - 1) = replaceCode
                            newAccountNumber = String.Join("-", comps)
                            Exit For
                        End If
                    Next

                    newAccount.intGLNumber = newAccountNumber
                    ' Every field below is copied unchanged, so only the number differs between
                    ' the old and new account, and the previous number goes along in
                    ' strOldGLNumber.
                    newAccount.strOldGLNumber = account.intGLNumber
                    newAccount.strAccountClass = account.strAccountClass
                    newAccount.strDesc = account.strDesc
                    newAccount.bitAllowCenters = account.bitAllowCenters
                    newAccount.bitBank = account.bitBank
                    newAccount.bitBudget = account.bitBudget
                    newAccount.bitDefBank = account.bitDefBank
                    newAccount.bitInactive = account.bitInactive
                    newAccount.bitInventory = account.bitInventory
                    newAccount.bitIsLinkedAccount = account.bitIsLinkedAccount
                    newAccount.bitLinkAddCost = account.bitLinkAddCost
                    newAccount.bitLinkAdjWriteOff = account.bitLinkAdjWriteOff
                    newAccount.bitLinkAP = account.bitLinkAP
                    newAccount.bitLinkAR = account.bitLinkAR
                    newAccount.bitLinkAssCosts = account.bitLinkAssCosts
                    newAccount.bitLinkCEarnings = account.bitLinkCEarnings
                    newAccount.bitLinkDeposit = account.bitLinkDeposit
                    newAccount.bitLinkExc = account.bitLinkExc
                    newAccount.bitLinkGRV = account.bitLinkGRV
                    newAccount.bitLinkPrePay = account.bitLinkPrePay
                    newAccount.bitLinkPurDisc = account.bitLinkPurDisc
                    newAccount.bitLinkREarnings = account.bitLinkREarnings
                    newAccount.bitLinkSalesDisc = account.bitLinkSalesDisc
                    newAccount.bitRecon = account.bitRecon
                    newAccount.bitUsed = account.bitUsed
                    newAccount.bitUsedLY = account.bitUsedLY
                    newAccount.Currencies = account.Currencies
                    newAccount.decBalance = account.decBalance
                    newAccount.decBalanceF = account.decBalanceF
                    newAccount.decLYEndBalance = account.decLYEndBalance
                    newAccount.decLYEndBalanceF = account.decLYEndBalanceF
                    newAccount.decLYOpenBalance = account.decLYOpenBalance
                    newAccount.decLYOpenBalanceF = account.decLYOpenBalanceF
                    newAccount.decOpenBalance = account.decOpenBalance
                    newAccount.decOpenBalanceF = account.decOpenBalanceF
                    newAccount.intAccClass = account.intAccClass
                    newAccount.intAccType = account.intAccType
                    newAccount.intCheqNumber = account.intCheqNumber
                    newAccount.intGroupCode = account.intGroupCode
                    newAccount.strCurrency = account.strCurrency
                    newAccount.strField1 = account.strField1
                    newAccount.strField2 = account.strField2
                    newAccount.strField3 = account.strField3
                    newAccount.strField4 = account.strField4
                    newAccount.strField5 = account.strField5
                    newAccount.strField6 = account.strField6
                    newAccount.strSegmentCode = account.strSegmentCode
                    newAccount.intSegmentSetupId = account.intSegmentSetupId
                    ' strSegmentDesc takes the account description, not the account's existing
                    ' segment description.
                    newAccount.strSegmentDesc = account.strDesc
                    newAccount.isDuplicate = CBool(False)
                End If
                updatedAccounts.Add(newAccount)
            Next

            ' All rebuilt accounts are converted to a table and updated in one call before the
            ' constraints are restored.
            Dim accountTable As DataTable = GetAccountTable(updatedAccounts)
            dal.AccountNumbers_Update(accountTable, connection, transaction)
            dal.AccountNumberRelatedConstraint_Add(connection, transaction)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Entry point for the hosting form. It must run before the update button is used, because
    ''' every update step reads the fields set here. maskLength becomes the minimum new-code length,
    ''' and fullSegmentFormat becomes the format string saved on update.
    ''' </summary>
    Public Sub Open(ByVal intSegmentId As Integer, intSegmentLength As Integer, intSegmentFromat As Integer, ByVal strSegmentName As String, ByVal maskLength As Integer, fullSegmentFormat As String)
        Try
            segmentId = intSegmentId
            segmentLength = intSegmentLength
            segmentFormat = intSegmentFromat
            segmentName = strSegmentName
            newCharactersMaskLength = maskLength
            newFullSegmentFormat = fullSegmentFormat
            RefreshForm(maskLength)
        Catch ex As Exception
            'Display error message 
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

    ''' <summary>
    ''' Creates the DAL and resolves the parent form. The WPF presentation source gives a window
    ''' handle, Control.FromChildHandle maps that handle to the Windows Forms ElementHost, and the
    ''' host's Parent is taken as the form.
    ''' </summary>
    Private Sub UserControl_Loaded(sender As Object, e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
        Dim helper = TryCast(System.Windows.PresentationSource.FromVisual(Me), System.Windows.Interop.HwndSource)
        If helper IsNot Nothing Then
            ' Get the Windows Forms host.
            Dim host As System.Windows.Forms.Integration.ElementHost = TryCast(System.Windows.Forms.Control.FromChildHandle(helper.Handle), System.Windows.Forms.Integration.ElementHost)
            parentForm = TryCast(host.Parent, Windows.Forms.Form)
        End If
        btnUpdate.IsEnabled = True
    End Sub

    ''' <summary>
    ''' Checks every new code against the minimum length before touching the database. It then opens
    ''' the shared connection if needed and runs the three updates on one transaction. Any exception
    ''' triggers a rollback attempt and is shown in the error dialog. The connection is closed in
    ''' the Finally block whatever the outcome.
    ''' </summary>
    Private Sub btnUpdate_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        Dim transaction As SqlTransaction = Nothing
        Try
            For Each glSegmentSetup As GLSegmentSetup In DirectCast(dgNewSegmentCodes.ItemsSource, BindingList(Of GLSegmentSetup))
                ' Example: with a minimum of 3, a code of "12" stops the update with a message,
                ' and no transaction is started.
                If glSegmentSetup.strCode.Length < newCharactersMaskLength Then
                    System.Windows.MessageBox.Show("Code incomplete.", Windows.Forms.Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Error)
                    Return
                End If
            Next

            'Check if the connection is open and open it if it isn't.
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            ' One transaction spans the format, account and code updates. Either all three are
            ' committed, or on an exception the rollback below undoes them.
            transaction = mSystemVariables.cn.BeginTransaction()

            'Update Full Segments Format
            UpdateGLSegmentFormatSetup(mSystemVariables.cn, transaction)

            'Update Account numbers
            UpdateAccountNumbers(mSystemVariables.cn, transaction)

            ' New codes are saved last. Account rewriting reads codes from the grid lists in
            ' memory, not from this save.
            UpdateSegmentCodes(mSystemVariables.cn, transaction)

            'Commit transaction
            transaction.Commit()

            ' Without a hosting form the data is still committed, but no confirmation is shown and
            ' nothing closes.
            If IsNothing(parentForm) Then Exit Sub
            System.Windows.MessageBox.Show("All Segemnt Codes and Account Numbers updated successfully.", Windows.Forms.Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Asterisk)
            parentForm.DialogResult = Windows.Forms.DialogResult.OK
            parentForm.Close()

        Catch ex As Exception
            Try
                If Not transaction Is Nothing Then
                    transaction.Rollback()
                End If
            Catch rbex As Exception
                'Rollback doesn't care if connection is open.  If it isn't open it will throw an error.
                'If error occurs extracting because transaction is from a closed connection that is fine as 
                'in that case no rollback is required.
            End Try
            ' The error is shown after the rollback attempt, owned by the parent form when one was
            ' found.
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        Finally
            Try
                ' Closing is attempted whenever the state is not Closed. Close errors are
                ' swallowed so they cannot replace the outcome already reported.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch closeDBex As Exception
            End Try
        End Try
    End Sub

    Private Sub txtAdditionalSegmentCodeChar_EditValueChanged(sender As Object, e As EditValueChangedEventArgs)
        Validation()
    End Sub


    ''' <summary>
    ''' Reads the code and description of the selected current-code row. TryCast yields Nothing for
    ''' a row of another type, and the resulting exception is reported through the error dialog.
    ''' </summary>
    Private Sub dgSegmentCodes_CurrentItemChanged(sender As Object, e As DevExpress.Xpf.Grid.CurrentItemChangedEventArgs) Handles dgSegmentCodes.CurrentItemChanged
        Dim code, description As String
        If dgSegmentCodes.CurrentItem IsNot Nothing Then
            Try
                code = TryCast(dgSegmentCodes.CurrentItem, GLSegmentSetup).strCode
                description = TryCast(dgSegmentCodes.CurrentItem, GLSegmentSetup).strDescription
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Cell-level check on the new-code column: a value shorter than the minimum is marked invalid
    ''' as a critical error. A Nothing value passes here and is left to the row check.
    ''' </summary>
    Private Sub colCodeNew_Validate(sender As Object, e As DevExpress.Xpf.Grid.GridCellValidationEventArgs)
        If e.Value IsNot Nothing Then
            If CStr(e.Value).Length < newCharactersMaskLength Then
                e.IsValid = False
            End If
            If Not e.IsValid Then
                e.ErrorType = ErrorType.Critical
                e.ErrorContent = "Code incomplete."
            End If
        End If
    End Sub

    ''' <summary>
    ''' Row-level check. It first rejects blank or whitespace codes, then rejects any code equal to
    ''' another row's code in the new list. Rows are compared by list index so the row being
    ''' validated never matches itself.
    ''' </summary>
    Private Sub TableView_ValidateRow(sender As Object, e As DevExpress.Xpf.Grid.GridRowValidationEventArgs)
        Dim segmentCode As String = DirectCast(e.Row, GLSegmentSetup).strCode
        e.IsValid = Not String.IsNullOrWhiteSpace(segmentCode)
        If Not e.IsValid Then
            e.ErrorType = ErrorType.Critical
            e.ErrorContent = "The code cannot be blank. Please enter code."
            Return
        End If
        For Each glSegmentSetup As GLSegmentSetup In DirectCast(dgNewSegmentCodes.ItemsSource, BindingList(Of GLSegmentSetup))
            ' Example: with new codes {A1, B2, A1}, validating the third row finds A1 at index 0.
            ' Index 0 differs from index 2, so the row is a duplicate.
            If glSegmentSetup.strCode = segmentCode AndAlso DirectCast(dgNewSegmentCodes.ItemsSource, BindingList(Of GLSegmentSetup)).IndexOf(glSegmentSetup) <> DirectCast(dgNewSegmentCodes.ItemsSource, BindingList(Of GLSegmentSetup)).IndexOf(DirectCast(e.Row, GLSegmentSetup)) Then
                e.IsValid = False
                Exit For
            End If
        Next
        If Not e.IsValid Then
            e.ErrorType = ErrorType.Critical
            e.ErrorContent = "This Code Already Exists."
        End If
    End Sub

    Private Sub TableView_HiddenEditor(sender As Object, e As DevExpress.Xpf.Grid.EditorEventArgs)
        ' For segment 1 the cell edit is committed as soon as its editor closes, so the typed code
        ' is written to the bound row at once.
        If segmentId = 1 AndAlso e.Column.FieldName = "strCode" Then
            dgNewSegmentCodes.View.CommitEditing()
        End If
    End Sub

    ''' <summary>
    ''' Closes the hosting form with a Cancel result and saves nothing. It does nothing when no form
    ''' was found.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        If IsNothing(parentForm) Then Exit Sub
        Me.parentForm.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.parentForm.Close()
    End Sub
End Class
End Namespace
