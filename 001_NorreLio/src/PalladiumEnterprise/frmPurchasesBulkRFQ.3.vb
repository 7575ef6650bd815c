' Drives the bulk request-for-quotation form: the Load handler fills lookups, defaults and
' captions from the database and settings, and the menu and toolbar handlers create, open,
' navigate, adjust, remove, record and preview documents. Every handler that reads the database
' opens the shared connection cn on demand and closes it again in a Finally block, so no handler
' relies on it being left open. The flags blnPosted and blnRecordInProgress, with btnRecord.Tag,
' decide which actions are allowed. blnPosted separates editable documents from recorded ones, and
' the other two block a second record from starting while one is running. Preview records an
' unposted document before it builds the report.
Imports C1.Win.C1FlexGrid
Imports Palladium.Views
Imports Palladium.Controls
Imports Palladium.Entities
Imports Palladium.Views.ControlPanel
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmPurchasesBulkRFQ
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any load failure goes to the error dialog, cn is closed in the Finally block, and
    ''' ClearForm(True) still runs afterwards because it sits outside the Try.
    ''' </summary>
    Private Sub frmPurchasesBulkRFQ_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Has its own Try, so a spell-check or dictionary failure is reported but the rest of
            ' the load still runs.
            Try
                If mSysVariables.PL_CurrentSpellCheckDictionary <> mEnums.PL_SpellCheckMode.AlwaysOff Then
                    C1SpellChecker1.SetActiveSpellChecking(txtNotes, True)
                    ' The main dictionary comes from the application's startup folder, and the
                    ' user dictionary is CustomDict.dct in the local application data folder.
                    C1SpellChecker1.MainDictionary.FileName = Application.StartupPath & "\" &
                                                              mSysFunctions.GetCurrentDictionaryFileName
                    C1SpellChecker1.UserDictionary.FileName = Environment.GetFolderPath(
                        Environment.SpecialFolder.LocalApplicationData) & "\CustomDict.dct"
                End If
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
            End Try

            ' Sets the default range for the Open picker. A session date of 15 March gives a start
            ' of 15 February, and the end is the current year end. These fields keep whatever
            ' range the user last chose.
            dtePickerStartDate = DateAdd(DateInterval.Month, -1, mSysVariables.dteSessionDate)
            dtePickerEndDate = mSysVariables.dteCurrentYearEnds

            tslCoName.Text = mSysVariables.PL_CurrentCompanyName

            btnRecord.Text = PL_NameRecord
            ' Replaces the #Rec# placeholder with the record label. If the label starts with "R"
            ' it gets an ampersand, so "Record" becomes "&Record" and R becomes the access key.
            ' Any other label is inserted unchanged.
            mnuFileRecord.Text = mnuFileRecord.Text.Replace("#Rec#",
                                                            IIf(PL_NameRecord.StartsWith("R"), "&" & PL_NameRecord,
                                                                PL_NameRecord))

            ' Column 4 of both approval grids, the vendors tab and column 2 of the vendors grid
            ' take the configured vendor term. For example, "Supplier" gives "Approved Supplier",
            ' "Suppliers" and "Supplier Name".
            flxRequireApproval.Cols(4).Caption = "Approved " & mSystemVariables.PL_NameVendors
            flxApproved.Cols(4).Caption = "Approved " & mSystemVariables.PL_NameVendors
            tpgVendors.Text = mSystemVariables.PL_NameVendors & "s"
            flxVendors.Cols(2).Caption = mSystemVariables.PL_NameVendors & " Name"

            ' Forms setup can be reached only by users who hold the CompanySetup permission.
            mnuFileFormsSetup.Enabled = mSystemVariables.PL_oCurrentUser.CompanySetup


            ' The next number is the highest lngRFQNumber plus one, and ISNULL makes an empty
            ' table give 1. For example, a maximum of 41 gives 42. An aggregate without GROUP BY
            ' always returns exactly one row, so the single Read always finds a value.
            Dim cmdNextRFQNumber As New SqlClient.SqlCommand("SELECT ISNULL(MAX(lngRFQNumber), 0) + 1 FROM tblLastIDs",
                                                             cn)
            Using dr As SqlClient.SqlDataReader = cmdNextRFQNumber.ExecuteReader
                dr.Read()
                lngNextRFQNumber = dr.Item(0)
                dr.Close()
            End Using


            'LOAD COMPANY LOCATIONS for "Ship To" feature.
            cboDelLocations.Items.Add("<< Default >>")
            ' Locations are added in alphabetical order after the "<< Default >>" entry, which
            ' stays at index 0.
            Dim cmdPopulateLocations As New SqlClient.SqlCommand("SELECT strLocName FROM tblCompanyLoc ORDER BY strLocName",
                                                                 cn)
            Using dr As SqlClient.SqlDataReader = cmdPopulateLocations.ExecuteReader()
                While dr.Read()
                    cboDelLocations.Items.Add(CStr(dr.Item(0)))
                End While
                dr.Close()
            End Using

            'LOAD OPTIONS

            Try
                ' If tblCoOpts has several rows, the loop keeps the values of the last one. Any
                ' error, such as a null that cannot be converted, is caught and ignored, and the
                ' fields keep the values they had before.
                Dim cmdLoadSettings As New SqlClient.SqlCommand(
                    "SELECT strAutoRQ, intReqPay, intPDepartmentReq, intAPRefReq, bitAPDefDept FROM tblCoOpts",
                    cn)
                Using dr As SqlClient.SqlDataReader = cmdLoadSettings.ExecuteReader
                    While dr.Read
                        strAutoRFQ = dr.Item(0)
                        ' intReqDays is used later by Adjust as the offset from the session date
                        ' to the required date.
                        intReqDays = dr.Item(1)
                        DepartmentRequired = dr.Item(2)
                        ReferenceNumberRequired = dr.Item(3)
                        blnAPDefDept = dr.Item(4)
                    End While
                    dr.Close()
                End Using
            Catch
            End Try


            'Department Load
            cboDepartment.Items.Add("- None -")
            ' "- None -" is always at index 0. Department entries read as number then description,
            ' so 12 and "Sales" give "12 Sales". When departments are disabled the combo and its
            ' label are hidden, but the combo still has "- None -" selected.
            If mSystemVariables.PL_DepartmentsEnabled Then
                Dim cmdLoadDepartments As New SqlClient.SqlCommand("SELECT intDept, strDesc FROM tblDepartments", cn)
                Using dr As SqlClient.SqlDataReader = cmdLoadDepartments.ExecuteReader
                    While dr.Read
                        cboDepartment.Items.Add(CStr(dr.Item(0)) & " " & CStr(dr.Item(1)))
                    End While
                    dr.Close()
                End Using
            Else
                cboDepartment.Visible = False
                lblDepartment.Visible = False
            End If
            cboDepartment.SelectedIndex = 0

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' The close has its own Try, so a failure while closing cannot replace an error
                ' that was already reported.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ClearForm(True)


        Dim localDpiX As Integer
        Using grfx As Graphics = CreateGraphics()
            ' DpiX is a Single, so assigning it to an Integer rounds it.
            localDpiX = grfx.DpiX
            Dim localDpiY As Integer
            localDpiY = grfx.DpiY
        End Using

        ' Fonts are resized only when the horizontal DPI is strictly between 100 and 125. For
        ' example, 120 qualifies, but 96 and 144 do not. The empty exclude list means no control
        ' is left out.
        If localDpiX > 100 And localDpiX < 125 Then
            Dim excludeList As New List(Of String)
            Dim fontSizeChanger As New FontResize()
            fontSizeChanger.ChangeFontSize(Me, excludeList)

        End If

    End Sub


    Private Sub mnuFileNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click, mnuFileNew.Click
        ClearForm(False)
        ' Refreshes the attachments button from the files stored under strTempGuid. It swaps
        ' between the paperclip and the hot paperclip images.
        General.SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, btnFiles,
                                 My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
    End Sub

    Private Sub mnuFileClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileClose.Click
        Me.Close()
    End Sub

    Private Sub mnuFileFormsSetup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileFormsSetup.Click
        ' The dialog is shown modally only if it has not already marked itself closed when it was
        ' constructed.
        Dim objRFQFormsSetup As New FormsSetup()
        If objRFQFormsSetup.IsWindowClosed = False Then
            objRFQFormsSetup.ShowDialog()
        End If
    End Sub

    Private Sub mnuFileRecord_Click(sender As System.Object, e As EventArgs) Handles btnRecord.Click, mnuFileRecord.Click
        ' Stops a second record from starting while one is in progress. The Finally block resets
        ' both guards and the cursor even if FileRecord throws, and any such exception is
        ' discarded here.
        If blnRecordInProgress = True Or btnRecord.Tag = "Record" Then Exit Sub
        Try
            blnRecordInProgress = True
            btnRecord.Tag = "Record"
            Me.Cursor = Cursors.WaitCursor

            FileRecord()
        Catch
        Finally
            Me.Cursor = Cursors.Default
            blnRecordInProgress = False
            btnRecord.Tag = ""
        End Try
    End Sub

    Private Sub mnuFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileOpen.Click
        ' Opening goes ahead only when ClearForm(False) returns True.
        If ClearForm(False) = False Then Exit Sub

        Dim dlgPicker As New frmPurchasesBulkRFQPicker(dtePickerStartDate, dtePickerEndDate)
        If dlgPicker.ShowDialog(Me) = DialogResult.OK Then
            ' The picker's dates are copied back whether the user confirms or cancels, so the next
            ' Open starts from the range the user last chose.
            dtePickerStartDate = dlgPicker.dtpStart.Value
            dtePickerEndDate = dlgPicker.dtpEnd.Value
            LoadDocument(dlgPicker.strPickedDocNumber)
        Else
            dtePickerStartDate = dlgPicker.dtpStart.Value
            dtePickerEndDate = dlgPicker.dtpEnd.Value
        End If

    End Sub

    Private Sub mnuNavPreviousNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrev.Click, mnuNavPreviousNumber.Click
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim strDocNumber As String
            ' Finds the nearest earlier uncleared document by comparing document IDs as text, so
            ' "RFQ10" sorts before "RFQ9". When nothing is earlier, MAX returns NULL. Assigning
            ' DBNull to the String then throws, and the Catch reports that no further documents
            ' were found. Any other error produces the same message.
            Dim cmdPreviousDoc As New SqlClient.SqlCommand(
                "SELECT MAX(strOrdRFQDocID) FROM tblOrderDocRFQ WHERE strOrdRFQDocID < @SQDocNumber AND bitCleared = 0",
                cn)
            cmdPreviousDoc.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
            strDocNumber = cmdPreviousDoc.ExecuteScalar
            ' The query runs before ClearForm, so txtDocNumber still holds the current number when
            ' it is used.
            If ClearForm(False) = True Then
                LoadDocument(strDocNumber)
            End If
        Catch
            MessageBox.Show("No further documents found.", Application.ProductName, MessageBoxButtons.OK,
                            MessageBoxIcon.Information)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub mnuNavNextNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click, mnuNavNextNumber.Click
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim strDocNumber As String
            ' Mirrors the Previous handler but takes the smallest uncleared ID that is greater
            ' than the current one.
            Dim cmdPreviousDoc As New SqlClient.SqlCommand(
                "SELECT MIN(strOrdRFQDocID) FROM tblOrderDocRFQ WHERE strOrdRFQDocID > @SQDocNumber AND bitCleared = 0",
                cn)
            cmdPreviousDoc.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
            strDocNumber = cmdPreviousDoc.ExecuteScalar
            If ClearForm(False) = True Then
                LoadDocument(strDocNumber)
            End If
        Catch
            MessageBox.Show("No further documents found.", Application.ProductName, MessageBoxButtons.OK,
                            MessageBoxIcon.Information)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub mnuEditAdjust_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdjust.Click, mnuEditAdjust.Click
        ' Only a posted document can be adjusted. Setting blnPosted to False further down makes
        ' the document editable and unlocks the controls, so it can be recorded again.
        If blnPosted = False Then Exit Sub
        Try
            flxRequiredItems.Redraw = False
            flxVendors.Redraw = False

            'RESET THE DATE TIME PICKER
            ResetDateCombo()

            'SET THE DATA CONTROLS
            dtpDocDate.MinDate = mSysVariables.dteEarliestAllowed
            ' The limits are set before the values because a DateTimePicker throws when its Value
            ' falls outside MinDate and MaxDate.
            dtpDocDate.MaxDate = mSysVariables.dteMaximumAllowed
            dtpDocDate.Value = mSysVariables.dteSessionDate
            dtpReqDate.MinDate = mSysVariables.dteEarliestAllowed
            ' The required date is the session date plus intReqDays. For example, a session date
            ' of 1 June with a setting of 14 gives 15 June.
            dtpReqDate.Value = DateAdd(DateInterval.Day, intReqDays, mSysVariables.dteSessionDate)

            blnPosted = False
            cboDepartment.Enabled = True
            txtAddInfo.ReadOnly = False
            txtShipTo.ReadOnly = False
            txtReference.ReadOnly = False
            flxRequiredItems.AllowDelete = True
            flxRequiredItems.AllowEditing = True
            flxVendors.AllowDelete = True
            flxVendors.AllowEditing = True

            dtpDocDate.Enabled = True
            dtpReqDate.Enabled = True

            txtNotes.ReadOnly = False

            btnAdjust.Enabled = False
            mnuFileRemove.Enabled = False
            btnRecord.Enabled = True

            'SET UP THE TABS
            pnlApprovals.Enabled = False
            lblApprovalNotAvailable.Visible = True
            TabControl1.SelectedTab = tpgItems
            TabControl2.SelectedTab = tpgOutstanding
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ' If anything fails, the form is cleared and the handler exits. The Finally block
            ' still turns grid redraw back on.
            ClearForm(True)
            Exit Sub
        Finally
            flxRequiredItems.Redraw = True
            flxVendors.Redraw = True
        End Try

        ' These steps run only after the controls have been unlocked successfully. They add a
        ' blank entry row where needed, mark the document as being adjusted, size the rows to
        ' their content and move focus to the items grid.
        ValidateGridAddNewIfNeeded_Items()
        ValidateGridAddNewIfNeeded_Vendors()
        blnAdjusting = True
        flxRequiredItems.AutoSizeRows()
        flxVendors.AutoSizeRows()
        flxRequiredItems.Focus()
    End Sub

    Private Sub mnuFileRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileRemove.Click
        ' Removal needs a posted document, the APPurchaseBulkRFQRemove permission and an explicit
        ' Yes. It exits silently if the first two checks fail.
        If blnPosted = False Then Exit Sub

        'CHECK AUTHORISATION

        If mSystemVariables.PL_oCurrentUser.APPurchaseBulkRFQRemove = False Then Exit Sub

        If MessageBox.Show(
            "Are you sure you wish to remove this document?" & vbCrLf &
            "Your user ID will be logged as part of this transaction." & vbCrLf &
            vbCrLf &
            mSystemVariables.PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo,
            MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub


        'PROCESS REMOVAL
        RemoveDocument()

    End Sub

    Private Sub mnuFilePreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bmnuPreview.Click, mnuFilePreview.Click
        ' Uses the same re-entrancy guard as Record.
        If blnRecordInProgress = True Or btnRecord.Tag = "Record" Then Exit Sub

        If blnPosted = False Then
            'MAKE SURE THAT USER WANTS TO CONTINUE
            Try
                If MessageBox.Show("This action will record the transaction. Do you wish to continue?",
                                   Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) _
                        <> DialogResult.Yes Then Exit Sub
                blnRecordInProgress = True
                btnRecord.Tag = "Record"
                Me.Cursor = Cursors.WaitCursor

                FileRecord()
            Catch
            Finally
                Me.Cursor = Cursors.Default
                blnRecordInProgress = False
                btnRecord.Tag = ""
            End Try
            ' If recording did not leave the document posted, for example because it failed or was
            ' abandoned, the preview stops here.
            If blnPosted = False Then Exit Sub
        End If

        ' Declared outside the Try so that both the success path and the Catch can close the
        ' report.
        Dim objReport As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            'DECLARE CR ReportDocument
            Dim objFormsSets As New clFormsSets()
            Dim strReportPath As String = objFormsSets.RFQ
            objReport = New CrystalDecisions.CrystalReports.Engine.ReportDocument()

            ' The report file path comes from clFormsSets.RFQ, and the report is loaded from a
            ' temporary copy of that file.
            objReport.Load(strReportPath, CrystalDecisions.Shared.OpenReportMethod.OpenReportByTempCopy)

            'Set Report Datasource
            Dim objDataset As dsPurchBulkRFQ = uFillData(mSysVariables.PL_LogoAPBulkRFQs, False, "")
            ' An empty first table raises NoDataFoundException, which the outer Catch shows in the
            ' error dialog.
            If objDataset.Tables(0).Rows.Count = 0 Then _
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            objReport.SetDataSource(objDataset)

            'Set Parameter values
            'Set CopmanyInfo Parameters from table
            Dim cmdCompanyTable As New SqlClient.SqlCommand("SELECT * FROM tblCompany", cn)
            Using dr As SqlClient.SqlDataReader = cmdCompanyTable.ExecuteReader
                If dr.HasRows = False Then _
                    Throw New NoDataFoundException("Company Info is Missing.")
                dr.Read()

                ' Only the company name has its own Try. A DBNull or a missing parameter in any of
                ' the other fields falls through to the outer Catch and cancels the preview.
                Try
                    Dim V As New CrystalDecisions.Shared.ParameterValues()
                    V.AddValue(CStr(dr.Item(0)))
                    objReport.ParameterFields("CoName").CurrentValues = V
                Catch
                End Try

                Dim paramCoAddress1_Value As New CrystalDecisions.Shared.ParameterValues()
                paramCoAddress1_Value.AddValue(CStr(dr.Item(1)))
                objReport.ParameterFields("CoAddress1").CurrentValues = paramCoAddress1_Value

                Dim paramCoAddress2_Value As New CrystalDecisions.Shared.ParameterValues()
                paramCoAddress2_Value.AddValue(CStr(dr.Item(2)))
                objReport.ParameterFields("CoAddress2").CurrentValues = paramCoAddress2_Value

                Dim paramCoCity_Value As New CrystalDecisions.Shared.ParameterValues()
                paramCoCity_Value.AddValue(CStr(dr.Item(3)))
                objReport.ParameterFields("CoCity").CurrentValues = paramCoCity_Value

                Dim paramCoProvince_Value As New CrystalDecisions.Shared.ParameterValues()
                paramCoProvince_Value.AddValue(CStr(dr.Item(4)))
                objReport.ParameterFields("CoProvince").CurrentValues = paramCoProvince_Value

                Dim paramCoPostal_Value As New CrystalDecisions.Shared.ParameterValues()
                paramCoPostal_Value.AddValue(CStr(dr.Item(5)))
                objReport.ParameterFields("CoPostal").CurrentValues = paramCoPostal_Value

                Dim paramCoPhone1_Value As New CrystalDecisions.Shared.ParameterValues()
                paramCoPhone1_Value.AddValue(CStr(dr.Item(7)))
                objReport.ParameterFields("CoPhone1").CurrentValues = paramCoPhone1_Value

                Dim paramCoPhone2_Value As New CrystalDecisions.Shared.ParameterValues()
                paramCoPhone2_Value.AddValue(CStr(dr.Item(8)))
                objReport.ParameterFields("CoPhone2").CurrentValues = paramCoPhone2_Value

                Dim paramCoFax_Value As New CrystalDecisions.Shared.ParameterValues()
                paramCoFax_Value.AddValue(CStr(dr.Item(9)))
                objReport.ParameterFields("CoFax").CurrentValues = paramCoFax_Value

                Dim paramCoEmail_Value As New CrystalDecisions.Shared.ParameterValues()
                paramCoEmail_Value.AddValue(CStr(dr.Item(10)))
                objReport.ParameterFields("CoEmail").CurrentValues = paramCoEmail_Value

                Dim paramCoCK_Value As New CrystalDecisions.Shared.ParameterValues()
                paramCoCK_Value.AddValue(CStr(dr.Item(11)))
                objReport.ParameterFields("CoCK").CurrentValues = paramCoCK_Value

                Dim paramCoVAT_Value As New CrystalDecisions.Shared.ParameterValues()
                paramCoVAT_Value.AddValue(CStr(dr.Item(12)))
                objReport.ParameterFields("CoVAT").CurrentValues = paramCoVAT_Value
                dr.Close()
            End Using

            'PREVIEW
            Dim dlgCRViewer As New frmCrystalViewerCR(objReport, Nothing)
            dlgCRViewer.Text = "Bulk Request For Quotation " & txtDocNumber.Text
            dlgCRViewer.cvrReportView.ReportSource = objReport
            dlgCRViewer.ShowDialog(Me)
            ' Once the modal viewer closes, its IsPrinted and IsEmailed flags set bitPrinted and
            ' bitEmailed on the current document. A failure in either update is ignored.
            If dlgCRViewer.IsPrinted = True Then
                Try
                    'UPDATE FILE LOG
                    Dim cmdLogFilePrint As New SqlClient.SqlCommand(
                        "UPDATE tblOrderDocRFQ SET bitPrinted = 1 WHERE strOrdRFQDocID = @SQDocNumber", cn)
                    cmdLogFilePrint.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                    cmdLogFilePrint.ExecuteNonQuery()
                Catch
                End Try
            End If
            If dlgCRViewer.IsEmailed = True Then
                Try
                    'UPDATE FILE LOG
                    Dim cmdLogFilePrint As New SqlClient.SqlCommand(
                        "UPDATE tblOrderDocRFQ SET bitEmailed = 1 WHERE strOrdRFQDocID = @SQDocNumber", cn)
                    cmdLogFilePrint.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                    cmdLogFilePrint.ExecuteNonQuery()
                Catch
                End Try
            End If

            Try
                ' Closes the report, disposes the viewer control and forces finalization and
                ' collection. Exit Sub then skips the Catch, but the Finally block still closes
                ' cn.
                If objReport IsNot Nothing Then objReport.Close()

                dlgCRViewer.cvrReportView.Dispose()
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            Exit Sub
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Try
                ' On failure the report is closed as well, in its own Try, so an error while
                ' closing cannot hide the one that was just shown.
                If objReport IsNot Nothing Then objReport.Close()
            Catch
            End Try
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
End Class
End Namespace
