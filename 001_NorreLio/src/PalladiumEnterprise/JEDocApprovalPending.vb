' Everything is built in code: the constructor lays out a read-only, single-row-select grid with
' OK and Cancel buttons, picks one of two queries by approver type and fills the grid before the
' form is shown. The chosen document is always read from the grid's first column, so each query
' must keep the document number first. A double-click moves the current cell and then runs the
' same handler as OK, so both paths set SelectedDocNumber and DialogResult the same way.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Picker of the documents waiting for approval of one approver type: journal entries
''' (tblJournalEntryDocApprovalPending, not yet posted) or credit requests (tblOrderDoc rows with a
''' credit note approval group, not yet cleared). OK, or a double-click on a row, closes it with
''' DialogResult.OK and the chosen document in SelectedDocNumber.
''' </summary>
Public Class JEDocApprovalPending
    Inherits Form

    Private ReadOnly grdDocs As New DataGridView
    Private ReadOnly btnOK As New Button
    Private ReadOnly btnCancel As New Button

    ''' <summary>
    ''' Left empty when the form closes through Cancel, or when OK is pressed with no current row.
    ''' </summary>
    Public Property SelectedDocNumber As String = ""

    Public Sub New(approverType As mEntEnums.PL_ApproverType)
        Text = "Documents Pending Approval"
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(640, 360)
        MinimizeBox = False
        MaximizeBox = False
        ShowInTaskbar = False

        grdDocs.Dock = DockStyle.Top
        grdDocs.Height = 320
        grdDocs.ReadOnly = True
        grdDocs.AllowUserToAddRows = False
        grdDocs.AllowUserToDeleteRows = False
        grdDocs.MultiSelect = False
        grdDocs.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grdDocs.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        btnOK.Text = "OK"
        btnOK.Location = New Point(472, 328)
        btnCancel.Text = "Cancel"
        btnCancel.Location = New Point(556, 328)
        ' Only Cancel sets DialogResult on its own; OK sets it in btnOK_Click, so an empty grid
        ' keeps the form open.
        btnCancel.DialogResult = DialogResult.Cancel
        Controls.AddRange(New Control() {grdDocs, btnOK, btnCancel})
        AcceptButton = btnOK
        CancelButton = btnCancel
        AddHandler btnOK.Click, AddressOf btnOK_Click
        AddHandler grdDocs.CellDoubleClick, AddressOf grdDocs_CellDoubleClick

        Dim strSQL As String
        ' Any approver type other than CreditNoteApprover lists journal entries.
        If approverType = mEntEnums.PL_ApproverType.CreditNoteApprover Then
            strSQL = "SELECT DISTINCT ODP.strOrdDocID AS [Document], ODP.dteSystemDate AS [Date], ODP.strUserName AS [User], ODP.strCustName AS [Customer], ODP.strSoldTo AS [Name]" &
                     " FROM tblOrderDoc ODP INNER JOIN tblOrdersDoc_CNApprovals poa ON ODP.strOrdDocID = poa.strOrdDocID" &
                     " WHERE ODP.bitCleared = 0 AND ODP.intDocType = 1 AND ODP.strOrdDocID LIKE 'CR-%' ORDER BY ODP.strOrdDocID"
        Else
            strSQL = "SELECT strJENo AS [Document], dteJournalDate AS [Date], strUserName AS [User], strComment AS [Comment]" &
                     " FROM tblJournalEntryDocApprovalPending WHERE ISNULL(bitPosted, 0) = 0 ORDER BY strJENo"
        End If
        Dim dt As New DataTable
        ' The adapter opens the closed connection for Fill and closes it afterwards; the query
        ' runs in the constructor, so a database error is thrown from New.
        Using da As New SqlDataAdapter(strSQL, New SqlConnection(mSysVariables.PL_CurrentConnectionString))
            da.Fill(dt)
        End Using
        grdDocs.DataSource = dt
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs)
        ' An empty grid has no current row, so OK does nothing and the form stays open.
        If grdDocs.CurrentRow Is Nothing Then Return
        ' Column 0 is [Document] in both queries.
        SelectedDocNumber = CStr(grdDocs.CurrentRow.Cells(0).Value)
        DialogResult = DialogResult.OK
    End Sub

    Private Sub grdDocs_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs)
        ' A header cell gives RowIndex -1 and is ignored.
        If e.RowIndex < 0 Then Return
        ' Moving the current cell first makes btnOK_Click read the double-clicked row rather than
        ' the one selected before.
        grdDocs.CurrentCell = grdDocs.Rows(e.RowIndex).Cells(0)
        btnOK_Click(sender, e)
    End Sub
End Class
End Namespace
