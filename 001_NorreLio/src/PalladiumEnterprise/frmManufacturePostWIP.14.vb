' Validates serial and lot numbers picked for a manufacture posting against the inventory tables,
' and looks up an item's stock unit. Each function opens the shared connection mSystemVariables.cn
' when needed and closes it in its Finally block, so they can be called one after another.
' LotNumberAllow and SerialNumberAllow follow the same flow. They check that the number exists and
' whether it is first in stock order for the part and location. If it is not first, a non-admin
' user needs an administrator's password, and an adjustment is appended to oSerialNumbersAdjusts
' for each entry up to the picked one. Once either function sets the form-level blnAuthorized
' flag, later calls skip the order check. Failures are shown through ErrorDialog and returned as a
' Boolean instead of being thrown to the caller.
Imports NorreLio.Palladium.Common
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufacturePostWIP
    Inherits System.Windows.Forms.Form

#Region " Serial / Lot Number Allow "
    ''' <summary>
    ''' Returns True when strLotNumber belongs to strPartNumber and holds at least decQuantity at
    ''' strLocation. Every check still runs after a failure, and each one overwrites strError, so
    ''' the last failed check supplies the message. When the lot is not first in stock order, it may
    ''' also queue an approval record and removal entries tagged with intLineNo.
    ''' </summary>
    Private Function LotNumberAllow(strPartNumber As String, strLotNumber As String, strLocation As String, decQuantity As Decimal, intLineNo As Integer) As Boolean
        Try
            ' The connection is shared by the whole form, so it is opened only when it is not
            ' already open.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            ' Starts True and is cleared by any failed check; it also gates the override and the
            ' removal queueing below.
            Dim blnAllow As Boolean = True
            Dim strError As String = ""

            'Lot Valid
            Dim cmdLotValid As New SqlCommand("SELECT strPartNumber FROM tblInvLotExt WHERE strLotNumber = @SQLotNumber", mSystemVariables.cn)
            cmdLotValid.Parameters.AddWithValue("@SQLotNumber", strLotNumber)
            ' Only the first row is read. The lot's part is compared with CompareMethod.Text, so
            ' part numbers differing only in letter case count as the same part.
            Using readerLotValid As SqlDataReader = cmdLotValid.ExecuteReader
                If readerLotValid.HasRows = True Then
                    readerLotValid.Read()
                    If StrComp(strPartNumber, readerLotValid(0), CompareMethod.Text) <> 0 Then
                        blnAllow = False
                        strError = "Lot Number (" & strLotNumber & ") Has Already Been Assigned To Inventory Item: (" & CStr(readerLotValid(0)) & ")"
                    End If
                Else
                    ' No row at all for the lot number means it cannot be picked.
                    blnAllow = False
                    strError = "Lot Number (" & strLotNumber & ") Is Not Available"
                End If
                ' The next command reuses the same connection, which cannot run while this reader
                ' is open unless multiple active result sets are enabled.
                readerLotValid.Close()
            End Using

            'Within Location Available Quantity
            Dim cmdLocationQty As New SqlCommand("SELECT decQty FROM tblInvLotExt WHERE strLotNumber = @SQLotNumber AND strLocName = @SQLocName", mSystemVariables.cn)
            cmdLocationQty.Parameters.AddWithValue("@SQLotNumber", strLotNumber)
            cmdLocationQty.Parameters.AddWithValue("@SQLocName", strLocation)
            ' When no row matches both lot and location, ExecuteScalar returns Nothing, which
            ' converts to 0, so any positive quantity then fails. For example, asking for 5 from a
            ' lot holding 3 fails, while 3 from 3 passes.
            Dim decQty As Decimal = cmdLocationQty.ExecuteScalar
            If decQuantity > decQty Then
                blnAllow = False
                strError = "Lot Number (" & strLotNumber & ") Contains Insufficient Quantity Available Within Location (" & strLocation & ")"
            End If

            'Out Of Sequence Check
            Dim blnAuthorise As Boolean = False
            ' Once blnAuthorized is set by an earlier override or admin pass, later calls skip
            ' this check, so blnAuthorise stays False and no removals are queued.
            If Not blnAuthorized Then
                ' Fetches the first in-stock lot at this location: earliest expiry, then oldest
                ' update, then lot number. A different lot from the chosen one makes the pick out
                ' of sequence; with no stock rows, nothing is flagged.
                Dim cmdSerialCheck As New SqlCommand("SELECT TOP 1 strLotNumber FROM tblInvLotExt WHERE strPartNumber = @SQPartNumber AND strLocName = @SQLocName AND decQty > 0 ORDER BY dteExpiryDate, dteUpdatedDate, strLotNumber", mSystemVariables.cn)
                cmdSerialCheck.Parameters.AddWithValue("@SQPartNumber", strPartNumber)
                cmdSerialCheck.Parameters.AddWithValue("@SQLocName", strLocation)
                Using readerSerialCheck As SqlDataReader = cmdSerialCheck.ExecuteReader
                    If readerSerialCheck.HasRows = True Then
                        readerSerialCheck.Read()
                        If StrComp(strLotNumber, readerSerialCheck(0), CompareMethod.Text) <> 0 Then
                            blnAuthorise = True
                        End If
                    End If
                    readerSerialCheck.Close()
                End Using
            End If

            'Authorize Override
            If blnAuthorise AndAlso blnAllow Then
                ' Administrators pass without the dialog, and no clAuthTrack entry is recorded for
                ' them. Other users need an unlocked administrator to approve.
                If mSystemVariables.PL_oCurrentUser.IsAdmin = False Then
                    Dim frmAuth As New frmAuthorization(frmAuthorization.AuthType.Manufacture)
                    frmAuth.Text = "Serial / Lot Out Of Sequence - " & frmAuth.Text
                    Try
                        Dim colUsers As New clUsers
                        ' Only unlocked administrators are offered as approvers.
                        For Each mUser As cUser In colUsers
                            If mUser.IsAdmin = True AndAlso mUser.IsLockedOut = False Then
                                frmAuth.lvwUsers.Items.Add(mUser.UserName, 0)
                            End If
                        Next
                        ' The dialog repeats until the selected administrator's password matches.
                        ' Any dialog result other than OK returns False before anything is queued,
                        ' and the outer Finally still closes the connection.
                        Do
