' Gathers what is needed to load a bill of materials: a part chosen through the inventory picker,
' a quantity, assemble or disassemble, and a work centre. On load, two combos are filled side by
' side from the active work centres. The visible one holds descriptions and the hidden one holds
' codes, so one index links a description to its code. Picking a part looks up that part's work
' centre and preselects it through the shared index. OK returns DialogResult.OK only after a part
' has been picked.
Imports NorreLio.Palladium.Common.Settings
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Picks a bill of materials to load (frmInvWorkOrders, frmInvRepacking): the item found through the
''' inventory picker as frmInvProductionJob finds it, the quantity, assemble or disassemble and the
''' work centre (cboWorkCentreSelected holds the code at cboWorkCentre's index, 0 is none).
''' </summary>
Public Class frmInvAssemblyBOM
    Inherits System.Windows.Forms.Form

    Friend WithEvents gbxAssembly As New GroupBox
    Friend WithEvents optAssemble As New RadioButton
    Friend WithEvents optDisAssemble As New RadioButton
    Friend WithEvents txtPartNumber As New TextBox
    Friend WithEvents txtDesc As New TextBox
    Friend WithEvents cmdFind As New Button
    Friend WithEvents nudBOMQty As New NumericUpDown
    Friend WithEvents cboWorkCentre As New ComboBox
    Friend WithEvents cboWorkCentreSelected As New ComboBox
    Friend WithEvents btnOK As New Button
    Friend WithEvents btnCancel As New Button

    Public Sub New()
        Text = "Load Bill of Materials"
        FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MinimizeBox = False
        MaximizeBox = False
        ClientSize = New Size(420, 190)
        gbxAssembly.SetBounds(10, 5, 400, 40)
        optAssemble.SetBounds(10, 15, 120, 20) : optAssemble.Text = "Assemble" : optAssemble.Checked = True
        optDisAssemble.SetBounds(140, 15, 120, 20) : optDisAssemble.Text = "Disassemble"
        gbxAssembly.Controls.AddRange(New Control() {optAssemble, optDisAssemble})
        txtPartNumber.SetBounds(10, 55, 150, 20)
        cmdFind.SetBounds(165, 54, 30, 22) : cmdFind.Text = "..."
        txtDesc.SetBounds(200, 55, 210, 20) : txtDesc.ReadOnly = True
        ' With four decimals and a minimum of 0.0001, the quantity can never be zero; it starts at
        ' 1.
        nudBOMQty.SetBounds(10, 85, 150, 20) : nudBOMQty.DecimalPlaces = 4 : nudBOMQty.Minimum = 0.0001D : nudBOMQty.Maximum = 9999999999999D : nudBOMQty.Value = 1
        cboWorkCentre.SetBounds(10, 115, 400, 20) : cboWorkCentre.DropDownStyle = ComboBoxStyle.DropDownList
        ' This combo is never shown; it repeats cboWorkCentre's entries as codes so that the same
        ' index gives a work centre code.
        cboWorkCentreSelected.Visible = False
        btnOK.SetBounds(250, 155, 75, 25) : btnOK.Text = "OK"
        ' Only Cancel has a preset DialogResult; OK sets its own in btnOK_Click after checking the
        ' input.
        btnCancel.SetBounds(335, 155, 75, 25) : btnCancel.Text = "Cancel" : btnCancel.DialogResult = Windows.Forms.DialogResult.Cancel
        Controls.AddRange(New Control() {gbxAssembly, txtPartNumber, cmdFind, txtDesc, nudBOMQty, cboWorkCentre, cboWorkCentreSelected, btnOK, btnCancel})
        AcceptButton = btnOK
        CancelButton = btnCancel
    End Sub

    Private Sub frmInvAssemblyBOM_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            cboWorkCentre.Items.Add("<< None >>")
            cboWorkCentreSelected.Items.Add("<< None >>")
            ' Inactive work centres are left out. Each row adds one entry to both combos, so after
            ' "<< None >>" at index 0 a row's description and code share an index.
            Dim cmdWorkCentres As New SqlClient.SqlCommand("SELECT strInvWCCode, strDesc FROM tblInvWorkCentre WHERE bitInactive = 0 ORDER BY strDesc", cn)
            Using drWorkCentres As SqlClient.SqlDataReader = cmdWorkCentres.ExecuteReader
                While drWorkCentres.Read
                    ' A null description is added as an empty entry rather than skipped, which
                    ' keeps both lists the same length.
                    cboWorkCentre.Items.Add(If(drWorkCentres.IsDBNull(1), "", CStr(drWorkCentres(1))))
                    cboWorkCentreSelected.Items.Add(CStr(drWorkCentres(0)))
                End While
            End Using
            cboWorkCentre.SelectedIndex = 0
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' ConnectionState.Closed is zero, so any other state converts to True and the
                ' connection is closed.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        Try
            ' The picker shows only items with a bill of materials and starts from the text typed
            ' in the part number box. Hiding the multiple-select controls limits the result to one
            ' part.
            Dim newInvPicker As New frmInvPickerNew(frmInvPickerNew.InvTypeFind.BOMItemsOnly, "", txtPartNumber.Text, False, "REGULAR", "", False, False, "", False, "")
            newInvPicker.tssMultipleSelect.Visible = False
            newInvPicker.cboMultipleSelect.Visible = False
            ' Cancelling the picker leaves the part, description and work centre as they were.
            If newInvPicker.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
            txtPartNumber.Text = newInvPicker.strPickedPart
            txtDesc.Text = newInvPicker.strPickedPartDesc

            'Work centre of the item
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmdWorkCentreFind As New SqlClient.SqlCommand("SELECT ISNULL(strInvWCCode,'') FROM tblInv WHERE strPartNumber = @SQPartNumber", cn)
            cmdWorkCentreFind.Parameters.AddWithValue("@SQPartNumber", txtPartNumber.Text)
            ' If the part has no row, ExecuteScalar returns Nothing, which VB treats as equal to
            ' "", so "<< None >>" is selected.
            Dim strWC As String = CStr(cmdWorkCentreFind.ExecuteScalar)
            ' The code is looked up in the hidden combo and its index is applied to the visible
            ' one. A code not in the list, such as an inactive centre, gives -1 and clears the
            ' selection.
            cboWorkCentre.SelectedIndex = IIf(strWC = "", 0, cboWorkCentreSelected.FindStringExact(strWC))
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub txtPartNumber_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPartNumber.KeyDown
        ' Pressing Enter in the part box opens the picker.
        If e.KeyCode = Keys.Enter Then cmdFind.PerformClick()
    End Sub

    Private Sub cboWorkCentre_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboWorkCentre.SelectedIndexChanged
        ' Keeps the hidden code list on the same index, so cboWorkCentreSelected.Text is the
        ' chosen code, or "<< None >>".
        cboWorkCentreSelected.SelectedIndex = cboWorkCentre.SelectedIndex
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' txtDesc is read-only and is filled only by a successful pick, so an empty description
        ' means no part has been chosen.
        If txtDesc.Text = "" Then
            ErrorDialog.Show(New InvalidUserOperationException("Select an item with a bill of materials."), Me, False)
            Exit Sub
        End If
        ' Setting DialogResult closes the modal dialog with OK.
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
End Namespace
