' Lets the user edit the codes of one segment of an item segment format and save them together
' with the format's updated definition. A caller passes the segment's id, length, format type,
' name, a minimum code length and the old and new full format keys to Open. Open stores these in
' fields, and RefreshForm then loads the existing codes for that segment and old format into two
' grids, with an input mask on the editable grid. Cell and row validation keep codes long enough,
' non-blank and unique while editing. Update checks the lengths again, then in one transaction
' rewrites the format record (unless blnIsNew) and saves every row of the editable grid, keyed by
' the old format.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Windows
Imports Palladium.DAL
Imports DevExpress.Xpf.Grid
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Editors.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class winItemSegmentCodeUpdate
    Private parentForm As System.Windows.Forms.Form
    ''' <summary>
    ''' Created both in the Loaded handler and in RefreshForm, each time from the current connection
    ''' string.
    ''' </summary>
    Private dataAccess As DAL

    Private segmentId As Integer
    Private segmentLength As Integer
    Private segmentFormat As Integer
    Private segmentName As String
    Private invNumConv As String
    ''' <summary>
    ''' When True, Update leaves the format record alone and only saves codes; the caller sets it
    ''' before the user clicks Update.
    ''' </summary>
    Public blnIsNew As Boolean = False

    ''' <summary>
    ''' Minimum length every new code must reach; checked per cell while editing and again for all
    ''' rows on Update.
    ''' </summary>
    Private newCharactersMaskLength As Integer
    Private newFullSegmentFormat As String
    ''' <summary>
    ''' Key of the format as currently stored, used to load codes and passed to both Save calls,
    ''' while newFullSegmentFormat becomes the format's key.
    ''' </summary>
    Private oldfullSegmentFormat As String

    Private Sub RefreshForm(maskLength As Integer)
        ' Built here as well as in Loaded, so FillSegmentCodeGrid has a data layer whichever runs
        ' first.
        dataAccess = New DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
        Try
            FillSegmentCodeGrid()
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

    Private Sub Validation()
        btnUpdate.IsEnabled = True
    End Sub

    ''' <summary>
    ''' Fill dgSegmentCodes with latest data from item_segmentsetup table.
    ''' </summary>
    Private Sub FillSegmentCodeGrid()
        ' Show segment codes on datagrid
        Dim q As New ItemSegmentSetup
        q.intSegmentId = segmentId
        q.strInvNumConv = oldfullSegmentFormat

        Dim searchResults = dataAccess.ItemSegmentSetup_Search(q)

        Me.dgSegmentCodes.ItemsSource = searchResults
        Me.dgSegmentCodes.RefreshData()

        ' Show all new segment codes on datagrid
        Dim newQ As New ItemSegmentSetup
        newQ.intSegmentId = segmentId
        newQ.strInvNumConv = oldfullSegmentFormat

        ' The same query runs again instead of reusing searchResults to bind dgNewSegmentCodes;
        ' only this grid's rows are saved on Update.
        Dim newSearchResults = dataAccess.ItemSegmentSetup_Search(newQ)
        Me.dgNewSegmentCodes.ItemsSource = newSearchResults
        Me.dgNewSegmentCodes.RefreshData()

        ' MaxLength caps input at the segment length for every format, including format values
        ' with no mask below.
        Dim txtRowEdit = New TextEditSettings()
        txtRowEdit.MaskUseAsDisplayFormat = True
        txtRowEdit.MaxLength = segmentLength
        txtRowEdit.MaskIgnoreBlank = False

        ' Format 0 uses letter placeholders, 1 alphanumeric placeholders and 2 digits, each
        ' repeated segmentLength times; any other value gets no mask.
        Select Case segmentFormat
            Case 0
                txtRowEdit.MaskType = MaskType.Simple
                txtRowEdit.Mask = New String("l"c, segmentLength)

            Case 1
                txtRowEdit.MaskType = MaskType.Simple
                txtRowEdit.Mask = New String("a"c, segmentLength)

            Case 2
                txtRowEdit.MaskType = MaskType.Numeric
                If segmentId = 1 Then ' lot code
                    txtRowEdit.Mask = New String("#"c, segmentLength)
                Else
                    ' Segments other than the lot code replace the numeric mask with a regular
                    ' expression, e.g. segmentLength 3 builds "[0-9]{3}", exactly three digits.
                    txtRowEdit.MaskType = MaskType.Regular
                    txtRowEdit.MaskUseAsDisplayFormat = True
                    txtRowEdit.Mask = New String("[0-9]" + "{" + CStr(segmentLength) + "}")
                End If

        End Select

        ' Only the new-code grid's strCode column gets this editor.
        Me.dgNewSegmentCodes.Columns("strCode").EditSettings = txtRowEdit
    End Sub

#Region "Functions"

    Private Sub UpdateSegmentFormatSetup(connection As SqlConnection, transaction As SqlTransaction)
        Try
            Dim item As New ItemSegmentFormatSetup
            ' Populate current segment format details for segmentName to cater for "update" operation.
            Dim getSegmentFormat As List(Of ItemSegmentFormatSetup) = dataAccess.ItemSegmentFormatSetup_Select(oldfullSegmentFormat)
            If getSegmentFormat.Count > 0 Then
                Dim r As ItemSegmentFormatSetup = getSegmentFormat(0)
                item.strInvNumConv = r.strInvNumConv
                item.strDesc = r.strDesc
                item.bitDefault = r.bitDefault
                item.bitInactive = r.bitInactive
                item.bitAllowHyphens = r.bitAllowHyphens
                item.intNumberType = r.intNumberType
                item.intType = r.intType

                item.strSeg1Name = r.strSeg1Name
                item.intSeg1Attribute = r.intSeg1Attribute
                item.intSeg1Places = r.intSeg1Places
                item.bitSeg1Checked = r.bitSeg1Checked
                item.bitSeg1Enabled = r.bitSeg1Enabled

                item.strSeg2Name = r.strSeg2Name
                item.intSeg2Attribute = r.intSeg2Attribute
                item.intSeg2Places = r.intSeg2Places
                item.bitSeg2Checked = r.bitSeg2Checked
                item.bitSeg2Enabled = r.bitSeg2Enabled

                item.strSeg3Name = r.strSeg3Name
                item.intSeg3Attribute = r.intSeg3Attribute
                item.intSeg3Places = r.intSeg3Places
                item.bitSeg3Checked = r.bitSeg3Checked
                item.bitSeg3Enabled = r.bitSeg3Enabled

                item.strSeg4Name = r.strSeg4Name
                item.intSeg4Attribute = r.intSeg4Attribute
                item.intSeg4Places = r.intSeg4Places
                item.bitSeg4Checked = r.bitSeg4Checked
                item.bitSeg4Enabled = r.bitSeg4Enabled

                ' Only the slot for the edited segment is overwritten, e.g. segmentId 3 replaces
                ' strSeg3Name, intSeg3Attribute and intSeg3Places and keeps the other three slots
                ' as loaded; an id outside 1 to 4 changes no slot.
                Select Case segmentId
                    Case 1
                        item.strSeg1Name = segmentName
                        item.intSeg1Attribute = segmentFormat
                        item.intSeg1Places = segmentLength

                    Case 2
                        item.strSeg2Name = segmentName
                        item.intSeg2Attribute = segmentFormat
                        item.intSeg2Places = segmentLength

                    Case 3
                        item.strSeg3Name = segmentName
                        item.intSeg3Attribute = segmentFormat
                        item.intSeg3Places = segmentLength

                    Case 4
                        item.strSeg4Name = segmentName
                        item.intSeg4Attribute = segmentFormat
                        item.intSeg4Places = segmentLength

                End Select

            End If

            ' Update with new segment format for update operation
            item.strInvNumConv = newFullSegmentFormat
            ' The old key is passed alongside the item, whose strInvNumConv now holds the new key,
            ' on the caller's connection and transaction.
            dataAccess.ItemSegmentFormatSetup_Save(item, oldfullSegmentFormat, connection, transaction)

        Catch ex As Exception
            ' Errors go back to btnUpdate_Click, which rolls back the transaction.
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Add new segment code to item_segmentsetup table
    ''' </summary>
    ''' <param name="connection"></param>
    ''' <param name="transaction"></param>
    ''' <remarks></remarks>
    Private Sub UpdateSegmentCodes(connection As SqlConnection, transaction As SqlTransaction)
        Try
            ' Every row in the grid is saved, changed or not; one failure stops the loop and the
            ' caller rolls back all earlier saves.
            For Each item As ItemSegmentSetup In Me.dgNewSegmentCodes.ItemsSource
                dataAccess.ItemSegmentSetup_Save(item, oldfullSegmentFormat, connection, transaction)
            Next item
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

    Public Sub Open(intSegmentId As Integer, intSegmentLength As Integer, intSegmentFromat As Integer, strSegmentName As String, maskLength As Integer, fullSegmentFormat As String, oldfullSegmentfrmt As String)
        Try

            Me.segmentId = intSegmentId
            Me.segmentLength = intSegmentLength
            Me.segmentFormat = intSegmentFromat
            Me.segmentName = strSegmentName

            Me.newCharactersMaskLength = maskLength
            Me.newFullSegmentFormat = fullSegmentFormat
            Me.oldfullSegmentFormat = oldfullSegmentfrmt

            ' Runs after all fields are set, since the grid fill reads segmentId, segmentLength,
            ' segmentFormat and oldfullSegmentFormat.
            RefreshForm(maskLength)
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

    Private Sub UserControl_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        dataAccess = New DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
        ' Used only as the parent passed to ErrorDialog.Show.
        Me.parentForm = New System.Windows.Forms.Form
        btnUpdate.IsEnabled = True
    End Sub

    Private Sub btnUpdate_Click(sender As Object, e As RoutedEventArgs)
        Dim transaction As SqlTransaction = Nothing

        Try

            ' BEGIN VALIDATION
            For Each item As ItemSegmentSetup In Me.dgNewSegmentCodes.ItemsSource
                ' Rows never edited skip the cell validator, so every row is checked here, e.g.
                ' with a minimum of 4 a row holding "AB" stops the save before the connection is
                ' opened.
                If item.strCode.Length < newCharactersMaskLength Then
                    System.Windows.MessageBox.Show("Code incomplete.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Error)
                    Exit Sub
                End If
            Next

            ' END VALIDATION

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' The format update and all code saves share this transaction, so they commit or roll
            ' back together.
            transaction = cn.BeginTransaction

            If Not blnIsNew Then
                UpdateSegmentFormatSetup(cn, transaction)
            End If
            UpdateSegmentCodes(cn, transaction)
            transaction.Commit()
            System.Windows.MessageBox.Show("All Segment Codes updated successfully.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Information)

            ' DialogResult True tells the caller the codes were saved.
            Me.DialogResult = True
            Me.Close()

        Catch ex As Exception
            Try
                ' A rollback failure is swallowed so the user sees the original error.
                If Not transaction Is Nothing Then transaction.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, parentForm, False)
        Finally
            Try
                ' Closing runs after success and failure alike; an error while closing is ignored.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub txtAdditionalSegmentCodeChar_EditValueChanged(ByVal sender As System.Object, ByVal e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)
        ' Any edit in the additional-character box turns Update on.
        Validation()
    End Sub

    Private Sub dgSegmentCodes_CurrentItemChanged(sender As Object, e As CurrentItemChangedEventArgs) Handles dgSegmentCodes.CurrentItemChanged
        If Not Me.dgSegmentCodes.CurrentItem Is Nothing Then
            Try
                Dim strCode As String = TryCast(Me.dgSegmentCodes.CurrentItem, ItemSegmentSetup).strCode
                Dim strDescription As String = TryCast(Me.dgSegmentCodes.CurrentItem, ItemSegmentSetup).strDescription
            Catch ex As Exception
                ErrorDialog.Show(ex, parentForm, False)
            End Try

        End If
    End Sub

    Private Sub colCodeNew_Validate(sender As Object, e As GridCellValidationEventArgs)
        If Not e.Value Is Nothing Then
            ' A value shorter than the minimum fails, e.g. minimum 4 and "12" gives a critical
            ' "Code incomplete." error; a Nothing value is not checked.
            If CStr(e.Value).Length < newCharactersMaskLength Then
                e.IsValid = False
            End If

            If Not e.IsValid Then
                e.ErrorType = DevExpress.XtraEditors.DXErrorProvider.ErrorType.Critical
                e.ErrorContent = "Code incomplete."
            End If
        End If

    End Sub
    Private Sub TableView_ValidateRow(sender As Object, e As GridRowValidationEventArgs)
        Dim intCurrentVal As String = (CType(e.Row, ItemSegmentSetup)).strCode


        ' Blank or whitespace-only codes are rejected before the duplicate check runs.
        e.IsValid = Not String.IsNullOrWhiteSpace(intCurrentVal)
        If Not e.IsValid Then
            e.ErrorType = DevExpress.XtraEditors.DXErrorProvider.ErrorType.Critical
            e.ErrorContent = "The code cannot be blank. Please enter code."
            Exit Sub
        End If

        ' The casts require the grid's ItemsSource to be a BindingList(Of ItemSegmentSetup).
        For Each row In CType(dgNewSegmentCodes.ItemsSource, BindingList(Of ItemSegmentSetup))
            ' A row counts as a duplicate only when its code matches and its index differs from
            ' the validated row's, so a row is never flagged against itself.
            If row.strCode = intCurrentVal AndAlso CType(dgNewSegmentCodes.ItemsSource, BindingList(Of ItemSegmentSetup)).IndexOf(row) <> CType(dgNewSegmentCodes.ItemsSource, BindingList(Of ItemSegmentSetup)).IndexOf(CType(e.Row, ItemSegmentSetup)) Then
                e.IsValid = False
                Exit For
            End If
        Next

        If Not e.IsValid Then
            e.ErrorType = DevExpress.XtraEditors.DXErrorProvider.ErrorType.Critical
            e.ErrorContent = "This Code Already Exists."
        End If
    End Sub

    ' bugfix: 11383
    Private Sub TableView_HiddenEditor(sender As Object, e As EditorEventArgs)
        ' For the lot code segment, the value typed into strCode is committed to the row as soon
        ' as its editor closes.
        If Me.segmentId = 1 Then
            If e.Column.FieldName = "strCode" Then
                dgNewSegmentCodes.View.CommitEditing()
            End If
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As RoutedEventArgs)
        ' DialogResult False tells the caller nothing was saved.
        Me.DialogResult = False
        Me.Close()
    End Sub

End Class
End Namespace
