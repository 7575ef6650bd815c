' Backs part of an account-entry form. It writes stored file bytes from an in-memory list to a
' chosen folder, optionally decrypting them first. It also keeps mandatory-field error markers
' current and moves list items between the access lists on double-click. Most of the code
' validates a dash-separated account number as it is typed: each complete segment is looked up in
' the segment setup table, and an unknown code opens a setup dialog whose rows SaveSegmentData
' writes inside one transaction. Once the mask is full, the number is checked against existing
' accounts and its class and group are loaded. The methods share the connection cn, dal and form
' fields, and the TextChanged handler is detached around every programmatic text change except
' one.
Imports System.ComponentModel
Imports Palladium.DAL
Imports DevExpress.Xpf.Grid

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmAccount
    Inherits System.Windows.Forms.Form

#Region "File Cabinet"
    ''' <summary>
    ''' Takes the first oFileList entry whose strOriginalFileName equals FileName and writes its
    ''' bytes to fbdFolders.SelectedPath plus a backslash plus FileName, so a folder must already be
    ''' selected. A name with no matching entry raises an exception, which the Catch reports through
    ''' ErrorDialog, and nothing is written.
    ''' </summary>
    Private Sub ExtractFile(FileName As String, PathAndName As String, Optional WithEject As Boolean = False)
        Try
            Dim oFileToOpen As Byte() = oFileList.FirstOrDefault(Function(x) x.strOriginalFileName = FileName).imgFile
            ' Decryption runs only when the encryption toggle is checked and the password box has
            ' text; otherwise the stored bytes are written exactly as held.
            If btnFEncryption.Checked And Len(txtFPassword.Text) > 0 Then
                Dim enc As New clEncryption2
                oFileToOpen = enc.EncryptOrDecrypt(oFileToOpen, txtFPassword.Text, clEncryption2.CryptoAction.ActionDecrypt)
            End If
            Dim tmpLen As Long = oFileToOpen.Length
            Dim outputPathAndFile As String = fbdFolders.SelectedPath & "\" & FileName

            ' FileMode.Create replaces any existing file of the same name, and the Using block
            ' closes the stream even when Write fails.
            Using FS As New System.IO.FileStream(outputPathAndFile, IO.FileMode.Create, IO.FileAccess.Write)
                FS.Write(oFileToOpen, 0, tmpLen)
            End Using

            ' Ejecting removes the entry from the in-memory list only after the write succeeds,
            ' because any earlier exception jumps straight to the Catch.
            If WithEject Then
                DeleteFile(FileName)
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' Closes the shared connection cn if it is open; failures while closing are ignored so
            ' that only the earlier error, if any, is shown.
            Try
                If Not cn.State = ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch Exception As Exception

            End Try
        End Try
    End Sub

    Private Sub DeleteFile(FileName As String)
        Try

            ' RemoveAll drops every entry carrying this name, not just the first, and does nothing
            ' when there is no match.
            oFileList.RemoveAll(Function(x) x.strOriginalFileName = FileName)

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If Not cn.State = ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch Exception As Exception

            End Try
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Copies the selected index straight across, so cboCurrencyCodes must list the same currencies
    ''' in the same order as cboCurrency; the form layout and the OK state are then recomputed.
    ''' </summary>
    Private Sub cboCurrency_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboCurrency.SelectedIndexChanged
        cboCurrencyCodes.SelectedIndex = cboCurrency.SelectedIndex
        SetupForm()
        GoodToGo()
    End Sub

    ''' <summary>
    ''' One handler serves all six text fields. dicMandatoryFields is created empty on first use so
    ''' that TryGetValue cannot fail on Nothing. Fields that are absent from the dictionary, or
    ''' mapped to False, keep their markers unchanged.
    ''' </summary>
    Private Sub IsMandatoryTextFieldCompleted(sender As Object, e As EventArgs) Handles txtField3.TextChanged, txtField6.TextChanged, txtField5.TextChanged, txtField4.TextChanged, txtField2.TextChanged, txtField1.TextChanged
        Dim oSender As TextBox = CType(sender, TextBox)
        Dim bValue As Boolean = False
        If IsNothing(dicMandatoryFields) Then
            dicMandatoryFields = New Dictionary(Of String, Boolean)
        End If
        'MANDATORY CHECK
        If dicMandatoryFields.TryGetValue(oSender.Name, bValue) Then
            If bValue Then
                ' For a mandatory field the info marker is always cleared; the error marker shows
                ' the shared mandatory message while the box is empty and clears as soon as it
                ' holds any text.
                infoProvider.SetError(oSender, "")
                If (oSender.Text.Length = 0) Then
                    errorProvider.SetError(oSender, frmMandatoryFields.strMandatoryMessage)
                Else
                    errorProvider.SetError(oSender, "")
                End If
            End If
        End If
    End Sub

    Private Sub lstNoAccess_MouseDoubleClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles lstNoAccess.MouseDoubleClick
        ' Double-clicking reuses the Add button's click logic, then clears the selection so that
        ' no item stays highlighted afterwards.
        cmdAdd.PerformClick()
        lstNoAccess.SelectedIndex = -1
    End Sub

    Private Sub lstAllowed_MouseDoubleClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles lstAllowed.MouseDoubleClick
        ' Same pattern as lstNoAccess, in the opposite direction, through the Remove button.
        cmdRemove.PerformClick()
        lstAllowed.SelectedIndex = -1
    End Sub

    Private Sub mskAccountNumber_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles mskAccountNumber.KeyDown
    End Sub

    ''' <summary>
    ''' Validates the account number on every text change. Nothing runs while the box is disabled.
    ''' Each pass first clears the "required" label and hides its marker, and later steps set them
    ''' again if needed.
    ''' </summary>
    Public Sub mskAccountNumber_TextChanged(sender As Object, e As System.EventArgs) Handles mskAccountNumber.TextChanged
        If Not mskAccountNumber.Enabled Then
            Return
        End If
        lblRequired.Text = String.Empty
        lblNumberReq.Visible = False

        ' Multi-segment numbers. For mask "0000-000" and text "2000-100" the segments are "2000"
        ' and "100"; k is the position in both the text and the mask, and the segment id used for
        ' lookups is k+1.
        If mskAccountNumber.Text.Contains("-") Then
            Dim strSegments() As String = mskAccountNumber.Text.Split("-")
            Dim k As Integer = 0
            For Each segment In strSegments

                Dim strMaskSegments() As String = mskAccountNumber.Mask.Split("-")
                Dim strCompleteSegment As String = strMaskSegments(k)
                ' A segment is checked only when its trimmed length equals its mask segment's
                ' length, that is, when it is complete. Incomplete segments are skipped, but k
                ' still advances so that later segments stay aligned with their mask positions.
                If segment.Trim.Length = strCompleteSegment.Length Then
                    ' Repeats the lookup until the code is found or no format is configured for
                    ' this segment. After the dialog saves rows, the search runs again, so if the
                    ' saved rows still lack this code the user is warned and shown the dialog once
                    ' more.
                    Do

                        'Check Segment Code available or Not
                        Dim SegmentCodeObject As New Global.Palladium.DAL.GLSegmentSetup
                        SegmentCodeObject.strCode = segment
                        SegmentCodeObject.intSegmentId = k + 1
                        Dim lstSegmentDetails As BindingList(Of Global.Palladium.DAL.GLSegmentSetup) = dal.GLSegmentSetup_Search(SegmentCodeObject)
                        If lstSegmentDetails Is Nothing Or lstSegmentDetails.Count <= 0 Then
                            '*****Added By 21 Feb 2012*****
                            'First Check For Segment Format Setup Available Or Not
                            'Then Based On Segment Id Check Segment Format Details Available Or Not
                            'If Available Then Add The Segment Details Popup
                            'Else Aleready Message

                            MessageBox.Show("This segment code '" & segment & "' is not available. Please first insert segment code details.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                            Dim segmentFormat As New Global.Palladium.DAL.GLSegmentFormatSetup
                            Dim strFormat As String = String.Empty
                            Dim intSegmentFormatNoOfCharaters As Integer = 0
                            Dim intFieldOrderNo As Integer = -1
                            ' The format variables start at values that fail the test below
                            ' (empty, -1, 0). Unless this call sets usable values, the loop exits
                            ' and the unknown code simply stays in the box.
                            Call clCommonFunctions.GetSegmentFormatDetailsThroughSegmentId(dal, k + 1, segmentFormat, strFormat, intFieldOrderNo, intSegmentFormatNoOfCharaters)

                            If Not String.IsNullOrWhiteSpace(strFormat) AndAlso intFieldOrderNo >= 0 AndAlso intSegmentFormatNoOfCharaters > 0 Then
                                '***Added
                                Dim intSegmentId As Integer = k + 1
                                Dim objSetup = New ucGLAccountSegmentSetups
                                objSetup.Open(intSegmentId, intSegmentFormatNoOfCharaters, intFieldOrderNo, strFormat)
                                objSetup.ShowDialog()
                                '***if Enter the Segment Code details cancel then remove the entry segment formatvalue
                                If Not objSetup.Result Then
                                    '*****Removed The Last Entry Segment Value
                                    Dim arrSegment() As String = mskAccountNumber.Text.Split("-")
                                    ' On cancel only segment k is blanked and the others are kept;
                                    ' "2000-999" with k=1 becomes "2000-". The handler is detached
                                    ' around the assignment so that it does not re-enter this
                                    ' method. OK is then disabled, the class combos are hidden,
                                    ' and the duplicate check is skipped.
                                    arrSegment(k) = String.Empty
                                    Dim strSegment As String = String.Join("-", arrSegment)
                                    RemoveHandler mskAccountNumber.TextChanged, AddressOf mskAccountNumber_TextChanged
                                    mskAccountNumber.Text = strSegment
                                    AddHandler mskAccountNumber.TextChanged, AddressOf mskAccountNumber_TextChanged

                                    OK_Button.Enabled = False
                                    cboClassAsset.Visible = False
                                    cboClassEquit.Visible = False
                                    cboClassExp.Visible = False
                                    cboClassLiab.Visible = False
                                    cboClassRev.Visible = False
                                    Exit Sub
                                    '***if Enter the Code details and Save the code to Insert                      
                                Else
                                    ' Saves the rows entered in the dialog under this segment id;
                                    ' the Do loop then searches again for the typed code.
                                    SaveSegmentData(intSegmentId, objSetup)
                                End If
                            Else
                                Exit Do
                            End If
                        Else
                            Exit Do
                        End If
                    Loop
                    ' Both branches advance k, so k always equals the index of the next segment.
                    k += 1
                Else
                    k += 1
                    Continue For
                End If
            Next

            ' Counts blank segments. When all are blank, for example only the mask literals
            ' remain, the number is treated as empty: OK is disabled and the class combos are
            ' hidden.
            Dim intCount As Integer = 0
            For Each arrSegmentCode In strSegments
                If String.IsNullOrWhiteSpace(arrSegmentCode) Then
                    intCount += 1
                End If
            Next
            If intCount = strSegments.Count Then
                OK_Button.Enabled = False
                cboClassAsset.Visible = False
                cboClassEquit.Visible = False
                cboClassExp.Visible = False
                cboClassLiab.Visible = False
                cboClassRev.Visible = False
            Else
                ' The list is recreated empty before AllAccountIntGLNumber runs; the duplicate
                ' test below reads it.
                lstAllAccountIntGLNumber = New List(Of String)
                Call AllAccountIntGLNumber()
                If mskAccountNumber.MaskFull Then
                    Dim strGetFromDBAccountDesc As String = String.Empty
                    Dim strGetFromDBAccountNumber As String = String.Empty
                    ' Rebuilds the number and description from the stored codes of each segment,
                    ' then writes the number back with the handler detached. The duplicate test
                    ' that follows compares the text as the masked box reports it after that
                    ' assignment.
                    GetOriginalSegmentCodeAndAppend(strSegments, strGetFromDBAccountNumber, strGetFromDBAccountDesc)

                    RemoveHandler mskAccountNumber.TextChanged, AddressOf mskAccountNumber_TextChanged
                    mskAccountNumber.Text = strGetFromDBAccountNumber
                    AddHandler mskAccountNumber.TextChanged, AddressOf mskAccountNumber_TextChanged

                    Dim blnDuplicate As Boolean = False
                    ' Exact, case-sensitive string match against the existing account numbers.
                    If lstAllAccountIntGLNumber.Any(Function(x) x = mskAccountNumber.Text) Then
                        blnDuplicate = True
                    End If
                    If blnDuplicate Then
                        MessageBox.Show("This account is already available.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        txtDesc.Text = String.Empty
                        lblRequired.Text = "* Number is already available."
                        lblNumberReq.Visible = True
                        ' If OK is already disabled, execution just falls through to the end, with
                        ' the same result as the early exit.
                        If OK_Button.Enabled = True Then
                            OK_Button.Enabled = False
                            Exit Sub
                        End If
                    Else
                        ' Class and group come only from the first segment's setup row (segment id
                        ' 1). That row must carry both values, because .Value on an empty Nullable
                        ' throws.
                        Dim strAccountNumberParts() As String = mskAccountNumber.Text.Split("-")
                        Dim strAccountNumber As String = strAccountNumberParts(0)

                        Dim segObj As New Global.Palladium.DAL.GLSegmentSetup
                        segObj.strCode = strAccountNumber
                        segObj.intSegmentId = 1
                        Dim objSegList As BindingList(Of Global.Palladium.DAL.GLSegmentSetup) = dal.GLSegmentSetup_Search(segObj)
                        If objSegList IsNot Nothing AndAlso objSegList.Count > 0 Then
                            strAccountClass = clCommonFunctions.GetAccountClassNameDBFromId(dal, objSegList(0).intAccClass.Value)
                            strAccountGroup = clCommonFunctions.GetAccountGroupNameFromId(objSegList(0).intGroupCode.Value)
                            txtDesc.Focus()
                        End If
                        ' The description is set from the concatenated segment descriptions
                        ' whether or not the first-segment lookup found a row.
                        txtDesc.Text = strGetFromDBAccountDesc
                        SetupForm()
                        GoodToGo()
                    End If
                End If
            End If
        Else
            'For the One Segment Number Ex:2000
            If Not String.IsNullOrWhiteSpace(mskAccountNumber.Text) Then
                ' Single-segment numbers such as "2000" are checked only once the mask is full.
                ' The lookup loop is the same as above, with segment id fixed at 1.
                If mskAccountNumber.MaskFull Then
                    Do
                        Dim SegmentCodeObject As New Global.Palladium.DAL.GLSegmentSetup
                        SegmentCodeObject.strCode = mskAccountNumber.Text
                        SegmentCodeObject.intSegmentId = 1
                        Dim lstSegmentDetails As BindingList(Of Global.Palladium.DAL.GLSegmentSetup) = dal.GLSegmentSetup_Search(SegmentCodeObject)
                        If lstSegmentDetails Is Nothing Or lstSegmentDetails.Count <= 0 Then
                            '*****Added By 21 Feb 2012*****
                            'First Check For Segment Format Setup Available Or Not
                            'Then Based On Segment Id Check Segment Format Details Available Or Not
                            'If Available Then Add The Segment Details Popup
                            'Else Aleready Message

                            MessageBox.Show("This segment code '" & mskAccountNumber.Text & "' is not available. Please first insert segment code details.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                            Dim segmentFormat As New Global.Palladium.DAL.GLSegmentFormatSetup
                            Dim strFormat As String = String.Empty
                            Dim intSegmentFormatNoOfCharaters As Integer = 0
                            Dim intFieldOrderNo As Integer = -1
                            Call clCommonFunctions.GetSegmentFormatDetailsThroughSegmentId(dal, 1, segmentFormat, strFormat, intFieldOrderNo, intSegmentFormatNoOfCharaters)

                            If Not String.IsNullOrWhiteSpace(strFormat) AndAlso intFieldOrderNo >= 0 AndAlso intSegmentFormatNoOfCharaters > 0 Then
                                '***Added
                                Dim objSetup = New ucGLAccountSegmentSetups
                                objSetup.Open(1, intSegmentFormatNoOfCharaters, intFieldOrderNo, strFormat)
                                ' On cancel the text is cleared below without detaching the
                                ' handler. The nested call sees empty text and only resets the
                                ' labels before this call goes on to disable OK and exit.
                                objSetup.ShowDialog()
                                '***if Enter the Segment Code details cancel then remove the entry segment formatvalue
                                If Not objSetup.Result Then
                                    '*****Removed The Last Entry Segment Value
                                    mskAccountNumber.Text = String.Empty
                                    OK_Button.Enabled = False
                                    cboClassAsset.Visible = False
                                    cboClassEquit.Visible = False
                                    cboClassExp.Visible = False
                                    cboClassLiab.Visible = False
                                    cboClassRev.Visible = False
                                    Exit Sub
                                    '***if Enter the Code details and Save the code to Insert                      
                                Else
                                    SaveSegmentData(1, objSetup)
                                End If
                            Else
                                Exit Do
                            End If
                        Else
                            Exit Do
                        End If
                    Loop

                    ' Unlike the multi-segment path, the number is not rebuilt from the stored
                    ' codes, so the duplicate test uses the text exactly as typed.
                    lstAllAccountIntGLNumber = New List(Of String)
                    Call AllAccountIntGLNumber()
                    Dim blnDuplicate As Boolean = False
                    If lstAllAccountIntGLNumber.Any(Function(x) x = mskAccountNumber.Text) Then
                        blnDuplicate = True
                    End If
                    If blnDuplicate Then
                        MessageBox.Show("This account is already available.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        txtDesc.Text = String.Empty
                        lblRequired.Text = "* Number is already available."
                        lblNumberReq.Visible = True
                        If OK_Button.Enabled = True Then
                            OK_Button.Enabled = False
                            Exit Sub
                        End If
                    Else
                        ' There is no dash on this path, so Split returns the whole text as one
                        ' element and the full number is looked up as segment 1. txtDesc changes
                        ' only when that lookup finds a row.
                        Dim strGetFromDBAccountNumber() As String = mskAccountNumber.Text.Split("-")
                        Dim strAccountNumber As String = strGetFromDBAccountNumber(0)

                        Dim segObj As New Global.Palladium.DAL.GLSegmentSetup
                        segObj.strCode = strAccountNumber
                        segObj.intSegmentId = 1
                        Dim objSegList As BindingList(Of Global.Palladium.DAL.GLSegmentSetup) = dal.GLSegmentSetup_Search(segObj)
                        If objSegList IsNot Nothing AndAlso objSegList.Count > 0 Then
                            strAccountClass = clCommonFunctions.GetAccountClassNameDBFromId(dal, objSegList(0).intAccClass.Value)
                            strAccountGroup = clCommonFunctions.GetAccountGroupNameFromId(objSegList(0).intGroupCode.Value)
                            txtDesc.Focus()
                            txtDesc.Text = objSegList(0).strDescription
                        End If

                        SetupForm()
                        GoodToGo()
                    End If
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Looks up each part under segment id position+1 and appends the stored code plus "-" and the
    ''' stored description plus a space. For parts "2000" and "100", both found with descriptions D1
    ''' and D2, the results are "2000-100-" and "D1 D2 ". Parts with no row are dropped from both
    ''' outputs.
    ''' </summary>
    Private Sub GetOriginalSegmentCodeAndAppend(strSegmentParts() As String, Optional ByRef accountNoFinal As String = "", Optional ByRef accountDescFinal As String = "")
        Dim intIndex As Integer = 0
        Dim strDescription As New Text.StringBuilder
        Dim strAccountNo As New Text.StringBuilder
        For Each segment In strSegmentParts
            Dim segmentSetup = New Global.Palladium.DAL.GLSegmentSetup
            segmentSetup.strCode = segment
            segmentSetup.intSegmentId = intIndex + 1
            Dim segmentSetupFetch As BindingList(Of Global.Palladium.DAL.GLSegmentSetup) = dal.GLSegmentSetup_Search(segmentSetup)
            If segmentSetupFetch IsNot Nothing AndAlso segmentSetupFetch.Count > 0 Then
                strAccountNo.Append(segmentSetupFetch(0).strCode & "-")
                strDescription.Append(segmentSetupFetch(0).strDescription & " ")
            End If
            intIndex += 1
        Next

        ' Both outputs are always assigned, and are empty strings when no part was found.
        accountNoFinal = strAccountNo.ToString
        accountDescFinal = strDescription.ToString
    End Sub

    ''' <summary>
    ''' Opens the segment setup dialog with no preset segment (all -1 and an empty format).
    ''' lstGLSegmentSetupAllData is copied from the dialog after Open and before it is shown. A
    ''' cancelled dialog ends here without saving.
    ''' </summary>
    Private Sub cmdAddSegmentCodes_Click(sender As System.Object, e As System.EventArgs) Handles cmdAddSegmentCodes.Click
        Try
            Dim intSegmentId As Integer = -1
            Dim objSetup = New ucGLAccountSegmentSetups
            objSetup.btnCancel.IsEnabled = True
            objSetup.Open(-1, -1, -1, String.Empty)
            lstGLSegmentSetupAllData = objSetup.lstGLSegmentSetupAllData
            objSetup.ShowDialog()
            If Not objSetup.Result Then
                Exit Sub
            End If
            ' Maps combo index 0–9 to segment id 1–10, that is, index+1. Any other index leaves
            ' -1, and SaveSegmentData still runs with that id.
            Select Case objSetup.cboSegmentNames.SelectedIndex
                Case 0
                    intSegmentId = 1
                Case 1
                    intSegmentId = 2
                Case 2
                    intSegmentId = 3
                Case 3
                    intSegmentId = 4
                Case 4
                    intSegmentId = 5
                Case 5
                    intSegmentId = 6
                Case 6
                    intSegmentId = 7
                Case 7
                    intSegmentId = 8
                Case 8
                    intSegmentId = 9
                Case 9
                    intSegmentId = 10
            End Select
            SaveSegmentData(intSegmentId, objSetup)

            ' Saving happens first, so the refresh sees the newly written segment codes.
            RefreshFormAfterEditSegmentCodes()
            objSetup.btnCancel.IsEnabled = True

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the dialog's grid rows in two passes inside one transaction on cn. Pass one inserts
    ''' or updates segment codes; pass two, for segment 1 only, pushes group, type and class down to
    ''' matching accounts. Any exception rolls back both passes.
    ''' </summary>
    Private Sub SaveSegmentData(intSegmentId As Integer, frmSegmentSetup As ucGLAccountSegmentSetups)
        Try
            Dim dtSegmentSetup As New DataTable
            dtSegmentSetup.Columns.Add(New DataColumn("intSegmentId", GetType(Integer)))
            dtSegmentSetup.Columns.Add(New DataColumn("strCode", GetType(String)))
            dtSegmentSetup.Columns.Add(New DataColumn("strDescription", GetType(String)))
            dtSegmentSetup.Columns.Add(New DataColumn("bitIsPrimary", GetType(Boolean)))
            dtSegmentSetup.Columns.Add(New DataColumn("intAccType", GetType(Integer)))
            dtSegmentSetup.Columns.Add(New DataColumn("intAccClass", GetType(Integer)))
            dtSegmentSetup.Columns.Add(New DataColumn("intGroupCode", GetType(Integer)))

            Dim objTrans As SqlClient.SqlTransaction = Nothing
            Try
                ' The connection is opened if needed before BeginTransaction, and every command
                ' below is bound to objTrans so that all of them commit or roll back together.
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If

                objTrans = cn.BeginTransaction

                For Each _GLSegmentSetup As Global.Palladium.DAL.GLSegmentSetup In frmSegmentSetup.dgItems.ItemsSource
                    ' Pass one covers only rows that have a code, a description and bitEdit set. A
                    ' row whose segment id and code already exist is updated, otherwise it is
                    ' inserted; for example, code "100" already stored under segment 2 leads to an
                    ' UPDATE.
                    If Not String.IsNullOrEmpty(_GLSegmentSetup.strCode) AndAlso Not String.IsNullOrEmpty(_GLSegmentSetup.strDescription) AndAlso _GLSegmentSetup.bitEdit Then
                        Dim strSql As String
                        If cn.State <> ConnectionState.Open Then
                            cn.Open()
                        End If

                        ' The count query runs in the same transaction, so it also sees rows
                        ' inserted earlier in this loop.
                        Dim cmdCheck As New SqlClient.SqlCommand("Select Count(*) FROM tblGLSegmentSetup WHERE intSegmentId=@SqlSegmentId and strCode = @SqlCode ", cn, objTrans)
                        cmdCheck.Parameters.AddWithValue("@SqlSegmentId", intSegmentId)
                        cmdCheck.Parameters.AddWithValue("@SqlCode", _GLSegmentSetup.strCode)
                        Dim intListCount As Integer = CInt(cmdCheck.ExecuteScalar)

                        strSql = "INSERT INTO tblGLSegmentSetup" & _
                                    "(intSegmentId,strCode,strDescription,bitIsPrimary,intAccType,intAccClass,intGroupCode)" & _
                            " VALUES" & _
                                    "(@SqlSegmentId,@SqlCode,@SqlDescription,@SqlIsPrimary,@SqlAccType,@SqlAccClass,@SqlGroupCode)"

                        If intListCount > 0 Then
                            strSql = "UPDATE tblGLSegmentSetup " & _
                           "SET " & _
                               "strDescription = @SqlDescription , " & _
                               "bitIsPrimary = @SqlIsPrimary , " & _
                               "intAccType = @SqlAccType, " & _
                               "intAccClass = @SqlAccClass , " & _
                               "intGroupCode = @SqlGroupCode " & _
                               "WHERE intSegmentId=@SqlSegmentId and strCode = @SqlCode "
                        End If

                        Dim cmHeader As New SqlClient.SqlCommand(strSql, cn, objTrans)

                        cmHeader.Parameters.AddWithValue("@SqlSegmentId", intSegmentId)
                        cmHeader.Parameters.AddWithValue("@SqlCode", _GLSegmentSetup.strCode)
                        cmHeader.Parameters.AddWithValue("@SqlDescription", _GLSegmentSetup.strDescription)
                        ' bitIsPrimary is always written as False, and a missing type, class or
                        ' group is stored as 0.
                        cmHeader.Parameters.AddWithValue("@SqlIsPrimary", False)
                        cmHeader.Parameters.AddWithValue("@SqlAccType", IIf(IsNothing(_GLSegmentSetup.intAccType), 0, _GLSegmentSetup.intAccType))
                        cmHeader.Parameters.AddWithValue("@SqlAccClass", IIf(IsNothing(_GLSegmentSetup.intAccClass), 0, _GLSegmentSetup.intAccClass))
                        cmHeader.Parameters.AddWithValue("@SqlGroupCode", IIf(IsNothing(_GLSegmentSetup.intGroupCode), 0, _GLSegmentSetup.intGroupCode))

                        cmHeader.ExecuteNonQuery()
                    End If
                Next

                ' Pass two runs only for segment 1 and, unlike pass one, ignores bitEdit. For each
                ' row with a code and description it loads all accounts inside the transaction and
                ' picks those returned for this code.
                For Each _GLSegmentSetup As Global.Palladium.DAL.GLSegmentSetup In frmSegmentSetup.dgItems.ItemsSource
                    If Not String.IsNullOrEmpty(_GLSegmentSetup.strCode) AndAlso Not String.IsNullOrEmpty(_GLSegmentSetup.strDescription) AndAlso intSegmentId = 1 Then
                        Dim lstAccounts As BindingList(Of Global.Palladium.DAL.Account) = dal.Accounts_SelectAll(cn, objTrans)
                        If lstAccounts IsNot Nothing And lstAccounts.Count > 0 Then
                            Dim lstAllAccount As List(Of Global.Palladium.DAL.Account) = clCommonFunctions.GetAllAccountsFromAccountNumberSegmentCode(dal, _GLSegmentSetup.strCode, lstAccounts, cn, objTrans)
                            ' When the row's class was edited, the accounts are narrowed by its
                            ' intAccClass and the user is asked to confirm. Answering No leaves
                            ' the whole loop, so later rows get no account updates, but pass one
                            ' and any earlier updates still commit.
                            If _GLSegmentSetup.bitClassEdit Then
                                If lstAllAccount IsNot Nothing And lstAllAccount.Count > 0 Then
                                    lstAllAccount = clCommonFunctions.GetAllAccountsFromAccountNumberClass(_GLSegmentSetup.intAccClass.Value, lstAllAccount)
                                End If
                                If lstAllAccount IsNot Nothing And lstAllAccount.Count > 0 Then
                                    Dim dialogresponse As DialogResult = MessageBox.Show("Would you like to Update the Account Class for All Accounts that contain segment (" + _GLSegmentSetup.strCode + ")?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                                    If dialogresponse = DialogResult.No Then
                                        Exit For
                                    End If
                                End If
                            End If
                            ' Updates every selected account. Without bitClassEdit this happens
                            ' without any prompt.
                            For Each _objAccount As Global.Palladium.DAL.Account In lstAllAccount
                                ' Empty group, type and class values are passed as 0, as in the
                                ' first pass.
                                dal.Accounts_UpdateGroupCodeTypeClass(_objAccount.intGLNumber, _GLSegmentSetup.intGroupCode.GetValueOrDefault(), _GLSegmentSetup.intAccType.GetValueOrDefault(), _GLSegmentSetup.intAccClass.GetValueOrDefault(), cn, objTrans)
                            Next
                        End If
                    End If
                Next

                ' Commits only after both passes. On failure the transaction is rolled back and
                ' the error is shown against ParentForm, and Finally closes cn in either case.
                objTrans.Commit()
            Catch ex As Exception
                If objTrans IsNot Nothing Then
                    objTrans.Rollback()
                End If
                ErrorDialog.Show(ex, Me.ParentForm, False)
            Finally
                If Not cn.State = ConnectionState.Closed Then
                    cn.Close()
                End If
            End Try
        Catch ex As Exception
            ' Reports errors raised outside the transaction's own Try.
            ErrorDialog.Show(ex, Me.ParentForm, False)
        End Try
    End Sub

    ''' <summary>
    ''' When focus leaves the box, warns if some segment has content but the mask is incomplete; for
    ''' example "20  -   " warns, reruns GoodToGo and returns focus to the box. An entirely blank
    ''' number, or a text without dashes that forms one element, is judged the same way.
    ''' </summary>
    Private Sub mskAccountNumber_Leave(sender As Object, e As System.EventArgs) Handles mskAccountNumber.Leave
        Dim strArrGLNumber() As String = mskAccountNumber.Text.Split("-")
        Dim intCount As Integer = 0
        For Each arrGLNumber In strArrGLNumber
            If String.IsNullOrWhiteSpace(arrGLNumber) Then
                intCount += 1
            End If
        Next
        If Not intCount = strArrGLNumber.Count Then
            If (Not mskAccountNumber.MaskFull) Then
                MessageBox.Show("Number is incomplete.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                GoodToGo()
                mskAccountNumber.Focus()
            End If
        End If
    End Sub

End Class
End Namespace
