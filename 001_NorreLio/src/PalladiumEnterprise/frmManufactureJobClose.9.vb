' Validates the closing of a manufacturing job and assigns inventory bin locations to the
' bill-of-materials rows of the flxBOM grid. LoadBinItems fills each row's bin columns from the
' job's pick-ticket bins. getAllBinItems loads candidate bins per row into listInvBinExt, and
' CheckQtyAvailableInBin picks one of them with enough available quantity or falls back to
' OpenBinPicker. Each assignment is recorded through UpdateBinQtyAssignList, and grid columns 7,
' 18, 19, 20 and 21 carry the shown bin, bin IDs, last assigned quantity, last location and full
' bin list between these methods. FileRecord checks the rows, bin security, job status and the WIP
' variance before handing off to CloseJob.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Chart
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.Common.Enumerations
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureJobClose
  Inherits System.Windows.Forms.Form

#Region " Save "

  ''' <summary>
  ''' Runs the pre-close checks against the grid and database and calls CloseJob only when they all
  ''' pass. Any Exit Sub or caught exception inside the Try skips CloseJob, while the Finally block
  ''' still closes the connection.
  ''' </summary>
  Private Sub FileRecord()
    Try
      If cn.State <> ConnectionState.Open Then cn.Open()

      ' Commits any cell still in edit mode so the checks below read the values the user typed.
      flxBOM.FinishEditing()

      Dim decWIPTotal As Decimal
      Dim command As SqlCommand

      ' A False result ends the save here without a message from this method; the Finally block
      ' still closes the connection.
      If CheckBinQtyandRowIds() = False Then Exit Sub

      ' Row 0 is the grid's header row, so data rows start at 1. Columns read: 1 part number, 3
      ' location, 6 manufactured quantity, 7 shown bin, 8 unit cost, 10 serial/lot status, 11
      ' tracking flag, 21 full bin list.
      For i = 1 To flxBOM.Rows.Count - 1
        If CDec(flxBOM(i, 6)) > 0 Then
          ' A tracked row needs serial/lot data in the row's UserData and a status other than
          ' "Unassigned". CheckQtyAvailableInBin sets "Unassigned" when a tracked row's quantity
          ' changes, so that change blocks the save until reassigned.
          If CBool(flxBOM(i, 11)) And (flxBOM.Rows(i).UserData Is Nothing Or flxBOM(i, 10) = "Unassigned") Then
            Throw New InvalidUserOperationException("Line #" & i & " Does Not Have Serial / Lot Numbers Assigned.")
          ElseIf CDec(flxBOM(i, 8)) = 0 Then
            ' Zero cost is accepted only after the user answers Yes; any other answer ends the
            ' save.
            If MessageBox.Show(String.Format("Item ({0}) contains a Unit Cost of Zero." & vbCrLf & vbCrLf & PL_MessageDisplay, CStr(flxBOM(i, 1))), Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
              Exit Sub
            End If
          End If

          If Not String.IsNullOrEmpty(CStr(flxBOM(i, 7))) Then
            Dim strBinCodes As String = CStr(flxBOM(i, 7))
            ' "<Multiple>" is only the displayed value; the real comma-separated codes live in
            ' column 21, e.g. "A1,B2" is checked as A1 and then B2.
            If strBinCodes = "<Multiple>" Then strBinCodes = CStr(flxBOM(i, 21))
            For Each strBinCode As String In strBinCodes.Split(","c)
              Dim intCount As Integer
              Dim cmdBinSec As New SqlCommand("SELECT COUNT(strUserName) FROM tblInvLocBinSec WHERE strLocName = @SQLocName AND strBinCode = @SQBinLocCode", cn)
              cmdBinSec.Parameters.AddWithValue("@SQLocName", CStr(flxBOM(i, 3)))
              cmdBinSec.Parameters.AddWithValue("@SQBinLocCode", strBinCode)
              intCount = CInt(cmdBinSec.ExecuteScalar)

              ' A bin with no rows in tblInvLocBinSec for this location is open to everyone. Once
              ' it has any secured user, the current user must be one of them or the save is
              ' refused.
              If intCount > 0 Then
                Dim cmdBinSecUser As New SqlCommand("SELECT COUNT(strUserName) FROM tblInvLocBinSec WHERE strLocName = @SQLocName AND strUserName = @SQUserID AND strBinCode = @SQBinLocCode", cn)
                With cmdBinSecUser
                  .Parameters.AddWithValue("@SQLocName", CStr(flxBOM(i, 3)))
                  .Parameters.AddWithValue("@SQUserID", PL_oCurrentUser.UserName)
                  .Parameters.AddWithValue("@SQBinLocCode", strBinCode)
                  intCount = CInt(cmdBinSecUser.ExecuteScalar)
                End With

                If intCount = 0 Then
                  Throw New UserPrivilegeException("Bin Location Security Enforced: Bin Location - " & strBinCode)
                End If
              End If
            Next
          End If
        Else
          ' Reached for quantities of zero or below, which also need the user's confirmation to
          ' continue.
          If MessageBox.Show(String.Format("Item ({0}) contains a Manufactured Quantity of Zero." & vbCrLf & vbCrLf & PL_MessageDisplay, CStr(flxBOM(i, 1))), Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
            Exit Sub
          End If
        End If
      Next

      Dim intType As Integer

      ' Re-reads the job status just before closing, so a close made in another session since the
      ' form loaded is caught; intType 1 means closed. With no matching row ExecuteScalar returns
      ' Nothing and CInt gives 0, so the check passes.
      command = New SqlCommand("SELECT intType FROM tblManJob WHERE strJBDocID = @SQJBDocID", cn)
      command.Parameters.AddWithValue("@SQJBDocID", txtJobNumber.Text)

      intType = CInt(command.ExecuteScalar)

      If intType = 1 Then Throw New InvalidUserOperationException("The Job has already been Closed by another user while you were using it. Please press new and try again.")

      decWIPTotal = 0

      ' The WIP balance is the posted inventory, labor, machine and overhead amounts of the job's
      ' WIP documents, minus amounts already taken out by earlier closes in tblManJobClose.
      ' Example: 500 + 200 + 0 + 50 posted and 300 previously closed gives 450.
      command = New SqlCommand("SELECT SUM(Z.decPostAmount) AS decPostAmount FROM " & _
                               "(SELECT SUM(tblManWIPCompInv.decPostAmount) AS decPostAmount FROM tblManWIP " & _
                                 "INNER JOIN tblManWIPCompInv ON tblManWIP.strWIPDocID = tblManWIPCompInv.strWIPDocID WHERE tblManWIP.strJBDocID = @SQJobNumber " & _
                               "UNION ALL " & _
                               "SELECT SUM(tblManWIPCompLab.decPostAmount) AS decPostAmount FROM tblManWIP " & _
                                 "INNER JOIN tblManWIPCompLab ON tblManWIP.strWIPDocID = tblManWIPCompLab.strWIPDocID WHERE tblManWIP.strJBDocID = @SQJobNumber " & _
                               "UNION ALL " & _
                               "SELECT SUM(tblManWIPCompMach.decPostAmount) AS decPostAmount FROM tblManWIP " & _
                                 "INNER JOIN tblManWIPCompMach ON tblManWIP.strWIPDocID = tblManWIPCompMach.strWIPDocID WHERE tblManWIP.strJBDocID = @SQJobNumber " & _
                               "UNION ALL " & _
                               "SELECT SUM(tblManWIPCompOverhead.decPostAmount) AS decPostAmount FROM tblManWIP " & _
                                 "INNER JOIN tblManWIPCompOverhead ON tblManWIP.strWIPDocID = tblManWIPCompOverhead.strWIPDocID WHERE tblManWIP.strJBDocID = @SQJobNumber " & _
                               "UNION ALL " & _
                               "SELECT SUM(decManAmount * -1) FROM tblManJobClose WHERE strJBDocID = @SQJobNumber) Z", cn)
      command.Parameters.AddWithValue("@SQJobNumber", txtJobNumber.Text)

      ' When no rows exist every SUM is NULL, ExecuteScalar returns DBNull and CDec throws; the
      ' catch treats that as a zero balance.
      Try
        decWIPTotal = CDec(command.ExecuteScalar)
      Catch
        decWIPTotal = 0
      End Try

      nudWIPTotal.Value = decWIPTotal

      ' nudWIPTotal must be set before this call; the checks below then read nudVarTotal.
      CheckManWIPVariance()

      ' A full close needs zero variance, and a partial close a variance that is not positive.
      ' Both rules are waived under standard costing or when nudManTotal is zero.
      If nudVarTotal.Value <> 0 And optClose.Checked Then
        If PL_ManStandardCost = False And nudManTotal.Value <> 0 Then
          ' The variance is shown rounded to two places, e.g. -12.347 appears as -12.35.
          MessageBox.Show("The Job can't be Closed when a Variance exists between Manufactured and Work In Progress Totals." & vbCrLf & vbCrLf & _
                          "Variance Total: " & Math.Round(nudVarTotal.Value, 2), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

          Exit Sub
        End If
      ElseIf nudVarTotal.Value > 0 And optPartClose.Checked Then
        If PL_ManStandardCost = False And nudManTotal.Value <> 0 Then
          MessageBox.Show("The Job can't be Closed when the Manufactured Total is Greater than the Work In Progress Total." & vbCrLf & vbCrLf & _
                          "Variance Total: " & Math.Round(nudVarTotal.Value, 2), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

          Exit Sub
        End If
      End If

    Catch ex As Exception
      ' The dialog is shown without rethrowing, and Exit Sub keeps CloseJob from running.
      ErrorDialog.Show(ex, Me, False)
      Exit Sub

    Finally
      Try
        ' Errors from Close are swallowed so they cannot replace an error already shown or stop
        ' the method.
        If Not cn.State = ConnectionState.Closed Then cn.Close()
      Catch : End Try
    End Try

    ' Reached only when the Try block finished without Exit Sub or exception, and the connection
    ' has already been closed by the Finally block.
    CloseJob()
  End Sub

#End Region

#Region " Bin Location GridFiller "

  ''' <summary>
  ''' Replaces the candidate bins held in listInvBinExt for grid row intRowId with those from
  ''' BinExtProduction_Search for the part and location, tagging each with the row ID. Errors are
  ''' shown in a dialog and not rethrown. The caller then continues with the list as it stands, with
  ''' the row's old entries already removed.
  ''' </summary>
  Private Sub getAllBinItems(ByVal strPartNumber As String, ByVal strLocName As String, ByVal intRowId As Integer)
    Try
      Dim lstTemporaryBinItems As New List(Of InvBinExt)
      Dim blnIsUser As Boolean = False
      Dim objInvBinExt As New InvBinExt
      objInvBinExt.bitAllowed = True
      objInvBinExt.strPartNumber = strPartNumber
      objInvBinExt.strLocName = strLocName
      objInvBinExt.intRowId = intRowId

      If Not listInvBinExt Is Nothing Then listInvBinExt.RemoveAll(Function(f As InvBinExt) f.intRowId = intRowId)
      ' The default user searches all bins; any other user is limited to bins assigned to their
      ' user name.
      If PL_oCurrentUser.IsDefaultUser = False Then
        blnIsUser = True
        objInvBinExt.strUserName = PL_oCurrentUser.UserName
      End If
      listInvBinExtTemp = dal.BinExtProduction_Search(objInvBinExt, String.Empty)
      ' When bins are required (PL_BinAllow) and none were found, a second search without the user
      ' name tells bins the user lacks rights to (privilege error) from a part with no bins at
      ' all.
      If PL_BinAllow = True And listInvBinExtTemp.Count = 0 Then
        If blnIsUser = True Then

          objInvBinExt.strUserName = Nothing 'get all bin locations assigned to all users
          lstTemporaryBinItems = dal.BinExtProduction_Search(objInvBinExt, String.Empty)
          'If the Bin location exists then ask the user to request permission.
          If lstTemporaryBinItems.Where(Function(x) x.bitProductionBin).Count > 0 Then
            Throw New UserPrivilegeException("Bin Location Security Enforced: Bin Location - " & lstTemporaryBinItems(0).strBinCode)
          End If
        End If
        Throw New InvalidUserOperationException("Bin Locations not setup for the Part Number: " & strPartNumber)

      End If

      ' Results are re-tagged with the row ID before being appended, which lets later removals by
      ' row ID find them.
      For Each objBinExt In listInvBinExtTemp
        objBinExt.intRowId = intRowId
        listInvBinExt.Add(objBinExt)
      Next

      intRowId = 0

    Catch ex As Exception
      ErrorDialog.Show(ex, Me, False)
    End Try
  End Sub

#End Region

#Region " Load Job Information "

  ''' <summary>
  ''' Rebuilds columns 7, 18 and 21 of each grid row from the job's pick-ticket bin records that
  ''' match the row's part number and location, and registers each bin's quantity through
  ''' UpdateBinQtyAssignList. Example: bins A1 (id 5) and B2 (id 9) give column 21 "A1,B2", column
  ''' 18 "5,9" and column 7 "&lt;Multiple&gt;".
  ''' </summary>
  Private Sub LoadBinItems()
    Dim listInvDocDTBin = dal.ListPickTicketsDTBin(txtJobNumber.Text)

    If Not listInvDocDTBin Is Nothing Then
      For i = 1 To flxBOM.Rows.Count - 1
        Dim strBinCode As String = String.Empty
        Dim strBinID As String = String.Empty
        Dim listCurrentRow = listInvDocDTBin.Where(Function(x) _
                    x.strPartNumber = CStr(flxBOM(i, 1)) _
            And     x.strLocName = CStr(flxBOM(i, 3)) _
        ).ToList

        If Not listCurrentRow Is Nothing Then
          For Each objBinItem In listCurrentRow
            strBinCode = String.Concat(strBinCode, "," & objBinItem.strBinCode)
            strBinID = String.Concat(strBinID, "," & objBinItem.lngBinId.ToString)
            UpdateBinQtyAssignList(i, CStr(flxBOM(i, 1)), objBinItem.strBinCode, objBinItem.decQty, objBinItem.lngBinId)
          Next
        End If

        ' Each code was appended with a leading comma, so trimming turns ",A1,B2" into "A1,B2". A
        ' single bin shows its own code in column 7, and no match leaves the columns empty.
        flxBOM(i, 21) = strBinCode.Trim(","c)
        If strBinCode.Trim(","c).Contains(",") Then
          flxBOM(i, 7) = "<Multiple>"
        Else
          flxBOM(i, 7) = strBinCode.Trim(","c)
        End If
        flxBOM(i, 18) = strBinID.Trim(","c)
      Next
    End If
  End Sub

#End Region

#Region " Load MAN Bin Items "

  ''' <summary>
  ''' Assigns a bin to grid row row from listInvBinExt, requiring one whose decAvail covers the
  ''' whole row quantity. When none fits, or the row already spans several bins, the bin picker
  ''' opens instead. Columns 19 and 20 hold the quantity and location from the last automatic
  ''' assignment, and the next call uses them to detect a change. On error the form is closed.
  ''' </summary>
  Private Sub CheckQtyAvailableInBin(ByVal row As Integer)
    Try
      Dim strItemLocation As String = CStr(flxBOM(row, 3))
      Dim strPartNumber As String = CStr(flxBOM(row, 1))
      Dim decQty As Decimal = CDec(flxBOM(row, 6))
      Dim decMOAQty As Decimal = CDec(flxBOM(row, 19))
      Dim strImmediateMultBinCode As String = CStr(flxBOM(row, 21))
      ' An empty column 18 gives bin ID 0.
      Dim lngImmediateMultBinId As Long = (IIf(String.IsNullOrEmpty(CStr(flxBOM(row, 18))) = True, 0, flxBOM(row, 18)))
      Dim intShowAssigned As Integer = CInt(flxBOM(row, 17))
      Dim intIndex As Integer = -1
      Dim blnBinPickerNeeded As Boolean = False

      Dim strPrevBinCodeAll = CStr(flxBOM(row, 21))
      Dim lngPrevBinId = CStr(flxBOM(row, 18))

      ' First assignment for the row: column 21 holds no bin list yet.
      If String.IsNullOrEmpty(strImmediateMultBinCode) Then
        ' With PL_BinAllow the search prefers a stocking bin, then production, then receiving,
        ' then the default bin, each needing decAvail of at least the row quantity. FindIndex
        ' takes the first match in list order. Example: for quantity 10, a stocking bin with 4
        ' available and a production bin with 12 give the production bin.
        If PL_BinAllow = True Then
          intIndex = listInvBinExt.FindIndex(Function(f) _
                      f.strLocName = strItemLocation _
              And     f.strPartNumber = strPartNumber _
              And     f.bitStockingBin = True _
              And     f.decAvail >= decQty)
          If intIndex < 0 Then
            intIndex = listInvBinExt.FindIndex(Function(f) _
                        f.strPartNumber = strPartNumber _
                And     f.strLocName = strItemLocation _
                And     f.bitProductionBin = True _
                And     f.decAvail >= decQty)
          End If
          If intIndex < 0 Then
            intIndex = listInvBinExt.FindIndex(Function(f) _
                        f.strPartNumber = strPartNumber _
                And     f.strLocName = strItemLocation _
                And     f.bitReceivingBin = True _
                And     f.decAvail >= decQty)
          End If
          If intIndex < 0 Then
            intIndex = listInvBinExt.FindIndex(Function(f) _
                        f.strPartNumber = strPartNumber _
                And     f.strLocName = strItemLocation _
                And     f.bitDefault = True _
                And     f.decAvail >= decQty)
          End If
        Else
          ' Without PL_BinAllow any bin for the part and location with enough available stock
          ' qualifies.
          intIndex = listInvBinExt.FindIndex(Function(f) _
                      f.strPartNumber = strPartNumber _
              And     f.strLocName = strItemLocation _
              And     f.decAvail >= decQty)
        End If

        If intIndex > -1 Then
          flxBOM(row, 21) = listInvBinExt(intIndex).strBinCode
          flxBOM(row, 7) = listInvBinExt(intIndex).strBinCode
          flxBOM(row, 18) = listInvBinExt(intIndex).lngBinId
          UpdateBinQtyAssignList(row, strPartNumber, listInvBinExt(intIndex).strBinCode, decQty, listInvBinExt(intIndex).lngBinId)
        Else
          blnBinPickerNeeded = True
        End If
      Else
        'Adjust the Old location
        If Not strItemLocation = CStr(flxBOM(row, 20)) Then
          AdjustPreviousLocationQty(row)

          If PL_BinAllow = True Then
            intIndex = listInvBinExt.FindIndex(Function(f) _
                        f.strLocName = strItemLocation _
                And     f.strPartNumber = strPartNumber _
                And     f.bitStockingBin = True _
                And     f.decAvail >= decQty)
            If intIndex < 0 Then
              intIndex = listInvBinExt.FindIndex(Function(f) _
                          f.strPartNumber = strPartNumber _
                  And     f.strLocName = strItemLocation _
                  And     f.bitProductionBin = True _
                  And     f.decAvail >= decQty)
            End If
            If intIndex < 0 Then
              intIndex = listInvBinExt.FindIndex(Function(f) _
                          f.strPartNumber = strPartNumber _
                  And     f.strLocName = strItemLocation _
                  And     f.bitReceivingBin = True _
                  And     f.decAvail >= decQty)
            End If
            If intIndex < 0 Then
              intIndex = listInvBinExt.FindIndex(Function(f) _
                          f.strPartNumber = strPartNumber _
                  And     f.strLocName = strItemLocation _
                  And     f.bitDefault = True _
                  And     f.decAvail >= decQty)
            End If
          Else
            intIndex = listInvBinExt.FindIndex(Function(f) _
                        f.strPartNumber = strPartNumber _
                And     f.strLocName = strItemLocation _
                And     f.decAvail >= decQty)
          End If

          If intIndex > -1 Then
            flxBOM(row, 21) = listInvBinExt(intIndex).strBinCode
            flxBOM(row, 7) = listInvBinExt(intIndex).strBinCode
            flxBOM(row, 18) = listInvBinExt(intIndex).lngBinId
            ' Drops the row's old assignment entries before the single new bin is recorded.
            listInvBinExtRowId.RemoveAll(Function(f) f.intRowId = row)
            UpdateBinQtyAssignList(row, strPartNumber, listInvBinExt(intIndex).strBinCode, decQty, listInvBinExt(intIndex).lngBinId)
            ' A tracked row whose quantity differs from the last assigned quantity loses its
            ' serial/lot status, and FileRecord rejects it until it is reassigned.
            If CBool(flxBOM(row, 11)) And decQty <> decMOAQty Then flxBOM(row, 10) = "Unassigned"
          Else
            blnBinPickerNeeded = True
          End If

        Else
          ' At the same location, automatic reassignment happens only when the row has exactly one
          ' recorded bin assignment; rows with several, or none, go to the picker.
          If listInvBinExtRowId.Where(Function(x) x.intRowId = row).ToList.Count = 1 Then
            If PL_BinAllow = True Then
              intIndex = listInvBinExt.FindIndex(Function(f) _
                          f.strLocName = strItemLocation _
                  And     f.strPartNumber = strPartNumber _
                  And     f.bitStockingBin = True _
                  And     f.decAvail >= decQty)
              If intIndex < 0 Then
                intIndex = listInvBinExt.FindIndex(Function(f) _
                            f.strPartNumber = strPartNumber _
                    And     f.strLocName = strItemLocation _
                    And     f.bitProductionBin = True _
                    And     f.decAvail >= decQty)
              End If
              If intIndex < 0 Then
                intIndex = listInvBinExt.FindIndex(Function(f) _
                            f.strPartNumber = strPartNumber _
                    And     f.strLocName = strItemLocation _
                    And     f.bitReceivingBin = True _
                    And     f.decAvail >= decQty)
              End If
              If intIndex < 0 Then
                intIndex = listInvBinExt.FindIndex(Function(f) _
                            f.strPartNumber = strPartNumber _
                    And     f.strLocName = strItemLocation _
                    And     f.bitDefault = True _
                    And     f.decAvail >= decQty)
              End If
            Else
              intIndex = listInvBinExt.FindIndex(Function(f) _
                          f.strPartNumber = strPartNumber _
                  And     f.strLocName = strItemLocation _
                  And     f.decAvail >= decQty)
            End If
            If intIndex > -1 Then
              flxBOM(row, 21) = listInvBinExt(intIndex).strBinCode
              flxBOM(row, 7) = listInvBinExt(intIndex).strBinCode
              flxBOM(row, 18) = listInvBinExt(intIndex).lngBinId
              ' The old bin's assignment is set to zero quantity before the full quantity goes to
              ' the newly chosen bin.
              UpdateBinQtyAssignList(row, strPartNumber, strImmediateMultBinCode, 0, lngImmediateMultBinId)
              UpdateBinQtyAssignList(row, strPartNumber, listInvBinExt(intIndex).strBinCode, decQty, listInvBinExt(intIndex).lngBinId)
              If CBool(flxBOM(row, 11)) And decQty <> decMOAQty Then flxBOM(row, 10) = "Unassigned"
            Else
              blnBinPickerNeeded = True
            End If
          Else
            blnBinPickerNeeded = True
          End If
        End If
      End If
      ' Only a successful automatic assignment updates columns 19 and 20; when the picker opens
      ' here, this method leaves them unchanged.
      If blnBinPickerNeeded = True Then
        OpenBinPicker(row)
      Else
        flxBOM(row, 19) = decQty
        flxBOM(row, 20) = strItemLocation
      End If

    Catch ex As Exception
      ErrorDialog.Show(ex, Me, False)
      ' Any failure while assigning also closes the form after the error dialog.
      Me.Close()
    End Try
  End Sub

#End Region

End Class
End Namespace
