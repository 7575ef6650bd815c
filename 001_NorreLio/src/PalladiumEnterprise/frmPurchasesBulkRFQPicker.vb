' Lets the user pick one purchase RFQ document from those journalled within a date range, and
' hands its document ID back to the caller in strPickedDocNumber when the dialog closes with OK.
' RefreshForm runs the query and fills two list views with the same rows: lvwPurchaseRFQ is the
' one the user picks from, and lvwPurchaseRFQCopy keeps the full result set. DoSearch rebuilds the
' pick list from that copy, so filtering never queries the database again. Selecting a row records
' its ID and enables OK, and a refresh or search selects the first row automatically.
Imports System.Data.SqlClient
Namespace NorreLio.PalladiumEnterprise
Public Class frmPurchasesBulkRFQPicker
    ''' <summary>
    ''' Holds the constructor's start date until Load copies it into dtpStart.
    ''' </summary>
    Dim dtePickerStartDate As Date
    Dim dtePickerEndDate As Date
    ''' <summary>
    ''' The dates are stored rather than applied here; Load sets them on the pickers before the
    ''' first refresh runs.
    ''' </summary>
    Public Sub New(ByVal dteStartDate As Date, ByVal dteEndDate As Date)
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        dtePickerStartDate = dteStartDate
        dtePickerEndDate = dteEndDate
    End Sub
    ''' <summary>
    ''' The caller reads this after ShowDialog; it holds the document ID column of the selected row,
    ''' or an empty string when nothing is selected.
    ''' </summary>
    Friend strPickedDocNumber As String
#Region " form_Load "
    Private Sub frmPurchasesBulkRFQPicker_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        dtpStart.Value = dtePickerStartDate
        dtpEnd.Value = dtePickerEndDate
        ' Changing the index raises SelectedIndexChanged, which runs RefreshForm, so the list is
        ' loaded here, sorted by document ID descending.
        cboSort.SelectedIndex = 1
        cboShowQuotes.SelectedIndex = 0
        txtSearch.TextBox.Select()

        Dim pdpi As Integer
        Using currentGraphics As Graphics = Me.CreateGraphics()
            pdpi = CInt(currentGraphics.DpiX)
            Dim ddpi As Integer = CInt(currentGraphics.DpiY)
        End Using
        ' Only readings from 101 to 124 take this branch, so 120 DPI has its fonts adjusted while
        ' 96 or 144 does not.
        If (pdpi > 100 And pdpi < 125) Then
            Dim listNeedResize As List(Of String) = New List(Of String)()
            Dim objF = New FontResize()
            objF.ChangeFontSize(Me, listNeedResize)
        End If
    End Sub
#End Region
#Region " Refresh Code "
    Private Sub cbo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSort.SelectedIndexChanged, cboShowQuotes.SelectedIndexChanged
        RefreshForm()
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        ' Only this path checks the date order; combo changes refresh with whatever dates are
        ' currently set.
        If dtpStart.Value > dtpEnd.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        RefreshForm()
    End Sub
#End Region
#Region " Form_OK_Cancel() "
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Pressing OK with nothing selected still closes the dialog, but as Cancel, so the caller
        ' never gets an empty pick.
        If lvwPurchaseRFQ.SelectedItems.Count = 0 Then
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
            Return
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region
#Region " List View() "
    ''' <summary>
    ''' Double-clicking a row or pressing Enter on it confirms the choice just like OK.
    ''' </summary>
    Private Sub lvwPurchaseRFQ_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwPurchaseRFQ.ItemActivate
        OK_Button.PerformClick()
    End Sub

    Private Sub lvwPurchaseRFQ_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwPurchaseRFQ.SelectedIndexChanged
        If lvwPurchaseRFQ.SelectedItems.Count = 0 Then
            Me.OK_Button.Enabled = False
            strPickedDocNumber = ""
            Exit Sub
        End If
        ' Sub-item 1 is the strOrdRFQDocID column added in RefreshForm and DoSearch.
        strPickedDocNumber = lvwPurchaseRFQ.SelectedItems(0).SubItems(1).Text
        Me.OK_Button.Enabled = True
    End Sub
