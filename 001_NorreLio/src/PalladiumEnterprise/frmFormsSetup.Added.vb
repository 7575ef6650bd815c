' Reads company and location data for frmFormsSetup and writes its settings back. SetAPToMDaP and
' PopulatePTbL both query through the shared mSystemVariables.cn, opening it when needed, and they
' set the form state blnAPToMDap and SetPTbL. OK_Button_Click writes every document field into
' oForms for the set that blnGlobalSetsLoaded says was loaded and saves it. It then rebuilds
' oFormLabelDocSets from flxLabelDoc and closes the form only when both steps finished without an
' exception. ClearLabelDocs resets the label-document entry controls between edits.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Members of frmFormsSetup that LoadTheForm and the label documents' Save call, and its OK and
''' Cancel.
''' </summary>
Partial Public Class frmFormsSetup

    ''' <summary>Reads the company option bitAPToMDaP (pick tickets by location) into blnAPToMDap, as frmWHPickTickets does.</summary>
    Private Sub SetAPToMDaP()
        ' Any failure, such as a failed query or a null option value, is dropped without a
        ' message, and blnAPToMDap keeps the value it had.
        Try
            If Not mSystemVariables.cn.State = ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim cmdOptions = New SqlCommand("SELECT bitAPToMDaP FROM tblCoOpts", mSystemVariables.cn)
            Using drlOptions As SqlDataReader = cmdOptions.ExecuteReader
                ' Only the first row of tblCoOpts is read, and with no rows the flag is left
                ' untouched.
                If drlOptions.HasRows Then
                    drlOptions.Read()
                    blnAPToMDap = CBool(drlOptions(0))
                End If
            End Using
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fills the pick-tickets-by-location grid (fgPTbL) with the company's locations, one row each
    ''' (location, description), when the company prints pick tickets by location; SetPTbL records
    ''' that it was filled.
    ''' </summary>
    Private Sub PopulatePTbL()
        ' Unlike SetAPToMDaP this method has no Try, so a failing query reaches the caller.
        If Not mSystemVariables.cn.State = ConnectionState.Open Then mSystemVariables.cn.Open()
        ' Cutting the grid back to its fixed rows makes a repeated call refill it instead of
        ' appending a second copy of every location.
        fgPTbL.Rows.Count = fgPTbL.Rows.Fixed
        Using rdr As SqlDataReader = New SqlCommand("SELECT strLocName, strDesc FROM tblInvLoc ORDER BY strLocName", mSystemVariables.cn).ExecuteReader
            While rdr.Read
                Dim objRow As C1.Win.C1FlexGrid.Row = fgPTbL.Rows.Add
                objRow.Item(0) = CStr(rdr(0))
                ' A location without a description shows an empty cell rather than failing on CStr
                ' of DBNull.
                objRow.Item(1) = If(IsDBNull(rdr(1)), "", CStr(rdr(1)))
            End While
        End Using
        ' This is set only after the reader has finished, so an exception part-way through leaves
        ' SetPTbL as it was.
        SetPTbL = True
    End Sub

    ''' <summary>Empties the label document's entry fields and leaves the list with no entry being added or edited.</summary>
    Private Sub ClearLabelDocs()
        ' Both Text and Tag are reset, so nothing from the last entry stays on the controls.
        txtLabelDocName.Text = ""
        txtLabelDocName.Tag = ""
        cboLabelDocName.Text = ""
        txtLabelDocForm.Text = ""
        chkLabelDocPrinterDefault.Checked = False
        cboLabelDocPrinter.Text = ""
        tsLabelDoc.Tag = ""
    End Sub

    ''' <summary>
    ''' Saves the set the form was opened on (global or this machine's): each document's form and
    ''' e-mail message as LoadTheForm read them, and in the local set this machine's printers (a
    ''' ticked default saves none); then the label documents as the grid holds them. The sales
    ''' and invoice document grids have no editing here and are left as they are stored.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Every step up to and including the label-document rebuild shares one Try. An error at
        ' any step shows the error dialog and leaves the form open.
        Try
            ' blnGlobalSetsLoaded picks the target: True writes the global set and False writes
            ' this machine's local set. The same flag also picks which label documents are
            ' replaced below.
            Dim SetToSave As clFormsSets.FormsSet = If(blnGlobalSetsLoaded, clFormsSets.FormsSet.GlobalSet, clFormsSets.FormsSet.LocalSet)
            With oForms
                ' Each UpdateXX property takes the chosen set as its argument and the field's text
                ' as its value, so every document is written to that one set.
                .UpdatePO(SetToSave) = Me.txtPO.Text
                .UpdatePI(SetToSave) = Me.txtPI.Text
                .UpdatePOS(SetToSave) = Me.txtPOS.Text
                .UpdateDN(SetToSave) = Me.txtDN.Text
                .UpdateDA(SetToSave) = Me.txtDA.Text
                .UpdateHP(SetToSave) = Me.txtHP.Text
                .UpdateST(SetToSave) = Me.txtST.Text
                .UpdateSTBBF(SetToSave) = Me.txtSTBBF.Text
                .UpdateSTSLS(SetToSave) = Me.txtSTSLS.Text
                .UpdateOSOS(SetToSave) = Me.txtOSOS.Text
                .UpdateRC(SetToSave) = Me.txtRC.Text
                .UpdateRM(SetToSave) = Me.txtRM.Text
                ' The receivables, payables and warehouse e-mail messages follow the same pattern,
                ' with one text box per document type.
                .UpdateReceivablesEmailSI(SetToSave) = Me.txtRecMessageSI.Text
                .UpdateReceivablesEmailDA(SetToSave) = Me.txtRecMessageDA.Text
                .UpdateReceivablesEmailSO(SetToSave) = Me.txtRecMessageSO.Text
                .UpdateReceivablesEmailSQ(SetToSave) = Me.txtRecMessageSQ.Text
                .UpdateReceivablesEmailFQ(SetToSave) = Me.txtRecMessageFQ.Text
                .UpdateReceivablesEmailCN(SetToSave) = Me.txtRecMessageCN.Text
                .UpdateReceivablesEmailCR(SetToSave) = Me.txtRecMessageCR.Text
                .UpdateReceivablesEmailRC(SetToSave) = Me.txtRecMessageRC.Text
                .UpdateReceivablesEmailCL(SetToSave) = Me.txtRecMessageCL.Text
                .UpdateReceivablesEmailPL(SetToSave) = Me.txtRecMessagePL.Text
                .UpdateReceivablesEmailST(SetToSave) = Me.txtRecMessageST.Text
                .UpdateReceivablesEmailOverdueInvoices(SetToSave) = Me.txtRecMessageOverdueInvoices.Text
                .UpdateReceivablesEmailOSOS(SetToSave) = Me.txtRecMessageOSOS.Text
                .UpdatePayablesEmailPI(SetToSave) = Me.txtPayMessagePI.Text
                .UpdatePayablesEmailPO(SetToSave) = Me.txtPayMessagePO.Text
                .UpdatePayablesEmailPQ(SetToSave) = Me.txtPayMessagePQ.Text
                .UpdatePayablesEmailDN(SetToSave) = Me.txtPayMessageDN.Text
                .UpdatePayablesEmailPY(SetToSave) = Me.txtPayMessagePY.Text
                .UpdatePayablesEmailPYA(SetToSave) = Me.txtPayMessagePYA.Text
                .UpdateWarehouseEmailGRV(SetToSave) = Me.txtWHMessageGRV.Text
                .UpdateWarehouseEmailSP(SetToSave) = Me.txtWHMessageSP.Text
                .UpdateWarehouseEmailPS(SetToSave) = Me.txtWHMessagePS.Text
                .UpdateWarehouseEmailMF(SetToSave) = Me.txtWHMessageMF.Text
                .UpdateWarehouseEmailBL(SetToSave) = Me.txtWHMessageBL.Text
                .UpdateRQ(SetToSave) = Me.txtRQ.Text
                .UpdateRFQ(SetToSave) = Me.txtRFQ.Text
                .UpdateGR(SetToSave) = Me.txtGR.Text
                .UpdateTK(SetToSave) = Me.txtTK.Text
                .UpdateSP(SetToSave) = Me.txtSP.Text
                .UpdateSH(SetToSave) = Me.txtSH.Text
                .UpdateMS(SetToSave) = Me.txtMS.Text
                .UpdateSHLBL(SetToSave) = Me.txtSHLBL.Text
                .UpdateMSLBL(SetToSave) = Me.txtMSLBL.Text
                .UpdateCollection1(SetToSave) = Me.txtCol1.Text
                .UpdateCollection2(SetToSave) = Me.txtCol2.Text
                .UpdateCollection3(SetToSave) = Me.txtCol3.Text
                .UpdateInvPL(SetToSave) = Me.txtInvPL.Text
                .UpdateInvADJ(SetToSave) = Me.txtInvADJ.Text
                .UpdateInvIntReq(SetToSave) = Me.txtInvIntReq.Text
                .UpdateInvIssReq(SetToSave) = Me.txtInvIssReq.Text
                .UpdateInvBT(SetToSave) = Me.txtInvBT.Text
                .UpdateInvBTO(SetToSave) = Me.txtInvBTO.Text
                .UpdateInvBTR(SetToSave) = Me.txtInvBTR.Text
                .UpdateInvTRF(SetToSave) = Me.txtInvTRF.Text
                .UpdateInvWO(SetToSave) = Me.txtInvWO.Text
                .UpdateRMApproved(SetToSave) = Me.txtRMApproved.Text
                ' These two come from check boxes, so a Boolean goes in rather than text.
                .UpdateTKShowTotalsOnDoc(SetToSave) = Me.chkTKDisplayTotals.Checked
                .UpdateSPShowTotalsOnDoc(SetToSave) = Me.chkSPDisplayTotals.Checked
                .UpdateVoucher(SetToSave) = Me.txtAir.Text
                .UpdateHPCS(SetToSave) = Me.txtHPCS.Text
                .UpdateManJob(SetToSave) = Me.txtManJob.Text
                .UpdateManWIP(SetToSave) = Me.txtManWIP.Text
                ' Printers are written only for the local set, so saving the global set leaves the
                ' printer properties of oForms as they are.
                If Not blnGlobalSetsLoaded Then
                    ' A ticked check box means the default printer and stores an empty name. With
                    ' chkDN ticked, PrinterDN becomes "" whatever cboDN shows; unticked, it takes
                    ' cboDN's text.
                    .PrinterDN = If(Me.chkDN.Checked, "", Me.cboDN.Text)
                    .PrinterDA = If(Me.chkDA.Checked, "", Me.cboDA.Text)
                    .PrinterVoucher = If(Me.chkAir.Checked, "", Me.cboAir.Text)
                    .PrinterHP = If(Me.chkHP.Checked, "", Me.cboHP.Text)
                    .PrinterHPCS = If(Me.chkHPCS.Checked, "", Me.cboHPCS.Text)
                    .PrinterPI = If(Me.chkPI.Checked, "", Me.cboPI.Text)
                    .PrinterPO = If(Me.chkPO.Checked, "", Me.cboPO.Text)
                    .PrinterPOS = If(Me.chkPOS.Checked, "", Me.cboPOS.Text)
                    .PrinterRC = If(Me.chkRC.Checked, "", Me.cboRC.Text)
                    .PrinterRM = If(Me.chkRM.Checked, "", Me.cboRM.Text)
                    .PrinterRQ = If(Me.chkRQ.Checked, "", Me.cboRQ.Text)
                    .PrinterRFQ = If(Me.chkRFQ.Checked, "", Me.cboRFQ.Text)
                    .PrinterST = If(Me.chkST.Checked, "", Me.cboST.Text)
                    .PrinterSTBBF = If(Me.chkSTBBF.Checked, "", Me.cboSTBBF.Text)
                    .PrinterSTSLS = If(Me.chkSTSLS.Checked, "", Me.cboSTSLS.Text)
                    .PrinterSTORD = If(Me.chkSTORD.Checked, "", Me.cboSTORD.Text)
                    .PrinterGR = If(Me.chkGR.Checked, "", Me.cboGR.Text)
                    .PrinterLBL = If(Me.chkLBL.Checked, "", Me.cboLBL.Text)
                    .PrinterTK = If(Me.chkTK.Checked, "", Me.cboTK.Text)
                    .PrinterSP = If(Me.chkSP.Checked, "", Me.cboSP.Text)
                    .PrinterSH = If(Me.chkSH.Checked, "", Me.cboSH.Text)
                    .PrinterMS = If(Me.chkMS.Checked, "", Me.cboMS.Text)
                    .PrinterSHLBL = If(Me.chkSHLBL.Checked, "", Me.cboSHLBL.Text)
                    .PrinterMSLBL = If(Me.chkMSLBL.Checked, "", Me.cboMSLBL.Text)
                    .PrinterCollection1 = If(Me.chkCol1.Checked, "", Me.cboCol1.Text)
                    .PrinterCollection2 = If(Me.chkCol2.Checked, "", Me.cboCol2.Text)
                    .PrinterCollection3 = If(Me.chkCol3.Checked, "", Me.cboCol3.Text)
                    .PrinterInvPL = If(Me.chkInvPL.Checked, "", Me.cboInvPL.Text)
                    .PrinterInvADJ = If(Me.chkInvADJ.Checked, "", Me.cboInvADJ.Text)
                    .PrinterInvIntReq = If(Me.chkInvIntReq.Checked, "", Me.cboInvIntReq.Text)
                    .PrinterInvIssReq = If(Me.chkInvIssReq.Checked, "", Me.cboInvIssReq.Text)
                    .PrinterInvBT = If(Me.chkInvBT.Checked, "", Me.cboInvBT.Text)
                    .PrinterInvBTO = If(Me.chkInvBTO.Checked, "", Me.cboInvBTO.Text)
                    .PrinterInvBTR = If(Me.chkInvBTR.Checked, "", Me.cboInvBTR.Text)
                    .PrinterInvTRF = If(Me.chkInvTRF.Checked, "", Me.cboInvTRF.Text)
                    .PrinterInvWO = If(Me.chkInvWO.Checked, "", Me.cboInvWO.Text)
                    .PrinterRMApproved = If(Me.chkRMApproved.Checked, "", Me.cboRMApproved.Text)
                    .PrinterManJob = If(Me.chkManJob.Checked, "", Me.cboManJob.Text)
                    .PrinterManWIP = If(Me.chkManWIP.Checked, "", Me.cboManWIP.Text)
                End If
                ' SaveSet comes last, so it runs with every assignment above already made.
                .SaveSet(SetToSave)
            End With

            ' The stored label documents of the chosen set are deleted first and rebuilt from the
            ' grid, so a row removed from the grid is also gone from storage.
            oFormLabelDocSets.Delete(blnGlobalSetsLoaded)
            ' Row 0 is skipped as the header. An empty grid adds nothing, which leaves the set
            ' empty after the delete.
            For lngRow As Integer = 1 To flxLabelDoc.Rows.Count - 1
                Dim oDoc As New cFormLabelDocs
                ' -1 is the integer value of True in VB, so global documents carry -1 and local
                ' ones 0.
                oDoc.GlobalDoc = If(blnGlobalSetsLoaded, -1, 0)
                ' Grid columns: 0 name, 1 default flag, 2 form, 3 printer, 4 use-default-printer
                ' tick.
                oDoc.Name = CStr(flxLabelDoc(lngRow, 0))
                oDoc.DocDefault = CBool(flxLabelDoc(lngRow, 1))
                oDoc.Form = CStr(flxLabelDoc(lngRow, 2))
                ' As with the document printers, a ticked column 4 stores an empty printer name
                ' instead of the name in column 3.
                oDoc.Printer = If(CBool(flxLabelDoc(lngRow, 4)), "", CStr(flxLabelDoc(lngRow, 3)))
                oFormLabelDocSets.Add(oDoc)
            Next lngRow
            ' This runs only after a local save; the global save skips it.
            If Not blnGlobalSetsLoaded Then oFormLabelDocSets.RemoveDirtyLocalSets()
        Catch ex As Exception
            ' Exit Sub skips the Close below, so the user sees the error and can correct the
            ' values and press OK again.
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        End Try

        ' This is reached only when both the forms set and the label documents were saved without
        ' an exception.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Closes without calling SaveSet or touching oFormLabelDocSets, so nothing edited on the form
    ''' is stored.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

End Class
End Namespace
