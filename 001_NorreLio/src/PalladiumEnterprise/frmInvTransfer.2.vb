' Handles inventory transfers in one of four modes chosen at construction: 1 by default, 2 for bin
' transfer, 3 for branch transfer and 4 for branch transfer receipt. The mode in strTransType
' decides which document type the open dialog searches and which SQL the previous and next buttons
' run. Open, previous and next each call ClearForm first, then LoadDocument, then refresh the
' attachment button from strTempGuid, which the Activated handler also refreshes. On closing while
' btnRecord is enabled, the user confirms discarding entered rows, and any documents stored under
' strTempGuid are deleted.
Imports Palladium
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvTransfer
    Inherits System.Windows.Forms.Form

    Private WithEvents flxTransfer As C1.Win.C1FlexGrid.C1FlexGrid
    Private WithEvents flxImport As C1.Win.C1FlexGrid.C1FlexGrid
    Private WithEvents flxImportSN As C1.Win.C1FlexGrid.C1FlexGrid

#Region "Module Variables"
    Private lngJournalID As Long = 0
    Private lngNextDocNumber As Long = 0
    Private intComboLocationIndex As Integer = 999
    Private intComboToLocationIndex As Integer = 999
    Private blnSNLotCancelled As Boolean = False
    Private strTempGuid As String = String.Empty
    Private blnARDefDept As Boolean = False
    Private blnRecordInProgress As Boolean = False
    Private xmlDataDoc As New Xml.XmlDataDocument()
    Private bitManPromtekRead As Boolean = False

    Private strPalladiumFTPPath As String = ""
    Private strPalladiumFTPUserId As String = ""
    Private strPalladiumFTPPassword As String = ""
    Private strManPromtekLoc As String = ""
    Private strManPromtekBinLoc As String = ""
    Private strCompCode As String = ""

    ''' <summary>
    ''' Despite its name this holds an integer mode from 1 to 4, set only by the constructor and
    ''' read by the open and navigation handlers.
    ''' </summary>
    Private strTransType As Integer = 1
    Private intRowId As Integer = 0
    Private listInvFromBinExt As List(Of DAL.InvBinExt) = New List(Of DAL.InvBinExt)
    Private listInvToBinExt As List(Of DAL.InvBinExt) = New List(Of DAL.InvBinExt)
    Private listInvBinExtTemp As List(Of DAL.InvBinExt) = New List(Of DAL.InvBinExt)
    Private listInvBinExtFromBinRowId As List(Of DAL.InvBinExt) = New List(Of DAL.InvBinExt)
    Private listInvBinExtToBinRowId As List(Of DAL.InvBinExt) = New List(Of DAL.InvBinExt)
    Private strOldLocName As String = String.Empty
    Private blnAllowNegInv As Boolean = True
    Private blnAllItemLot As Boolean = True
    Private _lastKeys As Keys = Keys.None
    Private _isFromConvert As Boolean = False
    Private _isFromBTOToBT As Boolean = False
    Private blnIsGoodsInTransit As Boolean = False
#End Region

#Region "Form Events"
    ''' <summary>
    ''' Any text other than the three known names, including the empty default, gives mode 1. The
    ''' labels button is shown only for the branch modes 3 and 4.
    ''' </summary>
    Friend Sub New(Optional strTransType As String = "")
        InitializeComponent()
        If strTransType = "BinTransfer" Then
            Me.strTransType = 2
            btnLabels.Visible = False
        ElseIf strTransType = "BranchTransfer" Then
            Me.strTransType = 3
            btnLabels.Visible = True
        ElseIf strTransType = "BranchTransferReceipt" Then
            Me.strTransType = 4
            btnLabels.Visible = True
        Else
            Me.strTransType = 1
            btnLabels.Visible = False
        End If
    End Sub

    Private Sub frmInvTransfer_Activated(sender As System.Object, e As System.EventArgs) Handles MyBase.Activated
        Try
            ' strTempGuid is the key the attached files are looked up by, so the paperclip button
            ' is refreshed each time the form regains focus.
            Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, Me.btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
        Catch ex As Exception
            Global.Palladium.Controls.InteropHelper.LogError(ex)
        End Try
    End Sub

    Private Sub frmInvTransfer_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            ' Tag is set to "Closing" before the prompt and reset to an empty string only if the
            ' user keeps the form open.
            Me.Tag = "Closing"
            If Me.btnRecord.Enabled = True Then
                ' The loop starts at row 1, so row 0 is never checked. The first row with text in
                ' column 0 triggers the prompt, and answering Yes leaves the loop, so the question
                ' is asked at most once.
                For intCount1 As Integer = 1 To Me.flxTransfer.Rows.Count - 1
                    If Len(CStr(Me.flxTransfer(intCount1, 0))) > 0 Then
                        If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                            Me.Tag = ""
                            e.Cancel = True
                            Exit Sub
                        Else
                            Exit For
                        End If
                    End If
                Next
            End If

            ' Documents whose number equals strTempGuid are the ones the paperclip button shows
            ' for this form, and they are removed when the transaction is left unrecorded. Any
            ' exception here is swallowed, so the form still closes.
            If Me.btnRecord.Enabled = True Then
                Dim dataAccess As New DAL.DAL(mSysVariables.PL_CurrentConnectionString)
                Dim searchDocument As New DAL.Document
                searchDocument.strDocumentNumber = strTempGuid
                Dim listDocuments = dataAccess.Documents_Search(searchDocument)
                For Each doc As DAL.Document In listDocuments
                    dataAccess.Documents_Delete(doc.lngDocumentID.Value)
                Next

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' LoadTheForm runs before the DPI check, so the font resize applies to controls it has already
    ''' set up.
    ''' </summary>
    Private Sub frmInvTransfer_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        LoadTheForm()
        Dim dpiX As Integer
        Using g As Graphics = Me.CreateGraphics()
            dpiX = CInt(g.DpiX)
            Dim dpiY As Integer = CInt(g.DpiY)
        End Using

        'Check display settings and resize font if not 100%
        If dpiX > 100 And dpiX < 125 Then
            Dim colSkip As List(Of String) = New List(Of String)()
            Dim fontResizer As FontResize = New FontResize()
            FontResize.ChangeFontSize(Me, colSkip)
        End If

    End Sub
