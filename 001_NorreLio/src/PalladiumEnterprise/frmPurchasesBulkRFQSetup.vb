' Lets the user choose vendors and unapproved lines of one RFQ document, then closes with OK or
' Cancel. Both list views are filled by SQL queries keyed on the document number given to the
' constructor, and the option buttons pick which query filter runs. Every refresh and selection
' change ends in GoodToGo, which enables OK only when the current selections are usable. The
' shared connection cn is opened at the start of each refresh and closed at the end. OK also
' refuses a large partial selection.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Namespace NorreLio.PalladiumEnterprise
Public Class frmPurchasesBulkRFQSetup
    Dim strDocNumber As String = ""

    Public Sub New(ByVal DocNumber As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        strDocNumber = DocNumber
    End Sub

    Private Sub frmPurchasesBulkRFQSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The captions follow the configured vendor label, with "s" appended for the plural.
        GroupBox3.Text = "Filter " & mSystemVariables.PL_NameVendors & "s"
        optAllVend.Text = "All " & mSystemVariables.PL_NameVendors & "s"
        optSelectedVend.Text = "Selected " & mSystemVariables.PL_NameVendors & "s"

        ' A change to these values raises their CheckedChanged handlers, and those handlers are
        ' what first fill both lists.
        optAllVend.Checked = True
        optAllItems.Checked = True

        Dim DPI_X As Integer
        Using g As Graphics = Me.CreateGraphics
            ' DpiX is a Single, and Option Strict Off lets it be converted to Integer here.
            DPI_X = g.DpiX
            Dim DPI_Y As Integer = g.DpiY
        End Using
        ' Only DPI values from 101 to 124 resize the fonts, so 120 qualifies while 96 and 144 do
        ' not.
        If DPI_X > 100 And DPI_X < 125 Then
            Dim ctrlList As New List(Of String)()
            Dim ResizeFonts As New FontResize
            ResizeFonts.ChangeFontSize(Me, ctrlList)
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Only a list that is partly selected counts toward the limit. For example, 2000 of 3000
        ' vendors plus 150 of 200 items gives 2150 and is blocked, but selecting every vendor
        ' leaves 150, which passes.
        Dim intCt As Long = 0
        If lvwVendors.Items.Count <> lvwVendors.SelectedItems.Count Then intCt += CInt(lvwVendors.SelectedItems.Count)
        If lvwItems.Items.Count <> lvwItems.SelectedItems.Count Then intCt += CInt(lvwItems.SelectedItems.Count)

        If intCt >= 2100 Then
            MessageBox.Show("Maximum Selection Limit (2100) has been Exceeded." & vbCrLf & vbCrLf & "Recommend that the Select All be used.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdSelectAllVend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAllVend.Click
        ' The button toggles: if every row is already selected it clears them all, otherwise it
        ' selects them all. An empty list does nothing.
        If lvwVendors.Items.Count = 0 Then
            Exit Sub
        ElseIf lvwVendors.SelectedItems.Count = lvwVendors.Items.Count Then
            Dim xItem As ListViewItem
            For Each xItem In lvwVendors.Items
                xItem.Selected = False
            Next xItem
        Else
            Dim xItem As ListViewItem
            For Each xItem In lvwVendors.Items
                xItem.Selected = True
            Next xItem
            lvwVendors.Focus()
        End If
        ' Each Selected change also raises SelectedIndexChanged, but this call makes sure OK
        ' reflects the final state.
        GoodToGo()
    End Sub

    Private Sub lvwVendors_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwVendors.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub optSearchVend_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSearchVend.CheckedChanged
        ' The search box is only usable in search mode.
        txtSearchVend.Enabled = optSearchVend.Checked
        If optSearchVend.Checked Then Call RefreshFormVendors()
    End Sub

    Private Sub optAllVend_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAllVend.CheckedChanged
        ' The order matters here. The reload leaves nothing selected, so the click selects every
        ' vendor, and it runs before the button and list are disabled.
        If optAllVend.Checked = True Then
            Call RefreshFormVendors()
            cmdSelectAllVend.PerformClick()
            lvwVendors.Enabled = False
            cmdSelectAllVend.Enabled = False
        Else
            lvwVendors.Enabled = True
            cmdSelectAllVend.Enabled = True
        End If
    End Sub

    Private Sub optSelectedVend_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSelectedVend.CheckedChanged
        If optSelectedVend.Checked Then Call RefreshFormVendors()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearchVend.TextChanged
        ' The query runs on every keystroke, but RefreshFormVendors skips it until the text is
        ' longer than two characters.
        Call RefreshFormVendors()
    End Sub

    Private Sub cmdSelectAllItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAllItems.Click
        If lvwItems.Items.Count = 0 Then
            Exit Sub
        ElseIf lvwItems.SelectedItems.Count = lvwItems.Items.Count Then
            Dim xItem As ListViewItem
            For Each xItem In lvwItems.Items
                xItem.Selected = False
            Next xItem
        Else
            Dim xItem As ListViewItem
            For Each xItem In lvwItems.Items
                xItem.Selected = True
            Next xItem
            lvwItems.Focus()
        End If
        GoodToGo()
    End Sub

    Private Sub lvwItems_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwItems.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub optItem_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optItem.CheckedChanged
        If optItem.Checked Then Call RefreshFormItems()
    End Sub

    Private Sub optService_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optService.CheckedChanged
        If optService.Checked Then Call RefreshFormItems()
    End Sub

    Private Sub optAllItems_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAllItems.CheckedChanged
        If optAllItems.Checked Then Call RefreshFormItems()
    End Sub

    Private Sub RefreshFormVendors()
        Try
            ' cn is shared with other code, so it is opened only if needed and is closed again in
            ' Finally.
            If cn.State <> ConnectionState.Open Then cn.Open()
            lvwVendors.BeginUpdate()
            lvwVendors.Items.Clear()
            Dim SQLcmd As New SqlClient.SqlCommand
            SQLcmd.Connection = cn
            If optSearchVend.Checked Then
                ' With two or fewer characters the list stays cleared and GoodToGo is skipped.
                ' Finally still ends the update and closes the connection.
                If Len(txtSearchVend.Text) > 2 Then
                    SQLcmd.CommandText = "SELECT strVendName, strVendDesc FROM tblOrderDocRFQVend WHERE (strOrdRFQDocID = @SQOrdRFQDocID) AND (strVendName LIKE @SQSearchBy OR strVendDesc LIKE @SQSearchBy) ORDER BY strVendName"
                    ' The text is wrapped in wildcards, so "abc" becomes "%abc%" and is matched
                    ' against both name and description.
                    SQLcmd.Parameters.AddWithValue("@SQSearchBy", ("%" & txtSearchVend.Text & "%"))
                Else
                    Exit Sub
                End If
            Else
                SQLcmd.CommandText = "SELECT strVendName, strVendDesc FROM tblOrderDocRFQVend WHERE strOrdRFQDocID = @SQOrdRFQDocID ORDER BY strVendName"
            End If
            ' This parameter is added in both branches, after the command text has been chosen.
            SQLcmd.Parameters.AddWithValue("@SQOrdRFQDocID", strDocNumber)
            Using oReader As SqlClient.SqlDataReader = SQLcmd.ExecuteReader()
                Do While oReader.Read()
                    ' Column 0 becomes the row text and column 1 its subitem. A DBNull value makes
                    ' CStr throw, which stops the load and shows the error dialog with only the
                    ' rows read so far.
                    lvwVendors.Items.Add(CStr(oReader.Item(0))).SubItems.Add(CStr(oReader.Item(1)))
                Loop
                oReader.Close()
            End Using
            Call GoodToGo()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwVendors.EndUpdate()
            Try
                ' Errors while closing are swallowed so they cannot hide the result of the
                ' refresh.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
                'Do nothing
            End Try
        End Try
    End Sub

    Private Sub RefreshFormItems()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            lvwItems.BeginUpdate()
            lvwItems.Items.Clear()
            Dim SQLcmd As New SqlClient.SqlCommand
            SQLcmd.Connection = cn
            Dim strSQL As String = ""
            ' Only lines whose bitApproved is 0 are offered.
            strSQL = "SELECT strPartNumber, strPartDesc FROM tblOrderDocRFQDT WHERE (strOrdRFQDocID = @SQOrdRFQDocID) AND (bitApproved = 0)"
            ' Item mode adds intType = 1 and Service mode adds intType = 4. All mode adds no type
            ' filter.
            If optItem.Checked = True Then
                strSQL &= " AND (intType = 1)"
            ElseIf optService.Checked = True Then
                strSQL &= " AND (intType = 4)"
            End If
            ' The ORDER BY clause is appended last so that it follows any type filter.
            strSQL &= " ORDER BY strPartNumber"
            SQLcmd.CommandText = strSQL
            SQLcmd.Parameters.AddWithValue("@SQOrdRFQDocID", strDocNumber)
            Using oReader As SqlClient.SqlDataReader = SQLcmd.ExecuteReader()
                Do While oReader.Read()
                    lvwItems.Items.Add(CStr(oReader.Item(0))).SubItems.Add(CStr(oReader.Item(1)))
                Loop
                oReader.Close()
            End Using
            Call GoodToGo()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwItems.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
                'Do nothing
            End Try
        End Try
    End Sub

    Private Sub GoodToGo()
        ' The vendor rule is met either by a selection or by All mode, because in that mode the
        ' disabled list is treated as fully chosen.
        If lvwVendors.SelectedItems.Count = 0 And optAllVend.Checked = False Then
            OK_Button.Enabled = False
            Exit Sub
        End If
        ' Items always need at least one selected row, since All items only loads the list without
        ' selecting anything.
        If lvwItems.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
            Exit Sub
        End If
        OK_Button.Enabled = True
    End Sub
End Class
End Namespace
