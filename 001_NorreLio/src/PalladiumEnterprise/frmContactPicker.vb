' Loads customer or vendor contacts from SQL Server into a list view so the user can filter them
' and pick one or more. The constructor fixes the contact source and which options are visible,
' and Load calls RefreshForm to run the query. RefreshForm fills lvwContacts and lvwContactsCopy
' with identical rows. DoSearch rebuilds lvwContacts from lvwContactsCopy, so the copy is the
' unfiltered master. Whenever the sort changes, RefreshForm must refill the copy before filtering.
' The selection enables or disables the OK button, and activating an item clicks OK.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmContactPicker
    ''' <summary>
    ''' When True, RefreshForm returns at once and leaves both lists as they are.
    ''' </summary>
    Private blnFormLoading As Boolean = False
    ''' <summary>
    ''' Chooses the tables queried, the header of the first column and the column used for name
    ''' sorting.
    ''' </summary>
    Private enumContactsFrom As ContactOptions = ContactOptions.Customers


    Friend Enum ContactOptions
        Customers
        Vendors
    End Enum

    ''' <summary>
    ''' InitializeComponent must run first because the lines after it set properties on designer
    ''' controls. The multi-select hint label is shown only when multi-select is allowed.
    ''' </summary>
    Friend Sub New(ByVal ContactsFrom As ContactOptions,
                   Optional ByVal AllowMultiSelect As Boolean = False,
                   Optional ByVal ShowEmailOpt As Boolean = False)
        InitializeComponent()
        enumContactsFrom = ContactsFrom
        lvwContacts.MultiSelect = AllowMultiSelect
        lblMultiSelect.Visible = AllowMultiSelect
        gpxEmailFields.Visible = ShowEmailOpt
    End Sub

    Private Sub frmContactPicker_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' Column 0 shows the combined "description (name)" value of the owning customer or vendor.
        If enumContactsFrom = ContactOptions.Customers Then lvwContacts.Columns(0).Text = PL_NameCustomer
        If enumContactsFrom = ContactOptions.Vendors Then lvwContacts.Columns(0).Text = PL_NameVendors
        RefreshForm()

#Region " Font Resize "
        ' Fonts are rescaled only when the horizontal DPI is strictly between 100 and 125. For
        ' example, 120 qualifies, while 96 and 144 do not.
        Dim iDpiX As Integer
        Dim iDpiY As Integer
        Using g As Graphics = CreateGraphics()
            iDpiX = g.DpiX
            iDpiY = g.DpiY
        End Using

        If 100 < iDpiX And 125 > iDpiX Then
            Dim arrControls As New List(Of String)
            Call New FontResize().ChangeFontSize(Me, arrControls)
        End If
#End Region
    End Sub

    Private Sub RefreshForm()
        If blnFormLoading = True Then Exit Sub

        Try
            ' The connection is opened only if needed. The Finally block closes it whenever it is
            ' not closed, so a connection that was already open before this call is also closed
            ' afterwards.
            If cn.State <> ConnectionState.Open Then cn.Open()
            lvwContacts.BeginUpdate()
            lvwContacts.Items.Clear()

            lvwContactsCopy.BeginUpdate()
            lvwContactsCopy.Items.Clear()

            Dim cmd As New SqlClient.SqlCommand
            cmd.Connection = cn
            Dim strSQL As String = ""

            ' Both queries return six columns in the same order. Index 5 is the parent description
            ' followed by its code in parentheses, such as "Desc (CODE)". The inner joins leave
            ' out any contact whose parent row or job title row has no match.
            If enumContactsFrom = ContactOptions.Customers Then
                strSQL = "SELECT tblCustomerContacts.strName, tblJobTitles.strJobTitle, tblCustomerContacts.strEmail, " &
                              "tblCustomerContacts.strTel, tblCustomerContacts.strCell, " &
                              "tblCustomers.strCustDesc + ' (' + tblCustomers.strCustName + ')' " &
                              "FROM tblCustomerContacts INNER JOIN tblCustomers ON tblCustomers.strCustName = tblCustomerContacts.strCustName " &
                              "INNER JOIN tblJobTitles ON tblCustomerContacts.intJobTitle = tblJobTitles.lngID"
            ElseIf enumContactsFrom = ContactOptions.Vendors Then
                strSQL = "SELECT tblVendorContacts.strName, tblJobTitles.strJobTitle, tblVendorContacts.strEmail, tblVendorContacts.strTel, " &
                              "tblVendorContacts.strCell, " &
                              "tblVendors.strVendDesc + ' (' + tblVendors.strVendName + ')' " &
                              "FROM tblVendorContacts INNER JOIN tblVendors ON tblVendors.strVendName = tblVendorContacts.strVendName " &
                              "INNER JOIN tblJobTitles ON tblVendorContacts.intJobTitle = tblJobTitles.lngID"
            End If

            ' With name sorting off, rows are ordered by job title.
            If optSortName.Checked Then
                If enumContactsFrom = ContactOptions.Customers Then
                    strSQL = strSQL & " ORDER BY tblCustomerContacts.strName"
                ElseIf enumContactsFrom = ContactOptions.Vendors Then
                    strSQL = strSQL & " ORDER BY tblVendorContacts.strName"
                End If
            Else
                strSQL = strSQL & " ORDER BY tblJobTitles.strJobTitle"
            End If

            cmd.CommandText = strSQL
            Using r As SqlClient.SqlDataReader = cmd.ExecuteReader
                Do While r.Read
                    ' The reader's column 5 becomes the item text. Columns 0 to 4 become subitems
                    ' 1 to 5: name, job title, email, telephone and cell. DoSearch relies on this
                    ' layout.
                    Dim lvwItem As ListViewItem = lvwContacts.Items.Add(r(5))

                    lvwItem.SubItems.Add(r(0))
                    lvwItem.SubItems.Add(r(1))
                    lvwItem.SubItems.Add(r(2))
                    lvwItem.SubItems.Add(r(3))
                    lvwItem.SubItems.Add(r(4))

                    ' Add the same Items into the ListViewCopy...
                    Dim lvwItemCopy As ListViewItem = lvwContactsCopy.Items.Add(r(5))
                    lvwItemCopy.SubItems.Add(r(0))
                    lvwItemCopy.SubItems.Add(r(1))
                    lvwItemCopy.SubItems.Add(r(2))
                    lvwItemCopy.SubItems.Add(r(3))
                    lvwItemCopy.SubItems.Add(r(4))
                Loop
                r.Close()
            End Using

            ' Selecting the first row raises ItemSelectionChanged, which enables the OK button.
            If lvwContacts.Items.Count > 0 Then
                lvwContacts.Items(0).Selected = True
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' EndUpdate runs in Finally so the lists start repainting again even if the query
            ' fails.
            lvwContactsCopy.EndUpdate()

            lvwContacts.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
                ' Suppress any error closing the Connection
            End Try
        End Try
    End Sub

    Private Sub lvwContacts_ItemActivate(sender As Object, e As System.EventArgs) Handles lvwContacts.ItemActivate
        ' Double-clicking or pressing Enter on an item confirms the dialog the same way the OK
        ' button does.
        OK_Button.PerformClick()
    End Sub

    Private Sub lvwContacts_ItemSelectionChanged(sender As Object, e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lvwContacts.ItemSelectionChanged
        ' OK stays disabled while nothing is selected, including when a search matches no rows.
        OK_Button.Enabled = (lvwContacts.SelectedItems.Count > 0)
    End Sub

    Private Sub optSortName_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optSortName.CheckedChanged
        ' The copy has to be re-queried in the new order before DoSearch reapplies the current
        ' search text to it.
        RefreshForm()
        DoSearch()
    End Sub

    Private Sub txtSearch_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSearch.TextChanged
        DoSearch()
    End Sub

    Private Sub btnSearch_Click(sender As System.Object, e As System.EventArgs) Handles btnSearch.Click
        DoSearch()
    End Sub

    ''' <summary>
    ''' The search text is the argument when it is not empty, otherwise the search box text. A loose
    ''' search is a case-insensitive substring test on the item text and subitems 1 to 3
    ''' (description, name, job title, email), so telephone and cell are never searched. For
    ''' example, "sales" matches "Sales Manager". An exact search uses case-sensitive equality on
    ''' the same four fields and keeps only the first match.
    ''' </summary>
    Private Sub DoSearch(Optional ByVal SearchText As String = "", Optional ByVal ExactMatch As Boolean = False)
        Dim blnFoundSearchText As Boolean = False
        Dim strSearchText As String = ""
        If Len(SearchText) > 0 Then
            strSearchText = SearchText
        Else
            strSearchText = txtSearch.Text
        End If
        Dim lvwContactsTemp As ListView = Nothing

        lvwContactsTemp = lvwContactsCopy

        lvwContacts.BeginUpdate()
        lvwContacts.Items.Clear()

        Try
            ' The loop reads the unfiltered copy, so rows hidden by an earlier search come back
            ' when the text is shortened.
            For i As Integer = 0 To lvwContactsTemp.Items.Count - 1
                blnFoundSearchText = False
                Dim lvwItemTemp As ListViewItem = lvwContactsTemp.Items(i)

                ' Empty search text keeps every row.
                If Len(strSearchText) = 0 Then
                    blnFoundSearchText = True
                ElseIf Not ExactMatch Then
                    If InStr(lvwItemTemp.Text, strSearchText, CompareMethod.Text) > 0 Then
                        blnFoundSearchText = True
                    End If
                    If InStr(lvwItemTemp.SubItems(1).Text, strSearchText, CompareMethod.Text) > 0 Then
                        blnFoundSearchText = True
                    End If
                    If InStr(lvwItemTemp.SubItems(2).Text, strSearchText, CompareMethod.Text) > 0 Then
                        blnFoundSearchText = True
                    End If
                    If InStr(lvwItemTemp.SubItems(3).Text, strSearchText, CompareMethod.Text) > 0 Then
                        blnFoundSearchText = True
                    End If
                Else
                    If strSearchText = lvwItemTemp.Text Then blnFoundSearchText = True
                    If strSearchText = lvwItemTemp.SubItems(1).Text Then blnFoundSearchText = True
                    If strSearchText = lvwItemTemp.SubItems(2).Text Then blnFoundSearchText = True
                    If strSearchText = lvwItemTemp.SubItems(3).Text Then blnFoundSearchText = True
                End If

                If blnFoundSearchText Then
                    ' Add Data to lvwContacts
                    Dim lvwItem As ListViewItem = lvwContacts.Items.Add(lvwItemTemp.Text)
                    lvwItem.SubItems.Add(lvwItemTemp.SubItems(1).Text)
                    lvwItem.SubItems.Add(lvwItemTemp.SubItems(2).Text)
                    lvwItem.SubItems.Add(lvwItemTemp.SubItems(3).Text)
                    lvwItem.SubItems.Add(lvwItemTemp.SubItems(4).Text)
                    lvwItem.SubItems.Add(lvwItemTemp.SubItems(5).Text)

                    ' An exact search stops at the first matching row, so at most one row is
                    ' shown.
                    If ExactMatch Then Exit For
                End If
            Next

        Catch

        Finally
            ' The first match is selected so OK becomes enabled. When nothing matches, the
            ' selection is cleared, which leaves OK disabled.
            If lvwContacts.Items.Count > 0 Then
                lvwContacts.Items(0).Selected = True
            Else
                lvwContacts.SelectedItems.Clear()
            End If
            lvwContacts.EndUpdate()
        End Try
    End Sub
End Class
End Namespace
