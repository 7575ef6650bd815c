' Resets the manufacture-job form to a blank new job and provides helpers that the rest of the
' form calls. The helpers build the next job document number, focus the first visible grid row,
' show or check stored part images, and filter the component grids by work centre. ClearForm is
' the hub: it can ask before discarding entered work centres, then restores every grid and control
' to its editable default. It then reads the highest job number from tblLastIDs and formats it
' through GetNextDocNumber, which keeps the counter in the lngNextJobNumber field. Each database
' helper opens the shared connection cn only if it is not already open and closes it in a Finally
' block. DisplayComponentsByWorkCentre only hides rows, leaving them all in the grids, and then
' hands focus to SetFocusOnGrids.
Imports NorreLio.Palladium.Constants
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Entities
Imports NorreLio.PalladiumEnterprise.Classes
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports NorreLio.Palladium.DataAccess.Repository
Imports System.Transactions

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureJobs
    Inherits System.Windows.Forms.Form


#Region "Procedures"

    ''' <summary>
    ''' Returns False when the user declines to discard entered data or when reading the next job
    ''' number fails, and True once the form is fully reset. ForceClear skips the confirmation. In
    ''' the failure case the controls have already been cleared by the time False comes back.
    ''' </summary>
    Private Function ClearForm(ForceClear As Boolean) As Boolean
        Dim result As Boolean
        ' A prompt is needed only while recording is still possible and at least one work-centre
        ' row has text in column 1. Row 0 is the header, so the scan starts at 1. One Yes answer
        ' ends the scan and the reset goes ahead.
        If btnRecord.Enabled = True And ForceClear = False Then
            For lngCounter As Integer = 1 To flxWorkCentres.Rows.Count - 1
                If Len(CStr(flxWorkCentres.Item(lngCounter, 1))) > 0 Then
                    If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                        ' result is never set True, so Exit Function returns False and nothing
                        ' below runs.
                        result = False
                        Exit Function
                    Else
                        Exit For
                    End If
                End If
            Next
        End If

        'Clear all variables, fields and grids.
        blnRecordInProgress = False
        blnAdjust = False
        blnReversal = False
        txtReference.Text = ""
        txtReference.Enabled = True
        cboWorkCentre.Items.Clear()
        cboWorkCentre.Items.Add(" ")
        cboWorkCentre.Items.Clear()
        cboWorkCentreSelected.Items.Clear()
        cboWorkCentre.Enabled = True
        txtCustNameMain.Text = ""
        txtCustName.Text = ""
        lblStatus.Text = ""
        lblStatus.Tag = ""
        lblStatus.Visible = False
        lblStatus.ForeColor = Color.Black
        gbxJobClosed.Visible = False
        gbxDocInfo.Visible = False
        lblStatusPartClosed.Visible = False
        pnlClosed.Visible = False


        ' The closed-job grid is unbound and its subtotal rows removed before its size is set,
        ' leaving one non-fixed column and only the header row.
        fgClosed.DataSource = Nothing
        fgClosed.Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Clear)

        fgClosed.Cols.Fixed = 0
        fgClosed.Cols.Count = 1
        fgClosed.Rows.Count = 1
        lblDocInfoDate.Text = ""
        lblDocInfoNumber.Text = ""
        lblDateLastClosed.Text = ""
        lblTotalQuantitiy.Text = ""
        lblTotalAmount.Text = ""
        dtpDocDate.Enabled = True
        dtpReqDate.Enabled = True
        ' ResetDateCombo first puts the pickers back on the system-wide bounds. A DateTimePicker
        ' rejects a MinDate above its current MaxDate and a Value outside its range, so the
        ' session bounds are applied next and the value last.
        ResetDateCombo()
        dtpDocDate.MinDate = Settings.mSysVariables.dteEarliestAllowed
        dtpDocDate.MaxDate = Settings.mSysVariables.dteMaximumAllowed
        dtpDocDate.Value = Settings.mSysVariables.dteSessionDate
        dtpReqDate.MinDate = Settings.mSysVariables.dteEarliestAllowed
        dtpReqDate.Value = Settings.mSysVariables.dteSessionDate
        cmdCustClear.Visible = False
        cmdCustLookup.Visible = True
        cmdCustLookup.Enabled = True
        cboWorkCentreSummary.Items.Clear()
        cboWorkCentreSummary.Items.Add("All Work Centres")
        cboWorkCentreSummary.SelectedIndex = 0
        ' All eighteen cost labels below show zero, formatted in the home currency.
        lblMAT_THEO.Text = oCurrencyFormat.FormatNumberToCurrency(0, mSystemVariables.PL_HomeCurrencyCode)
        lblMAT_ACT.Text = oCurrencyFormat.FormatNumberToCurrency(0, mSystemVariables.PL_HomeCurrencyCode)
        lblMAT_VAR.Text = oCurrencyFormat.FormatNumberToCurrency(0, mSystemVariables.PL_HomeCurrencyCode)
        lblLAB_THEO.Text = oCurrencyFormat.FormatNumberToCurrency(0, mSystemVariables.PL_HomeCurrencyCode)
        lblLAB_ACT.Text = oCurrencyFormat.FormatNumberToCurrency(0, mSystemVariables.PL_HomeCurrencyCode)
        lblLAB_VAR.Text = oCurrencyFormat.FormatNumberToCurrency(0, mSystemVariables.PL_HomeCurrencyCode)
        lblMACH_THEO.Text = oCurrencyFormat.FormatNumberToCurrency(0, mSystemVariables.PL_HomeCurrencyCode)
        lblMACH_ACT.Text = oCurrencyFormat.FormatNumberToCurrency(0, mSystemVariables.PL_HomeCurrencyCode)
        lblMACH_VAR.Text = oCurrencyFormat.FormatNumberToCurrency(0, mSystemVariables.PL_HomeCurrencyCode)
        lblOVER_THEO.Text = oCurrencyFormat.FormatNumberToCurrency(0, mSystemVariables.PL_HomeCurrencyCode)
        lblOVER_ACT.Text = oCurrencyFormat.FormatNumberToCurrency(0, mSystemVariables.PL_HomeCurrencyCode)
        lblOVER_VAR.Text = oCurrencyFormat.FormatNumberToCurrency(0, mSystemVariables.PL_HomeCurrencyCode)
        lblTOT_THEO.Text = oCurrencyFormat.FormatNumberToCurrency(0, mSystemVariables.PL_HomeCurrencyCode)
        lblTOT_ACT.Text = oCurrencyFormat.FormatNumberToCurrency(0, mSystemVariables.PL_HomeCurrencyCode)
        lblTOT_VAR.Text = oCurrencyFormat.FormatNumberToCurrency(0, mSystemVariables.PL_HomeCurrencyCode)
        lblEUC_THEO.Text = oCurrencyFormat.FormatNumberToCurrency(0, mSystemVariables.PL_HomeCurrencyCode)
        lblEUC_ACT.Text = oCurrencyFormat.FormatNumberToCurrency(0, mSystemVariables.PL_HomeCurrencyCode)
        lblEUC_VAR.Text = oCurrencyFormat.FormatNumberToCurrency(0, mSystemVariables.PL_HomeCurrencyCode)
        lblComponents.Text = lblComponents.Tag
        ' Setting Rows.Count to 1 keeps just the header row, emptying each entry grid.
        flxByProducts.Rows.Count = 1
        flxWorkCentres.Rows.Count = 1
        flxInventory.Rows.Count = 1
        flxLabour.Rows.Count = 1
        flxMachinery.Rows.Count = 1
        flxOverheads.Rows.Count = 1
        ' The column edit and visibility flags, headers and widths below are written back to their
        ' new-job values, so whatever was set on these columns earlier does not carry into the
        ' next job.
        flxByProducts.Cols(3).AllowEditing = True
        flxByProducts.Cols(4).AllowEditing = True

        flxByProducts.Cols(7).Visible = True
        flxByProducts.Cols(12).Visible = False

        flxInventory.Cols(4).AllowEditing = True
        flxInventory.Cols(6).Visible = True
        flxInventory.Cols(8).AllowEditing = False
        flxInventory.Cols(12).Visible = False

        flxInventory.Cols(9).Visible = False

        flxByProducts.Cols(9).Visible = False

        flxLabour.Cols(4).Visible = True
        flxLabour.Cols(5).AllowEditing = False
        flxLabour.Cols(7).AllowEditing = True
        flxLabour.Cols(9).AllowEditing = True
        flxMachinery.Cols(4).Visible = True
        flxMachinery.Cols(5).AllowEditing = False

        flxMachinery.Cols(7).AllowEditing = True
        flxMachinery.Cols(9).AllowEditing = True
        flxOverheads.Cols(5).AllowEditing = True
        flxByProducts(0, 8) = "Manufacture Qty"
        flxInventory(0, 8) = "Manufacture Qty"
        flxInventory(0, 10) = "Manufactured Value"
        flxLabour(0, 5) = "Man Var Hours"
        flxLabour(0, 12) = "Man Value"
        flxMachinery(0, 5) = "Man Var Hours"
        flxMachinery(0, 12) = "Man Value"
        flxOverheads(0, 8) = "Manufactured Value"
        flxByProducts.Cols(2).Width = 250
        flxByProducts.Cols(4).Width = 160
        flxInventory.Cols(3).Width = 220
        flxInventory.Cols(4).Width = 130

        tcJobs.SelectedTab = tpgBOM

        btnByProductAdd.Enabled = True
        btnByProductDelete.Enabled = True
        btnBOMAdd.Enabled = True
        btnCopySO.Enabled = True

        btnWorkCentreAdd.Enabled = True

        tsOperation.Enabled = True
        btnCompAdd.Enabled = True
        btnCompDelete.Enabled = True
        btnCompUp.Enabled = True
        btnCompDown.Enabled = True
        tcComponent.SelectedTab = tpgInventory
        pnlByProducts.Enabled = True
        btnGenerate.Enabled = False
        scBottom.Enabled = False
        flxByProducts.AllowEditing = True
        flxByProducts.AllowDelete = True
        flxWorkCentres.AllowEditing = True
        flxWorkCentres.AllowDelete = True
        flxInventory.AllowEditing = True
        flxInventory.AllowDelete = True
        flxLabour.AllowEditing = True
        flxLabour.AllowDelete = True
        flxMachinery.AllowEditing = True
        flxMachinery.AllowDelete = True
        flxOverheads.AllowEditing = True
        flxOverheads.AllowDelete = True
        bmnuPickList.Enabled = True

        btnAdjust.Enabled = False
        btnRemove.Enabled = False
        btnReverse.Enabled = False
        btnReverse.Visible = False
        btnByProductViewImages.Enabled = False
        btnCompViewImages.Enabled = False
        btnJournal.Visible = False
        ' With Record enabled again, the next ClearForm call without ForceClear will check the
        ' work-centre grid and may prompt.
        btnRecord.Enabled = True
        btnProject.Enabled = False

        lngJournalID = 0
        ' All bin lists are emptied and a new tracking object replaces the old one, so nothing
        ' gathered for the previous job is kept.
        listInvBinExt.Clear()
        listInvBinExtProduct.Clear()
        listInvBinExtRowId.Clear()
        listInvBinExtRowIdProduct.Clear()
        listInvBinExtTemp.Clear()
        listInvBinExtTempProduct.Clear()
        oAuthorizeTracking = New clAuthorizeTracking
        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            ' The next job number is the highest stored in tblLastIDs plus one. ISNULL makes an
            ' empty table give 1, and a stored 41 gives 42. This query only reads the value.
            Dim cmd As New System.Data.SqlClient.SqlCommand("SELECT ISNULL(MAX(lngJBNumber), 0) + 1 FROM tblLastIDs", cn)
            Using rdr As SqlClient.SqlDataReader = cmd.ExecuteReader
                rdr.Read()
                lngNextJobNumber = CLng(rdr(0))
                rdr.Close()
            End Using

            'Get the next number
            txtDocNumber.Text = GetNextDocNumber()

        Catch ex As Exception
            ' On failure the error is shown and False returned. The Finally block still closes the
            ' connection, but focus, the temp GUID and the file button below are skipped.
            mSystemVariables.ErrorDialog.Show(ex, Me)
            Return False
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        txtCustName.Focus()

        ' strTempGuid is kept while it holds a valid GUID and is replaced with a new one
        ' otherwise. The file button is then set up for that GUID.
        Dim _newTempGuid As Guid
        If Not Guid.TryParse(strTempGuid, _newTempGuid) Then
            strTempGuid = Guid.NewGuid.ToString
        End If

        Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, Settings.mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
        Return True
    End Function

    ''' <summary>
    ''' Adds AddIncrement to the shared counter before formatting, so a call with a non-zero value
    ''' moves lngNextJobNumber permanently. The number is left-padded with zeros to nine digits and
    ''' prefixed with the user's JBNumber and a dash when that is set. Counter 42 with no user
    ''' prefix gives JB-000000042, and with prefix A gives JB-A-000000042. A number of nine or more
    ''' digits gets no padding, since the loop's upper bound is then below 1.
    ''' </summary>
    Private Function GetNextDocNumber(Optional AddIncrement As Long = 0) As String
        lngNextJobNumber += AddIncrement
        Dim strReturn As String = ""

        For intCharCount As Integer = 1 To 9 - Len(CStr(lngNextJobNumber))
            strReturn &= "0"
        Next
        If Len(mSystemVariables.PL_oCurrentUser.JBNumber) > 0 Then
            strReturn = mSystemVariables.PL_oCurrentUser.JBNumber & "-" & strReturn
        End If
        Return "JB-" & strReturn & lngNextJobNumber
    End Function
    ''' <summary>
    ''' Restores the pickers to the system-wide date bounds. The required-date picker gets only a
    ''' minimum, so its maximum is left as it was.
    ''' </summary>
    Private Sub ResetDateCombo()
        dtpDocDate.MinDate = mSystemVariables.PL_MinDate
        dtpDocDate.MaxDate = mSystemVariables.PL_MaxDate
        dtpReqDate.MinDate = mSystemVariables.PL_MinDate


    End Sub
