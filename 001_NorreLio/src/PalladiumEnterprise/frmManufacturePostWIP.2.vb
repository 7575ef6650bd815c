' The form shows and records manufacturing WIP postings for a job and work centre. Previous and
' next step through tblManWIP document IDs, skipping Operation-type rows, and Open loads a
' document chosen in a picker dialog. Attached files are keyed on strTempGuid: the paperclip state
' is refreshed after each load and on activation, and the files are deleted on close while
' recording is still enabled. Scale import reads fixed-width text files from strScaleFolder and
' checks each header against the job, the part grid and the work centre, then fills quantities and
' serial/lot details into flxInventory and moves the files to Processed. Handlers that query the
' database share mSystemVariables.cn, opening it when needed and closing it in Finally.
Imports NorreLio.PalladiumEnterprise
Imports NorreLio.Palladium.Common.Settings
Imports C1.Win.C1FlexGrid
Imports OpenPop.Mime
Imports DevExpress.XtraEditors
Imports System.Data
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports System.IO
Imports System.Drawing.Imaging
Imports C1.Win.C1FlexGrid.Classic
Imports System.IO.Ports
Imports NorreLio.Palladium.Common.Settings.CryptoHelper



Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufacturePostWIP
    Inherits System.Windows.Forms.Form

#Region "Controls"

#End Region

#Region "Variables"

#End Region

#Region "Form Load"


    ''' <summary>
    ''' Activated fires each time the form regains focus, so the btnFiles paperclip image reflects
    ''' the attachments stored under strTempGuid whenever the user returns; a lookup error is only
    ''' logged, never shown.
    ''' </summary>
    Private Sub frmManufacturePostWIP_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Try
            'check if there are docs
            Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Resources.Paperclip.ToBitmap, My.Resources.Resources.PaperclipHot.ToBitmap)
        Catch ex As Exception
            Global.Palladium.Controls.InteropHelper.LogError(ex)
        End Try

    End Sub
    Private Sub frmManufacturePostWIP_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' The discard prompt appears only while recording is still possible and a job is
            ' entered; answering No cancels the close and returns before any attachments are
            ' touched.
            If btnRecord.Enabled AndAlso txtJobNumber.Text.Length > 0 Then
                If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then e.Cancel = True : Return
            End If

            ' While btnRecord is enabled, every document stored under strTempGuid is found and
            ' deleted one at a time. The empty Catch means a database failure here never blocks
            ' the close.
            If btnRecord.Enabled Then
                'delete files
                Dim FSOServer As New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
                Dim args1 As New Global.Palladium.DAL.Document
                args1.strDocumentNumber = strTempGuid
                Dim result As List(Of Global.Palladium.DAL.Document) = FSOServer.Documents_Search(args1)
                For Each obj As Global.Palladium.DAL.Document In result
                    FSOServer.Documents_Delete(obj.lngDocumentID)
                Next

            End If

        Catch

        End Try

    End Sub
    ''' <summary>
    ''' LoadTheForm runs first. Fonts are then resized only when horizontal DPI is strictly between
    ''' 100 and 125: 120 DPI triggers ChangeFontSize, while 96 or 144 do not. The empty list passes
    ''' no control names.
    ''' </summary>
    Private Sub frmManufacturePostWIP_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        LoadTheForm()

        ''auto resize for high dpi
        Dim ScaleDpiX As Integer
        Using graphics = Me.CreateGraphics()
            ScaleDpiX = graphics.DpiX
            Dim ScaleDpiY As Integer = graphics.DpiY
        End Using
        If 100 < ScaleDpiX And 125 > ScaleDpiX Then
            Dim ctls As New List(Of String)

            Dim FontResize As New FontResize
            FontResize.ChangeFontSize(Me, ctls)

        End If

    End Sub

#End Region

#Region "File"

    Private Sub mnuFileClose_Click(sender As Object, e As System.EventArgs) Handles mnuFileClose.Click
        Me.Close()
    End Sub
    Private Sub btnHome_Click(sender As Object, e As EventArgs) Handles btnHome.Click, mnuNavHome.Click
        clCommon.BackToHome(Me)
    End Sub
    ''' <summary>
    ''' ClearForm(False) does all the resetting; its result only decides whether to return early,
    ''' and nothing follows it.
    ''' </summary>
    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click, mnuFileNew.Click
        If Not ClearForm(False) Then
            Return
        End If

    End Sub
#End Region

