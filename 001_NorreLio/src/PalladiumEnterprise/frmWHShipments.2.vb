' Drives the shipment entry form from loading through to closing. On load it sets labels, spell
' checking and the dimension factor, then calls ClearForm, which resets the fields, locks the
' inputs, reads the next shipment number from tblLastIDs and creates a new strTempGuid. That GUID
' is the key for attached files: the files button is refreshed from it, and on closing the
' documents stored under it are deleted if the shipment is still unrecorded. Grid edit handlers
' keep the quantities in column 8 consistent with columns 5 and 6, then recalculate the weight.
' Each query opens the shared connection cn only when needed and closes it in Finally.
Imports System.Data.SqlClient
Imports Palladium.Controls
Imports Palladium.DAL
Imports NorreLio.Palladium

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmWHShipments
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs each time the form regains focus, so the paperclip image reflects files attached under
    ''' the current strTempGuid; failures are logged rather than shown.
    ''' </summary>
    Private Sub frmWHShipments_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        Try
            Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, Global.NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
        Catch ex As Exception
            InteropHelper.LogError(ex)
        End Try
    End Sub

    Private Sub frmWHShipments_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The "Closing" tag makes FlxAfterEdit skip its work while the form shuts down; it is set
        ' back to "" if the user cancels the close.
        Me.Tag = "Closing"
        If Not blnPosted Then

            ' Row 0 is the header. The first row with text in column 1 triggers a single prompt,
            ' defaulting to No, and Exit For keeps it from asking again.
            For intCounter As Integer = 1 To (flxSales.Rows.Count - 1)
                If Len(CStr(flxSales.Item(intCounter, 1))) > 0 Then
                    If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                        Me.Tag = ""
                        e.Cancel = True
                        Exit Sub
                    End If
                    Exit For
                End If
            Next
        End If
        'Remove any files that were unlinked
        If btnRecord.Enabled And Not blnAdjusting Then
            ' This runs only while Record is still enabled and no adjustment is active. ClearForm
            ' and LockDownAfterRecord both disable Record, so after a recording nothing is deleted
            ' here. Documents are found by setting strDocumentNumber to the temp GUID.
            Dim oDocs As New Global.Palladium.DAL.DAL(Global.NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
            Dim oDocument As New Global.Palladium.DAL.Document
            oDocument.strDocumentNumber = strTempGuid
            Dim objList As List(Of Global.Palladium.DAL.Document) = oDocs.Documents_Search(oDocument)
            For Each item In objList
                oDocs.Documents_Delete(item.lngDocumentID.Value)
            Next
        End If
    End Sub

    Private Sub frmWHShipments_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Set the spell check dictionary
        Try
            ' Spell checking is set up for any setting other than 1; any failure here is silently
            ' ignored.
            If Global.NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentSpellCheckDictionary <> 1 Then
                C1SpellChecker1.SetActiveSpellChecking(txtNotes, True)
                C1SpellChecker1.MainDictionary.FileName = Application.StartupPath & "\" & Global.NorreLio.Palladium.Common.Settings.mSysFunctions.GetCurrentDictionaryFileName
                C1SpellChecker1.UserDictionary.FileName = Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData) & "\CustomDict.dct"
            End If
        Catch
        End Try
        ' The default filter range runs from one month before the session date to the current year
        ' end; for example, a session date of 15 March gives 15 February.
        dtePickerStartDate = DateAdd(DateInterval.Month, -1, Global.NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate)
        dtePickerEndDate = Global.NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds
        tslCoName.Text = Global.NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
        'Set labels
        btnRecord.Text = PL_NameRecord
        ' Replaces the "#Rec#" placeholder. A name starting with "R" is prefixed with "&", which
        ' makes R the menu's access key.
        mnuFileRecord.Text = mnuFileRecord.Text.Replace("#Rec#", IIf(PL_NameRecord.StartsWith("R"), "&" & PL_NameRecord, PL_NameRecord))
        lblCust.Text = PL_NameCustomer & ":"
        mnuNavPrevious.Text = "&Previous Document (" & PL_NameCustomer & ")"
        mnuNavNext.Text = "&Next Document (" & PL_NameCustomer & ")"
        ' Column 44 holds the customer number per row, which flxSales_RowColChange reads back.
        flxSales.Cols(44).Caption = PL_NameCustomer

        'Check for Setup Rights
        mnuFileFormsSetup.Enabled = PL_oCurrentUser.CompanySetup

        'DO THE NEXT SHIPMENT NUMBER
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' The next number is the largest lngSHNumber plus one, or 1 when the column is empty
            ' or null. ClearForm(True) further down runs the same query and overwrites this value.
            Dim cm As New SqlCommand("SELECT ISNULL(MAX(lngSHNumber), 0) + 1 FROM tblLastIDs", cn)
            Using dr As SqlClient.SqlDataReader = cm.ExecuteReader
                dr.Read()
                lngNextSHNumber = dr.Item(0)
                dr.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        txtNoCopies.Text = Global.NorreLio.Palladium.Common.Settings.mSysVariables.PL_UserSettings.NoSalesCopies
        'New form
        Call ClearForm(True)
        'Populate Factor
        populateFactor()
        'Resize forms
        Dim iDPI As Integer
        ' The horizontal DPI alone decides resizing. Only values from 101 to 124 (such as 120 at
        ' 125% scaling) resize fonts, and an empty list is passed.
        Using g As Drawing.Graphics = Me.CreateGraphics
            iDPI = g.DpiX
            Dim vert As Integer = g.DpiY
        End Using
        If iDPI > 100 And iDPI < 125 Then
            Dim lst As New List(Of String)
            Dim [oF] As New FontResize
            FontResize.ChangeFontSize(Me, lst)
        End If

    End Sub

    ''' <summary>
    ''' Shared by the toolbar button and the Home menu item.
    ''' </summary>
    Private Sub btnHome_Click(sender As Object, e As EventArgs) Handles btnHome.Click, mnuNavHome.Click
        Call clCommon.BackToHome(Me)
    End Sub

    ''' <summary>
    ''' Returns False only when the user declines to discard unposted lines. ForceClear skips that
    ''' prompt, and a posted shipment never prompts. Otherwise it resets the state flags, clears and
    ''' locks every input, refreshes the next number and issues a new temp GUID.
    ''' </summary>
    Private Function ClearForm(ForceClear As Boolean) As Boolean
        'Clean flxSales
        If Not blnPosted Then
            If Not ForceClear Then
                For intCounter As Integer = 1 To (flxSales.Rows.Count - 1)
                    If Len(CStr(flxSales.Item(intCounter, 1))) > 0 Then
                        If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                            Return False
                        End If
                        Exit For
                    End If
                Next
            End If
        End If
        blnRecordInProgress = False
        TabControl1.SelectedTab = tpgItems
        blnPosted = False
        blnAdjusting = False
        blnCustMultiple = False
        Call GridResize()
        txtCustNumber.Clear()
        txtCustInfo.Clear()
        txtShipTo.Clear()
        'DO THE NEXT SHIPMENT NUMBER
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cm As New SqlCommand("SELECT ISNULL(MAX(lngSHNumber), 0) + 1 FROM tblLastIDs", cn)
            Using dr As SqlClient.SqlDataReader = cm.ExecuteReader
                dr.Read()
                lngNextSHNumber = dr.Item(0)
                dr.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        ' With no increment, the number just read is only formatted and not advanced.
        txtDocNumber.Text = GetNextDocNumber()
        dtpRequested.Value = Global.NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate
        txtReference.Clear()
        txtDelRouteCode.Clear()
        txtDelRouteDesc.Clear()
        txtDelVehicleCode.Clear()
        txtDelVehicleDesc.Clear()
        txtDelDriverCode.Clear()
        txtDelDriverDesc.Clear()
        ' The picker range is first widened to PL_MinDate/PL_MaxDate, then narrowed.
        ' DateTimePicker rejects a MinDate later than its current MaxDate, so widening first lets
        ' the new limits be set whatever the old range was. The value is assigned last, once the
        ' range allows it.
        ResetDateCombo()
        dtpDocDate.MinDate = Global.NorreLio.Palladium.Common.Settings.mSysVariables.dteEarliestAllowed
        dtpDocDate.MaxDate = Global.NorreLio.Palladium.Common.Settings.mSysVariables.dteMaximumAllowed
        dtpDocDate.Value = Global.NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate
        cboType.Enabled = False
        cboType.Text = ""
        ' Setting the count to 1 drops every data row, and setting it to 2 adds one blank entry
        ' row, which is then selected at column 1.
        flxSales.Rows.Count = 1
        flxSales.Rows.Count = 2
        flxSales.Select(1, 1, True)
        flxSales.AllowEditing = False
        txtTrackingNo.Clear()
        txtWaybillNo.Clear()
        nudWeight.Value = 0
        nudWidth.Value = 0
        nudHeight.Value = 0
        nudDeep.Value = 0
        nudCube.Value = 0
        nudVolWeightCL.Value = 0
        txtUnitOfMeasureCL.Clear()

        txtNotes.Clear()
        'Disable relevant objects
        txtShipTo.ReadOnly = True
        dtpRequested.Enabled = False
        txtReference.ReadOnly = True
        dtpDocDate.Enabled = False
        txtTrackingNo.ReadOnly = True
        txtWaybillNo.ReadOnly = True
        nudWeight.Enabled = False
        nudWidth.Enabled = False
        nudHeight.Enabled = False
        nudDeep.Enabled = False
        nudCube.Enabled = False
        nudVolWeightCL.Enabled = False
        nudFactorCL.Enabled = False
        txtUnitOfMeasureCL.Enabled = False

        cmdCalcCube.Enabled = False
        txtNotes.ReadOnly = True
        cmdDelVehicle.Enabled = False
        cmdDelDriver.Enabled = False
        btnRecord.Enabled = False
        btnAdjust.Enabled = False
        btnConvert.Enabled = True
        mnuFileRemove.Enabled = False
        mnuNavPrevious.Enabled = False
        mnuNavNext.Enabled = False
        ' A fresh GUID separates the next document's attachments from any earlier ones.
        strTempGuid = System.Guid.NewGuid().ToString
        Return True
    End Function

    Private Sub mnuFileNew_Click(sender As System.Object, e As System.EventArgs) Handles btnNew.Click, mnuFileNew.Click
        ' The result is ignored. If the user declines, the GUID is unchanged and the refresh shows
        ' the same files.
        ClearForm(False)
        Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, Global.NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
    End Sub

    Private Sub populateFactor()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' ExecuteScalar takes the first column of the first row. A null result fails
            ' conversion into the spinner, and that error is shown through ErrorDialog.
            Dim vno As New SqlCommand("SELECT decDimensionFactor FROM tblCoOpts", cn)
            nudFactorCL.Value = vno.ExecuteScalar()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Marks the shipment as posted and locks all inputs. It enables Adjust and Files, and ends
    ''' with navigation enabled, although it was disabled a few lines earlier. Remove depends on the
    ''' user's WHShipmentsRemove right.
    ''' </summary>
    Private Sub LockDownAfterRecord()
        blnPosted = True
        blnAdjusting = False
        txtShipTo.ReadOnly = True
        dtpRequested.Enabled = False
        txtReference.ReadOnly = True
        dtpDocDate.Enabled = False
        cboType.Enabled = False
        txtTrackingNo.ReadOnly = True
        txtWaybillNo.ReadOnly = True
        nudWeight.Enabled = False
        nudWidth.Enabled = False
        nudHeight.Enabled = False
        nudDeep.Enabled = False
        nudCube.Enabled = False
        nudVolWeightCL.Enabled = False
        nudFactorCL.Enabled = False
        txtUnitOfMeasureCL.Enabled = False
        cmdCalcCube.Enabled = False
        txtNotes.ReadOnly = True
        cmdDelVehicle.Enabled = False
        cmdDelDriver.Enabled = False
        btnRecord.Enabled = False
        btnAdjust.Enabled = True
        btnConvert.Enabled = True
        mnuNavPrevious.Enabled = False
        mnuNavNext.Enabled = False
        flxSales.AllowEditing = False
        btnRecord.Enabled = False
        btnFiles.Enabled = True
        mnuNavPrevious.Enabled = True
        mnuNavNext.Enabled = True
        mnuFileRemove.Enabled = PL_oCurrentUser.WHShipmentsRemove
        Call GridResize()
    End Sub

    ''' <summary>
    ''' AddIncrement is added to lngNextSHNumber permanently. The number is zero-padded to nine
    ''' digits: 42 gives "SH-000000042", and a user prefix "A" gives "SH-A-000000042". Numbers of
    ''' nine or more digits get no padding.
    ''' </summary>
    Private Function GetNextDocNumber(Optional AddIncrement As Long = 0) As String
        lngNextSHNumber += AddIncrement
        Dim strCombinedID As String = ""
        For intCounter = 1 To (9 - Len(CStr(lngNextSHNumber)))
            strCombinedID = strCombinedID + "0"
        Next
        If Len(PL_oCurrentUser.SHNumber) > 0 Then
            strCombinedID = PL_oCurrentUser.SHNumber & "-" & strCombinedID
        End If
        Return "SH-" & strCombinedID & lngNextSHNumber
    End Function

    Private Sub ResetDateCombo()
        dtpDocDate.MinDate = PL_MinDate
        dtpDocDate.MaxDate = PL_MaxDate
    End Sub

    Private Sub flxSales_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSales.AfterEdit
        FlxAfterEdit(e.Col, e.Row)
    End Sub

    Friend Function FlxAfterEdit(Col As Integer, Row As Integer) As Boolean
        ' Edits fired during form closing are ignored entirely, including the weight
        ' recalculation.
        If Me.Tag <> "Closing" Then
            Try
                ' Column 8 is rounded to two places and its sign is made to match column 5, then
                ' capped at column 6 on that side. For example, with column 5 = 10 and column 6 =
                ' 4, an entry of -7.456 becomes -7.46, then 7.46, then 4. With column 6 = -3, an
                ' entry of -5 becomes -3.
                If Col = 8 Then
                    flxSales(Row, 8) = Math.Round(CType(flxSales(Row, 8), Decimal), 2)
                    If CType(flxSales(Row, 5), Decimal) > 0 And CType(flxSales(Row, 8), Decimal) < 0 Then
                        flxSales(Row, 8) = CType(flxSales(Row, 8), Decimal) * -1
                    ElseIf CType(flxSales(Row, 5), Decimal) < 0 And CType(flxSales(Row, 8), Decimal) > 0 Then
                        flxSales(Row, 8) = CType(flxSales(Row, 8), Decimal) * -1
                    End If
                    If CType(flxSales(Row, 6), Decimal) > 0 And CType(flxSales(Row, 8), Decimal) > CType(flxSales(Row, 6), Decimal) Then
                        flxSales(Row, 8) = CType(flxSales(Row, 6), Decimal)
                    ElseIf CType(flxSales(Row, 6), Decimal) < 0 And CType(flxSales(Row, 8), Decimal) < CType(flxSales(Row, 6), Decimal) Then
                        flxSales(Row, 8) = CType(flxSales(Row, 6), Decimal)
                    End If
                End If
                If Col = 48 Then
                    ' A zero in column 48 is replaced with 1.
                    If CType(flxSales(Row, 48), Integer) = 0D Then
                        flxSales(Row, 48) = 1D
                    End If
                End If
            Catch ex As Exception
                ' Any conversion failure, such as an empty cell, wipes that row's contents and
                ' returns the cursor to its first column.
                ErrorDialog.Show(ex, Me, False)
                flxSales.Rows(Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                flxSales.Select(Row, 1, True)
            End Try
            ' This runs whether or not the edit succeeded, so row heights and total weight always
            ' follow the grid.
            flxSales.AutoSizeRows()
            'Call Function to calculate Total weight as rows are entered by user
            CalculateWeight()
        End If
    End Function

    Private Sub flxSales_RowColChange(sender As Object, e As EventArgs) Handles flxSales.RowColChange
        ' When the shipment covers several customers, moving between rows shows that row's
        ' customer, info, ship-to and notes from columns 44 to 47. A row whose column 44 is empty
        ' leaves the fields unchanged, because Nothing compares equal to an empty string.
        If blnCustMultiple And flxSales.RowSel > 0 Then
            If flxSales(flxSales.RowSel, 44) <> Nothing Then
                txtCustNumber.Text = flxSales(flxSales.RowSel, 44)
                txtCustInfo.Text = flxSales(flxSales.RowSel, 45)
                txtShipTo.Text = flxSales(flxSales.RowSel, 46)
                txtNotes.Text = flxSales(flxSales.RowSel, 47)
            End If
        End If
    End Sub

    Private Sub flxSales_BeforeEdit(sender As System.Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSales.BeforeEdit
        ' Data rows cannot be edited until a customer number is entered; row 0 is not blocked.
        If e.Row <> 0 Then
            If Len(txtCustNumber.Text) = 0 Then
                e.Cancel = True
            End If
        End If
    End Sub


End Class
End Namespace
