' Drives a warehouse container document form. It builds a container from shipments chosen in a
' picker, opens saved containers, and resets or locks its controls between those states. ClearForm
' is the central reset and runs on load, on New, before Convert and before Open. It asks before
' discarding grid rows, deletes attachments filed under the temporary GUID of an unrecorded
' converted container, and issues the next MS document number and a fresh GUID. The flags
' blnPosted and blnAdjusting, together with btnRecord.Enabled, tell the handlers whether unsaved
' work exists; the shared connection cn is opened and closed around each query.
Imports Palladium.Controls
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmWHContainers
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every activation, so the files button is set again against whatever GUID is current
    ''' at that moment, including one issued by ClearForm while the form was showing.
    ''' </summary>
    Private Sub frmWHContainers_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        Try
            General.SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString,
                                 btnFiles,
                                 My.Resources.Paperclip.ToBitmap,
                                 My.Resources.PaperclipHot.ToBitmap)
        Catch ex As Exception
            ' Failures are only logged, so a problem here never interrupts activating the form.
            InteropHelper.LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Closing follows the same discard rule as ClearForm, but cancels the close instead of
    ''' returning False, and then removes attachments of an unrecorded converted container.
    ''' </summary>
    Private Sub frmWHContainers_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim J As Integer

        ' A posted document has nothing to lose, so the prompt is skipped. Otherwise the first
        ' grid row with text in column 1 triggers a single prompt; Exit For stops a second prompt.
        If blnPosted = False Then

            For J = 1 To flxSales.Rows.Count - 1
                If Len(CStr(flxSales(J, 1))) > 0 Then
                    If MessageBox.Show("Are you sure you want to discard this transaction?",
                                    Application.ProductName, MessageBoxButtons.YesNo,
                                    MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                        ' Answering No keeps the form open and skips the attachment cleanup below,
                        ' so files under strTempGuid survive with the unsaved work.
                        e.Cancel = True
                        Exit Sub
                    Else

                        Exit For

                    End If

                End If

            Next J

        End If

        ' btnRecord is enabled only after a conversion that has not yet been recorded, and
        ' blnAdjusting excludes edits of an existing document, so this block targets files
        ' attached under the temporary GUID alone.
        If btnRecord.Enabled = True And blnAdjusting = False Then

            ' new unsaved record. make sure we have deleted any files that were attached...
            ' get a list of all curr transactions with this guid
            Dim dal As Global.Palladium.DAL.DAL = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            Dim doc As Global.Palladium.DAL.Document
            Dim lst As List(Of Global.Palladium.DAL.Document)

            doc = New Global.Palladium.DAL.Document
            doc.strDocumentNumber = strTempGuid

            ' The search uses a Document whose only set field is the document number, so it
            ' matches rows filed under strTempGuid.
            lst = dal.Documents_Search(doc)
            For Each d As Global.Palladium.DAL.Document In lst
                dal.Documents_Delete(d.lngDocumentID.Value)

            Next

        End If

    End Sub

    Private Sub frmWHContainers_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        'If current dictionary is NONE, disable spellchecker control.  Otherwise, use it.
        Try
            ' Spell checking is attached to the notes box only when a dictionary is selected; any
            ' failure while setting the dictionary files is swallowed, leaving the form usable
            ' without it.
            If mSysVariables.PL_CurrentSpellCheckDictionary <> mEnums.PL_SpellCheckMode.LANG_NONE Then
                Me.C1SpellChecker1.SetActiveSpellChecking(txtNotes, True)
                Me.C1SpellChecker1.MainDictionary.FileName =
                 Application.StartupPath & "\" &
                 mSysFunctions.GetCurrentDictionaryFileName()

                'User dictionary should be in users local application data.
                'Since this is a user specified dictionary, it is not changed or modified
                'by secondary languages.  This is the philosophy behind this feature.
                Me.C1SpellChecker1.UserDictionary.FileName =
                  System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData) & "\CustomDict.dct"
            End If
        Catch
            'Do nothing, spell check fails because users doesn't have permission to write to the Disk.
            'to save new custom words.
        End Try

        ' The document picker initially searches from one month before the session date to the end
        ' of the current year; mnuFileOpen later replaces these with the user's last choice.
        dtePickerStartDate = DateAdd(DateInterval.Month, -1, mSysVariables.dteSessionDate)
        dtePickerEndDate = mSysVariables.dteCurrentYearEnds

        tslCoName.Text = mSysVariables.PL_CurrentCompanyName

        btnRecord.Text = PL_NameRecord
        ' When the configured record name starts with "R", an ampersand is placed before it so R
        ' becomes the menu access key, e.g. "Record" gives "&Record".
        mnuFileRecord.Text = mnuFileRecord.Text.Replace("#Rec#",
                                                IIf(PL_NameRecord.StartsWith("R"),
                                                    "&" & PL_NameRecord, PL_NameRecord))

        ' The labels follow the configured customer name, e.g. "Customer" gives "Customer:" and
        ' "Multiple Customers".
        lblCust.Text = PL_NameCustomer & ":"
        mnuNavPrevious.Text = "&Previous Document (" & PL_NameCustomer & ")"
        mnuNavNext.Text = "&Next Document (" & PL_NameCustomer & ")"
        tpgCustomers.Text = "Multiple " & PL_NameCustomer & "s"

        ' The forms setup menu follows the current user's company setup permission.
        mnuFileFormsSetup.Enabled = PL_oCurrentUser.CompanySetup

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            ' The next MS number is one past the highest stored value, and ISNULL makes an empty
            ' table start at 1. This must be read before ClearForm below, which formats
            ' lngNextMSNumber into txtDocNumber.
            Dim cmdTemp As New SqlClient.SqlCommand("SELECT ISNULL(MAX(lngMSNumber), 0) + 1 FROM tblLastIDs", cn)
            Using sdr As SqlClient.SqlDataReader = cmdTemp.ExecuteReader()
                sdr.Read()

                lngNextMSNumber = sdr.Item(0)

                sdr.Close()

            End Using

        Catch ex As Exception

            ' A failed query is reported but does not stop loading, so lngNextMSNumber keeps its
            ' prior value.
            ErrorDialog.Show(ex, Me, False)

        Finally

            ' Closing is wrapped separately so an error while closing cannot hide the original
            ' exception or escape the Finally.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try

        End Try

        txtNoCopies.Text = mSysVariables.PL_UserSettings.NoSalesCopies

        ' Forcing the clear skips the discard prompt, since nothing has been entered yet, and
        ' leaves the form locked until New or Convert.
        ClearForm(True)


        'resize the font for 125% display scaling
        'Determine DPI
        Dim dc As Integer
        Using g = Me.CreateGraphics
            dc = CInt(g.DpiX)
            Dim dr As Integer
            dr = CInt(g.DpiY)
        End Using

        ' Only horizontal DPI is tested. A value of 120, the usual 125% scaling, resizes fonts,
        ' while 96 at 100% scaling and 144 at 150% do not.
        If dc > 100 And dc < 125 Then
            'resize fonts as needed
            Dim actl As New List(Of String)
            Dim gdis As FontResize = New FontResize
            FontResize.ChangeFontSize(Me, actl)
        End If

    End Sub

    Private Sub btnHome_Click(sender As Object, e As System.EventArgs) Handles btnHome.Click, mnuNavHome.Click

        clCommon.BackToHome(Me)

    End Sub

    ''' <summary>
    ''' Returns False only when the user declines to discard entered rows; in every other case the
    ''' form is reset and True is returned. ForceClear = True skips the prompt entirely.
    ''' </summary>
    Private Function ClearForm(ByVal ForceClear As Boolean) As Boolean
        ' If transaction has not yet been saved...
        If blnPosted = False And ForceClear = False Then
            ' ...and there is something entered in the doc...
            Dim J As Integer
            For J = 1 To flxSales.Rows.Count - 1
                If Len(CStr(flxSales(J, 1))) > 0 Then
                    ' .. then ask the user if they want to discard this transaction
                    If MessageBox.Show("Are you sure you want to discard this transaction?",
                                    Application.ProductName, MessageBoxButtons.YesNo,
                                    MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                        Return False
                    Else
                        Exit For
                    End If
                End If
            Next J
        End If

        ' Files attached to an unrecorded converted container are deleted before its GUID is replaced.
        If btnRecord.Enabled = True And blnAdjusting = False And Len(strTempGuid) > 0 Then
            ' This runs before strTempGuid is replaced at the end, because afterwards the old GUID
            ' would no longer be known.
            Dim dal As Global.Palladium.DAL.DAL = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            Dim doc As New Global.Palladium.DAL.Document
            doc.strDocumentNumber = strTempGuid
            For Each d As Global.Palladium.DAL.Document In dal.Documents_Search(doc)
                dal.Documents_Delete(d.lngDocumentID.Value)
            Next
        End If

        blnRecordInProgress = False
        TabControl1.SelectedTab = tpgItems

        ' Set global flags back to start state
        blnPosted = False
        blnAdjusting = False
        blnCustMultiple = False

        ' Clear all controls
        txtCustNumber.Clear()
        txtCustInfo.Clear()
        txtShipTo.Clear()

        ' GetNextDocNumber is called without an increment, so it only formats the number read in
        ' Load and does not advance it.
        txtDocNumber.Text = GetNextDocNumber()

        dtpRequested.Value = mSysVariables.dteSessionDate
        txtReference.Clear()
        txtDelRouteCode.Clear()
        txtDelRouteDesc.Clear()
        txtDelVehicleCode.Clear()
        txtDelVehicleDesc.Clear()
        txtDelDriverCode.Clear()
        txtDelDriverDesc.Clear()

        lvwMultipleCust.Items.Clear()
        ' The picker is first widened to the global limits, then narrowed to the session limits,
        ' and its value is assigned only after both bounds are set so the session date falls
        ' inside the range.
        ResetDateCombo()
        dtpDocDate.MinDate = mSysVariables.dteEarliestAllowed
        dtpDocDate.MaxDate = mSysVariables.dteMaximumAllowed
        dtpDocDate.Value = mSysVariables.dteSessionDate
        cboType.Enabled = False
        cboType.Text = ""

        ' Clear and lock the flexgrid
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

        txtNotes.Clear()

        ' Disable and lock down controls until next/new is clicked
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

        ' A new GUID is issued on every clear, so files attached afterwards are filed apart from
        ' those of the previous document.
        strTempGuid = System.Guid.NewGuid.ToString
        Return True

    End Function

    ''' <summary>
    ''' ClearForm's result is not checked, so after a declined discard the files button is set
    ''' against the GUID still in use.
    ''' </summary>
    Private Sub mnuFileNew_Click(sender As Object, e As System.EventArgs) Handles btnNew.Click, mnuFileNew.Click

        ClearForm(False)
        ' need a temp guid to temporarily store any files attached to transaction
        General.SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString,
                                 btnFiles,
                                 My.Resources.Paperclip.ToBitmap,
                                 My.Resources.PaperclipHot.ToBitmap)

    End Sub

    ''' <summary>
    ''' Sets blnPosted, which makes ClearForm and FormClosing skip the discard prompt, and leaves
    ''' only Adjust, Convert, Files and navigation active. Convert reuses it as a baseline before
    ''' unlocking fields.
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
        ' Removal is offered only to users with the container removal permission.
        mnuFileRemove.Enabled = PL_oCurrentUser.WHContainersRemove

    End Sub

    ''' <summary>
    ''' Zeros pad the number to nine digits, and a user MS number, when set, is placed between the
    ''' prefix and the digits. For 42 this gives "MS-000000042", or "MS-12-000000042" with MS number
    ''' "12". A number of nine or more digits gets no padding, because the loop then runs zero
    ''' times.
    ''' </summary>
    Private Function GetNextDocNumber(Optional ByVal AddIncrement As Long = 0) As String
        ' Returns next sequential sales doc number by adding increment to current serial number and zero-padding it
        Dim strTemp As String

        ' Increment sequential number by document number increment
        lngNextMSNumber += AddIncrement

        strTemp = ""
        For lngI As Integer = 1 To 9 - Len(CStr(lngNextMSNumber))
            strTemp = strTemp & "0"
        Next lngI
        ' PL-261, include employee no with MS number, if set
        If Len(PL_oCurrentUser.MSNumber) > 0 Then
            strTemp = PL_oCurrentUser.MSNumber & "-" & strTemp
        End If
        Return "MS-" & strTemp & CStr(lngNextMSNumber)

    End Function

    Private Sub ResetDateCombo()
        ' Reset the range of dates allowed in the document date combo
        dtpDocDate.MinDate = PL_MinDate
        dtpDocDate.MaxDate = PL_MaxDate
    End Sub

    ''' <summary>
    ''' Conversion first goes through ClearForm, so declining to discard the current rows cancels it
    ''' before the picker is shown.
    ''' </summary>
    Private Sub mnuFileConvert_Click(sender As Object, e As System.EventArgs) Handles btnConvert.Click, mnuFileConvert.Click

        ' If form is in Record In Progress state, allow user to exit ...
        If ClearForm(False) = False Then Exit Sub

        ' ...or start new sales doc using Convert function
        Dim frmPicker As New frmWHContPicker
        If frmPicker.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            Dim cmdTemp As SqlClient.SqlCommand

            Try

                If cn.State <> ConnectionState.Open Then cn.Open()

                ' Get delivery route info used at conversion point
                If Len(frmPicker.txtDeliveryRoute.Text) > 0 Then
                    ' The picker's route is used only as a starting value; each checked shipment
                    ' below writes its own route fields over it.
                    txtDelRouteCode.Text = frmPicker.txtDeliveryRoute.Text
                    txtDelRouteDesc.Text = frmPicker.txtDelRouteDesc.Text
                End If

                ' Redraw stays off while rows are added; the Finally turns it back on even when a
                ' lookup fails.
                flxSales.Redraw = False

                ' Set posted flag to pretend transaction has already been saved to db so that
                ' we can immediately add items marked for conversion
                blnPosted = True

                ' Add all conversion items marked to the grid ...
                flxSales.Rows.Count = 1

                ' These totals sum the dimension, cube and weight columns over all checked
                ' shipments. intCustomerCtr numbers the grid rows from 1.
                Dim blnFirstShpmnt As Boolean = True
                Dim decTotalWidth As Decimal = 0, decTotalHeight As Decimal = 0
                Dim decTotalDepth As Decimal = 0, decTotalCube As Decimal = 0
                Dim decTotalWeight As Decimal = 0, strPrevCustomer As String = ""
                Dim intCustomerCtr As Integer = 1

                ' Shipments are processed in checked order. Header fields come from the first
                ' shipment only, while reference, required date and delivery fields are
                ' overwritten each time, so the last shipment's values remain.
                For Each itm As ListViewItem In frmPicker.lvwShipments.CheckedItems

                    Dim strDelCustomer As String = ""
                    Dim strDelCustInfo As String = "", strDelShipTo As String = ""
                    Dim strDelNotes As String = "", blnMultiple As Boolean = False

                    ' Get info from source document record
                    cmdTemp = New SqlClient.SqlCommand(
                        "SELECT dteRequired, strCustName, strSoldTo, strShipTo, strReference, " &
                           "strNotes, bitCustMultiple, ISNULL(tblDeliveryRoutes.strDelRouteCode,''), " &
                           "ISNULL(tblDeliveryVehicles.strDelVehicleCode,''), " &
                           "ISNULL(tblDeliveryDrivers.strDelDriverCode,''), " &
                           "ISNULL(tblDeliveryRoutes.strDelRouteDesc,''), " &
                           "ISNULL(tblDeliveryVehicles.strDelVehicleDesc,''), " &
                           "ISNULL(tblDeliveryDrivers.strDelDriverDesc,'') " &
                           "FROM tblShipments " &
                           "LEFT OUTER JOIN tblDeliveryRoutes ON tblShipments.strDelRouteCode = tblDeliveryRoutes.strDelRouteCode " &
                           "LEFT OUTER JOIN tblDeliveryVehicles ON tblShipments.strDelVehicleCode = tblDeliveryVehicles.strDelVehicleCode " &
                           "LEFT OUTER JOIN tblDeliveryDrivers ON tblShipments.strDelDriverCode = tblDeliveryDrivers.strDelDriverCode " &
                           "WHERE strShpDocID = @SQDocID", cn)
                    cmdTemp.Parameters.AddWithValue("@SQDocID", itm.Text)

                    Using drTemp As SqlClient.SqlDataReader = cmdTemp.ExecuteReader()

                        ' A checked shipment with no header row aborts the whole conversion: the
                        ' Catch below shows the error and force-clears the form.
                        If drTemp.HasRows = False Then Throw New ArgumentException("shipment data could not be found for header record.")

                        drTemp.Read()

                        ' PL-242 carry required date across to new container
                        dtpRequested.Value = drTemp.Item(0)

                        blnMultiple = CBool(drTemp.Item(6))

                        ' A shipment already marked multiple shows the placeholder "<MULTIPLE>"
                        ' and blank customer details, and marks the container as multi-customer.
                        If blnMultiple Then
                            ' Multiple transaction vs customer
                            If blnFirstShpmnt Then
                                strPrevCustomer = "<MULTIPLE>"
                                txtCustNumber.Text = "<MULTIPLE>"
                                txtCustInfo.Text = ""
                                txtShipTo.Text = ""
                                txtNotes.Text = ""
                            End If
                            strDelCustomer = "<MULTIPLE>"
                            strDelCustInfo = ""
                            strDelShipTo = ""
                            strDelNotes = ""
                            blnCustMultiple = True
                        Else
                            ' Single transaction, so could be same customer throughout
                            If blnFirstShpmnt Then
                                strPrevCustomer = CStr(drTemp.Item(1))
                                txtCustNumber.Text = CStr(drTemp.Item(1))
                                txtCustInfo.Text = CStr(drTemp.Item(2))
                                txtShipTo.Text = CStr(drTemp.Item(3))
                                txtNotes.Text = CStr(drTemp.Item(5))
                            End If
                            strDelCustomer = CStr(drTemp.Item(1))
                            strDelCustInfo = CStr(drTemp.Item(2))
                            strDelShipTo = CStr(drTemp.Item(3))
                            strDelNotes = CStr(drTemp.Item(5))
                        End If

                        ' Set reference from the document
                        txtReference.Text = CStr(drTemp.Item(4))

                        blnMultiple = CBool(drTemp.Item(6))
                        If drTemp.IsDBNull(7) Then
                            txtDelRouteCode.Text = ""
                        Else
                            txtDelRouteCode.Text = CStr(drTemp.Item(7))
                        End If
                        If drTemp.IsDBNull(8) Then
                            txtDelVehicleCode.Text = ""
                        Else
                            txtDelVehicleCode.Text = CStr(drTemp.Item(8))
                        End If
                        If drTemp.IsDBNull(9) Then
                            txtDelDriverCode.Text = ""
                        Else
                            txtDelDriverCode.Text = CStr(drTemp.Item(9))
                        End If
                        If drTemp.IsDBNull(10) Then
                            txtDelRouteDesc.Text = ""
                        Else
                            txtDelRouteDesc.Text = CStr(drTemp.Item(10))
                        End If
                        If drTemp.IsDBNull(11) Then
                            txtDelVehicleDesc.Text = ""
                        Else
                            txtDelVehicleDesc.Text = CStr(drTemp.Item(11))
                        End If
                        If drTemp.IsDBNull(12) Then
                            txtDelDriverDesc.Text = ""
                        Else
                            txtDelDriverDesc.Text = CStr(drTemp.Item(12))
                        End If

                        ' More than one customer on the document
                        If Not blnMultiple And strPrevCustomer <> strDelCustomer Then
                            blnCustMultiple = True
                        End If

                        drTemp.Close()
                    End Using

                    blnFirstShpmnt = False

                    With flxSales.Rows.Add

                        ' Columns 3 to 7 take width, height, depth, cube and weight from the
                        ' picker's subitems 2 to 6 and add them to the totals. A non-numeric
                        ' subitem makes CDec throw, which ends the conversion through the Catch.
                        .Item(1) = itm.Text
                        .Item(2) = CDec(itm.SubItems(1).Text)
                        .Item(3) = CDec(itm.SubItems(2).Text)
                        decTotalWidth += CDec(itm.SubItems(2).Text)
                        .Item(4) = CDec(itm.SubItems(3).Text)
                        decTotalHeight += CDec(itm.SubItems(3).Text)
                        .Item(5) = CDec(itm.SubItems(4).Text)
                        decTotalDepth += CDec(itm.SubItems(4).Text)
                        .Item(6) = CDec(itm.SubItems(5).Text)
                        decTotalCube += CDec(itm.SubItems(5).Text)
                        .Item(7) = CDec(itm.SubItems(6).Text)
                        decTotalWeight += CDec(itm.SubItems(6).Text)

                        ' Remember this customers associated info

                        .Item(8) = blnMultiple
                        .Item(9) = strDelCustomer
                        .Item(10) = strDelCustInfo
                        .Item(11) = strDelShipTo
                        .Item(12) = strDelNotes
                        .Item(13) = CDec(intCustomerCtr)
                        intCustomerCtr = intCustomerCtr + 1

                    End With

                Next

                ' The totals go straight into the spinners, e.g. widths 1.5 and 2.0 give 3.5. A
                ' total outside a spinner's Minimum or Maximum makes NumericUpDown throw, which
                ' also clears the form.
                nudWidth.Value = decTotalWidth
                nudHeight.Value = decTotalHeight
                nudDeep.Value = decTotalDepth
                nudCube.Value = decTotalCube
                nudWeight.Value = decTotalWeight

                ' Lock down converted record until it has been recorded...
                LockDownAfterRecord()
                ' Enable controls that are locked down after recording
                If Not blnCustMultiple Then txtShipTo.ReadOnly = False
                dtpRequested.Enabled = True
                txtReference.ReadOnly = False
                dtpDocDate.Enabled = True
                cboType.Enabled = True
                txtTrackingNo.ReadOnly = False
                txtWaybillNo.ReadOnly = False
                nudWeight.Enabled = True
                nudWidth.Enabled = True
                nudHeight.Enabled = True
                nudDeep.Enabled = True
                nudCube.Enabled = True
                cmdCalcCube.Enabled = True
                txtNotes.ReadOnly = False
                cmdDelVehicle.Enabled = True
                cmdDelDriver.Enabled = True
                btnRecord.Enabled = True
                btnAdjust.Enabled = False
                btnConvert.Enabled = True
                mnuFileRemove.Enabled = False
                mnuNavPrevious.Enabled = False
                mnuNavNext.Enabled = False
                flxSales.AllowEditing = True

            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
                ' Force-clearing discards the partly built grid without a prompt. Finally still
                ' runs before Exit Sub, so the connection is closed and redraw restored.
                ClearForm(True)
                Exit Sub

            Finally

                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try

                flxSales.Redraw = True

            End Try

            ' Set posted to false so that when record is hit, the amounts can be recalculated
            ' before being stored.
            blnPosted = False
            blnAdjusting = False

            flxSales.AutoSizeRows()

            ' The selection is set only when at least one shipment row exists beyond the header.
            If flxSales.Rows.Count - 1 > 0 Then
                flxSales.Select(1, 2, True)
                flxSales.Select(1, 1, True)
            End If

            GetCustomerDescription()

        End If

    End Sub

    ''' <summary>
    ''' ClearForm and LockDownAfterRecord set only btnConvert.Enabled, so the menu item follows
    ''' through this handler.
    ''' </summary>
    Private Sub btnConvert_EnabledChanged(sender As Object, e As System.EventArgs) Handles btnConvert.EnabledChanged
        ' Submenu convert item can only be active if the toolbar btnConvert is active
        mnuFileConvert.Enabled = btnConvert.Enabled
    End Sub

    Private Sub mnuFileOpen_Click(sender As Object, e As System.EventArgs) Handles mnuFileOpen.Click
        ' Form can only be opened if user wishes to lose amounts typed in so far in a possible Record in Progress state
        If ClearForm(False) Then
            Dim frmPicker As New frmSalesDocPicker(frmSalesDocPicker.TypeToFind.Containers, dtePickerStartDate,
                                                   dtePickerEndDate, False, False, False, "", False, "")
            ' If a document was chosen. load it up
            If frmPicker.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                ' The picker dates are kept whether or not a document was chosen, so the next
                ' search starts from the same period.
                dtePickerStartDate = frmPicker.dtpStart.Value
                dtePickerEndDate = frmPicker.dtpEnd.Value
                Exit Sub
            Else
                ' Save picker date settings so picker can start search from same date period
                dtePickerStartDate = frmPicker.dtpStart.Value
                dtePickerEndDate = frmPicker.dtpEnd.Value
                LoadContainer(frmPicker.strPickedDocNumber)
                GetCustomerDescription()
            End If
        End If
    End Sub

    Private Sub btnOpen_Click(sender As Object, e As System.EventArgs) Handles btnOpen.Click
        ' Routing through the menu item gives the toolbar button the same discard check and picker
        ' flow.
        mnuFileOpen.PerformClick()
    End Sub

End Class
End Namespace
