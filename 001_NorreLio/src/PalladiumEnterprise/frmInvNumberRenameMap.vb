' Finds part numbers on purchase invoice detail lines (tblInvoiceDocPDT) that no longer exist in
' tblInv, proposes a replacement for each, lets the user pick or confirm replacements, and
' rewrites the detail lines in one transaction. LoadForm fills flxMapItems in two passes: a
' substring match against tblInv, then, for rows still blank, a lookup through four other document
' tables that accepts only a single distinct candidate. GoodToGo enables Update only while every
' row has a description, and it runs again after each pick made in the picker dialog. Moving
' between rows lists the invoices that use the selected part in flxInvoices. Each method opens the
' shared connection cn itself and closes it in its Finally block, and blnLoadForm stops the
' row-change handler from querying while LoadForm is adding rows.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmInvNumberRenameMap
    ''' <summary>
    ''' True only while LoadForm runs, so flxMapItems_RowColChange ignores the row changes caused by
    ''' adding rows.
    ''' </summary>
    Private blnLoadForm As Boolean = False

    Private Sub frmInvNumberRenameMap_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Dim ThisXRes As Integer, ThisYRes As Integer

        Cursor = Cursors.WaitCursor

        'Loads This form
        LoadForm()

        'Check whether Font Resize necessary due to High DPI curved at 100% on 1920x1080
        Using graphics As Graphics = CreateGraphics()
            ThisXRes = CInt(graphics.DpiX)
            ThisYRes = CInt(graphics.DpiY)
        End Using

        'Change Screen DPIs 
        If ThisXRes > 100 And ThisXRes < 125 Then
            Dim ClassListChangeFont_Collection As New List(Of String)
            Dim clsChangeFont As New FontResize
            FontResize.ChangeFontSize(Me, ClassListChangeFont_Collection)
        End If

        Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Renames every detail line carrying an old part number to the mapped number and type, then
    ''' re-adds the foreign key to tblInv. All statements share one transaction, so either every row
    ''' is renamed or none is.
    ''' </summary>
    Private Sub cmdUpdate_Click(sender As System.Object, e As System.EventArgs) Handles cmdUpdate.Click
        Dim sqlTrans As SqlTransaction = Nothing
        Dim sqlCmd As SqlCommand
        Dim intRowCount As Integer
        Dim strQuery As String

        Try

            Cursor = Cursors.WaitCursor

            'Begin SQL Transaction
            If cn.State <> ConnectionState.Open Then cn.Open()
            sqlTrans = cn.BeginTransaction

            ' Row 0 is the fixed header row, so data rows start at 1.
            For intRowCount = 1 To flxMapItems.Rows.Count - 1
                strQuery = "UPDATE tblInvoiceDocPDT SET strPartNumber = @PartNumberNew, intType = @Type WHERE strPartNumber = @PartNumberOld"
                sqlCmd = New SqlCommand(strQuery, cn, sqlTrans)
                sqlCmd.Parameters.Clear()
                sqlCmd.Parameters.AddWithValue("@PartNumberNew", CStr(flxMapItems.Item(intRowCount, "PartNumMapped")))
                sqlCmd.Parameters.AddWithValue("@Type", CInt(flxMapItems.Item(intRowCount, "Type")))
                sqlCmd.Parameters.AddWithValue("@PartNumberOld", CStr(flxMapItems.Item(intRowCount, "PartNum")))
                sqlCmd.ExecuteNonQuery()
            Next intRowCount

            ' FK must be turn on again
            strQuery = "ALTER TABLE [dbo].[tblInvoiceDocPDT]  WITH CHECK ADD  CONSTRAINT [FK_tblInvoiceDocPDT_tblInv] FOREIGN KEY([strPartNumber]) REFERENCES [dbo].[tblInv] ([strPartNumber]) ON UPDATE CASCADE " & _
                       "ALTER TABLE [dbo].[tblInvoiceDocPDT] CHECK CONSTRAINT [FK_tblInvoiceDocPDT_tblInv]"
            ' WITH CHECK validates the existing rows, so a detail line that still points at a part
            ' missing from tblInv makes this statement fail and the whole rename rolls back. The
            ' ADD also needs the constraint not to exist yet when this runs.
            sqlCmd = New SqlCommand(strQuery, cn, sqlTrans)
            sqlCmd.ExecuteNonQuery()

            ' Commit happens only after every update and the constraint statement succeed.
            sqlTrans.Commit()

        Catch ex As Exception

            'Rollback SQL Transaction
            Try
                ' The rollback sits in its own Try so that a failure while rolling back cannot
                ' hide the original exception shown next.
                If Not sqlTrans Is Nothing Then sqlTrans.Rollback()
            Catch
            End Try

            ErrorDialog.Show(ex, Me, False)
            ' Leaving here skips the OK result below, so the dialog stays open after an error. The
            ' Finally block still restores the cursor and closes the connection.
            Exit Sub

        Finally

            Cursor = Cursors.Default

            'Close Connection and Datareader
            Try
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch
            End Try

        End Try

        ' Setting DialogResult on a modal form closes it and reports success to the caller.
        DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    ''' <summary>
    ''' Opens the part picker for the clicked row and writes the chosen part number and description
    ''' back into that row. The picker searches Item parts by default. Service, Journal and Buyout
    ''' rows get a picker of their own type instead, and any other type keeps the Item picker.
    ''' </summary>
    Private Sub flxMapItems_CellButtonClick(sender As System.Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxMapItems.CellButtonClick

        Dim frmNewPart As frmInvPickerNew = Nothing

        Try

            frmNewPart = New frmInvPickerNew(frmInvPickerNew.InvTypeFind.Item, "", "", False, "REGULAR", "", False, False, "", False, "")
            ' The picker made above is disposed before it is replaced, so only one undisposed
            ' picker exists when the Finally block runs.
            Select Case flxMapItems.Item(e.Row, "Type")
                Case PL_InvItemType.Service
                    frmNewPart.Dispose()
                    frmNewPart = New frmInvPickerNew(frmInvPickerNew.InvTypeFind.Service, "", "", False, "REGULAR", "", False, False, "", False, "")
                Case PL_InvItemType.Journal
                    frmNewPart.Dispose()
                    frmNewPart = New frmInvPickerNew(frmInvPickerNew.InvTypeFind.Journal, "", "", False, "REGULAR", "", False, False, "", False, "")
                Case PL_InvItemType.Buyout
                    frmNewPart.Dispose()
                    frmNewPart = New frmInvPickerNew(frmInvPickerNew.InvTypeFind.Buyout, "", "", False, "REGULAR", "", False, False, "", False, "")
            End Select
            ' Hiding multiple selection ensures the picker returns a single part for this one row.
            frmNewPart.tssMultipleSelect.Visible = False
            frmNewPart.cboMultipleSelect.Visible = False
            ' On Cancel the row keeps its current mapping, and the Finally block still disposes
            ' the picker.
            If frmNewPart.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
            'Set PartNumber
            flxMapItems.Item(e.Row, "PartNumMapped") = frmNewPart.strPickedPart
            flxMapItems.Item(e.Row, "PartDesc") = frmNewPart.strPickedPartDesc
            'Check if All Items are Mapped then Enable Update
            GoodToGo()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            If Not frmNewPart Is Nothing Then frmNewPart.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Loads the invoice list for the newly selected map row. It skips the load while LoadForm is
    ''' running, when no data row is selected (Row below 1, including -1), and when flxInvoices
    ''' already shows this part.
    ''' </summary>
    Private Sub flxMapItems_RowColChange(sender As System.Object, e As System.EventArgs) Handles flxMapItems.RowColChange
        Try
            If blnLoadForm = True Then Exit Try
            If flxMapItems.Row < 1 Then Exit Try
            If flxInvoices.Rows.Count > 1 Then
                ' RefreshDocuments stamps the shown part in PartNumMain on every row, so row 1
                ' tells which part is listed. When a part has no invoice lines, the grid keeps
                ' only its header and the query runs again on every move.
                If CType(flxMapItems(flxMapItems.Row, "PartNum"), String) = CType(flxInvoices(1, "PartNumMain"), String) Then Exit Try
            End If
            RefreshDocuments(CType(flxMapItems(flxMapItems.Row, "PartNum"), String))
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Fills flxMapItems and then tries to fill blank mappings from other documents. A row's
    ''' mapping is filled only when exactly one candidate part is found.
    ''' </summary>
    Private Sub LoadForm()

        'Load all items that need to be reviewed
        '   - The Items that don't have relevant Items on Purchase Inv Items
        '   - If all items that has to be reviewed, then those items can be mapped to the items on the Purchase Inv, after mapping the Items on the Purchase Inv Items, then they would show up.

        Dim cmd As SqlCommand
        Dim intRowCount As Integer
        Dim strRenameDocs As String
        Dim strRenameDocsDesc As String
        Dim intRenameDocsCount As Integer
        Dim frmProgress As New frmProgressDialog

        frmProgress.Text = Application.ProductName
        frmProgress.lblStatus.Text = "Loading Item Renumbered Mapping Screen..."
        frmProgress.Show()
        ' DoEvents lets the progress dialog paint before the blocking queries start.
        Application.DoEvents()

        Try

            blnLoadForm = True


            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Setting the row count to 1 keeps only the header row and drops rows from any earlier
            ' load.
            flxMapItems.Rows.Count = 1

            ' Redraw is switched off for the bulk fill and switched back on in the Finally block,
            ' even after an error.
            flxMapItems.Redraw = False

            '------------------------------
            ' Load Items that don't have relevant Items on Purchase Inv Items
            '------------------------------

            'With SQLCommand
            cmd = New SqlCommand( _
                "SELECT" & vbTab & "MAP.strPartNumber, MAP.intType, MAP.strTypeDesc, MAP.strPartNumberNew, ISNULL(tblInv.strDesc, '') AS strPartDescNew FROM (" & _
                "SELECT Z.strPartNumber, Z.intType, CASE Z.intType WHEN 1 THEN 'Inventory' WHEN 4 THEN 'Services' WHEN 5 THEN 'Journals' WHEN 11 THEN 'Buyout' ELSE '' END AS strTypeDesc, " & _
                "ISNULL((SELECT TOP 1 INV.strPartNumber FROM tblInv INV WHERE INV.strPartNumber LIKE '%' + Z.strPartNumber + '%' AND INV.inttype = Z.intType), '') AS strPartNumberNew FROM " & _
                "(SELECT DISTINCT DTL.strPartNumber, MAX(DTL.intType) AS intType FROM tblInvoiceDocPDT DTL " & _
                "LEFT JOIN tblInv INV ON DTL.strPartNumber = INV.strPartNumber WHERE ISNULL(INV.strPartNumber, '') = '' " & _
                "GROUP BY DTL.strPartNumber) Z" & _
                ") MAP LEFT JOIN tblInv ON MAP.strPartNumberNew = tblInv.strPartNumber " & _
                "ORDER BY MAP.strPartNumber", _
                cn)

            ' The inner query takes each distinct detail part number that has no match in tblInv,
            ' with the highest intType used for it. It proposes the first tblInv part of that type
            ' whose number contains the old one, so old A100 could map to A100-X or XA100. TOP 1
            ' has no ORDER BY, so which of several matches is chosen is not fixed. Both the number
            ' and its description come back as '' when nothing matches.
            Using myDR As SqlDataReader = cmd.ExecuteReader()
                Do While myDR.Read()
                    Dim r As C1.Win.C1FlexGrid.Row = flxMapItems.Rows.Add
                    r("PartNum") = CStr(myDR("strPartNumber"))
                    r("Type") = CInt(myDR("intType"))
                    r("TypeDesc") = CStr(myDR("strTypeDesc"))
                    r("PartNumMapped") = CStr(myDR("strPartNumberNew"))
                    r("PartDesc") = CStr(myDR("strPartDescNew"))
                Loop
                myDR.Close()
            End Using

            '------------------------------
            ' Map non Mapped Items 
            ' - Loop and Check whether the items on the Purchase Inv (including renamed items) are available that has relevant items on the Inv
            ' - If multiple matchings, can't decide then skip the item
            '------------------------------

            frmProgress.proStatusBar.Maximum = flxMapItems.Rows.Count
            For intRowCount = 1 To flxMapItems.Rows.Count - 1

                frmProgress.proStatusBar.Value += 1
                Application.DoEvents()

                ' Only rows that the substring pass left blank get the document lookup below.
                If CType(flxMapItems.Item(intRowCount, "PartNumMapped"), String).Length = 0 Then

                    ' The candidate values and the count are reset for each row so values from the
                    ' previous row cannot carry over.
                    strRenameDocs = ""
                    strRenameDocsDesc = ""
                    intRenameDocsCount = 0

                    'Check Mapping first in the PO Invoice 
                    Dim cmd1 As SqlCommand
                    ' This query links this part's purchase invoice lines to tblInvoiceDocDT lines
                    ' with the same description and type, and keeps only parts that exist in
                    ' tblInv. GROUP BY makes each returned row a distinct candidate.
                    cmd1 = New SqlCommand( _
                        "SELECT DOC.strPartNumber, INV.strDesc FROM tblInvoiceDocP HDR " & _
                        "INNER JOIN tblInvoiceDocPDT DTL ON HDR.strInvPDocID = DTL.strInvPDocID " & _
                        "INNER JOIN tblInvoiceDocDT DOC ON DTL.strPartDesc = DOC.strPartDesc AND DTL.intType = DOC.intType " & _
                        "INNER JOIN tblInv INV ON DOC.strPartNumber = INV.strPartNumber " & _
                        "WHERE (DTL.strPartNumber = @PartNumber) AND (DTL.intType = @Type) " & _
                        "GROUP BY DOC.strPartNumber, INV.strDesc", cn)
                    cmd1.Parameters.AddWithValue("@PartNumber", CStr(flxMapItems.Item(intRowCount, "PartNum")))
                    cmd1.Parameters.AddWithValue("@Type", CInt(flxMapItems.Item(intRowCount, "Type")))
                    Using myDR1 As SqlDataReader = cmd1.ExecuteReader()
                        Do While myDR1.Read()
                            intRenameDocsCount = intRenameDocsCount + 1
                            ' Reading stops at the second row, because two candidates already mean
                            ' the match is ambiguous. The first row's values stay in the variables
                            ' but are not used.
                            If intRenameDocsCount > 1 Then Exit Do
                            strRenameDocs = CStr(myDR1("strPartNumber"))
                            strRenameDocsDesc = CStr(myDR1("strDesc"))
                        Loop
                        myDR1.Close()
                    End Using

                    ' The next source is tried only when this one returned no rows at all. A count
                    ' of 2 ends the search with the row left blank. For example, if this query
                    ' returns 0 and tblOrderDocDT returns 2 distinct parts, the last two tables
                    ' are never queried.
                    If intRenameDocsCount = 0 Then

                        'Check Mapping first in the Order Invoice 
                        Dim cmd2 As SqlCommand
                        ' This is the same description-and-type match, made against tblOrderDocDT
                        ' lines.
                        cmd2 = New SqlCommand( _
                            "SELECT DOC.strPartNumber, INV.strDesc FROM tblInvoiceDocP HDR " & _
                            "INNER JOIN tblInvoiceDocPDT DTL ON HDR.strInvPDocID = DTL.strInvPDocID " & _
                            "INNER JOIN tblOrderDocDT DOC ON DTL.strPartDesc = DOC.strPartDesc AND DTL.intType = DOC.intType " & _
                            "INNER JOIN tblInv INV ON DOC.strPartNumber = INV.strPartNumber " & _
                            "WHERE (DTL.strPartNumber = @PartNumber) AND (DTL.intType = @Type) " & _
                            "GROUP BY DOC.strPartNumber, INV.strDesc", cn)
                        cmd2.Parameters.AddWithValue("@PartNumber", CStr(flxMapItems.Item(intRowCount, "PartNum")))
                        cmd2.Parameters.AddWithValue("@Type", CInt(flxMapItems.Item(intRowCount, "Type")))
                        Using myDR2 As SqlDataReader = cmd2.ExecuteReader()
                            Do While myDR2.Read()
                                intRenameDocsCount = intRenameDocsCount + 1
                                If intRenameDocsCount > 1 Then Exit Do
                                strRenameDocs = CStr(myDR2("strPartNumber"))
                                strRenameDocsDesc = CStr(myDR2("strDesc"))
                            Loop
                            myDR2.Close()
                        End Using

                        If intRenameDocsCount = 0 Then

                            'Check Mapping first in the Order Invoice - Parts 
                            Dim cmd3 As SqlCommand
                            ' This is the same match again, made against tblOrderDocPDT lines.
                            cmd3 = New SqlCommand( _
                                "SELECT DOC.strPartNumber, INV.strDesc FROM tblInvoiceDocP HDR " & _
                                "INNER JOIN tblInvoiceDocPDT DTL ON HDR.strInvPDocID = DTL.strInvPDocID " & _
                                "INNER JOIN tblOrderDocPDT DOC ON DTL.strPartDesc = DOC.strPartDesc AND DTL.intType = DOC.intType " & _
                                "INNER JOIN tblInv INV ON DOC.strPartNumber = INV.strPartNumber " & _
                                "WHERE (DTL.strPartNumber = @PartNumber) AND (DTL.intType = @Type) " & _
                                "GROUP BY DOC.strPartNumber, INV.strDesc", cn)
                            cmd3.Parameters.AddWithValue("@PartNumber", CStr(flxMapItems.Item(intRowCount, "PartNum")))
                            cmd3.Parameters.AddWithValue("@Type", CInt(flxMapItems.Item(intRowCount, "Type")))
                            Using myDR3 As SqlDataReader = cmd3.ExecuteReader()
                                Do While myDR3.Read()
                                    intRenameDocsCount = intRenameDocsCount + 1
                                    If intRenameDocsCount > 1 Then Exit Do
                                    strRenameDocs = CStr(myDR3("strPartNumber"))
                                    strRenameDocsDesc = CStr(myDR3("strDesc"))
                                Loop
                                myDR3.Close()
                            End Using

                            If intRenameDocsCount = 0 Then

                                'Check Mapping first in the Order Invoice - Prepayment 
                                Dim cmd4 As SqlCommand
                                ' The final source is tblOrderDocPGDT. After it, the row is mapped
                                ' only if exactly one candidate was found.
                                cmd4 = New SqlCommand( _
                                    "SELECT DOC.strPartNumber, INV.strDesc FROM tblInvoiceDocP HDR " & _
                                    "INNER JOIN tblInvoiceDocPDT DTL ON HDR.strInvPDocID = DTL.strInvPDocID " & _
                                    "INNER JOIN tblOrderDocPGDT DOC ON DTL.strPartDesc = DOC.strPartDesc AND DTL.intType = DOC.intType " & _
                                    "INNER JOIN tblInv INV ON DOC.strPartNumber = INV.strPartNumber " & _
                                    "WHERE (DTL.strPartNumber = @PartNumber) AND (DTL.intType = @Type) " & _
                                    "GROUP BY DOC.strPartNumber, INV.strDesc", cn)
                                cmd4.Parameters.AddWithValue("@PartNumber", CStr(flxMapItems.Item(intRowCount, "PartNum")))
                                cmd4.Parameters.AddWithValue("@Type", CInt(flxMapItems.Item(intRowCount, "Type")))
                                Using myDR4 As SqlDataReader = cmd4.ExecuteReader()
                                    Do While myDR4.Read()
                                        intRenameDocsCount = intRenameDocsCount + 1
                                        If intRenameDocsCount > 1 Then Exit Do
                                        strRenameDocs = CStr(myDR4("strPartNumber"))
                                        strRenameDocsDesc = CStr(myDR4("strDesc"))
                                    Loop
                                    myDR4.Close()
                                End Using

                                If intRenameDocsCount = 1 Then
                                    flxMapItems.Item(intRowCount, "PartNumMapped") = strRenameDocs
                                    flxMapItems.Item(intRowCount, "PartDesc") = strRenameDocsDesc
                                End If

                            Else
                                If intRenameDocsCount = 1 Then
                                    flxMapItems.Item(intRowCount, "PartNumMapped") = strRenameDocs
                                    flxMapItems.Item(intRowCount, "PartDesc") = strRenameDocsDesc
                                End If
                            End If

                        Else
                            If intRenameDocsCount = 1 Then
                                flxMapItems.Item(intRowCount, "PartNumMapped") = strRenameDocs
                                flxMapItems.Item(intRowCount, "PartDesc") = strRenameDocsDesc
                            End If

                        End If


                    Else
                        ' The first source produced exactly one candidate, so it is applied.
                        If intRenameDocsCount = 1 Then
                            flxMapItems.Item(intRowCount, "PartNumMapped") = strRenameDocs
                            flxMapItems.Item(intRowCount, "PartDesc") = strRenameDocsDesc
                        End If

                    End If
                    
                End If

            Next intRowCount

        Catch ex As Exception

            ' After an error the rows loaded so far stay in the grid. GoodToGo below still judges
            ' them.
            ErrorDialog.Show(ex, Me, False)

        Finally

            flxMapItems.Redraw = True

            ' The flag is cleared before the selection below so that RowColChange fires for row 1
            ' and fills the invoice grid. That call reopens the connection that is closed next.
            blnLoadForm = False

            'Close Connection and Datareader
            Try
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch
            End Try

        End Try

        ' With no data rows the check loop never runs, so Update is enabled even when there is
        ' nothing to rename.
        GoodToGo()

        If flxMapItems.Rows.Count - 1 > 0 Then

            flxMapItems.Focus()
            ' Moving the selection to row 1 while the load flag is clear makes the invoice list
            ' show the first part's documents.
            flxMapItems.Select(1, 0, True)
            flxMapItems.Select(1, 3, True)
        End If

        ' The progress dialog is closed after the selection has been made.
        frmProgress.Close()

    End Sub

    ''' <summary>
    ''' Lists every purchase invoice line that uses PartNumber, newest journal date first, with ties
    ''' ordered by document ID descending. When no line uses the part, only the header row remains.
    ''' </summary>
    Private Sub RefreshDocuments(PartNumber As String)

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Setting the row count to 1 clears the previous part's lines while keeping the header
            ' row.
            flxInvoices.Rows.Count = 1

            flxInvoices.Redraw = False

            Dim cmd As SqlCommand

            cmd = New SqlCommand( _
                "SELECT tblInvoiceDocP.strInvPDocID, tblInvoiceDocP.dteJournalDate, tblInvoiceDocPDT.intLineNo, tblInvoiceDocPDT.strPartNumber, tblInvoiceDocPDT.strPartDesc FROM tblInvoiceDocP " & _
                "INNER JOIN tblInvoiceDocPDT ON tblInvoiceDocP.strInvPDocID = tblInvoiceDocPDT.strInvPDocID " & _
                "WHERE strPartNumber = @PartNumber ORDER BY tblInvoiceDocP.dteJournalDate DESC, tblInvoiceDocP.strInvPDocID DESC", cn)
            cmd.Parameters.AddWithValue("@PartNumber", PartNumber)

            Using myDR As SqlDataReader = cmd.ExecuteReader()
                Do While myDR.Read()
                    Dim r As C1.Win.C1FlexGrid.Row = flxInvoices.Rows.Add
                    r("Document") = CStr(myDR("strInvPDocID"))
                    r("Date") = CDate(myDR("dteJournalDate"))
                    r("LineNum") = CInt(myDR("intLineNo"))
                    r("PartNum") = CStr(myDR("strPartNumber"))
                    r("PartDesc") = CStr(myDR("strPartDesc"))
                    ' Each row records the part it was loaded for, so flxMapItems_RowColChange can
                    ' skip reloading the same part.
                    r("PartNumMain") = PartNumber
                Loop
                myDR.Close()
            End Using


        Catch ex As Exception

            ErrorDialog.Show(ex, Me, False)

        Finally

            ' Redraw is switched back on even when the query fails.
            flxInvoices.Redraw = True

            'Close Connection and Datareader
            Try
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch
            End Try

        End Try

    End Sub

    ''' <summary>
    ''' Enables Update only when every map row has a non-empty description. A row that has a mapped
    ''' number but an empty description still counts as unmapped.
    ''' </summary>
    Private Sub GoodToGo()

        Dim blnEnableUpdate As Boolean = True
        Dim intRowCount As Integer

        For intRowCount = 1 To flxMapItems.Rows.Count - 1
            If CType(flxMapItems.Item(intRowCount, "PartDesc"), String).Length = 0 Then
                blnEnableUpdate = False
                Exit For
            End If
        Next intRowCount

        If blnEnableUpdate Then
            cmdUpdate.Enabled = True
        Else
            cmdUpdate.Enabled = False
        End If

    End Sub


End Class
End Namespace
