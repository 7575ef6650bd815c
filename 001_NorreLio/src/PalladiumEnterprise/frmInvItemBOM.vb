' Lets the user choose a bill of materials: an item, one of that item's bill locations, and a
' quantity. Find, or Enter in the part box, opens the inventory picker limited to items with
' bills. The picker fills the part number and description, then LoadLocations fills the location
' list from the item's active tblManBOM rows. OK closes the dialog only when both a description
' and a location are present, and the choices stay in the Friend controls.
Imports NorreLio.Palladium.Common.Settings
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Picks a bill of materials to add to a manufacturing job (frmManufactureJobs' BOM add): the item
''' found through the inventory picker (items with a bill only), the location of one of its active
''' bills (tblManBOM) and the quantity to manufacture.
''' </summary>
Public Class frmInvItemBOM
    Inherits System.Windows.Forms.Form

    Public Enum BOMType
        Manufacturing = 0
    End Enum

    Friend WithEvents txtPartNumber As New TextBox
    Friend WithEvents txtDesc As New TextBox
    Friend WithEvents cmdFind As New Button
    Friend WithEvents cboLocation As New ComboBox
    Friend WithEvents nudQty As New NumericUpDown
    Friend WithEvents btnOK As New Button
    Friend WithEvents btnCancel As New Button

    Private m_BOMType As BOMType

    Public Sub New(ByVal Type As BOMType)
        m_BOMType = Type
        Text = "Bill of Materials"
        FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MinimizeBox = False
        MaximizeBox = False
        ClientSize = New Size(420, 150)
        txtPartNumber.SetBounds(10, 15, 150, 20)
        cmdFind.SetBounds(165, 14, 30, 22) : cmdFind.Text = "..."
        txtDesc.SetBounds(200, 15, 210, 20) : txtDesc.ReadOnly = True
        cboLocation.SetBounds(10, 45, 185, 20) : cboLocation.DropDownStyle = ComboBoxStyle.DropDownList
        ' With a minimum of 0.0001 the quantity can never be zero, and it is kept to four decimal
        ' places.
        nudQty.SetBounds(10, 75, 150, 20) : nudQty.DecimalPlaces = 4 : nudQty.Minimum = 0.0001D : nudQty.Maximum = 9999999999999D : nudQty.Value = 1
        btnOK.SetBounds(250, 115, 75, 25) : btnOK.Text = "OK"
        btnCancel.SetBounds(335, 115, 75, 25) : btnCancel.Text = "Cancel" : btnCancel.DialogResult = Windows.Forms.DialogResult.Cancel
        Controls.AddRange(New Control() {txtPartNumber, cmdFind, txtDesc, cboLocation, nudQty, btnOK, btnCancel})
        AcceptButton = btnOK
        CancelButton = btnCancel
    End Sub

    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        Try
            ' The picker starts from whatever is already typed in the part box, which narrows its
            ' search.
            Dim newInvPicker As New frmInvPickerNew(frmInvPickerNew.InvTypeFind.BOMItemsOnly, "", txtPartNumber.Text, False, "REGULAR", "", False, False, "", False, "")
            newInvPicker.tssMultipleSelect.Visible = False
            newInvPicker.cboMultipleSelect.Visible = False
            ' On cancel, the previous part, description and locations are left as they were.
            If newInvPicker.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
            txtPartNumber.Text = newInvPicker.strPickedPart
            txtDesc.Text = newInvPicker.strPickedPartDesc
            LoadLocations()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>The locations of the item's active bills, the user's default location first when it has one.</summary>
    Friend Sub LoadLocations()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            cboLocation.Items.Clear()
            ' DISTINCT gives one entry per location even when the item has several bills there,
            ' and ISNULL counts a null bitInactive as active.
            Dim cmd As New SqlClient.SqlCommand("SELECT DISTINCT strLocation FROM tblManBOM WHERE strPartNumber = @SQPartNumber AND ISNULL(bitInactive,0) = 0 ORDER BY strLocation", cn)
            cmd.Parameters.AddWithValue("@SQPartNumber", txtPartNumber.Text)
            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                While dr.Read
                    cboLocation.Items.Add(CStr(dr(0)))
                End While
            End Using
            If cboLocation.Items.Count > 0 Then
                ' FindStringExact returns -1 when the user's default location is not in the list,
                ' so Math.Max falls back to index 0, the alphabetically first location.
                cboLocation.SelectedIndex = Math.Max(0, cboLocation.FindStringExact(PL_oCurrentUser.DefaultInvLocation))
            End If
        Finally
            Try
                ' The state is read as a Boolean, so any state other than Closed (0) closes the
                ' shared connection, and errors from closing are ignored. Query errors still reach
                ' the caller, such as cmdFind_Click's handler.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub txtPartNumber_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPartNumber.KeyDown
        ' Pressing Enter in the part box runs the same search as the Find button.
        If e.KeyCode = Keys.Enter Then cmdFind.PerformClick()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' txtDesc is read-only and only the picker fills it, so a typed part number alone is not
        ' accepted.
        If txtDesc.Text = "" Or cboLocation.Text = "" Then
            ErrorDialog.Show(New InvalidUserOperationException("Select an item with a bill of materials."), Me, False)
            Exit Sub
        End If
        ' Setting DialogResult closes the modal dialog with OK.
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
End Namespace