200:                        If frmAuth.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Return False
                            ' colUsers is indexed by the selected user name. With no selection,
                            ' SelectedItems(0) throws, and the inner Catch reports this and
                            ' returns False.
                            If colUsers(frmAuth.lvwUsers.SelectedItems(0).Text).TestPasswordMatches(frmAuth.txtPassword.Text) = True Then
                                Exit Do
                            Else
                                MessageBox.Show("Password Failure!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                frmAuth.txtPassword.Clear()
                            End If
                        Loop
                        ' Records both the approving administrator and the requesting user in
                        ' oAuthorizeTracking. ReasonCode is set only when a reason was entered.
                        Dim oAuthorize As New clAuthTrack
                        oAuthorize.DocType = clAuthTrack.AuthTrackTyp.dcTypManufacture
                        oAuthorize.Adjust = True
                        oAuthorize.AuthUserName = frmAuth.lvwUsers.SelectedItems(0).Text
                        oAuthorize.UserName = mSystemVariables.PL_oCurrentUser.UserName
                        oAuthorize.ChangeType = clAuthTrack.AuthTrackOp.dcOpSerialLotOutOfSequence
                        If Len(frmAuth.cboAuthReason.Text) > 0 Then oAuthorize.ReasonCode = frmAuth.cboAuthReason.Text
                        Me.oAuthorizeTracking.Add(oAuthorize)
                    Catch ex As Exception
                        mSystemVariables.ErrorDialog.Show(ex, Me, False)
                        Return False
                    End Try
                End If
                ' Set for admins and approved users alike, before the removals are built.
                blnAuthorized = True

                'Retrieve Removals
                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

                ' Ends the loop once the chosen lot has been queued.
                Dim blnFound As Boolean = False
                ' Uses the same ordering as the sequence check, so the rows before the chosen lot
                ' are exactly the ones being skipped over.
                Dim cmdLotCheck As New SqlCommand("SELECT strLotNumber, decQty, bitExpiryDate, dteExpiryDate FROM tblInvLotExt WHERE strPartNumber = @SQPartNumber AND strLocName = @SQLocName AND decQty > 0 ORDER BY dteExpiryDate, dteUpdatedDate, strLotNumber", mSystemVariables.cn)
                cmdLotCheck.Parameters.AddWithValue("@SQPartNumber", strPartNumber)
                cmdLotCheck.Parameters.AddWithValue("@SQLocName", strLocation)
                Using readerLotCheck As SqlDataReader = cmdLotCheck.ExecuteReader
                    Do While readerLotCheck.Read
                        Dim oSerialLotNumberAdjust As New clSerialNumberAdjust
                        oSerialLotNumberAdjust.LineNumber = intLineNo
                        oSerialLotNumberAdjust.PartNumber = strPartNumber
                        oSerialLotNumberAdjust.SerialNumber = readerLotCheck(0)
                        oSerialLotNumberAdjust.Location = strLocation
                        ' Lots ahead of the chosen one are queued with their full stock as type
                        ' None; the chosen lot is queued with decQuantity as Removed, and the loop
                        ' stops. For example, with lots A(4), B(2) and C(10) in order, picking 3
                        ' from C queues A 4 None, B 2 None and C 3 Removed.
                        If StrComp(strLotNumber, readerLotCheck(0), CompareMethod.Text) <> 0 Then
                            oSerialLotNumberAdjust.Quantity = readerLotCheck(1)
                            oSerialLotNumberAdjust.SerialLotType = clSerialNumberAdjust.SerialLotTypeEnum.dcSerialLotTypeNone
                        Else
                            oSerialLotNumberAdjust.Quantity = decQuantity
                            oSerialLotNumberAdjust.SerialLotType = clSerialNumberAdjust.SerialLotTypeEnum.dcSerialLotTypeRemoved
                            blnFound = True
                        End If
                        ' ExpiryDate is filled only when bitExpiryDate is set; otherwise it keeps
                        ' its default.
                        oSerialLotNumberAdjust.ExpiryDateExists = readerLotCheck(2)
                        If readerLotCheck(2) Then oSerialLotNumberAdjust.ExpiryDate = readerLotCheck(3)
                        Me.oSerialNumbersAdjusts.Add(oSerialLotNumberAdjust)
                        If blnFound = True Then Exit Do
                    Loop
                    readerLotCheck.Close()
                End Using
            End If

            ' No approval record or adjustments have been added when this throws.
            If blnAllow = False Then Throw New Settings.InvalidUserOperationException(strError)
            ' Reached only when every check passed; any queued removals and approval stay on the
            ' form's collections.
            Return True
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Return False
        Finally
            Try
                ' Closes the shared connection on every exit, including the early Return False
                ' from the dialog. Errors while closing are swallowed so they do not replace the
                ' function's result.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the part and serial pair is already in tblInvSerialExt with intStatus 2,
    ''' after showing an error that names the strDocID holding it; otherwise it returns False. Any
    ''' database error also returns True, so callers handle a failed lookup like a duplicate.
    ''' </summary>
    Private Function SerialNumberAlreadyExists(strPartNumber As String, strSerialNumber As String) As Boolean
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            ' Here blnAllow means a blocking row was found, and strError holds that row's document
            ' ID rather than a message.
            Dim blnAllow As Boolean = False
            Dim strError As String = ""

            Dim cmdSerialValid As New SqlCommand("SELECT strDocID, intStatus FROM tblInvSerialExt WHERE strPartNumber = @SQPartNumber AND strSerialNumber = @SQSerialNumber ", mSystemVariables.cn)
            cmdSerialValid.Parameters.AddWithValue("@SQPartNumber", strPartNumber)
            cmdSerialValid.Parameters.AddWithValue("@SQSerialNumber", strSerialNumber)
            Using readerSerialValid As SqlDataReader = cmdSerialValid.ExecuteReader
                If readerSerialValid.HasRows = True Then
                    readerSerialValid.Read()
                    ' Only the first returned row is examined; rows with any other status do not
                    ' block.
                    If CInt(readerSerialValid(1)) = 2 Then
                        blnAllow = True
                        strError = readerSerialValid(0)
                    End If
                End If
                readerSerialValid.Close()
            End Using

            ' Throwing routes the message into the Catch below, which passes True to ErrorDialog,
            ' unlike the False used by the other functions.
            If blnAllow = True Then Throw New Settings.InvalidUserOperationException("Serial Number (" & strSerialNumber & ") Already Exists For Document: (" & strError & ")")
            Return False
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, True)
            Return True
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Serial counterpart of LotNumberAllow, with the same return values, override and queueing. It
    ''' makes no quantity check, and its stock order ignores expiry dates.
    ''' </summary>
    Private Function SerialNumberAllow(strPartNumber As String, strSerialNumber As String, strLocation As String, decQuantity As Decimal, intLineNo As Integer) As Boolean
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            Dim blnAllow As Boolean = True
            Dim strError As String = ""

            'Serial Valid
            Dim cmdSerialValid As New SqlCommand("SELECT COUNT(lngID) FROM tblSerialNumberTracking WHERE strPartNumber = @SQPartNumber AND strSerialNumber = @SQSerialNumber", mSystemVariables.cn)
            cmdSerialValid.Parameters.AddWithValue("@SQPartNumber", strPartNumber)
            cmdSerialValid.Parameters.AddWithValue("@SQSerialNumber", strSerialNumber)
            ' A serial is valid when at least one tracking row exists for the part and serial,
            ' whatever its location.
            If CInt(cmdSerialValid.ExecuteScalar) = 0 Then
                blnAllow = False
                strError = "Serial Number (" & strSerialNumber & ") Is Not Available"
            End If

            'Out Of Sequence Check
            Dim blnAuthorise As Boolean = False
            If Not blnAuthorized Then
                ' Fetches the oldest in-stock serial at this location, by dteUpdatedDate and then
                ' serial number.
                Dim cmdSerialCheck As New SqlCommand("SELECT TOP 1 strSerialNumber FROM tblInvSerialExt WHERE strPartNumber = @SQPartNumber AND strLocName = @SQLocName AND decQty > 0 ORDER BY dteUpdatedDate, strSerialNumber", mSystemVariables.cn)
                cmdSerialCheck.Parameters.AddWithValue("@SQPartNumber", strPartNumber)
                cmdSerialCheck.Parameters.AddWithValue("@SQLocName", strLocation)
                Using readerSerialCheck As SqlDataReader = cmdSerialCheck.ExecuteReader
                    If readerSerialCheck.HasRows = True Then
                        readerSerialCheck.Read()
                        If StrComp(strSerialNumber, readerSerialCheck(0), CompareMethod.Text) <> 0 Then
                            blnAuthorise = True
                        End If
                    End If
                    readerSerialCheck.Close()
                End Using
            End If

            'Authorize Override
            If blnAuthorise AndAlso blnAllow Then
                ' As for lots, administrators skip the dialog and leave no tracking record.
                If mSystemVariables.PL_oCurrentUser.IsAdmin = False Then
                    Dim frmAuth As New frmAuthorization(frmAuthorization.AuthType.Manufacture)
                    frmAuth.Text = "Serial / Lot Out Of Sequence - " & frmAuth.Text
                    Try
                        Dim colUsers As New clUsers
                        For Each mUser As cUser In colUsers
                            If mUser.IsAdmin = True AndAlso mUser.IsLockedOut = False Then
                                frmAuth.lvwUsers.Items.Add(mUser.UserName, 0)
                            End If
                        Next
                        Do
200:                        If frmAuth.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Return False
                            If colUsers(frmAuth.lvwUsers.SelectedItems(0).Text).TestPasswordMatches(frmAuth.txtPassword.Text) = True Then
                                Exit Do
                            Else
                                MessageBox.Show("Password Failure!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                frmAuth.txtPassword.Clear()
                            End If
                        Loop
                        Dim oAuthorize As New clAuthTrack
                        oAuthorize.DocType = clAuthTrack.AuthTrackTyp.dcTypManufacture
                        oAuthorize.Adjust = True
                        oAuthorize.AuthUserName = frmAuth.lvwUsers.SelectedItems(0).Text
                        oAuthorize.UserName = mSystemVariables.PL_oCurrentUser.UserName
                        oAuthorize.ChangeType = clAuthTrack.AuthTrackOp.dcOpSerialLotOutOfSequence
                        If Len(frmAuth.cboAuthReason.Text) > 0 Then oAuthorize.ReasonCode = frmAuth.cboAuthReason.Text
                        Me.oAuthorizeTracking.Add(oAuthorize)
                    Catch ex As Exception
                        mSystemVariables.ErrorDialog.Show(ex, Me, False)
                        Return False
                    End Try
                End If
                blnAuthorized = True

                'Retrieve Removals
                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

                Dim blnFound As Boolean = False
                ' Uses the same order as the sequence check above. Unlike the lot removals, these
                ' entries carry no expiry fields.
                Dim cmdSerialCheck As New SqlCommand("SELECT strSerialNumber, decQty FROM tblInvSerialExt WHERE strPartNumber = @SQPartNumber AND strLocName = @SQLocName AND decQty > 0 ORDER BY dteUpdatedDate, strSerialNumber", mSystemVariables.cn)
                cmdSerialCheck.Parameters.AddWithValue("@SQPartNumber", strPartNumber)
                cmdSerialCheck.Parameters.AddWithValue("@SQLocName", strLocation)
                Using readerSerialCheck As SqlDataReader = cmdSerialCheck.ExecuteReader
                    Do While readerSerialCheck.Read
                        Dim oSerialLotNumberAdjust As New clSerialNumberAdjust
                        oSerialLotNumberAdjust.LineNumber = intLineNo
                        oSerialLotNumberAdjust.PartNumber = strPartNumber
                        oSerialLotNumberAdjust.SerialNumber = readerSerialCheck(0)
                        oSerialLotNumberAdjust.Location = strLocation
                        ' Serials ahead of the chosen one are queued with their full quantity as
                        ' None. The chosen serial is queued with decQuantity as Removed, and the
                        ' loop ends.
                        If StrComp(strSerialNumber, readerSerialCheck(0), CompareMethod.Text) <> 0 Then
                            oSerialLotNumberAdjust.Quantity = readerSerialCheck(1)
                            oSerialLotNumberAdjust.SerialLotType = clSerialNumberAdjust.SerialLotTypeEnum.dcSerialLotTypeNone
                        Else
                            oSerialLotNumberAdjust.Quantity = decQuantity
                            oSerialLotNumberAdjust.SerialLotType = clSerialNumberAdjust.SerialLotTypeEnum.dcSerialLotTypeRemoved
                            blnFound = True
                        End If
                        Me.oSerialNumbersAdjusts.Add(oSerialLotNumberAdjust)
                        If blnFound = True Then Exit Do
                    Loop
                    readerSerialCheck.Close()
                End Using
            End If

            ' Removals and approval are queued only for a valid pick, as in LotNumberAllow.
            If blnAllow = False Then Throw New Settings.InvalidUserOperationException(strError)
            Return True
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Return False
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Returns the stock unit of the item whose part number or barcode equals strPartNumber. With
    ''' no match, ExecuteScalar gives Nothing, which is returned as Nothing, while any error returns
    ''' an empty string.
    ''' </summary>
    Private Function FetchStockUnit(strPartNumber As String) As String
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            ' There is no ORDER BY, so when one item's part number and another item's barcode both
            ' match, which row supplies the result is not defined.
            Dim cmdStockUnit As New SqlCommand("SELECT strStockUnit FROM tblInv WHERE strPartNumber = @SQPartNumber OR strBarCode = @SQPartNumber", mSystemVariables.cn)
            cmdStockUnit.Parameters.AddWithValue("@SQPartNumber", strPartNumber)
            Return cmdStockUnit.ExecuteScalar

        Catch
            Return ""
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Function

End Class
End Namespace
