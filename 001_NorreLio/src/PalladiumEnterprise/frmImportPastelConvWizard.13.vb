' Runs the conversion wizard's final import step and its navigation buttons. The open-items import
' runs each ticked import through the `dal` conversion methods inside one SQL transaction on `cn`,
' builds a summary from the count columns each call returns, and commits only after every selected
' part succeeds. Next and Previous move `intWizardStep` up or down, saving steps 1 to 11 through
' `SaveWizard` and redrawing through `RefreshForm`. Skip hides itself and replays Next. Once the
' import has committed, Cancel acts as Finish and can clear the utility tables.
Imports NorreLio.PalladiumEnterprise.mGeneralFunctions
Imports Palladium.DAL
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmImportPastelConvWizard
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Imports the selected open items, inventory values and open orders as one all-or-nothing
    ''' unit, showing progress as it goes.
    ''' </summary>
    Private Sub btnImportOpenItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportOpenItems.Click
        Dim t As SqlTransaction = Nothing

        ' Both buttons stay disabled while the import runs, because the `DoEvents` calls below
        ' process clicks and could otherwise start a second import or close the form
        ' mid-transaction.
        btnImportOpenItems.Enabled = False
        Cancel_Button.Enabled = False

        Try
            ' Each of the five sections adds two to the bar. With customers ticked and vendors
            ' not, the customer section takes it from 0 to 2 and the vendor else branch takes it
            ' to 4.
            proStatusBar.Value = 0
            proStatusBar.Maximum = 10

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' Every import below receives this same transaction and connection, so a failure in a
            ' later section also undoes the earlier sections.
            t = cn.BeginTransaction()

            lblMsgImportOpenItems.Text = ""

            If chkOpenItemCust.Checked Then
                proStatusBar.Value += 1
                ' `DoEvents` lets the bar and status label repaint during the long synchronous
                ' database calls.
                Application.DoEvents()

                lblStatus.Text = "Importing " & PL_NameCustomer & " Open Items / Balance Forward Transactions"
                Application.DoEvents()

                Dim strMessage As String = ""
                Dim dt As DataTable
                ' The returned table carries the header and balance counts read below.
                dt = dal.Conversion_ImportOpenItemCustomers(bitEvo, _
                                                     PL_oCurrentUser.UserName, mEnumerations.eTransImportType.Overwrite, _
                                                     mEnumerations.eCustVend.Customer, t, cn)

                ' `strMessage` is reassigned at the start of each row, so the label gets the text
                ' built from the last row returned.
                For Each row As DataRow In dt.Rows
                    strMessage = "Imported (" & CStr(row("intHDRRecCount")) & _
                                ") of (" & CStr(row("intHDRTotCount")) & ") " & _
                                    PL_NameCustomer & " Open Items / Balance Forward" & vbCrLf

                    strMessage &= "Updated (" & CStr(row("intCUSTRecCount")) & _
                                        ") of (" & CStr(row("intCUSTRecCount")) & ") " & _
                                             PL_NameCustomer & " Balances" & vbCrLf
                Next

                proStatusBar.Value += 1
                Application.DoEvents()

                lblMsgImportOpenItems.Text += strMessage

            Else
                ' An unticked customer section still adds its two steps, keeping the later
                ' sections' progress in step.
                proStatusBar.Value += 2
                Application.DoEvents()
            End If

            If chkOpenItemVend.Checked Then
                proStatusBar.Value += 1
                Application.DoEvents()

                lblStatus.Text = "Importing " & PL_NameVendors & " Open Items / Balance Forward Transactions"
                Application.DoEvents()

                Dim strMessage As String = ""
                Dim dt As DataTable
                ' Vendor open items use the same overwrite mode, user name and shared transaction
                ' as the customer call.
                dt = dal.Conversion_ImportOpenItemVendors(bitEvo, _
                                                     PL_oCurrentUser.UserName, mEnumerations.eTransImportType.Overwrite, _
                                                     mEnumerations.eCustVend.Customer, t, cn)

                For Each row As DataRow In dt.Rows
                    strMessage = "Imported (" & CStr(row("intHDRRecCount")) & _
                           ") of (" & CStr(row("intHDRTotCount")) & ") " & _
                               PL_NameVendors & " Open Items / Balance Forward" & vbCrLf

                    strMessage &= "Updated (" & CStr(row("intVENDRecCount")) & _
                                      ") of (" & CStr(row("intVENDRecCount")) & ") " & _
                                           PL_NameVendors & " Balances" & vbCrLf
                Next

                proStatusBar.Value += 1
                Application.DoEvents()

                lblMsgImportOpenItems.Text += strMessage

            Else
                proStatusBar.Value += 2
                Application.DoEvents()
            End If

            If chkInvValues.Checked Then
                proStatusBar.Value += 1
                Application.DoEvents()

                lblStatus.Text = "Importing Inventory Values"
                Application.DoEvents()

                Dim strMessage As String = ""
                Dim dt As DataTable
                ' This call takes only the mode flag, transaction and connection, and returns
                ' insert and total counts for inventory values.
                dt = dal.Conversion_ImportInventoryValues(bitEvo, t, cn)

                For Each row As DataRow In dt.Rows
                    strMessage = "Imported (" & CStr(row("intINVRecCount")) & _
                                ") of (" & CStr(row("intINVTotCount")) & ") Inventory Values" & vbCrLf
                Next

                proStatusBar.Value += 1
                Application.DoEvents()

                lblMsgImportOpenItems.Text += strMessage
            End If

            If chkOpenSO.Checked Then
                proStatusBar.Value += 1
                Application.DoEvents()

                lblStatus.Text = "Importing Open Sales Order Transactions"
                Application.DoEvents()

                Dim strMessage As String = ""
                Dim dt As DataTable
                dt = dal.Conversion_ImportOpenSalesOrders(bitEvo, _
                                                     PL_oCurrentUser.UserName, mEnumerations.eTransImportType.Overwrite, _
                                                     t, cn)

                For Each row As DataRow In dt.Rows
                    strMessage = "Imported (" & CStr(row("intHDRRecCount")) & _
                                ") of (" & CStr(row("intHDRTotCount")) & ") Open Sales Order Transaction Headers" & vbCrLf

                    strMessage &= "Imported (" & CStr(row("intDTLRecCount")) & _
                                ") of (" & CStr(row("intDTLTotCount")) & ") Open Sales Order Transaction Lines" & vbCrLf

                    ' The revision header and line counts are shown against the header and line
                    ' totals.
                    strMessage &= "Imported (" & CStr(row("intREVHDRRecCount")) & _
                                ") of (" & CStr(row("intHDRTotCount")) & ") Open Sales Order Transaction Revision Headers" & vbCrLf

                    strMessage &= "Imported (" & CStr(row("intREVDTLRecCount")) & _
                                ") of (" & CStr(row("intDTLTotCount")) & ") Open Sales Order Transaction Revision Lines" & vbCrLf
                Next
                proStatusBar.Value += 1
                Application.DoEvents()

                lblMsgImportOpenItems.Text += strMessage
            End If

            If chkOpenPO.Checked Then
                proStatusBar.Value += 1
                Application.DoEvents()

                lblStatus.Text = "Importing Open Purchase Order Transactions"
                Application.DoEvents()

                Dim strMessage As String = ""
                Dim dt As DataTable
                dt = dal.Conversion_ImportOpenPurchaseOrders(bitEvo, _
                                                     PL_oCurrentUser.UserName, mEnumerations.eTransImportType.Overwrite, _
                                                     t, cn)

                For Each row As DataRow In dt.Rows
                    strMessage = "Imported (" & CStr(row("intHDRRecCount")) & _
                                ") of (" & CStr(row("intHDRTotCount")) & ") Open Purchase Order Transaction Headers" & vbCrLf

                    strMessage &= "Imported (" & CStr(row("intDTLRecCount")) & _
                                ") of (" & CStr(row("intDTLTotCount")) & ") Open Purchase Order Transaction Lines" & vbCrLf

                    strMessage &= "Imported (" & CStr(row("intREVHDRRecCount")) & _
                                ") of (" & CStr(row("intHDRTotCount")) & ") Open Purchase Order Transaction Revision Headers" & vbCrLf

                    strMessage &= "Imported (" & CStr(row("intREVDTLRecCount")) & _
                                ") of (" & CStr(row("intDTLTotCount")) & ") Open Purchase Order Transaction Revision Lines" & vbCrLf
                Next
                proStatusBar.Value += 1
                Application.DoEvents()

                lblMsgImportOpenItems.Text += strMessage
            End If

            ' The commit happens only after every ticked section has returned without an
            ' exception.
            t.Commit()

            ' After a successful import the wizard cannot move back or forward. The ticked step
            ' box and the Finish caption mark it complete for `Cancel_Button_Click`.
            btnPrevious.Enabled = False
            btnNext.Enabled = False
            chkWizOpenItem.Checked = True

            Cancel_Button.Text = "Finish"
            lblStatus.Text = ""
            proStatusBar.Value = 0
        Catch ex As Exception
            Try
                ' A failed rollback is swallowed so that the original exception is the one
                ' reported.
                If Not t Is Nothing Then t.Rollback()
            Catch
            End Try

            ErrorDialog.Show(ex, Me, False)
        Finally
            ' This runs on success and on failure, so the user can retry or close. The connection
            ' is closed even though the method opened it only when it was not already open.
            btnImportOpenItems.Enabled = True
            Cancel_Button.Enabled = True

            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Steps past 16 are ignored. Otherwise the current step is validated or recorded, then the
    ''' step number advances and the form redraws.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click

        If intWizardStep > 16 Then
            Exit Sub

        Else

            Select Case intWizardStep
                Case 1 To 11
                    ' On step 1 the user must confirm that all source data has been imported, and
                    ' the integrity check matching `bitEvo` must pass, before the wizard moves on.
                    If intWizardStep = 1 Then
                        Dim strMessage As String = ""

                        If bitEvo = False Then
                            strMessage = "Pervasive SQL "
                        End If

                        If MessageBox.Show(String.Format("All {0}Data must be Imported to prevent Problems during the Conversion Utility Steps." & vbCrLf & vbCrLf & PL_MessageDisplay, strMessage), _
                                        Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                            Exit Sub
                        End If

                        If bitEvo Then
                            If Not CheckEvoDataIntegrity() Then Exit Sub
                        Else
                            If Not CheckPastelDataIntegrity() Then Exit Sub
                        End If

                    ElseIf intWizardStep = 7 Then 'Validate Mapping has been Completed
                        Try
                            If chkWizProjects.Checked = False Then
                                ' The loop starts at row 1, skipping row 0 of `flxProjects`, and
                                ' looks for a blank column 4. Answering No stays on the step.
                                ' Answering Yes stops the loop, so the warning appears at most
                                ' once.
                                For intRow As Integer = 1 To flxProjects.Rows.Count - 1
                                    If CStr(flxProjects(intRow, 4)) = "" Then
                                        If MessageBox.Show("Projects / Job Costing Mapping is Incomplete." & vbCrLf & vbCrLf & PL_MessageDisplay, _
                                                            Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                                            Exit Sub
                                        Else
                                            Exit For
                                        End If
                                    End If
                                Next
                            End If

                            ' This save runs only when the mapping check passed or was skipped,
                            ' because a thrown error shows the dialog and exits without advancing.
                            SaveWizard(intWizardStep)

                        Catch excpError As Exception
                            ErrorDialog.Show(excpError, Me, False)
                            Exit Sub
                        End Try

                    Else
                        SaveWizard(intWizardStep)
                    End If

                ' Steps 12 to 16 are not saved. Each one ticks a progress check box before the
                ' step advances.
                Case 12
                    chkWizCustInvHist.Checked = True

                Case 13
                    chkWizGLTranHist.Checked = True

                Case 14
                    chkWizCustInvHist.Checked = True

                Case 15
                    chkWizVendInvHist.Checked = True

                Case 16
                    chkWizOpenItem.Checked = True

            End Select

            intWizardStep += 1
            ' `False` is passed when moving forward, while `btnPrevious_Click` passes `True`.
            RefreshForm(False)
        End If
    End Sub

    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click

        ' At step 0 there is nothing before it, so the click does nothing.
        If intWizardStep <> 0 Then

            Select Case intWizardStep
                Case 1 To 11
                    ' Steps 1 to 11 are saved before going back, as Next does, so edits made on
                    ' the current step are kept.
                    SaveWizard(intWizardStep)
            End Select

            intWizardStep -= 1
            RefreshForm(True)
        End If

    End Sub

    Private Sub btnSkip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSkip.Click

        ' Next is enabled first because `PerformClick` raises `Click` only on an enabled, visible
        ' button. `btnNext_Click` then runs its normal validation and saving for the current step.
        btnSkip.Visible = False
        btnNext.Enabled = True
        btnNext.PerformClick()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        ' The caption becomes "Finish" only after the open-items import commits, so clearing the
        ' saved utility data is offered only then.
        If Cancel_Button.Text = "Finish" Then
            If MessageBox.Show("The Utility Saved Data is not required when the Conversion has been completed." & vbCrLf & vbCrLf & _
                                "Would you like to remove all the Utility Saved Data?", Application.ProductName, _
                                    MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ClearUtilityTables()
            End If

            ' Other open forms are refreshed so they pick up the converted data.
            MainForm.RefreshAllForms()
        End If

        ' The dialog closes with Cancel whether the conversion finished or was abandoned.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

End Class
End Namespace