#End Region
#Region " Search "
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        DoSearch()
    End Sub

    ''' <summary>
    ''' Each keystroke filters the list again.
    ''' </summary>
    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        DoSearch()
    End Sub
#End Region
#Region " Agent Functions "
    Private Sub RefreshForm()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            lvwPurchaseRFQ.BeginUpdate()
            lvwPurchaseRFQ.Items.Clear()
            lvwPurchaseRFQCopy.BeginUpdate()
            lvwPurchaseRFQCopy.Items.Clear()
            Dim cmd As New SqlCommand
            cmd.Connection = cn
            Dim strSQL As String = ""
            ' Index 0 lists only uncleared RFQs; any other index lists cleared ones too.
            If cboShowQuotes.SelectedIndex = 0 Then
                strSQL = "SELECT dteJournalDate, strOrdRFQDocID, strReference, bitCleared FROM tblOrderDocRFQ " & _
                    "WHERE (bitCleared = 0) AND (dteJournalDate BETWEEN @SQStart AND @SQEnd)"
            Else
                strSQL = "SELECT dteJournalDate, strOrdRFQDocID, strReference, bitCleared FROM tblOrderDocRFQ " & _
                    "WHERE (dteJournalDate BETWEEN @SQStart AND @SQEnd)"
            End If
            cmd.Parameters.AddWithValue("@SQStart", dtpStart.Value)
            ' BETWEEN includes both ends of the range.
            cmd.Parameters.AddWithValue("@SQEnd", dtpEnd.Value)
            ' An index outside 0 to 2 adds no ORDER BY, so rows come back in whatever order the
            ' server chooses.
            Select Case cboSort.SelectedIndex
                Case 0
                    strSQL = strSQL & " ORDER BY dteJournalDate DESC"
                Case 1
                    strSQL = strSQL & " ORDER BY strOrdRFQDocID DESC"
                Case 2
                    strSQL = strSQL & " ORDER BY strReference ASC"
            End Select
            cmd.CommandText = strSQL
            Using oRead As SqlDataReader = cmd.ExecuteReader
                While oRead.Read() = True
                    ' Each row goes to both lists with the same four columns: date, document ID,
                    ' reference and Open or Closed status.
                    Dim lvw As ListViewItem = lvwPurchaseRFQ.Items.Add(Format(CDate(oRead(0)), "SHORT DATE"))
                    lvw.SubItems.Add(CStr(oRead(1)))
                    lvw.SubItems.Add(CStr(oRead(2)))
                    If CBool(oRead(3)) Then lvw.SubItems.Add("Closed") Else lvw.SubItems.Add("Open")

                    Dim lvw1 As ListViewItem = lvwPurchaseRFQCopy.Items.Add(Format(CDate(oRead(0)), "SHORT DATE"))
                    lvw1.SubItems.Add(CStr(oRead(1)))
                    lvw1.SubItems.Add(CStr(oRead(2)))
                    If CBool(oRead(3)) Then lvw1.SubItems.Add("Closed") Else lvw1.SubItems.Add("Open")
                End While
                oRead.Close()
            End Using
            ' OK starts disabled; selecting the first row raises SelectedIndexChanged, which
            ' enables it again and records that row's ID.
            OK_Button.Enabled = False
            OK_Button.Visible = True
            If lvwPurchaseRFQ.Items.Count > 0 Then lvwPurchaseRFQ.Items(0).Selected = True
        Catch ex As Exception
            ' After a failed load OK is hidden, so nothing can be confirmed from a partial list.
            OK_Button.Visible = False
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' EndUpdate sits in Finally so both lists repaint even after an error.
            lvwPurchaseRFQ.EndUpdate()
            lvwPurchaseRFQCopy.EndUpdate()
            Try
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' A non-empty SearchText is matched instead of the search box text.
    ''' </summary>
    Private Sub DoSearch(Optional ByVal SearchText As String = "")
        Dim bolok As Boolean = False
        ' With both strings empty the method returns before touching the list.
        If Len(txtSearch.Text) = 0 And Len(SearchText) = 0 Then Exit Sub
        Dim strSrc As String = ""
        If Len(SearchText) > 0 Then strSrc = SearchText Else strSrc = txtSearch.Text
        Dim lv As ListView = Nothing

        lv = lvwPurchaseRFQCopy
        lvwPurchaseRFQ.BeginUpdate()
        lvwPurchaseRFQ.Items.Clear()
        Try
            For lngCtr As Integer = 0 To lv.Items.Count - 1
                bolok = False
                Dim iLV As ListViewItem = lv.Items(lngCtr)
                If Len(strSrc) = 0 Then
                    bolok = True
                Else
                    ' CompareMethod.Text makes matching case-insensitive; the date, document ID
                    ' and reference columns are searched, but the status column is not.
                    If InStr(iLV.Text, strSrc, CompareMethod.Text) > 0 Then bolok = True
                    If InStr(iLV.SubItems(1).Text, strSrc, CompareMethod.Text) > 0 Then bolok = True
                    If InStr(iLV.SubItems(2).Text, strSrc, CompareMethod.Text) > 0 Then bolok = True
                End If
                If bolok = True Then
                    Dim lvw As ListViewItem = lvwPurchaseRFQ.Items.Add(iLV.Text)
                    lvw.SubItems.Add(iLV.SubItems(1).Text)
                    lvw.SubItems.Add(iLV.SubItems(2).Text)
                    lvw.SubItems.Add(iLV.SubItems(3).Text)
                End If
            Next
        Catch
        Finally
            ' Selecting the first match fires SelectedIndexChanged, enabling OK for that row.
            If lvwPurchaseRFQ.Items.Count > 0 Then lvwPurchaseRFQ.Items(0).Selected = True
            lvwPurchaseRFQ.EndUpdate()
        End Try
    End Sub
#End Region

End Class
End Namespace