#End Region

#Region "Form Menus"
    Private Sub mnuFileOpen_Click(sender As Object, e As EventArgs) Handles btnOpen.Click, mnuFileOpen.Click
        ' ClearForm returns False when the current form must not be cleared, and then nothing
        ' opens.
        Dim ofclose As Boolean = ClearForm(False, True)
        If ofclose Then
            ' Built as a branch transfer picker and replaced below for the other modes. Mode 1
            ' matches no branch and keeps this picker. Only the converted cases pass True as the
            ' last argument.
            Dim dlg As frmInvDocPicker = New frmInvDocPicker(frmInvDocPicker.DocTypeToFind.BranchTransfer, Me.dtePickerStartDate, Me.dtePickerEndDate, True, False, False)
            If strTransType = 2 Then
                dlg = New frmInvDocPicker(frmInvDocPicker.DocTypeToFind.BinTransfer, Me.dtePickerStartDate, Me.dtePickerEndDate, True, False, False)
            ElseIf _isFromConvert And strTransType = 3 Then
                dlg = New frmInvDocPicker(frmInvDocPicker.DocTypeToFind.BranchTransferOrder, Me.dtePickerStartDate, Me.dtePickerEndDate, True, False, _isFromConvert)
            ElseIf _isFromConvert And strTransType = 4 Then
                dlg = New frmInvDocPicker(frmInvDocPicker.DocTypeToFind.BranchTransfer, Me.dtePickerStartDate, Me.dtePickerEndDate, True, False, _isFromConvert)
            ElseIf strTransType = 3 Then
                dlg = New frmInvDocPicker(frmInvDocPicker.DocTypeToFind.BranchTransfer, Me.dtePickerStartDate, Me.dtePickerEndDate, True, False, False)
            ElseIf strTransType = 4 Then
                dlg = New frmInvDocPicker(frmInvDocPicker.DocTypeToFind.BranchTransferReceipt, Me.dtePickerStartDate, Me.dtePickerEndDate, True, False, False)
            End If
            ' The chosen date range is kept even when the dialog is cancelled, so the next open
            ' starts with the same range.
            If dlg.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                Me.dtePickerStartDate = dlg.dtpStart.Value
                Me.dtePickerEndDate = dlg.dtpEnd.Value
                Exit Sub
            End If
            Me.dtePickerStartDate = dlg.dtpStart.Value
            Me.dtePickerEndDate = dlg.dtpEnd.Value
            LoadDocument(dlg.strPickedDocNumber, True)
            Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, Me.btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
        End If
    End Sub

    ''' <summary>Used to load the menu Doc Nav Prev (gets the previous strDocumentNumber).</summary>
    Private Sub mnuNavPreviousNumber_Click(sender As Object, e As EventArgs) Handles btnPrev.Click, mnuNavPreviousNumber.Click
        ' The query is run and checked before ClearForm, so the form is cleared only when a
        ' previous document exists.
        Try
            If Not mSystemVariables.cn.State = ConnectionState.Open Then mSystemVariables.cn.Open()

            Dim sqlDocTypeNumber As String = ""
            Dim sqlText As String = ""
            ' Modes 3 and 2 compare whole IDs as strings, taking the largest ID below the current
            ' one. Mode 3 stays within the ITR or IBT series of the shown document, and mode 2
            ' considers only uncleared BTR documents.
            If strTransType = 3 Or strTransType = 2 Then
                If strTransType = 3 Then
                    If lblDocNumber.Text.Contains("ITR") Then
                        sqlDocTypeNumber = " AND strTrfDocID LIKE 'ITR%'"
                    Else
                        sqlDocTypeNumber = " AND strTrfDocID LIKE 'IBT%'"
                    End If
                Else
                    sqlDocTypeNumber = " AND bitCleared = 0 AND strTrfDocID LIKE 'BTR%'"
                End If

                sqlText = "SELECT MAX(strTrfDocID) FROM tblInvTrfDoc WHERE strTrfDocID < @SQDocNumber" & sqlDocTypeNumber
            ElseIf strTransType = 4 Then
                sqlText = "SELECT TOP 1 strTrfDocID FROM tblInvTrfDoc WHERE strTrfDocID LIKE 'BRC%' " & _
                    "AND ISNULL(CAST(RIGHT(strTrfDocID, LEN(strTrfDocID) - 4) AS BIGINT), 0) < " & _
                        "CAST(RIGHT(@SQDocNumber, LEN(@SQDocNumber) - 4) AS BIGINT) " & _
                    "ORDER BY ISNULL(CAST(RIGHT(strTrfDocID, LEN(strTrfDocID) - 4) AS BIGINT), 0) DESC"
            End If

            Dim prevCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand(sqlText, mSystemVariables.cn)
            prevCommand.Parameters.AddWithValue("@SQDocNumber", lblDocNumber.Text)
            Dim prevStrDocumentNumber As String = CStr(prevCommand.ExecuteScalar)

            ' An empty result is turned into an exception so that it reaches the same "No further
            ' documents" message as a failed query.
            If String.IsNullOrEmpty(prevStrDocumentNumber) Then Throw New Exception

            If ClearForm(False, True) = False Then Exit Sub
            LoadDocument(prevStrDocumentNumber, True)
            Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, Me.btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
        Catch
            MessageBox.Show("No further " & Me.Text & " documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        Finally
            Try
                ' ConnectionState.Closed is zero, so any other state counts as True and closes the
                ' shared connection. A failure while closing is ignored.
                If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>Used to load the menu Doc Nav Next (gets the next strDocumentNumber).</summary>
    Private Sub mnuNavNextNumber_Click(sender As Object, e As EventArgs) Handles btnNext.Click, mnuNavNextNumber.Click
        ' Mirrors the previous-document handler, using MIN with a greater-than comparison for
        ' modes 2 and 3 and ascending order for mode 4.
        Try
            If Not mSystemVariables.cn.State = ConnectionState.Open Then mSystemVariables.cn.Open()

            Dim sqlDocTypeNumber As String = ""
            Dim sqlText As String = ""
            If strTransType = 3 Or strTransType = 2 Then
                If strTransType = 3 Then
                    If lblDocNumber.Text.Contains("ITR") Then
                        sqlDocTypeNumber = " AND strTrfDocID LIKE 'ITR%'"
                    Else
                        sqlDocTypeNumber = " AND strTrfDocID LIKE 'IBT%'"
                    End If
                Else
                    sqlDocTypeNumber = " AND bitCleared = 0 AND strTrfDocID LIKE 'BTR%'"
                End If

                sqlText = "SELECT MIN(strTrfDocID) FROM tblInvTrfDoc WHERE strTrfDocID > @SQDocNumber" & sqlDocTypeNumber
            ElseIf strTransType = 4 Then
                sqlText = "SELECT TOP 1 strTrfDocID FROM tblInvTrfDoc WHERE strTrfDocID LIKE 'BRC%' " & _
                        "AND ISNULL(CAST(RIGHT(strTrfDocID, LEN(strTrfDocID) - 4) AS BIGINT), 0) > " & _
                            "CAST(RIGHT(@SQDocNumber, LEN(@SQDocNumber) - 4) AS BIGINT) " & _
                        "ORDER BY ISNULL(CAST(RIGHT(strTrfDocID, LEN(strTrfDocID) - 4) AS BIGINT), 0) ASC"
            End If

            Dim nextCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand(sqlText, mSystemVariables.cn)
            nextCommand.Parameters.AddWithValue("@SQDocNumber", lblDocNumber.Text)
            Dim nextStrDocumentNumber As String = CStr(nextCommand.ExecuteScalar)

            ' No later document and any query failure both end in the catch below, which shows the
            ' message and leaves the current document loaded.
            If String.IsNullOrEmpty(nextStrDocumentNumber) Then Throw New Exception

            ' ClearForm runs only after a next document has been found, so a failed search never
            ' clears the form.
            If ClearForm(False, True) = False Then Exit Sub
            LoadDocument(nextStrDocumentNumber, True)
            Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, Me.btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
        Catch
            MessageBox.Show("No further " & Me.Text & " documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        Finally
            Try
                If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub mnuFileClose_Click(sender As Object, e As EventArgs) Handles mnuFileClose.Click
        ' Close raises FormClosing, so the discard prompt and document cleanup still apply.
        Me.Close()
    End Sub
#End Region

End Class
End Namespace
