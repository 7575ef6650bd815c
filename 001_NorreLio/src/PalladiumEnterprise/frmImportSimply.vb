Imports Palladium.DataAccess.Repository
Imports Palladium.DataAccess.Repository.ControlPanel
Imports Palladium.Entities

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Picks the ACCPAC Simply company file (*.SAI), what to import from it and the defaults the
''' imports take (customer and vendor terms, inventory category and account sets);
''' frmMain_Control.ImportSimplyData runs the imports.
''' </summary>
Public Class frmImportSimply

    Private Sub frmImportSimply_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim oImportSimplyDB As New ImportSimplyDB()

            ' A term offered to receivables is allowed in 0 or 2, to payables in 1 or 2; the default
            ' terms start selected.
            Dim lstTerms As List(Of TermEntity) = oImportSimplyDB.GetTermsInfo().GetAwaiter().GetResult().ToList()
            For Each oTerm As TermEntity In lstTerms
                If oTerm.AllowedIn = 0 Or oTerm.AllowedIn = 2 Then
                    cboCustomerTerm.Items.Add(oTerm.Term)
                    If oTerm.DefCustomers Then cboCustomerTerm.SelectedItem = oTerm.Term
                End If
                If oTerm.AllowedIn = 1 Or oTerm.AllowedIn = 2 Then
                    cboVendorTerm.Items.Add(oTerm.Term)
                    If oTerm.DefVendors Then cboVendorTerm.SelectedItem = oTerm.Term
                End If
            Next

            ' Inventory sets are neither service nor buyout sets; buyout sets are in neither list.
            For Each oSet As AccountSetsEntity In oImportSimplyDB.GetAccountSets().GetAwaiter().GetResult()
                If oSet.Service Then
                    cboAcctSetServ.Items.Add(oSet.AcctSet)
                ElseIf Not oSet.Buyout Then
                    cboAcctSetInv.Items.Add(oSet.AcctSet)
                End If
            Next

            For Each oCat As InvCatEntity In New CommonAccessDB().GetInvCategory().GetAwaiter().GetResult()
                cboCategory.Items.Add(oCat.Category)
            Next

            ' The chart of accounts may only be imported into an empty ledger (account sets go with
            ' it), price lists only while there are no items.
            If oImportSimplyDB.GetCountFromAccount().GetAwaiter().GetResult() > 0 Then
                chkGL.Checked = False : chkGL.Enabled = False
                chkAccountSets.Checked = False
            End If
            If oImportSimplyDB.GetCountFromInv().GetAwaiter().GetResult() > 0 Then
                chkPricelists.Checked = False : chkPricelists.Enabled = False
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        End Try
        CheckValid()
    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Using dlg As New OpenFileDialog With {.Filter = "Simply Company Files (*.sai)|*.sai"}
            Dim strFolder As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ProgramFiles) & "\Winsim\Data"
            If IO.Directory.Exists(strFolder) Then dlg.InitialDirectory = strFolder
            If dlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then txtLocation.Text = dlg.FileName
        End Using
    End Sub

    ' OK needs the file and both terms; an inventory import also needs the category and both
    ' account sets unless the sets are linked.
    Private Sub CheckValid() Handles txtLocation.TextChanged, cboCustomerTerm.SelectedIndexChanged, cboVendorTerm.SelectedIndexChanged, _
            chkInventory.CheckedChanged, chkLinkSets.CheckedChanged, cboCategory.SelectedIndexChanged, cboAcctSetInv.SelectedIndexChanged, cboAcctSetServ.SelectedIndexChanged
        Dim blnValid As Boolean = Len(txtLocation.Text) > 0 AndAlso cboCustomerTerm.SelectedItem IsNot Nothing AndAlso cboVendorTerm.SelectedItem IsNot Nothing
        If blnValid AndAlso chkInventory.Checked Then
            If cboAcctSetInv.SelectedItem Is Nothing Or cboAcctSetServ.SelectedItem Is Nothing Then blnValid = chkLinkSets.Checked
            If cboCategory.SelectedItem Is Nothing Then blnValid = False
        End If
        OK_Button.Enabled = blnValid
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

End Class
End Namespace
