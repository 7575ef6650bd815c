' Handles attachments and bin assignment for the lines of a branch inventory transfer grid. The
' file button and the drag-and-drop handlers on the two panels pass the form's strTempGuid to the
' file code, so files belong to this transfer. getAllBinItems loads the bins that hold a line's
' part at the from- and to-locations into listInvFromBinExt and listInvToBinExt, stamped with the
' grid line number. The quantity checks and UpdatebinForImport then choose a bin for a row from
' those lists and write its code and id into the grid. When no single bin can be chosen, they fall
' back to the bin picker, so a line's lists must be loaded before its row is checked.
Imports System.Collections.Generic
Imports C1.Win.C1FlexGrid
Imports System.IO
Imports Palladium.Common

Imports Palladium.DAL
Imports NorreLio.PalladiumEnterprise.mSystemVariables

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvTransfer
    Inherits System.Windows.Forms.Form

#Region "File Operations"
    ''' <summary>
    ''' Opens the file browser modally for this transfer. A transaction type of 4 opens it as a
    ''' transfer receipt, and any other value as a plain transfer. The browser is disposed
    ''' explicitly because ShowDialog does not dispose a form when it closes.
    ''' </summary>
    Private Sub btnFiles_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFiles.Click
        Dim objForm As frmFileBrowser = New frmFileBrowser
        If strTransType = 4 Then
            objForm.TransactionType = frmFileBrowser.eTransactionTypes.BranchTransferReceipt
        Else
            objForm.TransactionType = frmFileBrowser.eTransactionTypes.BranchTransfer
        End If
        objForm.TransactionID = strTempGuid
        objForm.ShowDialog(Me)
        objForm.Dispose()
    End Sub

    ''' <summary>
    ''' Both panels share one handler. Dropped files are tied to strTempGuid, the same id the file
    ''' browser receives, and btnFiles is passed along with them.
    ''' </summary>
    Private Sub Panel_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Panel1.DragDrop, Panel2.DragDrop
        clCommonFunctions.FileDragDrop(sender, e, strTempGuid, btnFiles)
    End Sub

    Private Sub Panel_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Panel1.DragEnter, Panel2.DragEnter
        clCommonFunctions.FileDragEnter(sender, e)
    End Sub
#End Region
    ''' <summary>
    ''' Refreshes the cached bin lists for one grid line. A type of zero refreshes both the
    ''' from-location and to-location lists, FromBin and ToBin refresh one list each, and any other
    ''' value does nothing. intRowId is the grid line number, and every found bin is stamped with it
    ''' so later lookups can filter by line. Every exception is caught here and shown in a dialog,
    ''' so callers carry on with whatever the lists then hold.
    ''' </summary>
    Private Sub getAllBinItems(ByVal type As TransferType, ByVal strPartNumber As String, ByVal intRowId As String)
        Try
            Dim objBinExtSearch As New InvBinExt
            ' bitAllowed stays set for every search made with this object, including the retries
            ' below.
            objBinExtSearch.bitAllowed = True

            If type = 0 Then
                Dim listInvBinExt As New List(Of InvBinExt)
                Dim blnCheckBinUser As Boolean = False

                objBinExtSearch.strLocName = cboFromLoc.Text
                objBinExtSearch.strPartNumber = strPartNumber
                objBinExtSearch.intRowId = intRowId
                ' Non-default users are limited to bins searched under their user name. The flag
                ' records this so that an empty result can be explained below.
                If Not PL_oCurrentUser.IsDefaultUser Then
                    blnCheckBinUser = True
                    objBinExtSearch.strUserName = PL_oCurrentUser.UserName
                End If
                ' listInvBinExtTemp is a form field, so after this method it holds the last search
                ' result.
                listInvBinExtTemp = dal.BinExt_Search(objBinExtSearch, String.Empty)

                ' With bin enforcement on, an empty result stops the load. For a limited user the
                ' search is repeated without the user name: if bins then exist, the privilege
                ' error names the first one, and otherwise the part has no bins here. Without
                ' enforcement, an empty result just leaves the line with no bins.
                If PL_BinAllow And listInvBinExtTemp.Count = 0 Then
                    If blnCheckBinUser Then
                        objBinExtSearch.strUserName = Nothing
                        listInvBinExt = dal.BinExt_Search(objBinExtSearch, String.Empty)

                        If listInvBinExt.Count > 0 Then
                            Throw New Global.NorreLio.Palladium.Common.Settings.UserPrivilegeException("Bin Location Security Enforced: Bin Location - " & listInvBinExt(0).strBinCode)
                        Else
                            Throw New Global.Palladium.Common.Helpers.InvalidUserOperationException("Bin Locations not setup for the Part Number: " & strPartNumber)
                        End If
                    Else
                        Throw New Global.Palladium.Common.Helpers.InvalidUserOperationException("Bin Locations not setup for the Part Number: " & strPartNumber)
                    End If
                End If

                If Not listInvFromBinExt Is Nothing Then
                    listInvFromBinExt.RemoveAll(Function(i) i.intRowId = intRowId)
                End If

                For Each binExt As InvBinExt In listInvBinExtTemp
                    binExt.intRowId = intRowId
                    listInvFromBinExt.Add(binExt)
                Next

                ' The same search object is reused for the to-location. The from list is already
                ' updated at this point, so a failure in this half leaves the from list new and
                ' the to list old.
                objBinExtSearch.strLocName = cboToLoc.Text
                objBinExtSearch.strPartNumber = strPartNumber
                objBinExtSearch.intRowId = intRowId
                If Not PL_oCurrentUser.IsDefaultUser Then
                    blnCheckBinUser = True
                    objBinExtSearch.strUserName = PL_oCurrentUser.UserName
                End If
                listInvBinExtTemp = dal.BinExt_Search(objBinExtSearch, String.Empty)

                If PL_BinAllow And listInvBinExtTemp.Count = 0 Then
                    If blnCheckBinUser Then
                        objBinExtSearch.strUserName = Nothing
                        listInvBinExt = dal.BinExt_Search(objBinExtSearch, String.Empty)

                        If listInvBinExt.Count > 0 Then
                            Throw New Global.NorreLio.Palladium.Common.Settings.UserPrivilegeException("Bin Location Security Enforced: Bin Location - " & listInvBinExt(0).strBinCode)
                        Else
                            Throw New Global.Palladium.Common.Helpers.InvalidUserOperationException("Bin Locations not setup for the Part Number: " & strPartNumber)
                        End If
                    Else
                        Throw New Global.Palladium.Common.Helpers.InvalidUserOperationException("Bin Locations not setup for the Part Number: " & strPartNumber)
                    End If
                End If

                If Not listInvToBinExt Is Nothing Then
                    listInvToBinExt.RemoveAll(Function(i) i.intRowId = intRowId)
                End If

                For Each binExt As InvBinExt In listInvBinExtTemp
                    binExt.intRowId = intRowId
                    listInvToBinExt.Add(binExt)
                Next

            ElseIf type = TransferType.FromBin Then

                ' The same load as the from-location half above, run on its own.
                Dim listInvBinExt As New List(Of InvBinExt)
                Dim blnCheckBinUser As Boolean = False

                objBinExtSearch.strLocName = cboFromLoc.Text
                objBinExtSearch.strPartNumber = strPartNumber
                objBinExtSearch.intRowId = intRowId
                If Not PL_oCurrentUser.IsDefaultUser Then
                    blnCheckBinUser = True
                    objBinExtSearch.strUserName = PL_oCurrentUser.UserName
                End If
                listInvBinExtTemp = dal.BinExt_Search(objBinExtSearch, String.Empty)

                If PL_BinAllow And listInvBinExtTemp.Count = 0 Then
                    If blnCheckBinUser Then
                        objBinExtSearch.strUserName = Nothing
                        listInvBinExt = dal.BinExt_Search(objBinExtSearch, String.Empty)

                        If listInvBinExt.Count > 0 Then
                            Throw New Global.NorreLio.Palladium.Common.Settings.UserPrivilegeException("Bin Location Security Enforced: Bin Location - " & listInvBinExt(0).strBinCode)
                        Else
                            Throw New Global.Palladium.Common.Helpers.InvalidUserOperationException("Bin Locations not setup for the Part Number: " & strPartNumber)
                        End If
                    Else
                        Throw New Global.Palladium.Common.Helpers.InvalidUserOperationException("Bin Locations not setup for the Part Number: " & strPartNumber)
                    End If
                End If

                If Not listInvFromBinExt Is Nothing Then
                    listInvFromBinExt.RemoveAll(Function(i) i.intRowId = intRowId)
                End If

                For Each binExt As InvBinExt In listInvBinExtTemp
                    binExt.intRowId = intRowId
                    listInvFromBinExt.Add(binExt)
                Next

            ElseIf type = TransferType.ToBin Then

                ' The same load as the to-location half above, run on its own.
                Dim listInvBinExt As New List(Of InvBinExt)
                Dim blnCheckBinUser As Boolean = False

                objBinExtSearch.strLocName = cboToLoc.Text
                objBinExtSearch.strPartNumber = strPartNumber
                objBinExtSearch.intRowId = intRowId
                If Not PL_oCurrentUser.IsDefaultUser Then
                    blnCheckBinUser = True
                    objBinExtSearch.strUserName = PL_oCurrentUser.UserName
                End If
                listInvBinExtTemp = dal.BinExt_Search(objBinExtSearch, String.Empty)

                If PL_BinAllow And listInvBinExtTemp.Count = 0 Then
                    If blnCheckBinUser Then
                        objBinExtSearch.strUserName = Nothing
                        listInvBinExt = dal.BinExt_Search(objBinExtSearch, String.Empty)

                        If listInvBinExt.Count > 0 Then
                            Throw New Global.NorreLio.Palladium.Common.Settings.UserPrivilegeException("Bin Location Security Enforced: Bin Location - " & listInvBinExt(0).strBinCode)
                        Else
                            Throw New Global.Palladium.Common.Helpers.InvalidUserOperationException("Bin Locations not setup for the Part Number: " & strPartNumber)
                        End If
                    Else
                        Throw New Global.Palladium.Common.Helpers.InvalidUserOperationException("Bin Locations not setup for the Part Number: " & strPartNumber)
                    End If
                End If

                If Not listInvToBinExt Is Nothing Then
                    listInvToBinExt.RemoveAll(Function(i) i.intRowId = intRowId)
                End If

                For Each binExt As InvBinExt In listInvBinExtTemp
                    binExt.intRowId = intRowId
                    listInvToBinExt.Add(binExt)
                Next

            End If

        Catch ex As Exception
            ' The dialog takes the place of a throw to the caller, and neither list is rolled
            ' back.
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Dispatches the quantity check for one side. Any type other than FromBin or ToBin does
    ''' nothing.
    ''' </summary>
    Private Sub CheckQuantityAvailable(ByVal row As Integer, ByVal type As TransferType)
        Select Case type
            Case TransferType.FromBin
                checkQtyAvailableInFromBIn(row)
            Case TransferType.ToBin
                checkQtyAvailableInToBin(row)
        End Select
    End Sub

    ''' <summary>
    ''' isFromBTR is passed on only to the to-bin picker.
    ''' </summary>
    Private Sub OpenBinPicker(ByVal row As Integer, ByVal type As TransferType, Optional ByVal isFromBTR As Boolean = False)
        Select Case type
            Case TransferType.FromBin
                openPickerForFromBin(row)
            Case TransferType.ToBin
                openPickerForToBin(row, isFromBTR)
        End Select
    End Sub

    ''' <summary>
    ''' Validates the from bin of one grid row and settles it, or opens the picker. Grid columns
    ''' used: 0 part number, 2 quantity, 3 bin code, 14 bin id, 18 line number, 10 a flag, 9 a
    ''' status text, and 19, which this method sets to the quantity once it is accepted. A row with
    ''' no bin code gets one chosen from listInvFromBinExt, and a row with a code is checked against
    ''' listInvBinExtFromBinRowId.
    ''' </summary>
    Private Sub checkQtyAvailableInFromBIn(ByVal row As Integer)
        Try

            Dim strPartNumber, strRowBinCode, strLocation As String
            Dim dQty, dBinQty As Decimal
            Dim lngBinId As Long
            Dim intLineNo As Integer

            ' Rows without a part number are skipped.
            If flxTransfer(row, 0) Is Nothing Then
                Return
            End If
            strLocation = cboFromLoc.Text
            strPartNumber = CStr(flxTransfer(row, 0))
            dQty = CDec(flxTransfer(row, 2))
            dBinQty = CDec(flxTransfer(row, 19))
            strRowBinCode = CStr(flxTransfer(row, 3))
            ' A blank bin id or line number is read as 0, so lookups by line then match only bins
            ' stamped with 0.
            lngBinId = CLng(IIf(String.IsNullOrEmpty(CStr(flxTransfer(row, 14))), 0, flxTransfer(row, 14)))
            intLineNo = CInt(IIf(String.IsNullOrEmpty(CStr(flxTransfer(row, 18))), 0, flxTransfer(row, 18)))

            Dim listBinExtFullQty As List(Of Global.Palladium.DAL.InvBinExt)
            Dim intSameIndex As Integer = -1
            Dim blnShowPicker As Boolean = False


            If String.IsNullOrEmpty(strRowBinCode) Then
                If PL_BinAllow Then
                    ' With enforcement, a bin whose code equals the from-location name is
                    ' preferred. This bin is searched among every line's entries, not only this
                    ' line's.
                    intSameIndex = listInvFromBinExt.FindIndex(Function(i) i.strBinCode = strLocation)

                    If intSameIndex < 0 Then
                        ' strRowBinCode is empty here, so this matches only a bin whose code is
                        ' also empty or Nothing; VB string equality treats the two alike.
                        intSameIndex = listInvFromBinExt.FindIndex(Function(i) i.strBinCode = strRowBinCode)

                        ' A default bin is used only when exactly one of the line's bins is flagged
                        ' default. With several defaults, nothing is chosen and the picker opens.
                        If intSameIndex < 0 AndAlso listInvFromBinExt.Where(Function(i) i.bitDefault = True AndAlso i.intRowId = intLineNo).Count = 1 Then
                            intSameIndex = listInvFromBinExt.FindIndex(Function(i) i.bitDefault = True AndAlso i.intRowId = intLineNo)
                        End If
                    End If
                Else
                    ' Without enforcement, the first bin loaded for this line is taken, whatever
                    ' its code.
                    intSameIndex = listInvFromBinExt.FindIndex(Function(i) i.intRowId = intLineNo)

                    If intSameIndex < 0 Then
                        intSameIndex = listInvFromBinExt.FindIndex(Function(i) i.strBinCode = strRowBinCode)

                        ' Unlike the enforced path, this default search is not limited to this
                        ' line: exactly one default across all loaded entries is required.
                        If intSameIndex < 0 AndAlso listInvFromBinExt.Where(Function(i) i.bitDefault = True).Count = 1 Then
                            intSameIndex = listInvFromBinExt.FindIndex(Function(i) i.bitDefault = True)
                        End If
                    End If
                End If


                ' The chosen bin's own code and id are written to the grid and passed to
                ' UpdateBinQtyAssignList.
                If intSameIndex > -1 Then
                    flxTransfer(row, 3) = listInvFromBinExt(intSameIndex).strBinCode
                    flxTransfer(row, 14) = listInvFromBinExt(intSameIndex).lngBinId
                    UpdateBinQtyAssignList(row, strPartNumber, listInvFromBinExt(intSameIndex).strBinCode, dQty, listInvFromBinExt(intSameIndex).lngBinId, TransferType.FromBin)
                Else
                    ' No bin could be chosen. The warning is shown, and the picker opens at the
                    ' end instead of the method returning.
                    MessageBox.Show("Line #" & intLineNo & " From Bin does not have sufficient quantity to transfer.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    blnShowPicker = True
                End If

            Else

                ' Exactly one entry with the typed code lets the check go on. None, or several,
                ' send the row to the picker.
                listBinExtFullQty = listInvBinExtFromBinRowId.Where(Function(i) i.strBinCode = strRowBinCode).ToList

                If listBinExtFullQty.Count = 1 Then

                    If PL_BinAllow Then
                        ' With enforcement the match must belong to this line. Without it, an
                        ' entry with the same code from any line is accepted.
                        intSameIndex = listInvFromBinExt.FindIndex(Function(i) i.intRowId = intLineNo AndAlso i.strBinCode = strRowBinCode)
                    Else
                        intSameIndex = listInvFromBinExt.FindIndex(Function(i) i.strBinCode = strRowBinCode)
                    End If

                    If intSameIndex > -1 Then
                        flxTransfer(row, 3) = listInvFromBinExt(intSameIndex).strBinCode
                        flxTransfer(row, 14) = listInvFromBinExt(intSameIndex).lngBinId
                        ' Unlike the automatic path, this passes the row's previous bin code and
                        ' id, read before the grid was overwritten.
                        UpdateBinQtyAssignList(row, strPartNumber, strRowBinCode, dQty, lngBinId, TransferType.FromBin)

                        ' As far as this method goes, column 19 still holds the earlier quantity
                        ' here. So a flagged row whose quantity changed, say from 5 to 8, is
                        ' marked Unassigned. And evaluates both sides, so both casts run even when
                        ' the flag is false.
                        If CBool(flxTransfer(row, 10)) And CDec(flxTransfer(row, 2)) <> CDec(flxTransfer(row, 19)) Then
                            flxTransfer(row, 9) = "Unassigned"
                        End If
                    Else
                        MessageBox.Show("Line #" & intLineNo & " From Bin does not have sufficient quantity to transfer.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ' The quantity goes back to the last accepted value and the method
                        ' returns, with no picker and column 19 unchanged. For example, typing 8
                        ' over an accepted 5 puts 5 back.
                        flxTransfer(row, 2) = flxTransfer(row, 19)
                        Return
                    End If

                Else
                    blnShowPicker = True
                End If
            End If

            ' On success, column 19 takes the new quantity, which becomes the value a later failed
            ' check reverts to.
            If blnShowPicker Then
                openPickerForFromBin(row)
            Else
                flxTransfer(row, 19) = dQty
            End If


        Catch ex As Exception
            ' Any failure closes the whole form, not only this row's check.
            ErrorDialog.Show(ex, Me, False)
            Me.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Assigns from and to bins to one imported row, then runs the normal quantity check for each
    ''' side. The line's bin lists are reloaded first, so the lookups see this part at the current
    ''' locations. getAllBinItems handles its own errors, so a failed load does not stop this
    ''' method. Each side fills its bin columns only when a bin is found, and the following check
    ''' then accepts that bin or falls back.
    ''' </summary>
    Public Sub UpdatebinForImport(ByVal row As Integer)
        ' Column 18, the line number, is the value the loaded bins are stamped with and later
        ' filtered by.
        getAllBinItems(TransferType.All, CStr(flxTransfer(row, 0)), CInt(flxTransfer(row, 18)))


        '*********************************************
        '***** From Bin ******
        '*********************************************

        Dim strLocation As String = cboFromLoc.Text
        Dim strPartNumber As String = CStr(flxTransfer(row, 0))
        Dim dQty As Decimal = CDec(flxTransfer(row, 2))
        Dim dBinQty = CDec(flxTransfer(row, 19))
        ' The previous bin code and id are captured before the grid is overwritten, and are passed
        ' to UpdateBinQtyAssignList below.
        Dim strRowBinCode As String = CStr(flxTransfer(row, 3))
        Dim lngBinId As Long = CLng(IIf(String.IsNullOrEmpty(CStr(flxTransfer(row, 14))), 0, flxTransfer(row, 14)))
        Dim intLineNo As Integer = CInt(IIf(String.IsNullOrEmpty(CStr(flxTransfer(row, 18))), 0, flxTransfer(row, 18)))

        Dim intSameIndex As Integer = -1

        ' With enforcement, the line's bin named like the location is chosen. Otherwise the line's
        ' first default bin is chosen, even if several are flagged default.
        If PL_BinAllow Then
            ' With enforcement, the bin to choose must share its code with the location name and
            ' belong to this line.
            intSameIndex = listInvFromBinExt.FindIndex(Function(i) i.strBinCode = strLocation AndAlso i.intRowId = intLineNo)
        Else
            intSameIndex = listInvFromBinExt.FindIndex(Function(i) i.bitDefault = True AndAlso i.intRowId = intLineNo)
        End If

        ' If nothing matches, column 3 keeps its value. The check below then validates that value,
        ' or makes its own automatic choice when it is empty.
        If intSameIndex > -1 Then
            flxTransfer(row, 3) = listInvFromBinExt(intSameIndex).strBinCode
            flxTransfer(row, 14) = listInvFromBinExt(intSameIndex).lngBinId
            UpdateBinQtyAssignList(row, strPartNumber, strRowBinCode, dQty, lngBinId, TransferType.FromBin)

            If CBool(flxTransfer(row, 10)) And CDec(flxTransfer(row, 2)) <> CDec(flxTransfer(row, 19)) Then
                flxTransfer(row, 9) = "Unassigned"
            End If
        End If

        ' This runs checkQtyAvailableInFromBIn. That method sees the bin just written and may
        ' revert column 2 or set column 19 before the to side is read.
        CheckQuantityAvailable(row, TransferType.FromBin)


        '*********************************************
        '***** To Bin ******
        '*********************************************

        strLocation = cboToLoc.Text
        ' The to side repeats the same steps with the to-location, columns 4 and 15, and
        ' listInvToBinExt. The values are read again because the from-side check may have changed
        ' the quantity columns.
        strPartNumber = CStr(flxTransfer(row, 0))
        dQty = CDec(flxTransfer(row, 2))
        dBinQty = CDec(flxTransfer(row, 19))
        strRowBinCode = CStr(flxTransfer(row, 4))
        lngBinId = CLng(IIf(String.IsNullOrEmpty(CStr(flxTransfer(row, 15))), 0, flxTransfer(row, 15)))
        intLineNo = CInt(IIf(String.IsNullOrEmpty(CStr(flxTransfer(row, 18))), 0, flxTransfer(row, 18)))

        intSameIndex = -1

        If PL_BinAllow Then
            intSameIndex = listInvToBinExt.FindIndex(Function(i) i.strBinCode = strLocation AndAlso i.intRowId = intLineNo)
        Else
            intSameIndex = listInvToBinExt.FindIndex(Function(i) i.bitDefault = True AndAlso i.intRowId = intLineNo)
        End If

        If intSameIndex > -1 Then
            flxTransfer(row, 4) = listInvToBinExt(intSameIndex).strBinCode
            flxTransfer(row, 15) = listInvToBinExt(intSameIndex).lngBinId
            UpdateBinQtyAssignList(row, strPartNumber, strRowBinCode, dQty, lngBinId, TransferType.ToBin)

            ' Column 19 may already hold the quantity accepted by the from-side check, so this
            ' comparison can come out differently from the one above.
            If CBool(flxTransfer(row, 10)) And CDec(flxTransfer(row, 2)) <> CDec(flxTransfer(row, 19)) Then
                flxTransfer(row, 9) = "Unassigned"
            End If
        End If

        ' The to-side check runs checkQtyAvailableInToBin for this row.
        CheckQuantityAvailable(row, TransferType.ToBin)

    End Sub
End Class
End Namespace