#Region "Special procedures"

    ''' <summary>
    ''' Focuses the grid and selects column 1 of the first visible data row, scrolling it into view;
    ''' rows hidden by DisplayComponentsByWorkCentre are skipped. With no visible row, only focus is
    ''' given, and any error falls back to focus alone. blnSwitchCol selects column 2 first, then
    ''' column 1.
    ''' </summary>
    Private Sub SetFocusOnGrids(ByVal flxGrid As C1.Win.C1FlexGrid.C1FlexGrid, Optional ByVal blnSwitchCol As Boolean = False)
        Try
            Dim intStartRow As Integer = 0
            For intCount As Integer = 1 To flxGrid.Rows.Count - 1
                If flxGrid.Rows(intCount).Visible Then
                    intStartRow = intCount
                    Exit For
                End If
            Next

            flxGrid.Focus()
            If intStartRow > 0 Then
                If blnSwitchCol = True Then flxGrid.Select(intStartRow, 2, True)
                flxGrid.Select(intStartRow, 1, True)
            End If
        Catch
            flxGrid.Focus()
        End Try
    End Sub

    ''' <summary>
    ''' Shows the stored images of one part in a modal viewer, with the default-image checkbox and
    ''' operations hidden. Rows come back default image first: column 0 is the image ID, column 2
    ''' the image bytes and column 3 the default flag.
    ''' </summary>
    Private Sub ImageDisplay(ByVal strPart As String)
        Try
            Dim frmDisplayImage As New frmInvImages

            frmDisplayImage.imgNavigator.MultipleImageValue.Clear()

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Dim cmdGetImage As New SqlCommand("SELECT * FROM tblInvImg WHERE strPartNumber = @SQPart " & _
                                              "ORDER BY bitDefaultImage DESC", cn)
            cmdGetImage.Parameters.AddWithValue("@SQPart", strPart)

            Using rdrImage As SqlDataReader = cmdGetImage.ExecuteReader

                While rdrImage.Read
                    Dim strImgDat As New ImageDataDetail

                    strImgDat.ImageID = CInt(rdrImage(0))

                    ' A GetBytes call with no buffer returns the total length, so the array is
                    ' sized from it and filled by the second call. VB declares the upper bound,
                    ' hence the -1, and an empty value yields a zero-length array.
                    Dim arrImage(rdrImage.GetBytes(2, 0, Nothing, 0, Integer.MaxValue) - 1) As Byte
                    rdrImage.GetBytes(2, 0, arrImage, 0, arrImage.Length)
                    strImgDat.ImageByte = arrImage

                    strImgDat.IsDefaultImage = CBool(rdrImage(3))
                    strImgDat.TempImageID = strImgDat.ImageID
                    frmDisplayImage.imgNavigator.MultipleImageValue.Add(strImgDat)

                End While

                rdrImage.Close()
            End Using

            frmDisplayImage.imgNavigator.IsShowDefaultImageCBox = False
            frmDisplayImage.imgNavigator.IsShowOperation = False

            frmDisplayImage.imgNavigator.SetImages()

            frmDisplayImage.ShowDialog()
            ' ShowDialog returns only when the viewer closes, so the form is disposed right after.
            frmDisplayImage.Dispose()

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' True when at least one image row exists for the part. Any error, including a failed
    ''' connection, returns False, so the caller just sees no images.
    ''' </summary>
    Private Function ImageButtonEnabled(ByVal strPartNumber As String) As Boolean
        Try

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            Dim cmdCount As New SqlCommand("SELECT ISNULL(COUNT(*), 0) FROM tblInvImg WHERE strPartNumber = @SQPartNumber", cn)
            cmdCount.Parameters.AddWithValue("@SQPartNumber", strPartNumber)
            If CInt(cmdCount.ExecuteScalar) > 0 Then
                Return True
            Else
                Return False
            End If

        Catch
            Return False
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Shows only the rows whose work-centre cell matches strWorkCentre, ignoring case, in the
    ''' inventory, labour, machinery and overhead grids. The column holding the work centre differs
    ''' per grid, as noted below. Rows are hidden, not removed, so loops over the grids still reach
    ''' them. A cell holding nothing compares as empty text, so an empty strWorkCentre shows rows
    ''' with no work centre.
    ''' </summary>
    Private Sub DisplayComponentsByWorkCentre(ByVal strWorkCentre As String)
        Try
            'Inventory - col 7
            For intCount As Integer = 1 To flxInventory.Rows.Count - 1
                If StrComp(flxInventory.Item(intCount, 7), strWorkCentre, CompareMethod.Text) = 0 Then
                    flxInventory.Rows(intCount).Visible = True
                Else
                    flxInventory.Rows(intCount).Visible = False
                End If
            Next

            'Labour - col 11
            For intCount As Integer = 1 To flxLabour.Rows.Count - 1
                If StrComp(flxLabour.Item(intCount, 11), strWorkCentre, CompareMethod.Text) = 0 Then
                    flxLabour.Rows(intCount).Visible = True
                Else
                    flxLabour.Rows(intCount).Visible = False
                End If
            Next

            'Machinery - col 11
            For intCount As Integer = 1 To flxMachinery.Rows.Count - 1
                If StrComp(flxMachinery.Item(intCount, 11), strWorkCentre, CompareMethod.Text) = 0 Then
                    flxMachinery.Rows(intCount).Visible = True
                Else
                    flxMachinery.Rows(intCount).Visible = False
                End If
            Next

            'Overheads - col 6
            For intCount As Integer = 1 To flxOverheads.Rows.Count - 1
                If StrComp(flxOverheads.Item(intCount, 6), strWorkCentre, CompareMethod.Text) = 0 Then
                    flxOverheads.Rows(intCount).Visible = True
                Else
                    flxOverheads.Rows(intCount).Visible = False
                End If
            Next

            ' Focus goes to the first row still visible in the inventory grid.
            SetFocusOnGrids(flxInventory, True)
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        End Try
    End Sub
#End Region

#End Region

End Class
End Namespace
