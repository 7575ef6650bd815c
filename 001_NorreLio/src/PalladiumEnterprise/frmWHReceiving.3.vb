' Builds and shows the original GRV document report for the document number typed on the form, and
' controls edits and deletes in the purchases grid. The button handler sets a one-entry module
' list and calls LoadQuery, which copies header and detail rows from the data layer into the typed
' dataset and appends marker rows for lines dropped between revisions. The handler then merges
' that dataset into the report and opens it in a modal viewer. Afterwards both tables are cleared,
' because LoadQuery only ever appends. The grid handlers share AllowSerialLotRowChange as the
' delete gate and CalcTotals to refresh totals.
Imports C1.Win.C1FlexGrid
Imports System.ComponentModel
Imports C1.Win
Imports Palladium.Common.Helpers
Imports System.Data.SqlClient
Imports C1.C1Excel
Imports System.IO
Imports GrapeCity.ActiveReports
Imports PB = GrapeCity.ActiveReports.PageReport
Imports EP = GrapeCity.ActiveReports.Export.Excel.Section
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid
Imports Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmWHReceiving
    Inherits System.Windows.Forms.Form

#Region "Event Handlers"
    ''' <summary>
    ''' Fills tblInvDoc and tblInvDocDT but never clears them, so the caller must clear them between
    ''' runs. Every exception is shown in its own dialog and not rethrown, so a caller cannot tell
    ''' failure from success except by checking the row counts.
    ''' </summary>
    Private Sub LoadQuery()
        Try

            ' Joins the module numbers with ", ". For example, modules 11 and 12 give "11, 12", a
            ' single module gives "11", and an empty list leaves the string empty.
            Dim strmodlist As String = ""
            cReportOrigInv = New crOrigInv
            aReportOrigInv = New arOrigInv("frmPurchasesDocumentReport", "GRV", "Purchase")
            ' The data layer is created once and reused on later runs.
            If dal Is Nothing Then
                dal = New Global.Palladium.DAL.DAL(Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
            End If
            For i = 0 To lstModule.Count - 1
                If i = lstModule.Count - 1 Then
                    strmodlist += lstModule.Item(i).ToString
                ElseIf i < lstModule.Count - 1 Then
                    strmodlist += lstModule.Item(i).ToString + ", "
                End If
            Next
            Dim dtOrigInvData As New DataTable
            dtOrigInvData = dal.ucRptOrigInvNewP(strmodlist, mSystemVariables.MainForm.blnBPToolsMode, mSystemVariables.PL_oCurrentUser.UserName, txtDocNumber.Text)
            If dtOrigInvData.Rows.Count > 0 Then
                For Each DtRow As DataRow In dtOrigInvData.Rows
                    ' Rows.Add returns a row already attached to the typed table, and its columns
                    ' are then set by position.
                    Dim newrow As DataRow = myDataSet.tblInvDoc.Rows.Add
                    newrow(0) = CLng(DtRow("lngEntID"))
                    newrow(1) = CStr(DtRow("strInvDocID"))
                    ' A null journal id is stored as 0.
                    If Not IsDBNull(DtRow("lngJourID")) Then
                        newrow(2) = CLng(DtRow("lngJourID"))
                    Else
                        newrow(2) = 0
                    End If
                    newrow(3) = CDate(DtRow("dteSystemDate"))
                    newrow(4) = CDate(DtRow("dteJournalDate"))
                    newrow(5) = CStr(DtRow("strUserName"))
                    ' Column 6 joins name and description with a space, and column 8 holds the
                    ' description alone, or an empty string when it is null.
                    If Not IsDBNull(DtRow("strCustDesc")) Then
                        newrow(6) = CStr(DtRow("strCustName")) + " " + CStr(DtRow("strCustDesc"))
                    Else
                        newrow(6) = CStr(DtRow("strCustName"))
                    End If

                    newrow(7) = CDec(DtRow("decTotal"))
                    newrow(8) = If(IsDBNull(DtRow("strCustDesc")), "", CStr(DtRow("strCustDesc")))
                    newrow(9) = CInt(DtRow("intRevisionNumber"))
                    newrow(10) = CInt(DtRow("intModule"))

                Next
            End If
            'get details records
            If myDataSet.Tables(0).Rows.Count = 0 Then
                ' This lands in the Catch below, so the caller never receives it.
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            Else
            End If
            ' Reset on each run; it gains one revision date per detail row, in query order.
            daterange = New List(Of Date)

            Dim dtOrigInvDTdata As New DataTable
            dtOrigInvDTdata = dal.ucRptOrigInvNewPDT(strmodlist, txtDocNumber.Text)
            If dtOrigInvDTdata.Rows.Count > 0 Then
                For Each DtRow As DataRow In dtOrigInvDTdata.Rows
                    Dim newrow As DataRow = myDataSet.tblInvDocDT.Rows.Add
                    newrow(0) = CLng(DtRow("lngEntID"))
                    newrow(1) = CInt(DtRow("intLineNo"))
                    newrow(2) = CStr(DtRow("strPartNumber"))
                    newrow(3) = CStr(DtRow("strLocation"))
                    newrow(4) = CStr(DtRow("strPartDesc"))
                    newrow(5) = CDec(DtRow("decQty"))
                    newrow(6) = CStr(DtRow("Unit"))
                    ' Money values are rounded to two decimals, and column 9 is left unset here
                    ' and in the marker rows.
                    newrow(7) = Math.Round(CDec(DtRow("Price")), 2)
                    newrow(8) = Math.Round(CDec(DtRow("Discount")), 2)
                    newrow(10) = CStr(DtRow("TaxCode"))
                    newrow(11) = Math.Round(CDec(DtRow("TaxAmount")), 2)
                    newrow(12) = Math.Round(CDec(DtRow("decLineTotInc")), 2)
                    newrow(13) = CInt(DtRow("intRevisionNumber"))
                    daterange.Add(CDate(DtRow("dteRevisionDate")))
                    newrow(14) = DtRow("uidTransactionID")
                    ' False marks rows read from the database; the synthesized marker rows below
                    ' get True.
                    newrow(15) = False
                    newrow(16) = CStr(DtRow("strInvDocID"))
                Next
            End If

            '***************************Balances Query********************************

            'get invoicenumber, lineno, linerevionno{arrayinvoiceno, arraylineno,}
            Dim filteredtransaction As New List(Of String)
            Dim filteredrevnumber As New List(Of Integer)
            Dim currentrevision As Integer = 1
            Dim revisionindex As Integer = 1
            ' Balance pass: for every invoice, each revision is compared with the next to find
            ' lines that disappeared.
            Dim approvedInv As List(Of String) = myDataSet.tblInvDocDT.AsEnumerable().Select(Function(s) s.Invoice).Distinct().ToList()
            For Each item In approvedInv

                'get max revisionnumber while and i<max revision
                '                run through it starting at first revision and determinig which lineno and revision no not changed
                'check per line while revision <maxrevision
                revisionindex = 1
                querymaxrevision = myDataSet.tblInvDocDT.AsEnumerable().Where(Function(a) a.Invoice = item).Max(Function(s) CInt(s.RevisionNumber))

                ' currentrevision stays 1, so only invoices with more than one revision enter the
                ' loop. revisionindex then runs from 1 to max-1, comparing each revision with the
                ' one after it. With a max of 3, revision 1 is compared with 2, then 2 with 3.
                While querymaxrevision > currentrevision And revisionindex < querymaxrevision
                    Dim row = myDataSet.tblInvDocDT.AsEnumerable().Where(Function(a) a.Invoice = item And a.RevisionNumber = revisionindex).ToList()
                    Dim nextrev = myDataSet.tblInvDocDT.AsEnumerable().Where(Function(a) a.Invoice = item And a.RevisionNumber = revisionindex + 1).ToList()

                    revisionindex = revisionindex + 1
                    For Each xrow In row
                        Dim xrow1 = xrow
                        Dim checklinenbr = nextrev.Where(Function(a) a.LineNo = xrow1.LineNo)
                        If checklinenbr.Select(Function(s) s).ToList().Count = 0 Then
                            'check for identical tranID in working list
                            If filteredtransaction.Count > 0 Then
                                'check if tranID is not in list
                                If Not filteredtransaction.Exists(Function(a) a = xrow1.uidTransactionFieldID) Then
                                    filteredtransaction.Add(xrow1.uidTransactionFieldID)
                                    filteredrevnumber.Add(CInt(xrow1.RevisionNumber))
                                End If
                            Else    'add initial tranID to list
                                filteredtransaction.Add(xrow1.uidTransactionFieldID)
                                filteredrevnumber.Add(CInt(xrow1.RevisionNumber))
                            End If

                        End If
                    Next
                End While
            Next
            '*************************************************************************
            For i = 0 To filteredtransaction.Count - 1
                ' The id came from this table, so at least one row matches, and only the first
                ' matching row is used.
                Dim itemdetail = myDataSet.tblInvDocDT.AsEnumerable().Where(Function(a) a.uidTransactionFieldID = filteredtransaction.Item(i)).Select(Function(s) s).CopyToDataTable()
                ' The maximum is recomputed each pass and includes markers added earlier. Two
                ' markers on an invoice whose highest line is 5 therefore get 6 and 7.
                Dim lastlinenumber = myDataSet.tblInvDocDT.AsEnumerable().Where(Function(a) a.Invoice = CStr(itemdetail.Rows(0)("Invoice"))).Max(Function(s) s.LineNo)
                Dim lineno = CInt(lastlinenumber.ToString) + 1
                ' The entry id is taken from the first row carrying this transaction id.
                Dim invnumber = myDataSet.tblInvDocDT.AsEnumerable().Where(Function(a) a.uidTransactionFieldID = CStr(itemdetail.Rows(0)("uidTransactionFieldID"))).Select(Function(s) s.lngEntID).FirstOrDefault() 'get current entID
                Dim enitID = CInt(invnumber.ToString)
                Dim newrow As DataRow = myDataSet.tblInvDocDT.Rows.Add
                newrow(0) = enitID
                newrow(1) = lineno
                newrow(2) = CStr(itemdetail.Rows(0)("Part"))
                newrow(3) = CStr(itemdetail.Rows(0)("Location"))
                newrow(4) = CStr(itemdetail.Rows(0)("Description"))
                newrow(5) = CDec(itemdetail.Rows(0)("Qty"))
                newrow(6) = CStr(itemdetail.Rows(0)("Unit"))
                newrow(7) = Math.Round(CDec(itemdetail.Rows(0)("Price")), 2)
                newrow(8) = Math.Round(CDec(itemdetail.Rows(0)("DiscountAmount")), 2)
                newrow(10) = CStr(itemdetail.Rows(0)("TaxCode"))
                newrow(11) = Math.Round(CDec(itemdetail.Rows(0)("TaxAmount")), 2)
                newrow(12) = Math.Round(CDec(itemdetail.Rows(0)("LineTotal")), 2)
                ' The marker sits one revision above the last revision recorded as holding this
                ' line.
                newrow(13) = filteredrevnumber.Item(i) + 1
                newrow(14) = itemdetail.Rows(0)("uidTransactionFieldID")
                newrow(15) = True
                newrow(16) = itemdetail.Rows(0)("Invoice")
            Next
            ' Sort order: invoice, then revision, then entry, then line, so each marker follows
            ' the revision it is numbered under.
            myDataSet.Tables(1).DefaultView.Sort = "Invoice ASC, RevisionNumber ASC, lngEntID ASC, LineNo ASC"
            Dim dt As DataTable = myDataSet.Tables(1).DefaultView.ToTable()
            ' The sorted copy is reloaded into the cleared table, so the row order itself follows
            ' the sort, not just the view.
            myDataSet.Tables(1).Clear()
            For Each row As DataRow In dt.Rows
                myDataSet.tblInvDocDT.Rows.Add(row.ItemArray)
            Next
        Catch ex As Exception
            Dim child As New DXChildErrorDialog
            child.Show(ex, False)
            child.ShowDialog()
        Finally
            Try
                ' The shared connection is closed if open, and any error while closing is
                ' swallowed.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Limits the report to module 11, runs the query, and hands the filled dataset to the report
    ''' viewer.
    ''' </summary>
    Private Sub btnRevisionNumberDetails_Click(sender As Object, e As EventArgs)
        lstModule.Clear()
        lstModule.Add(11)

        Try
            LoadQuery()

            ' The check is repeated here because LoadQuery swallows its own NoDataFoundException.
            If myDataSet.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            Else

                aReportOrigInv.DsOrigInv1.Merge(myDataSet)
                aReportOrigInv.CoName.Value = Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
                ' Start and finish are the first and last entries of daterange in detail-row
                ' order, not its minimum and maximum.
                aReportOrigInv.StartDate.Value = daterange(0).ToString("yyyy/MM/dd")
                aReportOrigInv.FinishDate.Value = daterange(daterange.Count - 1).ToString("yyyy/MM/dd")
                aReportOrigInv.DocumentType.Value = "Purchase"
                aReportOrigInv.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
                aReportOrigInv.ReportFooter.Value = mSystemVariables.PL_ReportFooter

                ' rptReportViewer has to be on top; therefore, other forms with dialogresults will have to be closed first
                Dim rptr As New RptReportViewer(Nothing) With {.objUserControl = Me, .objParentForm = Me.ParentForm, .strReportFilterName = Common.strWHReceiving}
                rptr.btnRedo.Visibility = Windows.Visibility.Visible
                rptr.Title = "Original GRV Document"
                Dim uriSource As New Uri("pack://application:,,,/Resources/Document_Black_List.ico", UriKind.RelativeOrAbsolute)
                rptr.Icon = Windows.Media.Imaging.BitmapFrame.Create(uriSource)
                rptr.vvReport.LoadDocument(aReportOrigInv)
                ' When the viewer closes, RptReportViewerClosed sets the parent form's result to
                ' Cancel and closes it.
                AddHandler rptr.Closed, AddressOf RptReportViewerClosed
                rptr.ShowDialog()

                ' Once the modal viewer returns, a hosting parent form is given OK and hidden;
                ' without a parent the method simply returns.
                If IsNothing(Me.ParentForm) Then
                    Return
                End If
                Me.ParentForm.DialogResult = DialogResult.OK
                Me.ParentForm.Hide()
            End If
        Catch ex As Exception
            Dim child As New DXChildErrorDialog
            child.Show(ex, False)
            child.ShowDialog()
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
                ' Both tables are emptied even after an error, so the next LoadQuery does not
                ' append to stale rows.
                myDataSet.tblInvDoc.Clear()
                myDataSet.tblInvDocDT.Clear()
            Catch
            End Try
        End Try
    End Sub
    'if closing report shoudl close form also
    Private Sub RptReportViewerClosed()
        'Handle eventheandler
        If IsNothing(Me.ParentForm) Then
            Return
        End If

        ' A hosting parent form is cancelled and closed along with the viewer; without one,
        ' nothing happens.
        Me.ParentForm.DialogResult = DialogResult.Cancel
        Me.ParentForm.Close()
    End Sub

    ''' <summary>
    ''' Deletes the current grid row only while editing is enabled and the serial/lot rule allows
    ''' it, then recalculates totals.
    ''' </summary>
    Private Sub DeleteRowToolStripMenuItem_Click(sender As Object, e As EventArgs)
        'user has to enabel editing 
        If flxPurchases.AllowEditing Then

            ' Row 0 is never deleted, just as BeforeEdit treats row 0 apart from data rows.
            If flxPurchases.Row >= 1 Then
                If AllowSerialLotRowChange(flxPurchases.Row) Then
                    flxPurchases.Rows.Remove(flxPurchases.Row)
                    CalcTotals()
                End If
            End If
        End If
    End Sub

    Private Sub flxPurchases_AfterDeleteRow(sender As Object, e As RowColEventArgs) Handles flxPurchases.AfterDeleteRow
        ' Totals are recalculated after any row deletion raised by the grid.
        CalcTotals()
    End Sub

    Private Sub flxPurchases_AfterEdit(sender As Object, e As RowColEventArgs) Handles flxPurchases.AfterEdit

        ' Every committed cell edit goes through FlxAfterEdit with both flags False.
        FlxAfterEdit(e.Col, e.Row, False, False)
        ' Tab is recorded as the last key after each edit.
        _lastKeys = Keys.Tab


    End Sub

    Private Sub flxPurchases_BeforeDeleteRow(sender As Object, e As RowColEventArgs) Handles flxPurchases.BeforeDeleteRow

        ' Grid-initiated deletes are held to the same serial/lot gate as the menu delete.
        If Not AllowSerialLotRowChange(e.Row) Then
            e.Cancel = True
        End If

    End Sub

    Private Sub flxPurchases_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxPurchases.BeforeEdit
        ' Edits on row 0 are never cancelled.
        If e.Row = 0 Then
        Else
            ' Data rows cannot be edited until a vendor number has been entered.
            If Len(txtVendNumber.Text) = 0 Then
                e.Cancel = True
                Return
            End If

            ' Column 5 is editable only when PL_BinAllow is set.
            If e.Col = 5 AndAlso Not mSystemVariables.PL_BinAllow Then
                e.Cancel = True
            End If
        End If


    End Sub

#End Region

End Class
End Namespace
