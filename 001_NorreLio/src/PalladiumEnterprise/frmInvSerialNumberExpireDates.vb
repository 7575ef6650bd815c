' Lets a user pick a lot-tracked item, lists that item's lots with a nonzero quantity and an
' expiry flag, and rewrites the expiry date of one chosen lot across a fixed set of tables.
' Picking an item or typing in the search box calls RefreshForm, which reloads the list view from
' tblInvLotExt. Activating a row copies its lot number and date into the editing controls and
' enables Update. cmdUpdate_Click then runs all the UPDATE statements in one transaction on the
' shared connection cn, clears the inputs and reloads the list. Both database methods open cn when
' it isn't open and try to close it in their Finally blocks, ignoring any error from the close.
Namespace NorreLio.PalladiumEnterprise
Public Class frmInvSerialNumberExpireDates

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Setting DialogResult tells the code that opened this form with ShowDialog that the user
        ' cancelled.
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdItemLookup_Click(sender As Object, e As EventArgs) Handles cmdItemLookup.Click
        Try
            ' The picker is opened in serial/lot tracking mode, so only items of that kind can be
            ' chosen.
            Dim pInvPickForm As New frmInvPickerNew(frmInvPickerNew.InvTypeFind.SNLotTracking, "", "", False, "REGULAR", "", False, False, "", False, "")
            ' Multiple selection is hidden because only strPickedPart, a single part number, is
            ' read back below.
            pInvPickForm.tssMultipleSelect.Visible = False
            pInvPickForm.cboMultipleSelect.Visible = False

            If pInvPickForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Me.txtItem.Text = pInvPickForm.strPickedPart
                ' Reloads the lot list for the newly picked part, since RefreshForm filters on
                ' txtItem.
                RefreshForm()
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub lvwLotNumbers_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwLotNumbers.ItemActivate
        ' Column 0 holds the lot number and SubItems(2) holds the expiry date, which RefreshForm
        ' wrote with ToShortDateString; CDate parses it back under the same current culture.
        txtLotNumber.Text = lvwLotNumbers.SelectedItems.Item(0).Text
        dtpExpiryDate.Value = CDate(lvwLotNumbers.SelectedItems.Item(0).SubItems(2).Text)
        cmdUpdate.Enabled = True
        dtpExpiryDate.Focus()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        ' The list reloads only when the box is emptied or holds three or more characters. Typing
        ' "A" then "AB" leaves the list as it was, while "ABC" reloads it filtered by LIKE
        ' '%ABC%'.
        If Len(txtSearch.Text) = 0 Or Len(txtSearch.Text) > 2 Then
            RefreshForm()
        End If
    End Sub

    Private Sub cmdUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpdate.Click
        ' Declared outside the Try so that the Catch block can roll back whatever the transaction
        ' has done so far.
        Dim SQLTrans As SqlClient.SqlTransaction = Nothing

        Try

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' Every UPDATE below is bound to this transaction, so a failure in any of them undoes
            ' all of them and leaves no table holding a date that differs from the others.
            SQLTrans = cn.BeginTransaction

            ' The lot number from txtLotNumber is matched against strSerialNumber here and in
            ' every serial table below; only tblInvLotExt matches it against strLotNumber.
            Dim cmd1 As New SqlClient.SqlCommand("UPDATE tblSerialNumberTracking SET dteExpiryDate = @SQdteExpiryDate WHERE strPartNumber = @SQstrPartNumber AND strSerialNumber = @SQstrSerialNumber", cn, SQLTrans)
            cmd1.Parameters.AddWithValue("@SQstrPartNumber", txtItem.Text)
            cmd1.Parameters.AddWithValue("@SQstrSerialNumber", txtLotNumber.Text)
            cmd1.Parameters.AddWithValue("@SQdteExpiryDate", dtpExpiryDate.Value)
            cmd1.ExecuteNonQuery()

            ' The serial detail tables are filtered by part through a join. UPDATE ... FROM pairs
            ' each serial row with its document line on the document ID and intLineNo, then keeps
            ' only the lines whose strPartNumber equals the picked item. The same pattern repeats
            ' for each *Serial table that has a matching detail table.
            Dim cmd2 As New SqlClient.SqlCommand("UPDATE tblInvoiceDocDTSerial SET dteExpiryDate = @SQdteExpiryDate FROM tblInvoiceDocDT WHERE tblInvoiceDocDTSerial.strInvDocID = tblInvoiceDocDT.strInvDocID AND tblInvoiceDocDTSerial.intLineNo = tblInvoiceDocDT.intLineNo AND tblInvoiceDocDT.strPartNumber = @SQstrPartNumber AND tblInvoiceDocDTSerial.strSerialNumber = @SQstrSerialNumber", cn, SQLTrans)
            cmd2.Parameters.AddWithValue("@SQstrPartNumber", txtItem.Text)
            cmd2.Parameters.AddWithValue("@SQstrSerialNumber", txtLotNumber.Text)
            cmd2.Parameters.AddWithValue("@SQdteExpiryDate", dtpExpiryDate.Value)
            cmd2.ExecuteNonQuery()

            Dim cmd3 As New SqlClient.SqlCommand("UPDATE tblInvoiceDocPDTSerial SET dteExpiryDate = @SQdteExpiryDate FROM tblInvoiceDocPDT WHERE tblInvoiceDocPDTSerial.strInvPDocID = tblInvoiceDocPDT.strInvPDocID AND tblInvoiceDocPDTSerial.intLineNo = tblInvoiceDocPDT.intLineNo AND tblInvoiceDocPDT.strPartNumber = @SQstrPartNumber AND tblInvoiceDocPDTSerial.strSerialNumber = @SQstrSerialNumber", cn, SQLTrans)
            cmd3.Parameters.AddWithValue("@SQstrPartNumber", txtItem.Text)
            cmd3.Parameters.AddWithValue("@SQstrSerialNumber", txtLotNumber.Text)
            cmd3.Parameters.AddWithValue("@SQdteExpiryDate", dtpExpiryDate.Value)
            cmd3.ExecuteNonQuery()

            Dim cmd4 As New SqlClient.SqlCommand("UPDATE tblOrderDocDTSerial SET dteExpiryDate = @SQdteExpiryDate FROM tblOrderDocDT WHERE tblOrderDocDTSerial.strOrdDocID = tblOrderDocDT.strOrdDocID AND tblOrderDocDTSerial.intLineNo = tblOrderDocDT.intLineNo AND tblOrderDocDT.strPartNumber = @SQstrPartNumber AND tblOrderDocDTSerial.strSerialNumber = @SQstrSerialNumber", cn, SQLTrans)
            cmd4.Parameters.AddWithValue("@SQstrPartNumber", txtItem.Text)
            cmd4.Parameters.AddWithValue("@SQstrSerialNumber", txtLotNumber.Text)
            cmd4.Parameters.AddWithValue("@SQdteExpiryDate", dtpExpiryDate.Value)
            cmd4.ExecuteNonQuery()

            Dim cmd5 As New SqlClient.SqlCommand("UPDATE tblOrderDocPDTSerial SET dteExpiryDate = @SQdteExpiryDate FROM tblOrderDocPDT WHERE tblOrderDocPDTSerial.strOrdPDocID = tblOrderDocPDT.strOrdPDocID AND tblOrderDocPDTSerial.intLineNo = tblOrderDocPDT.intLineNo AND tblOrderDocPDT.strPartNumber = @SQstrPartNumber AND tblOrderDocPDTSerial.strSerialNumber = @SQstrSerialNumber", cn, SQLTrans)
            cmd5.Parameters.AddWithValue("@SQstrPartNumber", txtItem.Text)
            cmd5.Parameters.AddWithValue("@SQstrSerialNumber", txtLotNumber.Text)
            cmd5.Parameters.AddWithValue("@SQdteExpiryDate", dtpExpiryDate.Value)
            cmd5.ExecuteNonQuery()

            Dim cmd6 As New SqlClient.SqlCommand("UPDATE tblOrderDocPGDTSerial SET dteExpiryDate = @SQdteExpiryDate FROM tblOrderDocPGDT WHERE tblOrderDocPGDTSerial.strOrdPGDocID = tblOrderDocPGDT.strOrdPGDocID AND tblOrderDocPGDTSerial.intLineNo = tblOrderDocPGDT.intLineNo AND tblOrderDocPGDT.strPartNumber = @SQstrPartNumber AND tblOrderDocPGDTSerial.strSerialNumber = @SQstrSerialNumber", cn, SQLTrans)
            cmd6.Parameters.AddWithValue("@SQstrPartNumber", txtItem.Text)
            cmd6.Parameters.AddWithValue("@SQstrSerialNumber", txtLotNumber.Text)
            cmd6.Parameters.AddWithValue("@SQdteExpiryDate", dtpExpiryDate.Value)
            cmd6.ExecuteNonQuery()

            Dim cmd10 As New SqlClient.SqlCommand("UPDATE tblInvAdjDocDTSerial SET dteExpiryDate = @SQdteExpiryDate FROM tblInvAdjDocDT WHERE tblInvAdjDocDTSerial.strAdjDocID = tblInvAdjDocDT.strAdjDocID AND tblInvAdjDocDTSerial.intLineNo = tblInvAdjDocDT.intLineNo AND tblInvAdjDocDT.strPartNumber = @SQstrPartNumber AND tblInvAdjDocDTSerial.strSerialNumber = @SQstrSerialNumber", cn, SQLTrans)
            cmd10.Parameters.AddWithValue("@SQstrPartNumber", txtItem.Text)
            cmd10.Parameters.AddWithValue("@SQstrSerialNumber", txtLotNumber.Text)
            cmd10.Parameters.AddWithValue("@SQdteExpiryDate", dtpExpiryDate.Value)
            cmd10.ExecuteNonQuery()

            Dim cmd11 As New SqlClient.SqlCommand("UPDATE tblInvAsmDocDTSerial SET dteExpiryDate = @SQdteExpiryDate FROM tblInvAsmDocDT WHERE tblInvAsmDocDTSerial.strAsmDocID = tblInvAsmDocDT.strAsmDocID AND tblInvAsmDocDTSerial.intLineNo = tblInvAsmDocDT.intLineNo AND tblInvAsmDocDT.strPartNumber = @SQstrPartNumber AND tblInvAsmDocDTSerial.strSerialNumber = @SQstrSerialNumber", cn, SQLTrans)
            cmd11.Parameters.AddWithValue("@SQstrPartNumber", txtItem.Text)
            cmd11.Parameters.AddWithValue("@SQstrSerialNumber", txtLotNumber.Text)
            cmd11.Parameters.AddWithValue("@SQdteExpiryDate", dtpExpiryDate.Value)
            cmd11.ExecuteNonQuery()

            Dim cmd12 As New SqlClient.SqlCommand("UPDATE tblInvTrfDocDTSerial SET dteExpiryDate = @SQdteExpiryDate FROM tblInvTrfDocDT WHERE tblInvTrfDocDTSerial.strTrfDocID = tblInvTrfDocDT.strTrfDocID AND tblInvTrfDocDTSerial.intLineNo = tblInvTrfDocDT.intLineNo AND tblInvTrfDocDT.strPartNumber = @SQstrPartNumber AND tblInvTrfDocDTSerial.strSerialNumber = @SQstrSerialNumber", cn, SQLTrans)
            cmd12.Parameters.AddWithValue("@SQstrPartNumber", txtItem.Text)
            cmd12.Parameters.AddWithValue("@SQstrSerialNumber", txtLotNumber.Text)
            cmd12.Parameters.AddWithValue("@SQdteExpiryDate", dtpExpiryDate.Value)
            cmd12.ExecuteNonQuery()

            ' This is the table RefreshForm reads, so the new date appears in the list once the
            ' Finally block reloads it.
            Dim cmd13 As New SqlClient.SqlCommand("UPDATE tblInvLotExt SET dteExpiryDate = @SQdteExpiryDate WHERE strPartNumber = @SQstrPartNumber AND strLotNumber = @SQstrLotNumber", cn, SQLTrans)
            cmd13.Parameters.AddWithValue("@SQstrPartNumber", txtItem.Text)
            cmd13.Parameters.AddWithValue("@SQstrLotNumber", txtLotNumber.Text)
            cmd13.Parameters.AddWithValue("@SQdteExpiryDate", dtpExpiryDate.Value)
            cmd13.ExecuteNonQuery()

            Dim cmd14 As New SqlClient.SqlCommand("UPDATE tblInvIssReqDocDTSerial SET dteExpiryDate = @SQdteExpiryDate FROM tblInvIssReqDocDT WHERE tblInvIssReqDocDTSerial.strInvIssReqDocID = tblInvIssReqDocDT.strInvIssReqDocID AND tblInvIssReqDocDTSerial.intLineNo = tblInvIssReqDocDT.intLineNo AND tblInvIssReqDocDT.strPartNumber = @SQstrPartNumber AND tblInvIssReqDocDTSerial.strSerialNumber = @SQstrSerialNumber", cn, SQLTrans)
            cmd14.Parameters.AddWithValue("@SQstrPartNumber", txtItem.Text)
            cmd14.Parameters.AddWithValue("@SQstrSerialNumber", txtLotNumber.Text)
            cmd14.Parameters.AddWithValue("@SQdteExpiryDate", dtpExpiryDate.Value)
            cmd14.ExecuteNonQuery()

            Dim cmd15 As New SqlClient.SqlCommand("UPDATE tblInvRepackDocDTSerial SET dteExpiryDate = @SQdteExpiryDate FROM tblInvRepackDocDT WHERE tblInvRepackDocDTSerial.strRepackDocID = tblInvRepackDocDT.strRepackDocID AND tblInvRepackDocDTSerial.intLineNo = tblInvRepackDocDT.intLineNo AND tblInvRepackDocDT.strPartNumber = @SQstrPartNumber AND tblInvRepackDocDTSerial.strSerialNumber = @SQstrSerialNumber", cn, SQLTrans)
            cmd15.Parameters.AddWithValue("@SQstrPartNumber", txtItem.Text)
            cmd15.Parameters.AddWithValue("@SQstrSerialNumber", txtLotNumber.Text)
            cmd15.Parameters.AddWithValue("@SQdteExpiryDate", dtpExpiryDate.Value)
            cmd15.ExecuteNonQuery()

            ' This table is filtered on its own strPartNumber and strSerialNumber columns with no
            ' join, as is tblManWIPCompInvSerialOutSeq below.
            Dim cmd16 As New SqlClient.SqlCommand("UPDATE tblManJobByProdSerial SET dteExpiryDate = @SQdteExpiryDate WHERE strPartNumber = @SQstrPartNumber AND strSerialNumber = @SQstrSerialNumber", cn, SQLTrans)
            cmd16.Parameters.AddWithValue("@SQstrPartNumber", txtItem.Text)
            cmd16.Parameters.AddWithValue("@SQstrSerialNumber", txtLotNumber.Text)
            cmd16.Parameters.AddWithValue("@SQdteExpiryDate", dtpExpiryDate.Value)
            cmd16.ExecuteNonQuery()

            Dim cmd17 As New SqlClient.SqlCommand("UPDATE tblManWIPCompInvSerial SET dteExpiryDate = @SQdteExpiryDate FROM tblManWIPCompInv WHERE tblManWIPCompInvSerial.strWIPDocID = tblManWIPCompInv.strWIPDocID AND tblManWIPCompInvSerial.intLineNo = tblManWIPCompInv.intLineNo AND tblManWIPCompInv.strPartNumber = @SQstrPartNumber AND tblManWIPCompInvSerial.strSerialNumber = @SQstrSerialNumber", cn, SQLTrans)
            cmd17.Parameters.AddWithValue("@SQstrPartNumber", txtItem.Text)
            cmd17.Parameters.AddWithValue("@SQstrSerialNumber", txtLotNumber.Text)
            cmd17.Parameters.AddWithValue("@SQdteExpiryDate", dtpExpiryDate.Value)
            cmd17.ExecuteNonQuery()

            Dim cmd18 As New SqlClient.SqlCommand("UPDATE tblManWIPCompInvSerialOutSeq SET dteExpiryDate = @SQdteExpiryDate WHERE strPartNumber = @SQstrPartNumber AND strSerialNumber = @SQstrSerialNumber", cn, SQLTrans)
            cmd18.Parameters.AddWithValue("@SQstrPartNumber", txtItem.Text)
            cmd18.Parameters.AddWithValue("@SQstrSerialNumber", txtLotNumber.Text)
            cmd18.Parameters.AddWithValue("@SQdteExpiryDate", dtpExpiryDate.Value)
            cmd18.ExecuteNonQuery()

            Dim cmd19 As New SqlClient.SqlCommand("UPDATE tblOrderDocDADTSerial SET dteExpiryDate = @SQdteExpiryDate FROM tblOrderDocDADT WHERE tblOrderDocDADTSerial.strOrdDADocID = tblOrderDocDADT.strOrdDADocID AND tblOrderDocDADTSerial.intLineNo = tblOrderDocDADT.intLineNo AND tblOrderDocDADT.strPartNumber = @SQstrPartNumber AND tblOrderDocDADTSerial.strSerialNumber = @SQstrSerialNumber", cn, SQLTrans)
            cmd19.Parameters.AddWithValue("@SQstrPartNumber", txtItem.Text)
            cmd19.Parameters.AddWithValue("@SQstrSerialNumber", txtLotNumber.Text)
            cmd19.Parameters.AddWithValue("@SQdteExpiryDate", dtpExpiryDate.Value)
            cmd19.ExecuteNonQuery()

            Dim cmd20 As New SqlClient.SqlCommand("UPDATE tblPickTicketsDTSerial SET dteExpiryDate = @SQdteExpiryDate FROM tblPickTicketsDT WHERE tblPickTicketsDTSerial.strPkTkDocID = tblPickTicketsDT.strPkTkDocID AND tblPickTicketsDTSerial.intLineNo = tblPickTicketsDT.intLineNo AND tblPickTicketsDT.strPartNumber = @SQstrPartNumber AND tblPickTicketsDTSerial.strSerialNumber = @SQstrSerialNumber", cn, SQLTrans)
            cmd20.Parameters.AddWithValue("@SQstrPartNumber", txtItem.Text)
            cmd20.Parameters.AddWithValue("@SQstrSerialNumber", txtLotNumber.Text)
            cmd20.Parameters.AddWithValue("@SQdteExpiryDate", dtpExpiryDate.Value)
            cmd20.ExecuteNonQuery()

            ' The commit runs only after all 17 statements have succeeded; an exception from any
            ' of them skips it and goes to the rollback.
            SQLTrans.Commit()

            ' Update stays disabled until another row is activated, because the lot field is
            ' cleared below.
            cmdUpdate.Enabled = False

        Catch ex As Exception
            Try
                ' The rollback is wrapped in its own Try because it can throw too, for example on
                ' a broken connection; the original exception is still the one shown.
                If Not SQLTrans Is Nothing Then SQLTrans.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' The Finally block runs on both success and failure, so the inputs are always reset.
            ' Clearing txtSearch when it held text raises TextChanged, which calls RefreshForm
            ' before the explicit call below.
            txtLotNumber.Text = ""
            txtSearch.Text = ""
            dtpExpiryDate.Value = Date.Now

            RefreshForm()

            Try
                ' Any error from closing is ignored so that it cannot hide the result of the
                ' update.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try

        End Try

    End Sub

    Private Sub RefreshForm()
        Try
            Dim SQstr As String

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Dim cmd01 As New SqlClient.SqlCommand
            cmd01.Connection = cn

            SQstr = ""
            ' BeginUpdate suppresses repainting while rows are added; the matching EndUpdate is in
            ' the Finally block so the list is not left frozen if the query fails.
            lvwLotNumbers.BeginUpdate()
            lvwLotNumbers.Items.Clear()

            ' A lot whose expiry date is null is shown with the current date. The query groups by
            ' lot and date, so a lot whose rows carry two different dates appears twice, each line
            ' with its own summed quantity. For example, rows of 5 and 3 with the same date give
            ' one line showing 8.
            SQstr = "SELECT strLotNumber, SUM(decQty) AS decQty, ISNULL(dteExpiryDate,GETDATE()) AS dteExpiryDate " & _
                             "FROM tblInvLotExt " & _
                             "WHERE (decQty <> 0) AND (bitExpiryDate = 1) AND (strPartNumber = @SQPartNumber) "

            ' The three-character threshold matches the rule in txtSearch_TextChanged. The % on
            ' both sides makes this a substring match, and any % or _ the user types also acts as
            ' a wildcard.
            If Len(txtSearch.Text) > 2 Then
                SQstr = SQstr & " AND (strLotNumber LIKE @SQSearchBy) "
                cmd01.Parameters.AddWithValue("@SQSearchBy", "%" & Me.txtSearch.Text & "%")
            End If

            SQstr = SQstr & " GROUP BY strLotNumber, dteExpiryDate ORDER BY strLotNumber"

            cmd01.CommandText = SQstr

            ' Parameters can be added after CommandText is set, because they are only bound when
            ' the command executes.
            cmd01.Parameters.AddWithValue("@SQPartNumber", txtItem.Text)

            Using objRdr As SqlClient.SqlDataReader = cmd01.ExecuteReader
                While objRdr.Read = True
                    Dim lviDet As ListViewItem = lvwLotNumbers.Items.Add(CStr(objRdr.Item(0)))
                    ' The quantity is shown to two decimal places. Math.Round on a Decimal rounds
                    ' halves to even, so 12.345 is shown as 12.34.
                    lviDet.SubItems.Add(CStr(Math.Round(CDec(objRdr.Item(1)), 2)))
                    ' The date is written as a culture-dependent short date, which
                    ' lvwLotNumbers_ItemActivate later parses back with CDate.
                    lviDet.SubItems.Add(CDate(objRdr.Item(2)).ToShortDateString)
                End While
                objRdr.Close()
            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' Runs even when the query fails, balancing the BeginUpdate above.
            lvwLotNumbers.EndUpdate()

            Try
                ' RefreshForm closes cn on every path, so callers such as cmdUpdate_Click find it
                ' closed afterwards.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try

        End Try
    End Sub

    Private Sub frmInvSerialNumberExpireDates_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim DPI As Integer
        ' The Graphics object is created only to read the screen's DPI and is disposed right
        ' after.
        Using g As System.Drawing.Graphics = Me.CreateGraphics()
            DPI = CInt(g.DpiX)
            Dim DPIY As Integer = CInt(g.DpiY)
        End Using

        ' Fonts are adjusted only for a horizontal DPI from 101 to 124. A 120 DPI screen (125%
        ' scaling) triggers the change, while 96 and 144 DPI do not.
        If DPI > 100 And DPI < 125 Then
            Dim objLOL As New List(Of String)
            Dim objFS As New FontResize
            ' ChangeFontSize is called on the type itself and passed this form together with a
            ' newly created, empty list.
            FontResize.ChangeFontSize(Me, objLOL)
        End If
    End Sub

End Class
End Namespace
