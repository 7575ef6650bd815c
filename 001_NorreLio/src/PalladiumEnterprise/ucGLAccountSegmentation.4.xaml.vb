' Checks that every configured general-ledger segment has codes stored, saves the codes entered in
' a segment grid, and rewrites account numbers while the constraints on them are lifted. The
' class's shared dal object does all database work, and the cn connection is opened and closed
' here only for the segment 1 save. Saves for segment 1 run in one transaction per row, which can
' also update the group, type and class of accounts whose numbers contain the saved code. The
' overloads that take a connection and transaction leave commit and rollback to the caller and
' rethrow failures so that caller can roll back. The account-number update must run in the order
' drop constraints, update numbers, then add constraints.
Imports System.Data.SqlClient
Imports System.Windows
Imports Palladium.DAL
Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucGLAccountSegmentation
    Inherits System.Windows.Window

#Region "Rules"

    ''' <summary>
    ''' Returns True only when each segment from 1 to 10 that is configured (a non-blank name, a
    ''' format of 0 or more and a length above 0) has at least one stored code. Segments that are
    ''' not configured are skipped. The first configured segment with no codes shows a message
    ''' naming it and stops the check. For example, if segments 1 and 3 are configured and segment 3
    ''' has no codes, the Segment3 message appears and the result is False.
    ''' </summary>
    Private Function CheckSegmentCodesAvailable() As Boolean
        Try
            ' When the format setup is Nothing, no Return is reached, so the function yields
            ' False, the Boolean default.
            If Not objGLSegmentFormatSetup Is Nothing Then
                ' The search object carries only the segment id, so each search asks for the codes
                ' of that one segment.
                Dim objGLSegmentSetup As New GLSegmentSetup

                '== Check pre-entered Segment Codes in all segments : Start

                '== Segment1
                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg1Name) AndAlso objGLSegmentFormatSetup.intSeg1Format >= 0 AndAlso objGLSegmentFormatSetup.intSeg1Length > 0 Then
                    objGLSegmentSetup.intSegmentId = 1
                    Dim objGLSegmentSetupList = dal.GLSegmentSetup_Search(objGLSegmentSetup)
                    ' The Then branch is empty on purpose: a list with at least one row passes,
                    ' and any other result falls to the Else branch and fails the check.
                    If Not objGLSegmentSetupList Is Nothing And objGLSegmentSetupList.Count > 0 Then
                    Else
                        MessageBox.Show("Segment Codes are not inserted for Segment1. Please add segment codes.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Information)
                        Return False
                    End If
                End If

                '== Segment2
                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg2Name) AndAlso objGLSegmentFormatSetup.intSeg2Format >= 0 AndAlso objGLSegmentFormatSetup.intSeg2Length > 0 Then
                    ' A new instance is made for each segment, so nothing from the previous search
                    ' object carries over into this search.
                    objGLSegmentSetup = New GLSegmentSetup
                    objGLSegmentSetup.intSegmentId = 2
                    Dim objGLSegmentSetupList = dal.GLSegmentSetup_Search(objGLSegmentSetup)
                    If Not objGLSegmentSetupList Is Nothing And objGLSegmentSetupList.Count > 0 Then
                    Else
                        MessageBox.Show("Segment Codes are not inserted for Segment2. Please add segment codes.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Information)
                        Return False
                    End If
                End If
                '== Segment3
                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg3Name) AndAlso objGLSegmentFormatSetup.intSeg3Format >= 0 AndAlso objGLSegmentFormatSetup.intSeg3Length > 0 Then
                    objGLSegmentSetup = New GLSegmentSetup
                    objGLSegmentSetup.intSegmentId = 3
                    Dim objGLSegmentSetupList = dal.GLSegmentSetup_Search(objGLSegmentSetup)
                    If Not objGLSegmentSetupList Is Nothing And objGLSegmentSetupList.Count > 0 Then
                    Else
                        MessageBox.Show("Segment Codes are not inserted for Segment3. Please add segment codes.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Information)
                        Return False
                    End If
                End If

                '== Segment4
                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg4Name) AndAlso objGLSegmentFormatSetup.intSeg4Format >= 0 AndAlso objGLSegmentFormatSetup.intSeg4Length > 0 Then
                    objGLSegmentSetup = New GLSegmentSetup
                    objGLSegmentSetup.intSegmentId = 4
                    Dim objGLSegmentSetupList = dal.GLSegmentSetup_Search(objGLSegmentSetup)
                    If Not objGLSegmentSetupList Is Nothing And objGLSegmentSetupList.Count > 0 Then
                    Else
                        MessageBox.Show("Segment Codes are not inserted for Segment4. Please add segment codes.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Information)
                        Return False
                    End If
                End If

                '== Segment5
                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg5Name) AndAlso objGLSegmentFormatSetup.intSeg5Format >= 0 AndAlso objGLSegmentFormatSetup.intSeg5Length > 0 Then
                    objGLSegmentSetup = New GLSegmentSetup
                    objGLSegmentSetup.intSegmentId = 5
                    Dim objGLSegmentSetupList = dal.GLSegmentSetup_Search(objGLSegmentSetup)
                    If Not objGLSegmentSetupList Is Nothing And objGLSegmentSetupList.Count > 0 Then
                    Else
                        MessageBox.Show("Segment Codes are not inserted for Segment5. Please add segment codes.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Information)
                        Return False
                    End If
                End If

                '== Segment6
                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg6Name) AndAlso objGLSegmentFormatSetup.intSeg6Format >= 0 AndAlso objGLSegmentFormatSetup.intSeg6Length > 0 Then
                    objGLSegmentSetup = New GLSegmentSetup
                    objGLSegmentSetup.intSegmentId = 6
                    Dim objGLSegmentSetupList = dal.GLSegmentSetup_Search(objGLSegmentSetup)
                    If Not objGLSegmentSetupList Is Nothing And objGLSegmentSetupList.Count > 0 Then
                    Else
                        MessageBox.Show("Segment Codes are not inserted for Segment6. Please add segment codes.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Information)
                        Return False
                    End If
                End If

                '== Segment7
                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg7Name) AndAlso objGLSegmentFormatSetup.intSeg7Format >= 0 AndAlso objGLSegmentFormatSetup.intSeg7Length > 0 Then
                    objGLSegmentSetup = New GLSegmentSetup
                    objGLSegmentSetup.intSegmentId = 7
                    Dim objGLSegmentSetupList = dal.GLSegmentSetup_Search(objGLSegmentSetup)
                    If Not objGLSegmentSetupList Is Nothing And objGLSegmentSetupList.Count > 0 Then
                    Else
                        MessageBox.Show("Segment Codes are not inserted for Segment7. Please add segment codes.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Information)
                        Return False
                    End If
                End If

                '== Segment8
                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg8Name) AndAlso objGLSegmentFormatSetup.intSeg8Format >= 0 AndAlso objGLSegmentFormatSetup.intSeg8Length > 0 Then
                    objGLSegmentSetup = New GLSegmentSetup
                    objGLSegmentSetup.intSegmentId = 8
                    Dim objGLSegmentSetupList = dal.GLSegmentSetup_Search(objGLSegmentSetup)
                    If Not objGLSegmentSetupList Is Nothing And objGLSegmentSetupList.Count > 0 Then
                    Else
                        MessageBox.Show("Segment Codes are not inserted for Segment8. Please add segment codes.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Information)
                        Return False
                    End If
                End If

                '== Segment9
                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg9Name) AndAlso objGLSegmentFormatSetup.intSeg9Format >= 0 AndAlso objGLSegmentFormatSetup.intSeg9Length > 0 Then
                    objGLSegmentSetup = New GLSegmentSetup
                    objGLSegmentSetup.intSegmentId = 9
                    Dim objGLSegmentSetupList = dal.GLSegmentSetup_Search(objGLSegmentSetup)
                    If Not objGLSegmentSetupList Is Nothing And objGLSegmentSetupList.Count > 0 Then
                    Else
                        MessageBox.Show("Segment Codes are not inserted for Segment9. Please add segment codes.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Information)
                        Return False
                    End If
                End If

                '== Segment10
                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg10Name) AndAlso objGLSegmentFormatSetup.intSeg10Format >= 0 AndAlso objGLSegmentFormatSetup.intSeg10Length > 0 Then
                    objGLSegmentSetup = New GLSegmentSetup
                    objGLSegmentSetup.intSegmentId = 10
                    Dim objGLSegmentSetupList = dal.GLSegmentSetup_Search(objGLSegmentSetup)
                    If Not objGLSegmentSetupList Is Nothing And objGLSegmentSetupList.Count > 0 Then
                    Else
                        MessageBox.Show("Segment Codes are not inserted for Segment10. Please add segment codes.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Information)
                        Return False
                    End If
                End If

                '== Check pre-entered Segment Codes in all segments : End
                Return True
            End If
        Catch ex As Exception
            ' After the error dialog, the function ends without a Return and yields False, so the
            ' caller treats the segments as not ready.
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Function
#End Region

#Region "Data"

#Region "BusinessCode"

    ''' <summary>
    ''' Saves each grid row that has both a code and a description. Segment 1 rows each get their
    ''' own transaction, which can also push the row's group code, type and class to matching
    ''' accounts. Rows of other segments are saved one by one with no explicit connection or
    ''' transaction.
    ''' </summary>
    Private Sub SaveSegmentData(intSegmentId As Integer, frmSegmentSetup As ucGLAccountSegmentSetups)
        Try
            For Each objGLSegmentSetup As GLSegmentSetup In frmSegmentSetup.dgItems.ItemsSource
                If Not String.IsNullOrEmpty(objGLSegmentSetup.strCode) AndAlso Not String.IsNullOrEmpty(objGLSegmentSetup.strDescription) Then '== Insert the data to DB only if both the fields are filled
                    If intSegmentId = 1 Then
                        Dim transaction As SqlTransaction = Nothing
                        ' The inner Try limits a failure to the current row: it is rolled back and
                        ' reported, and the loop goes on with the next row.
                        Try
                            ' The connection is opened for each row and closed again in Finally,
                            ' so every row starts from a closed connection.
                            If cn.State <> ConnectionState.Open Then cn.Open()

                            ' One transaction covers the code save and any account updates for
                            ' this row, so a failed account update also undoes the save of the
                            ' code.
                            transaction = cn.BeginTransaction
                            ' The row is copied into a new object, and bitIsPrimary is always
                            ' stored as False whatever the grid row holds.
                            Dim objNewGLSegmentSetup As New GLSegmentSetup
                            objNewGLSegmentSetup.intSegmentSetupId = objGLSegmentSetup.intSegmentSetupId
                            objNewGLSegmentSetup.intSegmentId = intSegmentId
                            objNewGLSegmentSetup.strCode = objGLSegmentSetup.strCode
                            objNewGLSegmentSetup.strDescription = objGLSegmentSetup.strDescription
                            objNewGLSegmentSetup.bitIsPrimary = False
                            objNewGLSegmentSetup.intAccType = objGLSegmentSetup.intAccType
                            objNewGLSegmentSetup.intAccClass = objGLSegmentSetup.intAccClass
                            objNewGLSegmentSetup.intGroupCode = objGLSegmentSetup.intGroupCode
                            dal.GLSegmentSetup_Save(objNewGLSegmentSetup, cn, transaction)
                            ' All accounts are read inside the same transaction. They are narrowed
                            ' first to those whose number contains the saved code, and then, only
                            ' if any remain, narrowed again by the helper using the row's account
                            ' class.
                            Dim objAccountsCollection = dal.Accounts_SelectAll(cn, transaction)
                            If Not objAccountsCollection Is Nothing And objAccountsCollection.Count > 0 Then
                                Dim objAccountCollectionWithSegmentCode = clCommonFunctions.GetAllAccountsFromAccountNumberSegmentCode(dal, objGLSegmentSetup.strCode, objAccountsCollection, cn, transaction)
                                If Not objAccountCollectionWithSegmentCode Is Nothing And objAccountCollectionWithSegmentCode.Count > 0 Then
                                    objAccountCollectionWithSegmentCode = clCommonFunctions.GetAllAccountsFromAccountNumberClass(objGLSegmentSetup.intAccClass, objAccountCollectionWithSegmentCode)
                                End If

                                ' The user is asked only when matching accounts exist. With no
                                ' matches, the loop below has nothing to update.
                                If Not objAccountCollectionWithSegmentCode Is Nothing And objAccountCollectionWithSegmentCode.Count > 0 Then
                                    '== Ask Permission before updating the Class of the associated Accounts
                                    If MessageBox.Show("Would you like to Update the Account Class for All Accounts that contain segment (" + objGLSegmentSetup.strCode + ")?", System.Windows.Forms.Application.ProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) = MessageBoxResult.No Then
                                        ' Answering No jumps straight to the commit. The code row
                                        ' is still saved, but the accounts keep their current
                                        ' group code, type and class.
                                        GoTo 1112 '== We dont change the Account No if it is not requested
                                    End If
                                End If
                                ' Each matched account is given the row's group code, type and
                                ' class through the same connection and transaction as the code
                                ' save.
                                For Each objAccount In objAccountCollectionWithSegmentCode
                                    dal.Accounts_UpdateGroupCodeTypeClass(objAccount.intGLNumber, objGLSegmentSetup.intGroupCode, objGLSegmentSetup.intAccType, objGLSegmentSetup.intAccClass, cn, transaction)
                                Next
                            End If
1112:                       transaction.Commit()
                        Catch ex As Exception
                            ' Only this row is rolled back. Rows already committed earlier in the
                            ' loop stay saved.
                            If Not transaction Is Nothing Then transaction.Rollback()
                            ErrorDialog.Show(ex, parentForm, False)
                        Finally
                            ' The connection is closed whether the row committed or failed, so the
                            ' next row reopens it.
                            If cn.State <> ConnectionState.Closed Then cn.Close()
                        End Try
                    Else

                        ' Segments other than 1 take this branch: no prompt and no account update,
                        ' and each row is saved by its own DAL call.
                        Dim objNewGLSegmentSetup As New GLSegmentSetup
                        objNewGLSegmentSetup.intSegmentSetupId = objGLSegmentSetup.intSegmentSetupId
                        objNewGLSegmentSetup.intSegmentId = intSegmentId
                        objNewGLSegmentSetup.strCode = objGLSegmentSetup.strCode
                        objNewGLSegmentSetup.strDescription = objGLSegmentSetup.strDescription
                        objNewGLSegmentSetup.bitIsPrimary = False
                        objNewGLSegmentSetup.intAccType = objGLSegmentSetup.intAccType
                        objNewGLSegmentSetup.intAccClass = objGLSegmentSetup.intAccClass
                        objNewGLSegmentSetup.intGroupCode = objGLSegmentSetup.intGroupCode
                        dal.GLSegmentSetup_Save(objNewGLSegmentSetup)
                    End If
                End If
            Next


        Catch ex As Exception
            ' The outer handler catches failures outside the per-row handling, such as a grid item
            ' that cannot be cast to GLSegmentSetup. These end the loop, leaving rows that were
            ' already saved in place.
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

    '== This function is to save Segment Codes to segmentation process. 
    Private Sub SaveSegmentData(intSegmentId As Integer, frmSegmentSetup As ucGLAccountSegmentSetups, connection As SqlConnection, transaction As SqlTransaction)
        ' This overload saves the codes of any segment through the caller's connection and
        ' transaction, with no prompt and no account update. Nothing is permanent until the caller
        ' commits.
        Try
            ' The same rule applies as in the other overload: a row is written only when both its
            ' code and its description are filled.
            For Each objGLSegmentSetup As GLSegmentSetup In frmSegmentSetup.dgItems.ItemsSource
                If Not String.IsNullOrEmpty(objGLSegmentSetup.strCode) AndAlso Not String.IsNullOrEmpty(objGLSegmentSetup.strDescription) Then '== Insert the data to DB only if both the fields are filled
                    Dim objNewGLSegmentSetup As New GLSegmentSetup
                    objNewGLSegmentSetup.intSegmentSetupId = objGLSegmentSetup.intSegmentSetupId
                    objNewGLSegmentSetup.intSegmentId = intSegmentId
                    objNewGLSegmentSetup.strCode = objGLSegmentSetup.strCode
                    objNewGLSegmentSetup.strDescription = objGLSegmentSetup.strDescription
                    objNewGLSegmentSetup.bitIsPrimary = False
                    objNewGLSegmentSetup.intAccType = objGLSegmentSetup.intAccType
                    objNewGLSegmentSetup.intAccClass = objGLSegmentSetup.intAccClass
                    objNewGLSegmentSetup.intGroupCode = objGLSegmentSetup.intGroupCode
                    ' The save goes through the caller's transaction, so a later failure in the
                    ' caller's sequence can still undo these rows.
                    dal.GLSegmentSetup_Save(objNewGLSegmentSetup, connection, transaction)
                End If
            Next

        Catch ex As Exception
            ' The failure is rethrown rather than shown, so the caller can roll back the whole
            ' transaction instead of committing part of the set.
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Drops the account-number constraints and then adds them back, each through its own DAL call
    ''' with no shared transaction or connection passed in.
    ''' </summary>
    Private Sub UpdateAccountNumbersWithNewSegment(frmAccountsUpdateWithNewSegment As frmGLAccountsUpdateWithNewSegment, segmentId As Integer)
        Try

            ' TryCast gives Nothing when no row is current or the row is not a GLSegmentSetup.
            ' Reading strCode then throws, and the handler below reports it.
            Dim segmentCode = TryCast(frmAccountsUpdateWithNewSegment.ucGLAccountsUpdateWithNewSegment.dgSegmentCodes.CurrentItem, Global.Palladium.DAL.GLSegmentSetup).strCode
            Dim segmentDescription = TryCast(frmAccountsUpdateWithNewSegment.ucGLAccountsUpdateWithNewSegment.dgSegmentCodes.CurrentItem, Global.Palladium.DAL.GLSegmentSetup).strDescription

            '== First drop all the constraints which refer to Account Numbers
            dal.AccountNumberRelatedConstraint_Drop()
            ' The constraints are added back straight after the drop. If the drop fails, this line
            ' is never reached.
            dal.AccountNumberRelatedConstraint_Add()
        Catch ex As Exception
            ' Errors are shown here, not rethrown, so the caller carries on as if the call had
            ' finished.
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub
    ''' <summary>
    ''' Inside the caller's transaction, this drops the constraints that refer to account numbers,
    ''' writes the new numbers, and then restores the constraints. A rollback by the caller undoes
    ''' all three steps together.
    ''' </summary>
    Private Sub UpdateAccountNumbersWithNewSegment(frmAccountsUpdateWithNewSegment As frmGLAccountsUpdateWithNewSegment, segmentId As Integer, connection As SqlConnection, transaction As SqlTransaction)
        Try
            '== First drop all the constraints which refer to Account Numbers
            dal.AccountNumberRelatedConstraint_Drop(connection, transaction)

            ' The rows of the new-account-numbers grid are turned into a DataTable, so all numbers
            ' are sent in one update call.
            Dim accountsTable As DataTable = clCommonFunctions.GetAccountTable(frmAccountsUpdateWithNewSegment.ucGLAccountsUpdateWithNewSegment.dgNewAccountNumbers.ItemsSource)
            dal.AccountNumbers_Update(accountsTable, connection, transaction)

            ' The constraints come back only after the numbers change, so they apply to the new
            ' values. A failure here propagates to the caller's rollback.
            dal.AccountNumberRelatedConstraint_Add(connection, transaction)

        Catch ex As Exception
            ' The failure is rethrown so the caller's transaction can be rolled back, which
            ' restores both the constraints and the old numbers.
            Throw ex
        End Try
    End Sub
#End Region
#End Region

End Class
End Namespace
