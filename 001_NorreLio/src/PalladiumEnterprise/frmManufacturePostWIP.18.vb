' The form imports a manufacturing WIP XML file and rejects any file whose name is already
' recorded in tblManWIP. It then fills the job number and passes the XML to a DO (pallet) or OP
' (loom) component loader, chosen by the file name. Bin allocations per grid row are kept in
' listInvBinExtRowId, keyed by the row id in grid column 17. Availability per location, bin and
' part is kept in listInvBinExt. PrepareBinForAdjust rebuilds the per-row list from a document's
' saved bins, ClearBinQty reverses a row's allocation against availability, and
' CheckBinQtyandRowIds sets enumCurrentQtyType, which decides whether ClearBinQty adds or
' subtracts.
Imports NorreLio.Palladium.Controls
Imports System.IO

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufacturePostWIP
    Inherits System.Windows.Forms.Form

#Region "Class Variables"
#End Region

#Region "frmManufacturePostWIP"

#Region "btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click"
    ''' <summary>
    ''' Runs the duplicate check, loads the XML and dispatches on the file name, with btnImport.Tag
    ''' carrying the file name throughout.
    ''' </summary>
    Private Sub btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click
        Try
            ' The form is cleared before the dialog opens, so cancelling the dialog still leaves
            ' an empty form.
            ClearForm(False)
            If (ofdXML.ShowDialog(Me) <> DialogResult.OK) Then
                Exit Sub
            End If
            Dim strFilePath As String = ofdXML.FileName
            If Len(strFilePath) > 0 Then
                ' Only the file name, without its folder, is stored and checked. A file with the
                ' same name in another folder is therefore treated as already imported.
                btnImport.Tag = IO.Path.GetFileName(strFilePath)
                Try
                    ' Uses the shared connection and opens it only if needed. The inner Finally
                    ' closes it again, so the XML loading below runs with the connection closed.
                    If mSystemVariables.cn.State <> ConnectionState.Open Then
                        mSystemVariables.cn.Open()
                    End If
                    Dim command As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT COUNT(lngID) FROM tblManWIP WHERE strFileName = @SQFileName", mSystemVariables.cn)
                    command.Parameters.AddWithValue("@SQFileName", CStr(btnImport.Tag))
                    Dim count As Integer = CInt(command.ExecuteScalar())
                    If count > 0 Then
                        ' Thrown into the surrounding Catch, which clears the tag, shows the
                        ' message and leaves the handler before anything is loaded.
                        Throw New NorreLio.Palladium.Common.Settings.InvalidUserOperationException(String.Format("The selected XML File ({0}) has already been Imported into the System.", CStr(btnImport.Tag)))
                    End If
                Catch ex As Exception
                    btnImport.Tag = ""
                    mSystemVariables.ErrorDialog.Show(ex, Me, False)
                    Exit Sub
                Finally
                    Try
                        If mSystemVariables.cn.State <> ConnectionState.Closed Then
                            mSystemVariables.cn.Close()
                        End If
                    Catch
                    End Try
                End Try
                xmlDataDoc = New System.Xml.XmlDataDocument()
                ' With no resolver, the document does not fetch external resources such as DTDs or
                ' entities while loading.
                xmlDataDoc.XmlResolver = Nothing
                xmlDataDoc.Load(strFilePath)
                If xmlDataDoc.InnerXml.Length > 0 Then
                    'WorkOrderDO - Pallet
                    If CStr(btnImport.Tag).Contains("_DO_") Then
                        ' SelectSingleNode returns only the first WONumber, so a file with several
                        ' results is keyed by the first one.
                        Dim xmlNodeWorkOrder As System.Xml.XmlNode = xmlDataDoc.SelectSingleNode("/ComponentResults/ComponentResult/WONumber")
                        If xmlNodeWorkOrder IsNot Nothing AndAlso xmlNodeWorkOrder.InnerText.Length > 0 Then
                            txtJobNumber.Text = xmlNodeWorkOrder.InnerText

                            LoadJobComponentsOnImportDO(xmlNodeWorkOrder.InnerText, xmlDataDoc.InnerXml, "")

                        End If
                        'WorkOrderOP - LOOM
                    ElseIf CStr(btnImport.Tag).Contains("_OP_") Then
                        Dim xmlNodeWorkOrder As System.Xml.XmlNode = xmlDataDoc.SelectSingleNode("/OperatingTimeResults/OperatingTimeResult/WONumber")
                        If xmlNodeWorkOrder IsNot Nothing AndAlso xmlNodeWorkOrder.InnerText.Length > 0 Then
                            txtJobNumber.Text = xmlNodeWorkOrder.InnerText
                            Dim xmlNodeWorkCenterCode As System.Xml.XmlNode = xmlDataDoc.SelectSingleNode("/OperatingTimeResults/OperatingTimeResult/WorkCenterCode")
                            If xmlNodeWorkCenterCode IsNot Nothing AndAlso xmlNodeWorkCenterCode.InnerText.Length > 0 Then
                                ' SelectedIndex 0 selects the first item in the list, and
                                ' cboWorkCentre.Text then passes that selection on to the OP
                                ' loader.
                                cboWorkCentre.Items.Add(xmlNodeWorkCenterCode.InnerText)
                                cboWorkCentre.SelectedIndex = 0
                            End If

                            LoadJobComponentsOnImportOP(xmlNodeWorkOrder.InnerText, xmlDataDoc.InnerXml, cboWorkCentre.Text)
                        End If
                    End If

                End If

            End If
        Catch ex As Exception
            ' A failure anywhere, including inside the loaders, clears the tag so no file name is
            ' left behind.
            btnImport.Tag = ""
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' Closes the connection a second time in case a loader opened it and then threw.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Reverses a row's bin allocations against shared availability. Issue quantities are added
    ''' back and return quantities are taken off. For example, availability 10 with 3 issued from
    ''' that bin becomes 13.
    ''' </summary>
    Private Sub ClearBinQty(ByVal row As Integer, Optional IsRemoveBins As Boolean = False)
        Dim rowId = CInt(flxInventory.Item(row, 17))
        Dim results = listInvBinExtRowId.Where(Function(x) x.intRowId = CInt(flxInventory.Item(row, 17))).ToList
        If (results IsNot Nothing) Then
            For Each invBinExtRowId As Global.Palladium.DAL.InvBinExt In results
                ' Matches on location, bin code and part.
                Dim index As Integer = listInvBinExt.FindIndex(Function(x) x.strLocName = invBinExtRowId.strLocName AndAlso x.strBinCode = invBinExtRowId.strBinCode AndAlso x.strPartNumber = invBinExtRowId.strPartNumber)
                If (index > -1) Then
                    If enumCurrentQtyType = EnumQtyType.IssueQty Then
                        listInvBinExt.Item(index).decAvail = listInvBinExt.Item(index).decAvail + invBinExtRowId.decIssueQty
                    ElseIf enumCurrentQtyType = EnumQtyType.ReturnQty Then
                        listInvBinExt.Item(index).decAvail = listInvBinExt.Item(index).decAvail - invBinExtRowId.decIssueQty
                    End If
                End If
            Next
        End If

        ' With IsRemoveBins, the row's allocations are dropped. Otherwise they are kept with a
        ' zero quantity, and their own decAvail is moved the same way so it matches the restored
        ' availability.
        If IsRemoveBins Then
            listInvBinExtRowId.RemoveAll(Function(x) x.intRowId = rowId)
        Else
            Dim results2 = listInvBinExtRowId.Where(Function(x) x.intRowId = rowId).ToList
            For Each invBinExtRowId As Global.Palladium.DAL.InvBinExt In results2
                If enumCurrentQtyType = EnumQtyType.IssueQty Then
                    invBinExtRowId.decAvail = invBinExtRowId.decAvail + invBinExtRowId.decIssueQty
                ElseIf enumCurrentQtyType = EnumQtyType.ReturnQty Then
                    invBinExtRowId.decAvail = invBinExtRowId.decAvail - invBinExtRowId.decIssueQty
                End If

                invBinExtRowId.decIssueQty = 0
            Next
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds listInvBinExtRowId from the bins saved for the document in txtDocNumber, adding one
    ''' entry per saved bin for each grid row from row 1 onward.
    ''' </summary>
    Private Sub PrepareBinForAdjust()
        Try
            Dim intLineId As Integer
            Dim strLocCode As String
            Dim strPartNumber As String
            Dim listInvDocDtBin As List(Of Global.Palladium.DAL.InvDocDTBin)
            listInvBinExtRowId.Clear()
            For intRow As Integer = 1 To flxInventory.Rows.Count - 1
                intLineId = CInt(flxInventory.Item(intRow, 17))
                strPartNumber = CStr(flxInventory.Item(intRow, 2))
                strLocCode = CStr(flxInventory.Item(intRow, 4))
                ' Saved bins are looked up by the value in grid column 0, while entries are keyed
                ' by the row id in column 17.
                listInvDocDtBin = dal.GetInvoiceDocBin(txtDocNumber.Text, CInt(flxInventory.Item(intRow, 0)))
                If (listInvDocDtBin IsNot Nothing) Then
                    For Each invDocDtBin As Global.Palladium.DAL.InvDocDTBin In listInvDocDtBin
                        Dim invBinExt As New Global.Palladium.DAL.InvBinExt
                        invBinExt.intRowId = intLineId
                        invBinExt.strPartNumber = strPartNumber
                        invBinExt.strLocName = strLocCode
                        invBinExt.strBinCode = invDocDtBin.strBinCode
                        invBinExt.lngBinId = invDocDtBin.lngBinId
                        invBinExt.decIssueQty = invDocDtBin.decQty
                        ' The entry copies the current availability of the matching location, bin
                        ' and part. With no match, decAvail keeps its default.
                        Dim index As Integer = listInvBinExt.FindIndex(Function(x) x.strLocName = invBinExt.strLocName AndAlso x.strBinCode = invBinExt.strBinCode AndAlso x.strPartNumber = invBinExt.strPartNumber)
                        If index > -1 Then
                            invBinExt.decAvail = listInvBinExt(index).decAvail
                        End If
                        listInvBinExtRowId.Add(invBinExt)
                    Next
                End If
            Next
        Catch ex As Exception
            ' Errors are shown, but entries added before the failure stay in the list.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Function getSum(ByVal A As Integer, ByVal B As Integer)
        Return A + B
    End Function
    ''' <summary>
    ''' VB lifted addition makes this return Nothing when either argument is Nothing.
    ''' </summary>
    Private Function getSum(ByVal A As Integer?, ByVal B As Integer?)
        Return A + B
    End Function

    ''' <summary>
    ''' For each row, the allocated decIssueQty is summed and compared with column 8 (to post) when
    ''' that is positive, or with column 9 (to return) otherwise.
    ''' </summary>
    Private Function CheckBinQtyandRowIds() As Boolean
        Try
            For i As Integer = 1 To flxInventory.Rows.Count - 1
                Dim totIssueQty = listInvBinExtRowId.Where(Function(s) s.intRowId = CInt(flxInventory.Item(i, 17))).Sum(Function(s) s.decIssueQty)
                ' When both columns are zero, enumCurrentQtyType keeps the value set by an earlier
                ' row or an earlier call.
                If CDec(flxInventory.Item(i, 8)) > 0 Then
                    enumCurrentQtyType = EnumQtyType.IssueQty
                ElseIf CDec(flxInventory.Item(i, 9)) > 0 Then
                    enumCurrentQtyType = EnumQtyType.ReturnQty
                End If
                Dim intUseQty As Decimal
                If enumCurrentQtyType = EnumQtyType.IssueQty Then
                    intUseQty = CDec(flxInventory.Item(i, 8))
                ElseIf enumCurrentQtyType = EnumQtyType.ReturnQty Then
                    intUseQty = CDec(flxInventory.Item(i, 9))
                End If
                ' For example, allocations of 2 and 3 total 5. A to-post of 5 passes, while 4
                ' shows the message and stops at this first mismatched row.
                If CDec(totIssueQty) <> intUseQty Then
                    MessageBox.Show("Issued Qty (" & CStr(totIssueQty) & ") is not equal to ToPost/ToReturn Qty (" & CStr(intUseQty) & ") on line item " & CStr(flxInventory.Item(i, 17)) & ".", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception
            ' Any exception fails the check without showing a message.
            Return False
        End Try
    End Function

#End Region

End Class
End Namespace