#Region "Navigation"

    ''' <summary>
    ''' Previous finds the greatest strWIPDocID below the one in txtDocNumber, excluding
    ''' Operation-type rows. The comparison is a string comparison, so the order follows the
    ''' database collation, not a numeric order.
    ''' </summary>
    Private Sub mnuNavPreviousNumber_Click(sender As Object, e As System.EventArgs) Handles btnPrev.Click, mnuNavPreviousNumber.Click
        Dim strDoc As String
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            'get previous doc number
            Dim cmdMax As New SqlClient.SqlCommand("SELECT MAX(strWIPDocID) FROM tblManWIP WHERE strWIPDocID < @SQDocNumber AND intType <> @SQType", mSystemVariables.cn)
            cmdMax.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
            cmdMax.Parameters.AddWithValue("@SQType", mEntEnums.PL_JobCloseType.Operation)
            ' When no earlier document exists, MAX returns NULL and ExecuteScalar gives DBNull.
            ' Assigning that to a String throws InvalidCastException while strDoc is still
            ' Nothing, and the filtered Catch turns this into the "No further documents" message.
            strDoc = cmdMax.ExecuteScalar

            'now lets clear the form if possible
            If Not ClearForm(False) Then
                Return
            End If

            LoadWIP(strDoc)

            'now check if there are docs
            Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Resources.Paperclip.ToBitmap, My.Resources.Resources.PaperclipHot.ToBitmap)

        Catch ex As InvalidCastException When strDoc Is Nothing
            MessageBox.Show("No further documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            ' The close sits in its own Try so that a failure to close cannot hide the exception
            ' already reported, or raise a new one from Finally.
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Next mirrors Previous with MIN over greater IDs. With an empty txtDocNumber every ID is
    ''' greater than "", so the first document is loaded; Previous from an empty box finds nothing.
    ''' </summary>
    Private Sub mnuNavNextNumber_Click(sender As Object, e As System.EventArgs) Handles btnNext.Click, mnuNavNextNumber.Click
        Dim strDoc As String
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            'get next doc number
            Dim cmdMin As New SqlClient.SqlCommand("SELECT MIN(strWIPDocID) FROM tblManWIP WHERE strWIPDocID > @SQDocNumber AND intType <> @SQType", mSystemVariables.cn)
            cmdMin.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
            cmdMin.Parameters.AddWithValue("@SQType", mEntEnums.PL_JobCloseType.Operation)
            strDoc = cmdMin.ExecuteScalar

            'now lets clear the form if possible
            If Not ClearForm(False) Then
                Return
            End If

            LoadWIP(strDoc)

            'now check if there are docs
            Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Resources.Paperclip.ToBitmap, My.Resources.Resources.PaperclipHot.ToBitmap)

        Catch ex As InvalidCastException When strDoc Is Nothing
            MessageBox.Show("No further documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' The form is cleared before the picker opens, so cancelling the picker leaves an empty form
    ''' rather than the document shown earlier.
    ''' </summary>
    Private Sub btnOpen_Click(sender As Object, e As EventArgs) Handles btnOpen.Click, mnuFileOpen.Click

        'make sure we can leave the form
        If Not ClearForm(False) Then
            Return
        End If


        Using frmPicker As New frmManufactureWIPPicker(dtePickerStartDate, dtePickerEndDate)
            If frmPicker.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                ' The picker's date range is kept even on cancel, so the next Open starts with the
                ' same start and end dates.
                dtePickerStartDate = frmPicker.dtpStart.Value
                dtePickerEndDate = frmPicker.dtpEnd.Value
                Return
            End If
            dtePickerStartDate = frmPicker.dtpStart.Value
            dtePickerEndDate = frmPicker.dtpEnd.Value

            LoadWIP(frmPicker.strPickedDocNumber)

            'now check if there are docs
            Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Resources.Paperclip.ToBitmap, My.Resources.Resources.PaperclipHot.ToBitmap)
        End Using


    End Sub

#End Region

#Region "File Record"

    Private Sub btnRecord_EnabledChanged(sender As Object, e As EventArgs) Handles btnRecord.EnabledChanged
        ' The menu item follows the button, so disabling the button also blocks recording from the
        ' menu.
        mnuFileRecord.Enabled = btnRecord.Enabled

    End Sub
    Private Sub btnRecord_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileRecord.Click, btnRecord.Click

        ' This guard blocks re-entry. Both the flag and the Tag "Record" are set before FileRecord
        ' and cleared in Finally, so a second click or menu selection during recording returns at
        ' once. Exceptions from FileRecord are swallowed by the empty Catch.
        If blnRecordInProgress = True Or btnRecord.Tag = "Record" Then
            Return
        End If

        Try

            blnRecordInProgress = True
            btnRecord.Tag = "Record"

            ''cursor
            Cursor = Cursors.WaitCursor

            FileRecord()

        Catch

        Finally
            Cursor = Cursors.Default
            blnRecordInProgress = False
            btnRecord.Tag = ""
        End Try


    End Sub

#End Region

    Private Sub btnImportScale_EnabledChanged(sender As Object, e As EventArgs) Handles btnImportScale.EnabledChanged
        mnuFileImportScale.Enabled = btnImportScale.Enabled

    End Sub
    ''' <summary>
    ''' Import runs in two passes. First, every matching file in strScaleFolder is read into
    ''' clScaleImport items. Second, those items are spread over the flxInventory rows by part
    ''' number. Files go to Processed only after both passes succeed; any exception stops the import
    ''' and is shown in the error dialog.
    ''' </summary>
    Private Sub btnImportScale_Click(sender As Object, e As EventArgs) Handles btnImportScale.Click, mnuFileImportScale.Click

        'cursor
        Cursor = Cursors.WaitCursor

        Try

            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            'check if folders exist
            If Not Directory.Exists(strScaleFolder & "\Processed\") Then
                Directory.CreateDirectory(strScaleFolder & "\Processed\")
            End If
            If Not Directory.Exists(strScaleFolder & "\Failed\") Then
                Directory.CreateDirectory(strScaleFolder & "\Failed\")
            End If

            'loop through each doc in the location
            Dim lstScaleImports As New List(Of clScaleImport)
            Dim lstProcessedDocs As New List(Of String)

            Dim aryDocs As String() = Directory.GetFiles(strScaleFolder)
            Dim strDocument As String
            Dim blnProcessed As Boolean
            For Each strDocument In aryDocs
                ' A file is taken only if its name contains ".780" once spaces are removed, its
                ' path contains the job number without its first three characters, and it contains
                ' the work centre text. For example, job "JB-000123456" matches paths containing
                ' "000123456". With a job number shorter than three characters, Substring throws
                ' and the outer Catch reports it.
                If strDocument.Replace(" ", "").Contains(".780") And strDocument.Contains(txtJobNumber.Text.Substring(3)) And strDocument.Contains(cboWorkCentre.Text) Then

                    'parse
                    Dim objReader As StreamReader
                    Try
                        objReader = File.OpenText(strDocument)
                    Catch ex As Exception
                        'file can't be opened due to format or if it is still being written to
                        'we will try and move it to the fail folder
                        Try
                            Dim co As New Microsoft.VisualBasic.Devices.Computer
                            co.FileSystem.MoveFile(strDocument, strScaleFolder & "\Failed\" & Path.GetFileName(strDocument))
                        Catch

                        End Try
                        ' This stops the whole import. Files read earlier in this run are not
                        ' moved to Processed, so they are imported again next time.
                        Throw New IO.FileLoadException("Scale Import File Can't Be Read.")
                    End Try

                    Dim strRow As String
                    Dim strID As String

                    Dim strJobNumber As String = ""
                    Dim strPartNumber As String = ""
                    Dim strWorkCentre As String = ""
                    Dim strLinePartNumber As String = ""
                    Dim strSerialLotNumber As String = ""
                    Dim dteSerialExpiryDate As DateTime
                    Dim decScaleQty As Decimal = 0.0

                    Try
                        Do While objReader.EndOfStream = False

                            strRow = objReader.ReadLine
                            ' The record type is the second character of each row. "H" is a
                            ' header, "L" is a line, "F" stops reading the file, and any other
                            ' type is skipped.
                            strID = strRow.Substring(1, 1)

                            Select Case strID

                                Case "H"

                                    ' Header layout: the nine characters from position 2 form the
                                    ' job digits, which get a "JB-" prefix. The part number takes
                                    ' 50 characters from position 11, and the work centre 40 from
                                    ' position 61. All three comparisons ignore case, and any
                                    ' mismatch throws and stops the whole import.
                                    strJobNumber = "JB-" & strRow.Substring(2, 9)

                                    If StrComp(strJobNumber, txtJobNumber.Text, CompareMethod.Text) <> 0 Then
                                        Throw New InvalidUserOperationException("Job Number is Incorrect (" & strJobNumber & ")")
                                    End If

                                    strPartNumber = LTrim(RTrim(strRow.Substring(11, 50)))

                                    'check if part number exists in the job & if so, get the work centre
                                    Dim blnPartNumber As Boolean = False
                                    ' Row 0 of flxPartNum is the header, so the search starts at
                                    ' row 1 and compares column 0 with the header's part number.
                                    For i As Integer = 1 To flxPartNum.Rows.Count - 1
                                        If StrComp(strPartNumber, flxPartNum(i, 0), CompareMethod.Text) = 0 Then
                                            blnPartNumber = True
                                            Exit For
                                        End If
                                    Next
                                    If blnPartNumber = False Then
                                        Throw New InvalidUserOperationException("BOM Item Number is Incorrect (" & strPartNumber & ")")
                                    End If

                                    strWorkCentre = LTrim(RTrim(strRow.Substring(61, 40)))
                                    If StrComp(strWorkCentre, cboWorkCentre.Text, CompareMethod.Text) <> 0 Then
                                        Throw New InvalidUserOperationException("Work Centre is Incorrect (" & strWorkCentre & ")")
                                    End If

                                Case "L"

                                    ' Line layout: part number at 4 (25 characters), serial/lot at
                                    ' 99 (50), expiry at 158 (10), and quantity at 189 (9) with
                                    ' two implied decimals. For example, "000012345" becomes
                                    ' 123.45. A blank expiry becomes the current date; otherwise
                                    ' the text is converted to a date implicitly.
                                    strLinePartNumber = LTrim(RTrim(strRow.Substring(4, 25)))
                                    strSerialLotNumber = LTrim(RTrim(strRow.Substring(99, 50)))

                                    If LTrim(RTrim(strRow.Substring(158, 10))) = "" Then
                                        dteSerialExpiryDate = Date.Now
                                    Else
                                        dteSerialExpiryDate = strRow.Substring(158, 10)
                                    End If
                                    decScaleQty = CDec(strRow.Substring(189, 9)) / 100


                                    Dim im As New clScaleImport
                                    im.strPartNumber = strLinePartNumber
                                    im.strSerialLotNum = strSerialLotNumber
                                    im.dteExpiryDate = dteSerialExpiryDate
                                    im.decScaleQty = decScaleQty
                                    ' The part's buy unit, serial flag, serial/lot type and
                                    ' expiry-tracking flag are read, with the last two defaulting
                                    ' to 0 when the part has no serial type. If the part is not in
                                    ' tblInv, Read finds no row and reading Item(0) throws, which
                                    ' ends the import.
                                    Dim cmd As New SqlCommand("SELECT tblInv.strBuyUnit, tblInv.bitInvSerialType, ISNULL(tblInvSerialTypes.intType,0), ISNULL(tblInvSerialTypes.bitTrackExpiryDate,0) FROM tblInv LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE tblInv.strPartNumber = @SQPart", mSystemVariables.cn)
                                    cmd.Parameters.AddWithValue("@SQPart", strLinePartNumber)
                                    Using rd As SqlDataReader = cmd.ExecuteReader
                                        rd.Read()
                                        im.strUnit = rd.Item(0)
                                        im.blnInvSerialType = rd.Item(1)
                                        im.intSerialLotType = rd.Item(2)
                                        im.blnExpiryDate = rd.Item(3)
                                        rd.Close()
                                    End Using
                                    lstScaleImports.Add(im)

                                Case "F"

                                    Exit Do

                            End Select

                        Loop
                    Finally
                        objReader.Close()
                        objReader.Dispose()
                    End Try

                    ' The flag is set once any matching file has been read to its end; it never
                    ' goes back to False within the run.
                    blnProcessed = True

                    'rename file once its lines have reached the grid
                    lstProcessedDocs.Add(strDocument)

                End If

            Next

            ' The import stops with a message when no file in the folder matched the job, part and
            ' work centre filter.
            If blnProcessed = False Then
                Throw New InvalidUserOperationException("There are no Files to be Imported.")
            End If

            'loop through all lines
            oSerialNumbersAdjusts = New clSerialNumbersAdjusts
            ' For each grid row, every imported line whose part number equals column 2 is applied.
            ' A new oSerialNumbers is made per row, so each row's UserData holds its own
            ' collection.
            For i As Integer = 1 To flxInventory.Rows.Count - 1
                Dim dblQty As Decimal = 0.0

                oSerialNumbers = New clSerialNumbers
                blnAuthorized = False

                For Each im As clScaleImport In lstScaleImports
                    If StrComp(im.strPartNumber, flxInventory.Item(i, 2), CompareMethod.Text) = 0 Then
                        ' Column 15 marks serial/lot-tracked rows. Only these build clSerialNumber
                        ' details, which take the line number from column 0 and an expiry date
                        ' only when the part tracks expiry.
                        If flxInventory.Item(i, 15) Then

                            'Instantiate, assign and add to serial numbers collection.

                            Dim oDetail As New clSerialNumber
                            oDetail.LineNumber = CType(flxInventory.Item(i, 0), String)
                            oDetail.SerialNumber = im.strSerialLotNum
                            oDetail.Quantity = im.decScaleQty
                            oDetail.Unit = im.strUnit
                            oDetail.ExpiryDateExists = im.blnExpiryDate
                            If im.blnExpiryDate Then
                                oDetail.ExpiryDate = im.dteExpiryDate
                            End If
                            oDetail.SerialLotType = im.intSerialLotType

                            'For Adding the serial/lot to serial/lot details, based on serial/lot type.
                            If im.intSerialLotType = 1 Then 'Lot

                                ' Type 1 is a lot, checked by LotNumberAllow against column 4 and
                                ' the row's line number. A rejection, and likewise a duplicate or
                                ' refused serial below, resets the quantity to zero, empties the
                                ' row's serial list and leaves the loop, so the row ends with
                                ' quantity 0 and no details.
                                If LotNumberAllow(im.strPartNumber, im.strSerialLotNum, flxInventory.Item(i, 4), im.decScaleQty, flxInventory.Item(i, 0)) Then

                                    oSerialNumbers.Add(oDetail)


                                Else

                                    dblQty = 0.0
                                    oSerialNumbers.Clear()
                                    Exit For

                                End If


                            Else 'Serial

                                'Check if the entered serial number already exists.
                                If SerialNumberAlreadyExists(im.strPartNumber, im.strSerialLotNum) Then

                                    dblQty = 0.0
                                    oSerialNumbers.Clear()
                                    Exit For

                                End If

                                'Check if serial number are allowed or not.
                                If Not SerialNumberAllow(im.strPartNumber, im.strSerialLotNum, flxInventory.Item(i, 4), im.decScaleQty, flxInventory.Item(i, 0)) Then

                                    dblQty = 0.0
                                    oSerialNumbers.Clear()
                                    Exit For

                                End If

                                oSerialNumbers.Add(oDetail)

                            End If


                        End If
                        ' Quantity adds up over all matching lines, tracked or not. For example,
                        ' lines of 1.50 and 2.25 for the same part give 3.75. A rejected line
                        ' exits before this step, so its quantity is never added.
                        dblQty += im.decScaleQty
                    End If
                Next

                'assign # of serial numbers to quantity and check that there are no serial/lot numbers
                Try
                    ' Column 8 takes the summed quantity. Rows with details get the collection in
                    ' UserData and "Assigned" in column 14; tracked rows without details get
                    ' "Unassigned"; untracked rows keep their status.
                    flxInventory.Item(i, 8) = dblQty
                    If oSerialNumbers.Count > 0 Then
                        flxInventory.Rows(i).UserData = oSerialNumbers
                        flxInventory.Item(i, 14) = "Assigned"
                    ElseIf flxInventory.Item(i, 15) Then
                        flxInventory.Item(i, 14) = "Unassigned"
                    End If
                Catch
                    'most likely this is an inventory that does not exist and if so set qty to 0
                    flxInventory.Item(i, 8) = 0D
                End Try

            Next

            'rename files
            For Each strProcessed As String In lstProcessedDocs
                ' Each processed file is moved on its own. A failed move is ignored and leaves the
                ' file in place, so the next import picks it up again.
                Try
                    Dim co As New Microsoft.VisualBasic.Devices.Computer
                    co.FileSystem.MoveFile(strProcessed, strScaleFolder & "\Processed\" & Path.GetFileName(strProcessed))
                Catch

                End Try
            Next

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch

            End Try

        End Try

        ' This runs after the Try whether the import succeeded or not, passing column 8 of every
        ' row through FlxAfterEdit before the cursor is reset.
        For i As Integer = 1 To flxInventory.Rows.Count - 1

            'now we need to check if all fields are filled in and if not put it into edit mode on cell
            FlxAfterEdit(8, i, True)

        Next

        'reset the cursor
        Cursor = Cursors.Default
    End Sub

End Class
End Namespace
