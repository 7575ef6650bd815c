' Part of a warehouse receiving form that ties each purchase grid row to dimension entries,
' inventory bin allocations and attached files. Dimension entries live in DimensionsList, keyed by
' a per-row GUID kept in grid column 55, and are rebuilt from a dimensions dialog each time the
' user confirms it. Bin candidates for a row are fetched through the data layer into listInvBinExt
' and tagged with the row number. CheckQtyAvailableInBin then matches the row's bin text against
' those candidates and falls back to a bin picker when nothing fits. Grid columns 59 and 63 (bin
' id and code) and 61 and 62 (last checked quantity and location) carry state between these
' routines.
Imports Palladium.Controls
Imports Palladium.Entities
Imports Palladium.Views
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.DataAccess
Imports System.Data.SqlClient
Imports Palladium.DAL
Imports Palladium.Common.Helpers
Imports OpenPop.Mime
Imports Palladium.Common.Services.LanguageCulture
Imports NorreLio.Palladium.Common.Services
Imports NorreLio.Palladium.Common.Services.HTMLEditorService


Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmWHReceiving
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#End Region

    ''' <summary>
    ''' Opens the dimensions dialog for one purchase row and replaces that row's entries in
    ''' DimensionsList with what the dialog returns. The dialog's total becomes the row quantity in
    ''' column 4.
    ''' </summary>
    Private Sub LoadDimensions(ByVal Row As Integer)

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Column 54 holds the row's dimension profile code. Without one there is nothing to
            ' edit, so the user is told and no database query runs.
            If flxPurchases.Item(Row, 54) = "" Then
                Throw New InvalidUserOperationException("Dimension Profile Not Set Up For This Item.")
            End If

            ' The item's purchase dimension flag is read from tblInv by part number (column 1). If
            ' it is false the method ends quietly and the row is left unchanged.
            Dim oCmd As New SqlCommand("SELECT bitDimProPurchases FROM tblInv WHERE strPartNumber = @SQPartNumber", cn)
            oCmd.Parameters.AddWithValue("@SQPartNumber", CStr(flxPurchases.Item(Row, 1)))
            Dim bitOrder As Boolean = CBool(oCmd.ExecuteScalar())

            If Not bitOrder Then Exit Sub

            Dim fr As New frmSalesDimensions(True, False)

            fr.strDimProCode = flxPurchases.Item(Row, 54)

            'generate uid if not exist
            If flxPurchases.Item(Row, 55) Is Nothing Then
                ' The GUID links this grid row to its entries in DimensionsList, so it must exist
                ' before any lookup or save.
                flxPurchases.Item(Row, 55) = Guid.NewGuid
            End If

            ' Passing the row's existing entries lets the dialog start from them. Nothing means
            ' the dialog opens empty.
            fr.oDimensions = DimensionsList.FirstOrDefault(Function(p) p.DocGUID = flxPurchases.Item(Row, 55))

            If Not IsNothing(fr.oDimensions) Then                  'Dimensions all ready exist

                If cn.State <> ConnectionState.Open Then cn.Open()

                ' Counts the profile's visible lines in the database. This count is compared below
                ' with what was saved earlier, to detect a profile edited since the entries were
                ' made.
                Dim oDimCmd As New SqlCommand("SELECT COUNT(intLineNo) FROM tblDimProLines WHERE strDimProCode = @SQstrDimProCode AND bitVisible = 1", cn)


                oDimCmd.Parameters.AddWithValue("@SQstrDimProCode", flxPurchases.Item(Row, 54))

                Dim intLineCount As Object = CInt(oDimCmd.ExecuteScalar)

                Dim intCount As Object = fr.oDimensions.ProfileItems.FindAll(Function(x) x.LineNo = 1 And x.Visible).Count

                If intLineCount <> intCount Then
                    If System.Windows.MessageBox.Show("The Dimension Profile Has Changed. Continuing Will Remove All prior Entries For The Line." & vbCrLf & vbCrLf & mSystemVariables.PL_MessageDisplay, Application.ProductName, System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question) <> System.Windows.MessageBoxResult.Yes Then
                        Exit Sub
                    Else
                        ' Clearing oDimensions makes the dialog start blank, so the old entries
                        ' are dropped instead of shown against the changed layout.
                        fr.oDimensions = Nothing
                    End If
                End If

            End If

            ' On Cancel the old entries and the quantity stay as they were, because nothing has
            ' been removed yet.
            If fr.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

            ' FindAll returns a new list, so removing items from DimensionsList inside this loop
            ' does not disturb the loop itself.
            For Each oDimension As LineDimensionProfile In DimensionsList.FindAll(Function(p) p.DocGUID = flxPurchases.Item(Row, 55))

                DimensionsList.Remove(oDimension)

            Next


            With fr

                ' The row quantity comes from the dialog's total. Here it is set before the
                ' entries are rebuilt.
                flxPurchases.Item(Row, 4) = .nudTotal.Value

                Application.DoEvents()

                Dim dr As New LineDimensionProfile
                dr.DocGUID = flxPurchases.Item(Row, 55)

                ' Row 0 of the dialog grid is skipped, and so are column 0 and the last column.
                ' Example: 3 rows and 6 columns give r = 1..2 and c = 1..4, so 8 Dimensions items
                ' are stored.
                For r = 1 To .flxSalesDimensions.Rows.Count - 1
                    For c = 1 To .flxSalesDimensions.Cols.Count - 2
                        Dim DProject As New Dimensions
                        DProject.LineNo = r
                        DProject.ColNo = c
                        DProject.Value = .flxSalesDimensions.Item(r, c)
                        DProject.ColHeading = .flxSalesDimensions.Cols(c).Caption
                        DProject.Visible = .flxSalesDimensions.Cols(c).Visible

                        DProject.AllowEditing = .flxSalesDimensions.Cols(c).AllowEditing


                        dr.ProfileItems.Add(DProject)
                    Next
                Next

                DimensionsList.Add(dr)

            End With

            ' Runs the form's after-edit routine for column 4 on this row, so the quantity written
            ' above is processed by the same path as a normal edit.
            FlxAfterEdit(4, Row, False, False)


        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' Errors while closing are swallowed so they cannot hide an error already shown by the
            ' Catch.
            Try : If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try

    End Sub


    ''' <summary>
    ''' Opens the file browser for this receiving transaction. Files are tied to strTempGuid, not to
    ''' the document number.
    ''' </summary>
    Private Sub btnFiles_Click(sender As System.Object, e As System.EventArgs)
        With New frmFileBrowser()
            .TransactionType = frmFileBrowser.eTransactionTypes.WHReceiving
            .VendName = txtVendNumber.Text
            .TransactionID = strTempGuid

            .ShowDialog(Me)

        End With


    End Sub

    Private Sub Panel_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles Panel1.DragDrop
        ' Uses the same strTempGuid as btnFiles_Click, so files dropped on the panel land under
        ' the same transaction id as those added through the browser.
        clCommonFunctions.FileDragDrop(sender, e, strTempGuid, Me.btnFiles)
    End Sub


    Private Sub Panel_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles Panel1.DragEnter
        clCommonFunctions.FileDragEnter(sender, e)
    End Sub

    ''' <summary>
    ''' Replaces the bin candidates held for one grid row with a fresh search, filtered by the
    ''' current user unless that user is the default one. On failure the row's earlier candidates
    ''' have already been removed, so the row keeps none.
    ''' </summary>
    Private Sub getAllBinItems(strPartNumber As String, strLocName As String, intRowId As Integer, Optional strDocId As String = "")

        Try

            ' The data layer object is created on first use and reused on later calls.
            If dal Is Nothing Then dal = New  _
             DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)

            Dim listAllBinExt As New List(Of InvBinExt)
            Dim isUserSettings As Boolean = False

            Dim oBinExt As New InvBinExt With {
                .bitAllowed = True,
                .strPartNumber = strPartNumber,
                .strLocName = strLocName,
                .intRowId = intRowId,
                .strDocId = strDocId
            }

            If listInvBinExt IsNot Nothing Then
                ' Clearing this row's old entries first stops candidates from piling up when the
                ' same row is looked up again.
                listInvBinExt.RemoveAll(Function(x) x.intRowId = intRowId)
            End If

            If Not PL_oCurrentUser.IsDefaultUser Then
                isUserSettings = True
                oBinExt.strUserName = PL_oCurrentUser.UserName
            End If

            listInvBinExtTemp = dal.BinExtReceiving_Search(oBinExt, String.Empty)

            ' An empty result is an error only when bin handling is on. With it off, the row
            ' simply gets no candidates.
            If PL_BinAllow And listInvBinExtTemp.Count = 0 Then
                If isUserSettings Then       'user settings
                    ' Repeats the search without the user name to tell apart a bin the user may
                    ' not use from a part with no bins at all. The privilege message names the
                    ' first result's bin code.
                    oBinExt.strUserName = Nothing
                    listAllBinExt = dal.BinExtReceiving_Search(oBinExt, String.Empty)
                    If listAllBinExt.Where(Function(x) x.bitReceivingBin = True).Count > 0 Then
                        Throw New Global.Palladium.Common.Helpers.UserPrivilegeException("Bin Location Security Enforced: Bin Location - " & listAllBinExt(0).strBinCode)
                    Else
                        Throw New Global.Palladium.Common.Helpers.InvalidUserOperationException("Bin Locations not setup for the Part Number: " & strPartNumber)
                    End If

                Else
                    Throw New Global.Palladium.Common.Helpers.InvalidUserOperationException("Bin Locations not setup for the Part Number: " & strPartNumber)
                End If
            End If

            For Each binExtTemp As InvBinExt In listInvBinExtTemp
                ' Each result is stamped with the row and document it belongs to, so later lookups
                ' and the RemoveAll above can find it by row.
                binExtTemp.intRowId = intRowId
                binExtTemp.strDocId = strDocId
                listInvBinExt.Add(binExtTemp)
            Next

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Restores saved bin allocations for the document in txtDocNumber into the grid. Saved lines
    ''' are matched to grid rows by intDocDtPgId equal to the row index, so row order must match the
    ''' saved order.
    ''' </summary>
    Private Sub LoadBinItems()
        Dim listAllLocationBinTransfer As List(Of InvDocDTBin) = dal.ListOrderDocPGDTBin(Me.txtDocNumber.Text)
        If listAllLocationBinTransfer IsNot Nothing Then
            For lntFlxRow = 1 To flxPurchases.Rows.Count - 1 Step 1
                Dim strBinCode As String = String.Empty
                Dim strBinId As String = String.Empty
                Dim listLocationBinTransfer As List(Of InvDocDTBin) = listAllLocationBinTransfer.Where(Function(x) x.intDocDtPgId = lntFlxRow).ToList()
                If listLocationBinTransfer IsNot Nothing Then
                    For Each locaBin In listLocationBinTransfer
                        ' Builds comma-joined lists with a leading comma that the Trim below
                        ' removes. Example: bins A1 (id 10) and B2 (id 11) give "A1,B2" in column
                        ' 63 and "10,11" in column 59. Rows with no saved bins get empty strings.
                        strBinCode = strBinCode & "," & locaBin.strBinCode
                        strBinId = strBinId & "," & locaBin.lngBinId.ToString()

                        ' Each saved bin also goes to the quantity assignment list, with its own
                        ' saved quantity, not the row total.
                        UpdateBinQtyAssignList(lntFlxRow, flxPurchases.Item(lntFlxRow, 1), locaBin.strBinCode, locaBin.decQty, locaBin.lngBinId)
                    Next
                End If
                flxPurchases.Item(lntFlxRow, 63) = strBinCode.Trim(CChar(","))
                flxPurchases.Item(lntFlxRow, 59) = strBinId.Trim(CChar(","))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Checks a row's bin after its quantity or location changed and settles on one bin, or opens
    ''' the picker. The last four statements store the quantity and location that the next call
    ''' compares against.
    ''' </summary>
    Private Sub CheckQtyAvailableInBin(ByVal row As Integer)

        Try
            Dim strLocation As String = CStr(flxPurchases.Item(row, 3))
            Dim strPartNumber As String = CStr(flxPurchases.Item(row, 1))
            Dim decRowQty As Decimal = CDec(flxPurchases.Item(row, 4))
            Dim strBinCode As String = CStr(flxPurchases.Item(row, 63))
            Dim intBinAvailQty As Integer = CInt(flxPurchases.Item(row, 60))
            Dim binIndex As Integer = -1
            Dim bitFindBin As Boolean = False

            ' With bin handling on, the cases are tried in order: no bin code yet; location
            ' changed since the last check; a single bin id in column 59; a quantity change. The
            ' first case that applies decides.
            If PL_BinAllow Then
                If String.IsNullOrEmpty(strBinCode) Then
                    ' Lookups go from strict to loose, and the first hit wins: exact bin code, bin
                    ' or old bin code, zone code, then old bin code, always within the same part
                    ' and location.
                    binIndex = listInvBinExt.FindIndex(Function(y) y.strPartNumber = strPartNumber And
                                           y.strLocName = strLocation And
                                           y.strBinCode = strBinCode)

                    If binIndex < 0 Then
                        binIndex = listInvBinExt.FindIndex(Function(y) y.strPartNumber = strPartNumber And
                                                                      y.strLocName = strLocation And
                                                                     (y.strBinCode = strBinCode Or y.strOldBinCode = strBinCode))
                    End If

                    If binIndex < 0 Then
                        binIndex =
                                listInvBinExt.FindIndex(Function(y) y.strPartNumber = strPartNumber And
                                                                    y.strLocName = strLocation And
                                                                    y.strZoneCode = strBinCode)

                    End If

                    If binIndex < 0 Then
                        binIndex =
                                listInvBinExt.FindIndex(Function(y) y.strPartNumber = strPartNumber And
                                                                    y.strLocName = strLocation And
                                                                    y.strOldBinCode = strBinCode)
                    End If

                    ' On a match, column 63 and column 5 both get the matched bin code and column
                    ' 59 gets its id, so a zone or old code typed by the user is replaced by the
                    ' real bin.
                    If binIndex > -1 Then
                        flxPurchases.Item(row, 63) = listInvBinExt(binIndex).strBinCode
                        flxPurchases.Item(row, 5) = listInvBinExt(binIndex).strBinCode
                        flxPurchases.Item(row, 59) = listInvBinExt(binIndex).lngBinId
                        UpdateBinQtyAssignList(row, strPartNumber, listInvBinExt(binIndex).strBinCode, decRowQty, listInvBinExt(binIndex).lngBinId)
                    Else
                        bitFindBin = True
                    End If

                ElseIf strLocation <> CStr(flxPurchases.Item(row, 62)) Then
                    ' The quantity held at the previous location is adjusted before the new
                    ' location is searched.
                    AdjustPreviousLocationQty(row)
                    binIndex = listInvBinExt.FindIndex(Function(y) y.strPartNumber = strPartNumber And
                                   y.strLocName = strLocation And
                                   y.strBinCode = strBinCode)

                    If binIndex < 0 Then
                        binIndex = listInvBinExt.FindIndex(Function(y) y.strPartNumber = strPartNumber And
                                                   y.strLocName = strLocation And
                                                  (y.strBinCode = strBinCode Or y.strOldBinCode = strBinCode))
                    End If

                    If binIndex < 0 Then
                        binIndex =
                                listInvBinExt.FindIndex(Function(y) y.strPartNumber = strPartNumber And
                                                                    y.strLocName = strLocation And
                                                                    y.strZoneCode = strBinCode)

                    End If

                    If binIndex < 0 Then
                        binIndex =
                                listInvBinExt.FindIndex(Function(y) y.strPartNumber = strPartNumber And
                                                                    y.strLocName = strLocation And
                                                                    y.strOldBinCode = strBinCode)
                    End If

                    If binIndex > -1 Then
                        flxPurchases.Item(row, 63) = listInvBinExt(binIndex).strBinCode
                        flxPurchases.Item(row, 5) = listInvBinExt(binIndex).strBinCode
                        flxPurchases.Item(row, 59) = listInvBinExt(binIndex).lngBinId
                        UpdateBinQtyAssignList(row, strPartNumber, listInvBinExt(binIndex).strBinCode, decRowQty, listInvBinExt(binIndex).lngBinId)

                        'unassign items if bin qty changed
                        If CBool(flxPurchases.Item(row, 45)) And CDec(flxPurchases.Item(row, 61)) <> decRowQty Then
                            flxPurchases.Item(row, 44) = "Unassigned"
                        End If
                    Else
                        bitFindBin = True
                    End If

                ElseIf Not CStr(IIf(String.IsNullOrEmpty(CStr(flxPurchases.Item(row, 59))), 0, flxPurchases.Item(row, 59))).Contains(",") Then
                    Dim lngBinId As Long = CLng(flxPurchases.Item(row, 59))
                    ' This bin id is rechecked only when exactly one held entry carries it; zero
                    ' or several entries send the row to the picker.
                    Dim listLocBin As List(Of Global.Palladium.DAL.InvBinExt) = listInvBinExtRowId.Where(Function(x) x.lngBinId = lngBinId).ToList()

                    If listLocBin.Count = 1 Then
                        binIndex = listInvBinExt.FindIndex(Function(y) y.strPartNumber = strPartNumber And
                                   y.strLocName = strLocation And
                                   y.strBinCode = strBinCode)

                        If binIndex < 0 Then
                            binIndex = listInvBinExt.FindIndex(Function(y) y.strPartNumber = strPartNumber And
                                                       y.strLocName = strLocation And
                                                      (y.strBinCode = strBinCode Or y.strOldBinCode = strBinCode))
                        End If

                        If binIndex < 0 Then
                            binIndex =
                                    listInvBinExt.FindIndex(Function(y) y.strPartNumber = strPartNumber And
                                                                        y.strLocName = strLocation And
                                                                        y.strZoneCode = strBinCode)

                        End If

                        If binIndex < 0 Then
                            binIndex =
                                    listInvBinExt.FindIndex(Function(y) y.strPartNumber = strPartNumber And
                                                                        y.strLocName = strLocation And
                                                                        y.strOldBinCode = strBinCode)
                        End If

                        If binIndex > -1 Then
                            flxPurchases.Item(row, 63) = listInvBinExt(binIndex).strBinCode
                            flxPurchases.Item(row, 5) = listInvBinExt(binIndex).strBinCode
                            flxPurchases.Item(row, 59) = listInvBinExt(binIndex).lngBinId
                            ' Records the matched entry's bin code and id, as shown in the grid.
                            UpdateBinQtyAssignList(row, strPartNumber, listInvBinExt(binIndex).strBinCode, decRowQty, listInvBinExt(binIndex).lngBinId)

                            'unassign items if bin qty changed
                            If CBool(flxPurchases.Item(row, 45)) And CDec(flxPurchases.Item(row, 61)) <> decRowQty Then
                                flxPurchases.Item(row, 44) = "Unassigned"
                            End If

                        Else
                            bitFindBin = True
                        End If
                    Else
                        bitFindBin = True
                    End If
                ElseIf CDec(flxPurchases.Item(row, 4)) <> CDec(flxPurchases.Item(row, 61)) Then
                    bitFindBin = True
                End If

                If bitFindBin Then
                    openBinPicker(row)
                End If
            Else
                ' With bin handling off, this row's held entries are dropped before counting, so
                ' the row's own earlier entries are not counted against its bin id.
                listInvBinExtRowId.RemoveAll(Function(x) x.rowId = row)

                Dim lngBinId As Long = CLng(flxPurchases.Item(row, 59))
                Dim listLocBin As List(Of Global.Palladium.DAL.InvBinExt) = listInvBinExtRowId.Where(Function(x) x.lngBinId = lngBinId).ToList()
                ' If exactly one other entry uses the bin id, the row's current code and id are
                ' kept and only the quantity is reassigned. Otherwise an exact bin code match is
                ' looked for.
                If listLocBin.Count = 1 Then
                    binIndex = listInvBinExt.FindIndex(Function(y) y.strPartNumber = strPartNumber And
                                           y.strLocName = strLocation)
                    If binIndex > -1 Then
                        UpdateBinQtyAssignList(row, strPartNumber, strBinCode, decRowQty, lngBinId)
                    End If
                Else
                    binIndex = listInvBinExt.FindIndex(Function(y) y.strPartNumber = strPartNumber And
                                       y.strLocName = strLocation And
                                       y.strBinCode = strBinCode)
                    If binIndex > -1 Then
                        flxPurchases.Item(row, 63) = listInvBinExt(binIndex).strBinCode
                        flxPurchases.Item(row, 5) = listInvBinExt(binIndex).strBinCode
                        flxPurchases.Item(row, 59) = listInvBinExt(binIndex).lngBinId
                        UpdateBinQtyAssignList(row, strPartNumber, listInvBinExt(binIndex).strBinCode, decRowQty, listInvBinExt(binIndex).lngBinId)
                        'unassign items if bin qty changed
                        If CBool(flxPurchases.Item(row, 45)) And CDec(flxPurchases.Item(row, 61)) <> decRowQty Then
                            flxPurchases.Item(row, 44) = "Unassigned"
                        End If
                    End If
                End If
            End If
            ' Stored last, so the next call compares against the values just checked. Example: the
            ' quantity goes from 5 to 8 on a multi-bin row, so column 61 still holds 5, the picker
            ' opens, and 8 is then stored.
            flxPurchases.Item(row, 61) = decRowQty
            flxPurchases.Item(row, 62) = strLocation
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            ' Any error here closes the whole form after showing it, not just this row's check.
            Me.Close()
        End Try
    End Sub

End Class
End Namespace
