' Prepares and resets a manufacturing work-in-progress posting screen. LoadTheForm reads company
' options from tblCoOpts and tblInvSerialTypes, then sets which scale-import, auto-fill, import
' and serial-number controls show and which inventory grid columns can be edited. It ends by
' calling ClearForm(True), which empties the job, grids and toolbar state, fetches the next WIP
' and document numbers, and keeps a temporary GUID for attached files. Both methods share the
' connection cn, opening it only when it is not open and closing it in Finally. ClearForm depends
' on the blnSerialTypes flag that LoadTheForm sets.
Imports Palladium.Controls

Imports Palladium.DAL
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports Palladium.DataAccess.Repository
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.BusinessService
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufacturePostWIP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Created in LoadTheForm from the current company connection string.
    ''' </summary>
    Private dal As DAL

    ''' <summary>
    ''' Set by ClearForm to one more than the highest lngWPNumber in tblLastIDs, or 1 when that
    ''' table has no numbers.
    ''' </summary>
    Private lngNextWIPNumber As Long










    Friend WithEvents cboWorkCentre As System.Windows.Forms.ComboBox
    Friend WithEvents btnRecord As System.Windows.Forms.ToolStripButton
    Friend WithEvents tslCoName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents mnuFileRecord As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtJobNumber As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindJob As System.Windows.Forms.Button
    Friend WithEvents tcJobComp As System.Windows.Forms.TabControl
    Friend WithEvents tpgInventory As System.Windows.Forms.TabPage
    Friend WithEvents flxInventory As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnImport As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCenters As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnProject As System.Windows.Forms.ToolStripButton

    Private Sub LoadTheForm()
        dal = New DAL(mSysVariables.PL_CurrentConnectionString)

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Moves the start of the picker range back one calendar month; DateAdd clamps the day,
            ' so the 31st of a month becomes the last day of a shorter previous month.
            dtePickerStartDate = DateAdd(DateInterval.Month, -1, (mSysVariables.dteSessionDate))
            dtePickerEndDate = mSysVariables.dteCurrentYearEnds
            tslCoName.Text = mSysVariables.PL_CurrentCompanyName
            btnRecord.Text = mSystemVariables.PL_NameRecord
            ' Fills the #Rec# placeholder with the record name, putting "&" in front only when the
            ' name starts with "R", which makes that letter the menu access key.
            mnuFileRecord.Text = mnuFileRecord.Text.Replace("#Rec#", CStr(IIf(mSystemVariables.PL_NameRecord.StartsWith("R"), "&" & mSystemVariables.PL_NameRecord, mSystemVariables.PL_NameRecord)))

            Dim SqlCmd As SqlCommand
            Dim intManPromtekRead As Integer

            SqlCmd = New SqlCommand("SELECT bitManScaleRead, strManScaleFolder, bitManOverUnder,bitPCInvIssReq,bitPCAllocPerc, bitProjMan FROM tblCoOpts", cn)

            ' Fields are read by position 0 to 4, so the SELECT column order must not change; with
            ' several option rows the last row's values remain.
            Using SqlReader As SqlDataReader = SqlCmd.ExecuteReader
                Do While SqlReader.Read
                    blnScaleRead = CBool(SqlReader.Item(0))
                    strScaleFolder = CStr(SqlReader.Item(1))
                    blnOverUnder = CBool(SqlReader.Item(2))
                    blnAutoCenters = CBool(SqlReader.Item(3))
                    blnCenterAllocPerc = CBool(SqlReader.Item(4))

                    blnAutoProjects = CBool(SqlReader.Item("bitProjMan"))
                Loop
                SqlReader.Close()
            End Using

            ' In scale-read mode, quantities in inventory columns 8 and 9 come from the scale
            ' import, so manual auto-fill is hidden and those columns are locked.
            If blnScaleRead = True Then
                tssImportScale.Visible = True
                btnImportScale.Visible = True

                btnAutoFillInv.Visible = False
                btnAutoFillAllInv.Visible = False

                flxInventory.Cols(8).AllowEditing = False
                flxInventory.Cols(9).AllowEditing = False
            Else
                tssImportScale.Visible = False
                btnImportScale.Visible = False

                btnAutoFillInv.Visible = True
                btnAutoFillAllInv.Visible = True

                flxInventory.Cols(8).AllowEditing = True
                flxInventory.Cols(9).AllowEditing = True
            End If

            ' With no serial types defined, column 14 is hidden and its width goes to columns 1 to
            ' 4; blnSerialTypes tells ClearForm whether to show column 14 again.
            SqlCmd = New SqlCommand("SELECT COUNT(strInvSerialType) FROM tblInvSerialTypes", cn)
            If CInt(SqlCmd.ExecuteScalar) = 0 Then
                flxInventory.Cols(14).Visible = False
                flxInventory.Cols(1).Width = 120
                flxInventory.Cols(2).Width = 120
                flxInventory.Cols(3).Width = 230
                flxInventory.Cols(4).Width = 130
                blnSerialTypes = False
            Else
                blnSerialTypes = True
            End If

            If cn.State <> ConnectionState.Open Then cn.Open()
            SqlCmd = New SqlCommand("SELECT bitNegInv FROM tblCoOpts", cn)
            blnAllowNegInv = CBool(SqlCmd.ExecuteScalar)

            SqlCmd = New SqlCommand("SELECT bitManPromtekRead FROM tblCoOpts", cn)
            ' CInt(CBool(x)) gives -1 for true and 0 for false, so CBool on the next line turns it
            ' back into the same True or False.
            intManPromtekRead = CInt(CBool(SqlCmd.ExecuteScalar))
            btnImport.Visible = CBool(intManPromtekRead)

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Me.Close()
        Finally
            Try
                ' Errors while closing are swallowed so that they cannot hide the outcome of the
                ' load.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ClearForm(True)
    End Sub

    ''' <summary>
    ''' Returns False, leaving the form as it is, when the user refuses to discard a job already
    ''' entered; ForceClear=True skips that question.
    ''' </summary>
    Private Function ClearForm(ForceClear As Boolean) As Boolean
        If btnRecord.Enabled = True And ForceClear = False AndAlso txtJobNumber.Text.Length > 0 Then
            If System.Windows.Forms.MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                ClearForm = False
                Exit Function
            End If
        End If

        blnRecordInProgress = False

        txtJobNumber.Text = ""
        cboWorkCentre.Items.Clear()
        cboWorkCentre.Enabled = True
        dtpDocDate.Enabled = True
        ' Sets the picker to the wide PL_MinDate..PL_MaxDate range first, so the next two
        ' assignments cannot put MinDate above the current MaxDate, which DateTimePicker rejects.
        ResetDateCombo()

        dtpDocDate.MinDate = mSysVariables.dteEarliestAllowed
        dtpDocDate.MaxDate = mSysVariables.dteMaximumAllowed

        ' The session date must fall inside the allowed range set just above, or DateTimePicker
        ' throws.
        dtpDocDate.Value = mSysVariables.dteSessionDate
        cmdFindJob.Enabled = True

        ' Keeps only the first row of each grid and removes every data row below it.
        flxPartNum.Rows.Count = 1
        flxInventory.Rows.Count = 1
        flxLabour.Rows.Count = 1
        flxMachinery.Rows.Count = 1
        flxOverheads.Rows.Count = 1

        tcJobComp.SelectedTab = tpgInventory

        btnInvAdd.Enabled = False
        btnInvDelete.Enabled = False
        btnAutoFillInv.Enabled = False
        btnAutoFillAllInv.Enabled = False
        btnViewImages.Enabled = False

        tsLabour.Enabled = False
        tsMachinery.Enabled = False
        tsOverhead.Enabled = False

        flxInventory.AllowEditing = True
        flxLabour.AllowEditing = True
        flxMachinery.AllowEditing = True
        flxOverheads.AllowEditing = True

        btnImportScale.Enabled = False

        btnCenters.Enabled = False

        btnRecord.Enabled = True
        btnProject.Enabled = False

        btnImport.Tag = ""

        lngJournalID = 0

        blnWorkCentreExists = False

        oSerialNumbersAdjusts = New clSerialNumbersAdjusts
        oAuthorizeTracking = New clAuthorizeTracking

        If blnSerialTypes = True Then flxInventory.Cols(14).Visible = True

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' ISNULL makes an empty or all-null table yield 0, so the first WIP number is 1.
            Dim SqlCmd As SqlCommand = New SqlCommand("SELECT ISNULL(MAX(lngWPNumber), 0) + 1 FROM tblLastIDs", cn)
            Using SqlReader As SqlDataReader = SqlCmd.ExecuteReader
                SqlReader.Read()
                lngNextWIPNumber = CLng(SqlReader(0))
                SqlReader.Close()
            End Using
            txtDocNumber.Text = GetNextDocNumber(0)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            ' If this fails, the function returns its default False, and the focus, bin-list and
            ' attachment resets below do not run.
            Exit Function
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        Call cmdFindJob.Focus()

        listInvBinExt.Clear()
        listInvBinExtRowId.Clear()

        Dim gtempGuid As Guid

        ' An existing valid GUID is kept, so attached files stay linked across clears; a new one
        ' is made only when the stored value does not parse.
        If Not (Guid.TryParse(strTempGuid, gtempGuid)) Then
            strTempGuid = System.Guid.NewGuid.ToString
        End If

        Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)

        Return True
    End Function


    ''' <summary>
    ''' Widens the document date picker to the global PL_MinDate..PL_MaxDate limits before ClearForm
    ''' narrows it to the session's allowed range.
    ''' </summary>
    Private Sub ResetDateCombo()
        dtpDocDate.MinDate = PL_MinDate
        dtpDocDate.MaxDate = PL_MaxDate
    End Sub
End Class
End Namespace
