' Provides a picker dialog for choosing a manufacturing bill of material. RefreshForm reads BOM
' rows that have a matching inventory part and fills two list views with the same rows. lvwBOM is
' the list the user picks from, and lvwBOMCopy keeps the full result, which DoSearch filters back
' into lvwBOM each time the search text changes. Selecting a row stores its ID in lngManBOMID,
' which the caller reads after the dialog closes with OK. blnCopyItem shows whether the copy
' button closed the dialog.
Namespace NorreLio.PalladiumEnterprise
Public Class frmManufactureInvPicker


    ''' <summary>
    ''' Holds the ID taken from column 5 of the selected row, or 0 when nothing is selected.
    ''' </summary>
    Friend lngManBOMID As Long
    ''' <summary>
    ''' Set to True only by btnCopy, just before it triggers the OK path.
    ''' </summary>
    Friend blnCopyItem As Boolean = False
    ''' <summary>
    ''' When True, RefreshForm always limits the query to active rows, whatever the inactive
    ''' toggle's state.
    ''' </summary>
    Dim blnIgnoreInactive As Boolean

    Public Sub New(Optional ByVal IgnoreInactive As Boolean = False)
        InitializeComponent()
        blnIgnoreInactive = IgnoreInactive
    End Sub
    Private Sub frmManufactureInvPicker_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The inactive toggle and the copy button are made visible only when inactive rows are
        ' allowed.
        If blnIgnoreInactive = False Then
            btnInactive.Visible = True
            btnCopy.Visible = True
        End If
        RefreshForm()
        txtSearch.TextBox.Select()
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' Pressing OK with no row selected closes the dialog as Cancel.
        If lvwBOM.SelectedItems.Count = 0 Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
            Return
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        DoSearch()
    End Sub


    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        DoSearch()
    End Sub

    Private Sub btnInactive_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInactive.Click
        RefreshForm()
    End Sub

    Private Sub btnInactive_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInactive.VisibleChanged
        ' Keeps the separator's visibility matched to the inactive toggle.
        tssInactive.Visible = btnInactive.Visible

    End Sub

    Private Sub btnCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopy.Click
        If lvwBOM.SelectedItems.Count = 0 Then
            MessageBox.Show("Please select a Bill of Material to continue.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' The flag is set before the simulated click, so the caller sees it together with the OK
        ' result.
        blnCopyItem = True
        OK_Button.PerformClick()
    End Sub

    Private Sub lvwBOM_ItemActivate(sender As Object, e As EventArgs) Handles lvwBOM.ItemActivate
        OK_Button.PerformClick()
    End Sub

    Private Sub lvwBOM_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwBOM.SelectedIndexChanged
        If lvwBOM.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
            ' Assigning Nothing to a Long gives 0.
            lngManBOMID = Nothing
        Else
            ' Item text is column 0, and sub items 1 to 5 follow the order RefreshForm and
            ' DoSearch add them, so index 5 is the ID.
            lngManBOMID = CLng(lvwBOM.SelectedItems(0).SubItems(5).Text)
            OK_Button.Enabled = True
        End If
    End Sub

    Private Sub RefreshForm()
        Dim Str As String = String.Empty

        Try

            ' The shared connection cn is opened here only if needed, and the Finally block closes
            ' it again.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            lvwBOM.BeginUpdate()
            lvwBOM.Items.Clear()
            lvwBOMCopy.BeginUpdate()
            lvwBOMCopy.Items.Clear()

            Dim cmd As New SqlClient.SqlCommand

            With cmd
                .Connection = cn
                Str = "SELECT tblManBOM.lngManBOMID, tblManBOM.strPartNumber, tblManBOM.strDesc, tblManBOM.strLocation, tblManBOM.dteRevDate, tblManBOM.decQty, tblManBOM.bitInactive FROM tblManBOM INNER JOIN tblInv ON tblManBOM.strPartNumber = tblInv.strPartNumber"
                ' Ignoring inactive rows or leaving the toggle unchecked keeps only active rows.
                ' With the toggle checked, inactive rows are included, but rows flagged as
                ' revisions are left out.
                If blnIgnoreInactive = True Then
                    Str += " WHERE tblManBOM.bitInactive = 0"
                ElseIf btnInactive.Checked = False Then
                    Str += " WHERE tblManBOM.bitInactive = 0"
                Else
                    Str += " WHERE tblManBOM.bitRevision = 0"
                End If
                Str += " ORDER BY tblManBOM.strPartNumber, tblManBOM.dteRevDate, tblManBOM.strLocation"
                .CommandText = Str
            End With

            ' rs.Item indexes follow the SELECT order: 0 is the ID, 1 the part, 2 the description,
            ' 3 the location, 4 the revision date, 5 the quantity and 6 the inactive flag.
            Using rs As SqlClient.SqlDataReader = cmd.ExecuteReader


                Do While rs.Read = True
                    Dim h As ListViewItem
                    h = lvwBOM.Items.Add(CStr(rs.Item(1)))
                    h.SubItems.Add(CStr(rs.Item(2)))
                    h.SubItems.Add(CStr(rs.Item(3)))
                    ' DoSearch parses this text back with CDate and CDec, so it must round-trip in
                    ' the current culture.
                    h.SubItems.Add(Format(CDate(rs.Item(4)), "SHORT DATE"))
                    h.SubItems.Add(Format(CDec(rs.Item(5)), "#,##0.00##"))
                    h.SubItems.Add(CStr(CLng(rs.Item(0))))
                    ' Image 1 marks an inactive BOM and image 0 an active one.
                    If CBool(rs.Item(6)) = True Then
                        h.ImageIndex = 1
                    Else
                        h.ImageIndex = 0
                    End If

                    ' Builds the same row in lvwBOMCopy, the unfiltered source that DoSearch reads
                    ' from.
                    Dim hh As ListViewItem
                    hh = lvwBOMCopy.Items.Add(CStr(rs.Item(1)))
                    hh.SubItems.Add(CStr(rs.Item(2)))
                    hh.SubItems.Add(CStr(rs.Item(3)))
                    hh.SubItems.Add(Format(CDate(rs.Item(4)), "SHORT DATE"))
                    hh.SubItems.Add(Format(CDec(rs.Item(5)), "#,##0.00##"))
                    hh.SubItems.Add(CStr(CLng(rs.Item(0))))
                    If CBool(rs.Item(6)) = True Then
                        hh.ImageIndex = 1
                    Else
                        hh.ImageIndex = 0
                    End If
                Loop

                rs.Close()
            End Using
            OK_Button.Visible = True

        Catch ex As Exception
            ' OK stays hidden after a failed load, so the only way to close the dialog is without
            ' a result.
            OK_Button.Visible = False
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwBOM.EndUpdate()
            lvwBOMCopy.EndUpdate()

            ' Errors while closing are ignored, so GoodToGo still runs.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If

            Catch

            End Try

            GoodToGo()
        End Try
    End Sub

    ''' <summary>
    ''' The OK button's state comes from checked items, not from the selection;
    ''' lvwBOM_SelectedIndexChanged enables it again when a row is selected.
    ''' </summary>
    Private Sub GoodToGo()
        If lvwBOM.CheckedItems.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds lvwBOM from lvwBOMCopy. A row is kept when the search text appears, ignoring case,
    ''' in any column except the ID, and empty text keeps every row.
    ''' </summary>
    Private Sub DoSearch()
        Dim blnMatch As Boolean = False
        Dim strFind As String = ""
        strFind = txtSearch.Text

        Dim lvwFind As ListView = Nothing
        lvwFind = lvwBOMCopy

        lvwBOM.BeginUpdate()
        lvwBOM.Items.Clear()

        Try

            For j As Integer = 0 To lvwFind.Items.Count - 1

                blnMatch = False

                Dim h As ListViewItem

                h = lvwFind.Items(j)

                If Len(strFind) = 0 Then
                    blnMatch = True
                Else
                    ' InStr returns a 1-based position, or 0 when the text is absent, so "abc"
                    ' matches "XABC-1" at position 2.
                    If InStr(h.Text, strFind, CompareMethod.Text) > 0 Then blnMatch = True
                    If InStr(h.SubItems(1).Text, strFind, CompareMethod.Text) > 0 Then blnMatch = True
                    If InStr(h.SubItems(2).Text, strFind, CompareMethod.Text) > 0 Then blnMatch = True
                    If InStr(h.SubItems(3).Text, strFind, CompareMethod.Text) > 0 Then blnMatch = True
                    If InStr(h.SubItems(4).Text, strFind, CompareMethod.Text) > 0 Then blnMatch = True
                End If

                If blnMatch = True Then

                    Dim hh As ListViewItem = lvwBOM.Items.Add(h.Text)
                    hh.SubItems.Add(h.SubItems(1).Text)
                    hh.SubItems.Add(h.SubItems(2).Text)
                    hh.SubItems.Add(Format(CDate(h.SubItems(3).Text), "SHORT DATE"))
                    hh.SubItems.Add(Format(CDec(h.SubItems(4).Text), "#,##0.00##"))
                    hh.SubItems.Add(CStr(CLng(h.SubItems(5).Text)))

                    hh.ImageIndex = h.ImageIndex

                End If

            Next

        Catch
        Finally
            ' Selecting the first match raises SelectedIndexChanged, which sets lngManBOMID and
            ' enables OK.
            If lvwBOM.Items.Count > 0 Then
                lvwBOM.Items(0).Selected = True
            End If

            lvwBOM.EndUpdate()

        End Try


    End Sub

End Class
End Namespace
