' Builds the forms-setup screen for either the global settings or this machine's local settings,
' depending on the choice made in a small modal dialog shown first. LoadTheForm adjusts which
' controls show, then uses clFormsSets to fill dozens of text boxes and check boxes, passing
' GlobalSet or LocalSet to every read. In local mode it also lists the installed printers in each
' printer combo and preselects the saved printer. It then fills three C1FlexGrid grids from
' clFormDocSets and clFormLabelDocSets. The blnGlobalSetsLoaded flag set early on drives every
' later branch, and the Finally block restores grid redraw on every exit path.
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmFormsSetup
    Inherits System.Windows.Forms.Form

#Region " Methods "

    ''' <summary>
    ''' Loads the form.
    ''' </summary>
    Private Sub LoadTheForm()

        ' Every exit from here runs the Finally block: cancelling the dialog, an exception, or a
        ' normal finish. So grid redraw is always restored and the mSystemVariables.cn close check
        ' always runs.
        Try

            ' The set-chooser dialog is modal and owned by this form. Its result and its optGlobal
            ' state are the only inputs that decide between global and local mode.
            Dim OpeningSet As New frmFormsSetupSet
            Dim OpeningResult As DialogResult = OpeningSet.ShowDialog(Me)
            ' The radio button state must be read before Dispose on the next line, because the
            ' dialog's controls are released there.
            Dim blnOpenGlobal As Boolean = OpeningSet.optGlobal.Checked
            ' The dialog is disposed explicitly because a form shown with ShowDialog is not
            ' disposed when it closes.
            OpeningSet.Dispose()

            ' Any result other than OK, such as Cancel or closing the dialog, closes this form
            ' before any settings are read or any grids are filled.
            If OpeningResult <> DialogResult.OK Then

                Me.Close()

                Exit Sub

            End If

            ' blnGlobalSetsLoaded is set in both branches and read everywhere below. It decides
            ' which set each Read call uses, whether printer combos are filled, and whether empty
            ' grid printers are replaced.
            If blnOpenGlobal Then

                ' Marks the global path. Every later test of the flag routes reads to GlobalSet
                ' and skips the local printer handling.
                blnGlobalSetsLoaded = True
                Me.Text += " (Global)"

                ' The local-only clear buttons are hidden here and made visible in the local
                ' branch. Their state is therefore set explicitly whichever mode was chosen.
                Me.cmdClearAllLcl.Visible = False
                Me.cmdClearLcl.Visible = False

                ' In global mode the set names are typed into the text boxes, so the name combos
                ' are hidden. The local branch does the reverse and hides the text boxes instead.
                Me.cboInvDocName.Visible = False
                Me.cboSODocName.Visible = False
                Me.cboLabelDocName.Visible = False

                ' Column 4 of both document grids holds the printer name (see the grid fill
                ' below). It is hidden in global mode, and the remaining name, type and form
                ' columns are widened to use the space.
                Me.flxInvDoc.Cols(4).Visible = False
                Me.flxInvDoc.Cols(0).Width = 200
                Me.flxInvDoc.Cols(1).Width = 170
                Me.flxInvDoc.Cols(3).Width = 380

                ' The sales-order grid has the same column layout as the invoice grid, so it gets
                ' the same hide-and-resize treatment.
                Me.flxSODoc.Cols(4).Visible = False
                Me.flxSODoc.Cols(0).Width = 200
                Me.flxSODoc.Cols(1).Width = 170
                Me.flxSODoc.Cols(3).Width = 380

                ' The label grid has no type column, so its printer sits in column 3. Only the
                ' name and form columns are resized.
                Me.flxLabelDoc.Cols(3).Visible = False
                Me.flxLabelDoc.Cols(0).Width = 200
                Me.flxLabelDoc.Cols(2).Width = 380

            Else

                ' Local mode; every Read call below passes LocalSet, and empty grid printers are
                ' replaced with DEFAULT.
                blnGlobalSetsLoaded = False
                ' The window title records which machine's local settings are being edited, using
                ' the current computer name.
                Me.Text += " (Local - " & Environment.MachineName & ")"

                Me.cmdClearAllLcl.Visible = True
                Me.cmdClearLcl.Visible = True

                ' In local mode existing sets are chosen from the name combos rather than typed
                ' in, so the text boxes are hidden. The type combos are disabled as well.
                Me.txtInvDocName.Visible = False
                Me.txtSODocName.Visible = False
                Me.txtLabelDocName.Visible = False

                Me.cboInvDocType.Enabled = False
                Me.cboSODocType.Enabled = False

                ' This first load passes True as its first argument, the same value the global
                ' path passes further down. Its only use here is to supply set names for the
                ' combos. oFormDocSets is replaced by a second construction after this branch, so
                ' the grids are filled from that later instance, not this one.
                oFormDocSets = New clFormDocSets(True, 0, False, False)

                Dim intCunter As Integer

                'identify document sets to be loaded into combo boxes
                For intCunter = 0 To oFormDocSets.Count - 1

                    'determine set type
                    Select Case oFormDocSets(intCunter).Type

                        'if invoice
                        Case 5, 6

                            'Add name to list
                            Me.cboInvDocName.Items.Add(oFormDocSets(intCunter).Name)

                            'other sets
                        Case Else

                            'Add name to list
                            Me.cboSODocName.Items.Add(oFormDocSets(intCunter).Name)

                    End Select

                Next intCunter

                ' Like the document sets above, this label-set instance only feeds cboLabelDocName
                ' and is replaced after the branch.
                oFormLabelDocSets = New clFormLabelDocSets(True, False, False)

                'identify document sets to be loaded into combo boxes
                For intCunter = 0 To oFormLabelDocSets.Count - 1

                    'Add name to list
                    Me.cboLabelDocName.Items.Add(oFormLabelDocSets(intCunter).Name)

                Next intCunter

                'disable them if there are no sets that can be edited
                If Me.cboInvDocName.Items.Count = 0 Then

                    ' With no selectable invoice set names, the whole invoice panel is disabled
                    ' and its message panel is shown instead.
                    Me.pnlRecDocs.Enabled = False
                    Me.pnlRecDocsMsg.Visible = True

                End If

                'disable them if there are no sets that can be edited
                If Me.cboSODocName.Items.Count = 0 Then

                    ' Same rule for sales-order sets: an empty cboSODocName disables the panel and
                    ' reveals pnlSODocsMsg.
                    Me.pnlSalesOrderDocs.Enabled = False
                    Me.pnlSODocsMsg.Visible = True

                End If

                'disable them if there are no sets that can be edited
                If Me.cboLabelDocName.Items.Count = 0 Then

                    ' Same rule for label sets: an empty cboLabelDocName disables pnlLabelDocs and
                    ' shows its message panel.
                    Me.pnlLabelDocs.Enabled = False
                    Me.pnlLabelDocsMsg.Visible = True

                End If

            End If

            'load the forms sets
            oForms = New clFormsSets
            ' Reloaded with the mode flag, so the grids below show the sets for the chosen mode.
            ' In local mode this instance replaces the one built above for the combos.
            oFormDocSets = New clFormDocSets(blnGlobalSetsLoaded, 0, False, False)
            ' The label sets are reloaded the same way, with the mode flag as the first argument.
            oFormLabelDocSets = New clFormLabelDocSets(blnGlobalSetsLoaded, False, False)

            'load global sets
            If blnGlobalSetsLoaded Then

                'see if there is anything specific to be loaded
                Me.txtPO.Text = oForms.ReadPO(clFormsSets.FormsSet.GlobalSet)
                ' Every read in this block passes GlobalSet. The Else block repeats the same reads
                ' in the same order with LocalSet, so any new setting has to be added to both
                ' blocks to behave the same in each mode.
                Me.txtPI.Text = oForms.ReadPI(clFormsSets.FormsSet.GlobalSet)
                Me.txtPOS.Text = oForms.ReadPOS(clFormsSets.FormsSet.GlobalSet)
                Me.txtDN.Text = oForms.ReadDN(clFormsSets.FormsSet.GlobalSet)
                Me.txtDA.Text = oForms.ReadDA(clFormsSets.FormsSet.GlobalSet)
                Me.txtHP.Text = oForms.ReadHP(clFormsSets.FormsSet.GlobalSet)
                Me.txtST.Text = oForms.ReadST(clFormsSets.FormsSet.GlobalSet)
                Me.txtSTBBF.Text = oForms.ReadSTBBF(clFormsSets.FormsSet.GlobalSet)
                Me.txtSTSLS.Text = oForms.ReadSTSLS(clFormsSets.FormsSet.GlobalSet)
                Me.txtOSOS.Text = oForms.ReadOSOS(clFormsSets.FormsSet.GlobalSet)
                Me.txtRC.Text = oForms.ReadRC(clFormsSets.FormsSet.GlobalSet)
                Me.txtRM.Text = oForms.ReadRM(clFormsSets.FormsSet.GlobalSet)
                Me.txtRecMessageSI.Text = oForms.ReadReceivablesEmailSI(clFormsSets.FormsSet.GlobalSet)
                Me.txtRecMessageDA.Text = oForms.ReadReceivablesEmailDA(clFormsSets.FormsSet.GlobalSet)
                Me.txtRecMessageSO.Text = oForms.ReadReceivablesEmailSO(clFormsSets.FormsSet.GlobalSet)
                Me.txtRecMessageSQ.Text = oForms.ReadReceivablesEmailSQ(clFormsSets.FormsSet.GlobalSet)
                Me.txtRecMessageFQ.Text = oForms.ReadReceivablesEmailFQ(clFormsSets.FormsSet.GlobalSet)
                Me.txtRecMessageCN.Text = oForms.ReadReceivablesEmailCN(clFormsSets.FormsSet.GlobalSet)
                Me.txtRecMessageCR.Text = oForms.ReadReceivablesEmailCR(clFormsSets.FormsSet.GlobalSet)
                Me.txtRecMessageRC.Text = oForms.ReadReceivablesEmailRC(clFormsSets.FormsSet.GlobalSet)
                Me.txtRecMessageCL.Text = oForms.ReadReceivablesEmailCL(clFormsSets.FormsSet.GlobalSet)
                Me.txtRecMessagePL.Text = oForms.ReadReceivablesEmailPL(clFormsSets.FormsSet.GlobalSet)
                Me.txtRecMessageST.Text = oForms.ReadReceivablesEmailST(clFormsSets.FormsSet.GlobalSet)
                Me.txtRecMessageOverdueInvoices.Text = oForms.ReadReceivablesEmailOverdueInvoices(clFormsSets.FormsSet.GlobalSet)
                Me.txtRecMessageOSOS.Text = oForms.ReadReceivablesEmailOSOS(clFormsSets.FormsSet.GlobalSet)
                Me.txtPayMessagePI.Text = oForms.ReadPayablesEmailPI(clFormsSets.FormsSet.GlobalSet)
                Me.txtPayMessagePO.Text = oForms.ReadPayablesEmailPO(clFormsSets.FormsSet.GlobalSet)
                Me.txtPayMessagePQ.Text = oForms.ReadPayablesEmailPQ(clFormsSets.FormsSet.GlobalSet)
                Me.txtPayMessageDN.Text = oForms.ReadPayablesEmailDN(clFormsSets.FormsSet.GlobalSet)
                Me.txtPayMessagePY.Text = oForms.ReadPayablesEmailPY(clFormsSets.FormsSet.GlobalSet)
                Me.txtPayMessagePYA.Text = oForms.ReadPayablesEmailPYA(clFormsSets.FormsSet.GlobalSet)
                Me.txtWHMessageGRV.Text = oForms.ReadWarehouseEmailGRV(clFormsSets.FormsSet.GlobalSet)
                Me.txtWHMessageSP.Text = oForms.ReadWarehouseEmailSP(clFormsSets.FormsSet.GlobalSet)
                Me.txtWHMessagePS.Text = oForms.ReadWarehouseEmailPS(clFormsSets.FormsSet.GlobalSet)
                Me.txtWHMessageMF.Text = oForms.ReadWarehouseEmailMF(clFormsSets.FormsSet.GlobalSet)
                Me.txtWHMessageBL.Text = oForms.ReadWarehouseEmailBL(clFormsSets.FormsSet.GlobalSet)
                Me.txtRQ.Text = oForms.ReadRQ(clFormsSets.FormsSet.GlobalSet)
                Me.txtRFQ.Text = oForms.ReadRFQ(clFormsSets.FormsSet.GlobalSet)
                Me.txtGR.Text = oForms.ReadGR(clFormsSets.FormsSet.GlobalSet)
                Me.txtTK.Text = oForms.ReadTK(clFormsSets.FormsSet.GlobalSet)
                Me.txtSP.Text = oForms.ReadSP(clFormsSets.FormsSet.GlobalSet)
                Me.txtSH.Text = oForms.ReadSH(clFormsSets.FormsSet.GlobalSet)
                Me.txtMS.Text = oForms.ReadMS(clFormsSets.FormsSet.GlobalSet)
                Me.txtSHLBL.Text = oForms.ReadSHLBL(clFormsSets.FormsSet.GlobalSet)
                Me.txtMSLBL.Text = oForms.ReadMSLBL(clFormsSets.FormsSet.GlobalSet)
                Me.txtCol1.Text = oForms.ReadCollection1(clFormsSets.FormsSet.GlobalSet)
                Me.txtCol2.Text = oForms.ReadCollection2(clFormsSets.FormsSet.GlobalSet)
                Me.txtCol3.Text = oForms.ReadCollection3(clFormsSets.FormsSet.GlobalSet)
                Me.txtInvPL.Text = oForms.ReadInvPL(clFormsSets.FormsSet.GlobalSet)
                Me.txtInvADJ.Text = oForms.ReadInvADJ(clFormsSets.FormsSet.GlobalSet)
                Me.txtInvIntReq.Text = oForms.ReadInvIntReq(clFormsSets.FormsSet.GlobalSet)
                Me.txtInvIssReq.Text = oForms.ReadInvIssReq(clFormsSets.FormsSet.GlobalSet)
                Me.txtInvBT.Text = oForms.ReadInvBT(clFormsSets.FormsSet.GlobalSet)
                Me.txtInvBTO.Text = oForms.ReadInvBTO(clFormsSets.FormsSet.GlobalSet)
                Me.txtInvBTR.Text = oForms.ReadInvBTR(clFormsSets.FormsSet.GlobalSet)
                Me.txtInvTRF.Text = oForms.ReadInvTRF(clFormsSets.FormsSet.GlobalSet)
                Me.txtInvWO.Text = oForms.ReadInvWO(clFormsSets.FormsSet.GlobalSet)
                Me.txtRMApproved.Text = oForms.ReadRMApproved(clFormsSets.FormsSet.GlobalSet)
                ' These two reads return values assigned straight to the Checked property of check
                ' boxes, not to text boxes.
                Me.chkTKDisplayTotals.Checked = oForms.ReadTKShowTotalsOnDoc(clFormsSets.FormsSet.GlobalSet)
                Me.chkSPDisplayTotals.Checked = oForms.ReadSPShowTotalsOnDoc(clFormsSets.FormsSet.GlobalSet)
                ' txtAir is filled by ReadVoucher. In local mode its printer combo cboAir is
                ' matched against PrinterVoucher, so the Air controls and Voucher members belong
                ' together.
                Me.txtAir.Text = oForms.ReadVoucher(clFormsSets.FormsSet.GlobalSet)
                Me.txtHPCS.Text = oForms.ReadHPCS(clFormsSets.FormsSet.GlobalSet)
                Me.txtManJob.Text = oForms.ReadManJob(clFormsSets.FormsSet.GlobalSet)
                Me.txtManWIP.Text = oForms.ReadManWIP(clFormsSets.FormsSet.GlobalSet)

                'load local sets
            Else

                'see if there is anything specific to be loaded
                Me.txtPO.Text = oForms.ReadPO(clFormsSets.FormsSet.LocalSet)
                ' Mirror of the global block with LocalSet. Keep the two lists in step when adding
                ' or removing a setting.
                Me.txtPI.Text = oForms.ReadPI(clFormsSets.FormsSet.LocalSet)
                Me.txtPOS.Text = oForms.ReadPOS(clFormsSets.FormsSet.LocalSet)
                Me.txtDN.Text = oForms.ReadDN(clFormsSets.FormsSet.LocalSet)
                Me.txtDA.Text = oForms.ReadDA(clFormsSets.FormsSet.LocalSet)
                Me.txtHP.Text = oForms.ReadHP(clFormsSets.FormsSet.LocalSet)
                Me.txtST.Text = oForms.ReadST(clFormsSets.FormsSet.LocalSet)
                Me.txtSTBBF.Text = oForms.ReadSTBBF(clFormsSets.FormsSet.LocalSet)
                Me.txtSTSLS.Text = oForms.ReadSTSLS(clFormsSets.FormsSet.LocalSet)
                Me.txtOSOS.Text = oForms.ReadOSOS(clFormsSets.FormsSet.LocalSet)
                Me.txtRC.Text = oForms.ReadRC(clFormsSets.FormsSet.LocalSet)
                Me.txtRM.Text = oForms.ReadRM(clFormsSets.FormsSet.LocalSet)
                Me.txtRecMessageSI.Text = oForms.ReadReceivablesEmailSI(clFormsSets.FormsSet.LocalSet)
                Me.txtRecMessageDA.Text = oForms.ReadReceivablesEmailDA(clFormsSets.FormsSet.LocalSet)
                Me.txtRecMessageSO.Text = oForms.ReadReceivablesEmailSO(clFormsSets.FormsSet.LocalSet)
                Me.txtRecMessageSQ.Text = oForms.ReadReceivablesEmailSQ(clFormsSets.FormsSet.LocalSet)
                Me.txtRecMessageFQ.Text = oForms.ReadReceivablesEmailFQ(clFormsSets.FormsSet.LocalSet)
                Me.txtRecMessageCN.Text = oForms.ReadReceivablesEmailCN(clFormsSets.FormsSet.LocalSet)
                Me.txtRecMessageCR.Text = oForms.ReadReceivablesEmailCR(clFormsSets.FormsSet.LocalSet)
                Me.txtRecMessageRC.Text = oForms.ReadReceivablesEmailRC(clFormsSets.FormsSet.LocalSet)
                Me.txtRecMessageCL.Text = oForms.ReadReceivablesEmailCL(clFormsSets.FormsSet.LocalSet)
                Me.txtRecMessagePL.Text = oForms.ReadReceivablesEmailPL(clFormsSets.FormsSet.LocalSet)
                Me.txtRecMessageST.Text = oForms.ReadReceivablesEmailST(clFormsSets.FormsSet.LocalSet)
                Me.txtRecMessageOverdueInvoices.Text = oForms.ReadReceivablesEmailOverdueInvoices(clFormsSets.FormsSet.LocalSet)
                Me.txtRecMessageOSOS.Text = oForms.ReadReceivablesEmailOSOS(clFormsSets.FormsSet.LocalSet)
                Me.txtPayMessagePI.Text = oForms.ReadPayablesEmailPI(clFormsSets.FormsSet.LocalSet)
                Me.txtPayMessagePO.Text = oForms.ReadPayablesEmailPO(clFormsSets.FormsSet.LocalSet)
                Me.txtPayMessagePQ.Text = oForms.ReadPayablesEmailPQ(clFormsSets.FormsSet.LocalSet)
                Me.txtPayMessageDN.Text = oForms.ReadPayablesEmailDN(clFormsSets.FormsSet.LocalSet)
                Me.txtPayMessagePY.Text = oForms.ReadPayablesEmailPY(clFormsSets.FormsSet.LocalSet)
                Me.txtPayMessagePYA.Text = oForms.ReadPayablesEmailPYA(clFormsSets.FormsSet.LocalSet)
                Me.txtWHMessageGRV.Text = oForms.ReadWarehouseEmailGRV(clFormsSets.FormsSet.LocalSet)
                Me.txtWHMessageSP.Text = oForms.ReadWarehouseEmailSP(clFormsSets.FormsSet.LocalSet)
                Me.txtWHMessagePS.Text = oForms.ReadWarehouseEmailPS(clFormsSets.FormsSet.LocalSet)
                Me.txtWHMessageMF.Text = oForms.ReadWarehouseEmailMF(clFormsSets.FormsSet.LocalSet)
                Me.txtWHMessageBL.Text = oForms.ReadWarehouseEmailBL(clFormsSets.FormsSet.LocalSet)
                Me.txtRQ.Text = oForms.ReadRQ(clFormsSets.FormsSet.LocalSet)
                Me.txtRFQ.Text = oForms.ReadRFQ(clFormsSets.FormsSet.LocalSet)
                Me.txtGR.Text = oForms.ReadGR(clFormsSets.FormsSet.LocalSet)
                Me.txtTK.Text = oForms.ReadTK(clFormsSets.FormsSet.LocalSet)
                Me.txtSP.Text = oForms.ReadSP(clFormsSets.FormsSet.LocalSet)
                Me.txtSH.Text = oForms.ReadSH(clFormsSets.FormsSet.LocalSet)
                Me.txtMS.Text = oForms.ReadMS(clFormsSets.FormsSet.LocalSet)
                Me.txtSHLBL.Text = oForms.ReadSHLBL(clFormsSets.FormsSet.LocalSet)
                Me.txtMSLBL.Text = oForms.ReadMSLBL(clFormsSets.FormsSet.LocalSet)
                Me.txtCol1.Text = oForms.ReadCollection1(clFormsSets.FormsSet.LocalSet)
                Me.txtCol2.Text = oForms.ReadCollection2(clFormsSets.FormsSet.LocalSet)
                Me.txtCol3.Text = oForms.ReadCollection3(clFormsSets.FormsSet.LocalSet)
                Me.txtInvPL.Text = oForms.ReadInvPL(clFormsSets.FormsSet.LocalSet)
                Me.txtInvADJ.Text = oForms.ReadInvADJ(clFormsSets.FormsSet.LocalSet)
                Me.txtInvIntReq.Text = oForms.ReadInvIntReq(clFormsSets.FormsSet.LocalSet)
                Me.txtInvIssReq.Text = oForms.ReadInvIssReq(clFormsSets.FormsSet.LocalSet)
                Me.txtInvBT.Text = oForms.ReadInvBT(clFormsSets.FormsSet.LocalSet)
                Me.txtInvBTO.Text = oForms.ReadInvBTO(clFormsSets.FormsSet.LocalSet)
                Me.txtInvBTR.Text = oForms.ReadInvBTR(clFormsSets.FormsSet.LocalSet)
                Me.txtInvTRF.Text = oForms.ReadInvTRF(clFormsSets.FormsSet.LocalSet)
                Me.txtInvWO.Text = oForms.ReadInvWO(clFormsSets.FormsSet.LocalSet)
                Me.txtRMApproved.Text = oForms.ReadRMApproved(clFormsSets.FormsSet.LocalSet)
                Me.chkTKDisplayTotals.Checked = oForms.ReadTKShowTotalsOnDoc(clFormsSets.FormsSet.LocalSet)
                Me.chkSPDisplayTotals.Checked = oForms.ReadSPShowTotalsOnDoc(clFormsSets.FormsSet.LocalSet)
                ' As in the global block, txtAir pairs with ReadVoucher here.
                Me.txtAir.Text = oForms.ReadVoucher(clFormsSets.FormsSet.LocalSet)
                Me.txtHPCS.Text = oForms.ReadHPCS(clFormsSets.FormsSet.LocalSet)
                Me.txtManJob.Text = oForms.ReadManJob(clFormsSets.FormsSet.LocalSet)
                Me.txtManWIP.Text = oForms.ReadManWIP(clFormsSets.FormsSet.LocalSet)

                'load local printers
                For Each strPrinters As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
                    ' Each installed printer name is appended to every printer combo in
                    ' enumeration order. The combos are not cleared first, so this relies on the
                    ' form being freshly built. In global mode these combos stay empty.
                    Me.cboDN.Items.Add(strPrinters)
                    Me.cboDA.Items.Add(strPrinters)
                    Me.cboPI.Items.Add(strPrinters)
                    Me.cboPO.Items.Add(strPrinters)
                    Me.cboPOS.Items.Add(strPrinters)
                    Me.cboRC.Items.Add(strPrinters)
                    Me.cboRM.Items.Add(strPrinters)
                    Me.cboRQ.Items.Add(strPrinters)
                    Me.cboRFQ.Items.Add(strPrinters)
                    Me.cboST.Items.Add(strPrinters)
                    Me.cboSTBBF.Items.Add(strPrinters)
                    Me.cboSTSLS.Items.Add(strPrinters)
                    Me.cboSTORD.Items.Add(strPrinters)
                    Me.cboGR.Items.Add(strPrinters)
                    Me.cboLBL.Items.Add(strPrinters)
                    Me.cboTK.Items.Add(strPrinters)
                    Me.cboSP.Items.Add(strPrinters)
                    Me.cboSH.Items.Add(strPrinters)
                    Me.cboMS.Items.Add(strPrinters)
                    Me.cboSHLBL.Items.Add(strPrinters)
                    Me.cboMSLBL.Items.Add(strPrinters)
                    Me.cboCol1.Items.Add(strPrinters)
                    Me.cboCol2.Items.Add(strPrinters)
                    Me.cboCol3.Items.Add(strPrinters)
                    Me.cboInvPL.Items.Add(strPrinters)
                    Me.cboInvADJ.Items.Add(strPrinters)
                    Me.cboInvIntReq.Items.Add(strPrinters)
                    Me.cboInvIssReq.Items.Add(strPrinters)
                    Me.cboInvTRF.Items.Add(strPrinters)
                    Me.cboRMApproved.Items.Add(strPrinters)
                    ' The three document-set printer combos get the same printer list, but no
                    ' saved printer is preselected for them in this method.
                    Me.cboInvDocPrinter.Items.Add(strPrinters)
                    Me.cboSODocPrinter.Items.Add(strPrinters)
                    Me.cboAir.Items.Add(strPrinters)
                    Me.cboManJob.Items.Add(strPrinters)
                    Me.cboManWIP.Items.Add(strPrinters)
                    Me.cboInvWO.Items.Add(strPrinters)
                    Me.cboHP.Items.Add(strPrinters)
                    Me.cboHPCS.Items.Add(strPrinters)
                    Me.cboLabelDocPrinter.Items.Add(strPrinters)
                    Me.cboInvBT.Items.Add(strPrinters)
                    Me.cboInvBTO.Items.Add(strPrinters)
                    Me.cboInvBTR.Items.Add(strPrinters)
                Next

                'load default selected
                If Len(oForms.PrinterDN) = 0 Then

                    ' An empty saved printer, or an unset one, since Len of Nothing is also 0,
                    ' ticks the matching check box and leaves the combo with no selection. For
                    ' example, PrinterDN = "" gives Len 0, so chkDN is checked and cboDN keeps
                    ' SelectedIndex -1. The same pattern repeats for every printer below.
                    Me.chkDN.Checked = True

                Else

                    ' FindStringExact matches the whole item text without regard to case, and
                    ' returns -1 when the saved printer is no longer installed. Assigning -1
                    ' leaves the combo with no selection rather than raising an error. The check
                    ' box is not ticked in that case either.
                    Me.cboDN.SelectedIndex = Me.cboDN.FindStringExact(oForms.PrinterDN)

                End If

                'load default selected
                If Len(oForms.PrinterDA) = 0 Then

                    Me.chkDA.Checked = True

                Else

                    Me.cboDA.SelectedIndex = Me.cboDA.FindStringExact(oForms.PrinterDA)

                End If

                If Len(oForms.PrinterVoucher) = 0 Then

                    Me.chkAir.Checked = True

                Else

                    Me.cboAir.SelectedIndex = Me.cboAir.FindStringExact(oForms.PrinterVoucher)

                End If

                'load default selected
                If Len(oForms.PrinterHP) = 0 Then

                    Me.chkHP.Checked = True

                Else

                    Me.cboHP.SelectedIndex = Me.cboHP.FindStringExact(oForms.PrinterHP)

                End If

                If Len(oForms.PrinterHPCS) = 0 Then

                    Me.chkHPCS.Checked = True

                Else

                    Me.cboHPCS.SelectedIndex = Me.cboHPCS.FindStringExact(oForms.PrinterHPCS)

                End If

                If Len(oForms.PrinterPI) = 0 Then

                    Me.chkPI.Checked = True

                Else

                    Me.cboPI.SelectedIndex = Me.cboPI.FindStringExact(oForms.PrinterPI)

                End If

                If Len(oForms.PrinterPO) = 0 Then

                    Me.chkPO.Checked = True

                Else

                    Me.cboPO.SelectedIndex = Me.cboPO.FindStringExact(oForms.PrinterPO)

                End If

                If Len(oForms.PrinterPOS) = 0 Then

                    Me.chkPOS.Checked = True

                Else

                    Me.cboPOS.SelectedIndex = Me.cboPOS.FindStringExact(oForms.PrinterPOS)

                End If

                If Len(oForms.PrinterRC) = 0 Then

                    Me.chkRC.Checked = True

                Else

                    Me.cboRC.SelectedIndex = Me.cboRC.FindStringExact(oForms.PrinterRC)

                End If


                If Len(oForms.PrinterRM) = 0 Then

                    Me.chkRM.Checked = True

                Else

                    Me.cboRM.SelectedIndex = Me.cboRM.FindStringExact(oForms.PrinterRM)

                End If

                If Len(oForms.PrinterRQ) = 0 Then

                    Me.chkRQ.Checked = True

                Else

                    Me.cboRQ.SelectedIndex = Me.cboRQ.FindStringExact(oForms.PrinterRQ)

                End If

                If Len(oForms.PrinterRFQ) = 0 Then

                    Me.chkRFQ.Checked = True

                Else

                    Me.cboRFQ.SelectedIndex = Me.cboRFQ.FindStringExact(oForms.PrinterRFQ)

                End If

                If Len(oForms.PrinterST) = 0 Then

                    Me.chkST.Checked = True

                Else

                    Me.cboST.SelectedIndex = Me.cboST.FindStringExact(oForms.PrinterST)

                End If

                If Len(oForms.PrinterSTBBF) = 0 Then

                    Me.chkSTBBF.Checked = True

                Else

                    Me.cboSTBBF.SelectedIndex = Me.cboSTBBF.FindStringExact(oForms.PrinterSTBBF)

                End If

                If Len(oForms.PrinterSTSLS) = 0 Then

                    Me.chkSTSLS.Checked = True

                Else

                    Me.cboSTSLS.SelectedIndex = Me.cboSTSLS.FindStringExact(oForms.PrinterSTSLS)

                End If


                If Len(oForms.PrinterSTORD) = 0 Then

                    Me.chkSTORD.Checked = True

                Else

                    Me.cboSTORD.SelectedIndex = Me.cboSTORD.FindStringExact(oForms.PrinterSTORD)

                End If


                If Len(oForms.PrinterHPCS) = 0 Then

                    Me.chkHPCS.Checked = True

                Else

                    Me.cboHPCS.SelectedIndex = Me.cboHPCS.FindStringExact(oForms.PrinterHPCS)

                End If

                'load default selected
                If Len(oForms.PrinterGR) = 0 Then

                    Me.chkGR.Checked = True

                Else

                    Me.cboGR.SelectedIndex = Me.cboGR.FindStringExact(oForms.PrinterGR)

                End If

                If Len(oForms.PrinterLBL) = 0 Then

                    Me.chkLBL.Checked = True

                Else

                    Me.cboLBL.SelectedIndex = Me.cboLBL.FindStringExact(oForms.PrinterLBL)

                End If

                If Len(oForms.PrinterTK) = 0 Then

                    Me.chkTK.Checked = True

                Else

                    Me.cboTK.SelectedIndex = Me.cboTK.FindStringExact(oForms.PrinterTK)

                End If

                If Len(oForms.PrinterSP) = 0 Then

                    Me.chkSP.Checked = True

                Else

                    Me.cboSP.SelectedIndex = Me.cboSP.FindStringExact(oForms.PrinterSP)

                End If

                If Len(oForms.PrinterSH) = 0 Then

                    Me.chkSH.Checked = True

                Else

                    Me.cboSH.SelectedIndex = Me.cboSH.FindStringExact(oForms.PrinterSH)

                End If

                If Len(oForms.PrinterMS) = 0 Then

                    Me.chkMS.Checked = True

                Else

                    Me.cboMS.SelectedIndex = Me.cboMS.FindStringExact(oForms.PrinterMS)

                End If

                If Len(oForms.PrinterSHLBL) = 0 Then

                    Me.chkSHLBL.Checked = True

                Else

                    Me.cboSHLBL.SelectedIndex = Me.cboSHLBL.FindStringExact(oForms.PrinterSHLBL)

                End If

                If Len(oForms.PrinterMSLBL) = 0 Then

                    Me.chkMSLBL.Checked = True

                Else

                    Me.cboMSLBL.SelectedIndex = Me.cboMSLBL.FindStringExact(oForms.PrinterMSLBL)

                End If

                If Len(oForms.PrinterCollection1) = 0 Then

                    Me.chkCol1.Checked = True

                Else

                    Me.cboCol1.SelectedIndex = Me.cboCol1.FindStringExact(oForms.PrinterCollection1)

                End If

                If Len(oForms.PrinterCollection2) = 0 Then

                    Me.chkCol2.Checked = True

                Else

                    Me.cboCol2.SelectedIndex = Me.cboCol2.FindStringExact(oForms.PrinterCollection2)

                End If

                If Len(oForms.PrinterCollection3) = 0 Then

                    Me.chkCol3.Checked = True

                Else

                    Me.cboCol3.SelectedIndex = Me.cboCol3.FindStringExact(oForms.PrinterCollection3)

                End If

                If Len(oForms.PrinterInvPL) = 0 Then

                    Me.chkInvPL.Checked = True

                Else

                    Me.cboInvPL.SelectedIndex = Me.cboInvPL.FindStringExact(oForms.PrinterInvPL)

                End If

                If Len(oForms.PrinterInvADJ) = 0 Then

                    Me.chkInvADJ.Checked = True

                Else

                    Me.cboInvADJ.SelectedIndex = Me.cboInvADJ.FindStringExact(oForms.PrinterInvADJ)

                End If

                If Len(oForms.PrinterInvIntReq) = 0 Then

                    Me.chkInvIntReq.Checked = True

                Else

                    Me.cboInvIntReq.SelectedIndex = Me.cboInvIntReq.FindStringExact(oForms.PrinterInvIntReq)

                End If

                If Len(oForms.PrinterInvIssReq) = 0 Then

                    Me.chkInvIssReq.Checked = True

                Else

                    Me.cboInvIssReq.SelectedIndex = Me.cboInvIssReq.FindStringExact(oForms.PrinterInvIssReq)

                End If

                If Len(oForms.PrinterInvBT) = 0 Then

                    Me.chkInvBT.Checked = True

                Else

                    Me.cboInvBT.SelectedIndex = Me.cboInvBT.FindStringExact(oForms.PrinterInvBT)

                End If

                If Len(oForms.PrinterInvBTO) = 0 Then

                    Me.chkInvBTO.Checked = True

                Else

                    Me.cboInvBTO.SelectedIndex = Me.cboInvBTO.FindStringExact(oForms.PrinterInvBTO)

                End If

                If Len(oForms.PrinterInvBTR) = 0 Then

                    Me.chkInvBTR.Checked = True

                Else

                    Me.cboInvBTR.SelectedIndex = Me.cboInvBTR.FindStringExact(oForms.PrinterInvBTR)

                End If

                If Len(oForms.PrinterInvTRF) = 0 Then

                    Me.chkInvTRF.Checked = True

                Else

                    Me.cboInvTRF.SelectedIndex = Me.cboInvTRF.FindStringExact(oForms.PrinterInvTRF)

                End If

                If Len(oForms.PrinterInvWO) = 0 Then

                    Me.chkInvWO.Checked = True

                Else

                    Me.cboInvWO.SelectedIndex = Me.cboInvWO.FindStringExact(oForms.PrinterInvWO)

                End If

                If Len(oForms.PrinterRMApproved) = 0 Then

                    Me.chkRMApproved.Checked = True

                Else

                    Me.cboRMApproved.SelectedIndex = Me.cboRMApproved.FindStringExact(oForms.PrinterRMApproved)

                End If

                If Len(oForms.PrinterManJob) = 0 Then

                    Me.chkManJob.Checked = True

                Else

                    Me.cboManJob.SelectedIndex = Me.cboManJob.FindStringExact(oForms.PrinterManJob)

                End If

                If Len(oForms.PrinterManWIP) = 0 Then

                    Me.chkManWIP.Checked = True

                Else

                    Me.cboManWIP.SelectedIndex = Me.cboManWIP.FindStringExact(oForms.PrinterManWIP)

                End If

            End If

            'reset the DOC sets grid
            Me.flxSODoc.Rows.Count = 1
            ' Setting Rows.Count to 1 keeps only row 0, the header, and drops any data rows. This
            ' way the grids are rebuilt from scratch on each load.
            Me.flxInvDoc.Rows.Count = 1
            Me.flxLabelDoc.Rows.Count = 1

            'stop flexgrid redraw [performance]
            Me.flxSODoc.Redraw = False
            ' Redraw is switched off for all three grids while rows are added one by one. The
            ' Finally block switches it back on, even when an exception interrupts the fill.
            Me.flxInvDoc.Redraw = False
            Me.flxLabelDoc.Redraw = False

            'declare variables
            Dim Row As C1.Win.C1FlexGrid.Row
            ' Row and Counter are reused by both the document-set loop and the label-set loop
            ' below.
            Dim Counter As Int32

            'go through the retrieved document sets and add them to the form
            For Counter = 0 To oFormDocSets.Count - 1

                'determine set type
                Select Case oFormDocSets(Counter).Type

                    'if order, quote or credit request
                    Case Is < 5

                        'add new row
                        Row = Me.flxSODoc.Rows.Add

                        ' Document-grid columns are: 0 name, 1 readable type, 2 DocDefault, 3
                        ' Form, 4 Printer, and 5 a flag set when the printer is replaced. Global
                        ' mode hides column 4 for that reason.
                        Row(0) = oFormDocSets(Counter).Name

                        'determine set type
                        Select Case oFormDocSets(Counter).Type

                            Case 1

                                ' Only types 1 to 4 get a label. A type of 0 or below still lands
                                ' in this grid via Case Is < 5, but its column 1 stays blank.
                                Row(1) = "Sales Order"

                            Case 2

                                Row(1) = "Sales Quote"

                            Case 3

                                Row(1) = "Credit Request"

                            Case 4

                                Row(1) = "Freehand Quote"

                        End Select

                        ' The document set's values are copied as they are. Any formatting of the
                        ' cells comes from the grid's column settings, not from this code.
                        Row(2) = oFormDocSets(Counter).DocDefault
                        Row(3) = oFormDocSets(Counter).Form
                        ' Len on the cell's object value treats an unset cell and an empty string
                        ' alike, so both count as having no printer in the check below.
                        Row(4) = oFormDocSets(Counter).Printer

                        'resolve xp downloads print bug issue
                        If blnGlobalSetsLoaded = False AndAlso Len(Row(4)) = 0 Then

                            ' In local mode a set with no printer is shown as DEFAULT, with column
                            ' 5 set True. For example, a Sales Order set with Printer "" shows
                            ' DEFAULT and True. In global mode the cell stays empty and hidden.
                            Row(4) = "DEFAULT"
                            Row(5) = True

                        End If

                        'invoice sets
                    Case Else

                        'add new row
                        Row = Me.flxInvDoc.Rows.Add

                        ' This branch takes every type of 5 or above. The local combo fill uses
                        ' Case 5, 6 instead, so only types 5 and 6 are treated the same way in
                        ' both places.
                        Row(0) = oFormDocSets(Counter).Name

                        'determine set type
                        Select Case oFormDocSets(Counter).Type

                            Case 5

                                ' Only 5 and 6 get a type label. Any other type in this branch
                                ' leaves column 1 blank.
                                Row(1) = "Sales Invoice"

                            Case 6

                                Row(1) = "Sales Invoice Copy"

                        End Select

                        Row(2) = oFormDocSets(Counter).DocDefault
                        Row(3) = oFormDocSets(Counter).Form
                        ' Same column layout as the sales-order grid: printer in 4, replacement
                        ' flag in 5.
                        Row(4) = oFormDocSets(Counter).Printer

                        'resolve xp downloads print bug issue
                        If blnGlobalSetsLoaded = False AndAlso Len(Row(4)) = 0 Then

                            ' Same local-mode substitution as in the sales-order grid: an empty
                            ' printer becomes DEFAULT with the flag column set True.
                            Row(4) = "DEFAULT"
                            Row(5) = True

                        End If

                End Select

            Next Counter

            'go through the retrieved label sets and add them to the form
            For Counter = 0 To oFormLabelDocSets.Count - 1

                'add new row
                Row = Me.flxLabelDoc.Rows.Add

                ' Label-grid columns are one to the left of the document grids because there is no
                ' type column: 0 name, 1 DocDefault, 2 Form, 3 Printer, 4 flag.
                Row(0) = oFormLabelDocSets(Counter).Name
                Row(1) = oFormLabelDocSets(Counter).DocDefault
                Row(2) = oFormLabelDocSets(Counter).Form
                ' The printer column here is the one hidden in global mode when the grid is
                ' resized.
                Row(3) = oFormLabelDocSets(Counter).Printer

                'resolve xp downloads print bug issue
                If blnGlobalSetsLoaded = False AndAlso Len(Row(3)) = 0 Then

                    ' The local-mode DEFAULT substitution for labels sets column 4 as the flag,
                    ' matching the shifted layout.
                    Row(3) = "DEFAULT"
                    Row(4) = True

                End If

            Next Counter

            ' Selecting index 0 requires each type combo to hold at least one item. If one is
            ' empty, the setter throws and the Catch block reports the error and closes the form.
            Me.cboSODocType.SelectedIndex = 0
            Me.cboInvDocType.SelectedIndex = 0

            'user AP to MDap
            Call SetAPToMDaP()

            ' blnAPToMDap is read only after SetAPToMDaP has been called, so that call must stay
            ' before this test. PopulatePTbL runs only when the flag is True at this point.
            If blnAPToMDap Then

                'load radion printers
                Call PopulatePTbL()

            End If

        Catch Ex As Exception

            'show error message
            ErrorDialog.Show(Ex, Me, False)
            ' After the error is shown, the form is closed rather than left half-filled. Exit Sub
            ' still passes through Finally.
            Me.Close()

            ' This Exit Sub is reached only from the Catch block. It does not skip the Finally
            ' block that follows.
            Exit Sub

        Finally

            'allow flexgrid redraw [performance]
            Me.flxSODoc.Redraw = True
            ' Redraw is restored for all three grids on every path, including a cancelled dialog,
            ' where it was never switched off and setting it True has no further effect.
            Me.flxInvDoc.Redraw = True
            Me.flxLabelDoc.Redraw = True

            'close connection if open
            Try

                'close connection if open
                If mSystemVariables.cn.State Then mSystemVariables.cn.Close()

            Catch

            End Try

        End Try

    End Sub

#End Region

End Class
End Namespace
