' A date-range dialog that lists goods-received (GRV) lines and inventory transfer lines for one
' location in a C1FlexGrid. The lines are grouped into a tree with one total row per document, and
' the user can tick lines before closing with OK. The constructor stores the range, the location
' and the transfer mode, and Load copies them into the pickers and runs the first search. DoSearch
' rebuilds the whole grid from SQL on the shared connection cn, and it runs again whenever the
' search text, the selection combo, the refresh button or the search button is used.
' Double-clicking a line opens its source document in its own form.
Namespace NorreLio.PalladiumEnterprise
Public Class frmInvTransCopyFromWHTransOrGRV
    ''' <summary>
    ''' Dates handed in by the constructor and copied into dtpStart and dtpEnd on Load; after that
    ''' the pickers, not these fields, drive every search.
    ''' </summary>
    Dim dtePickerStartDate As DateTime
    Dim dtePickerEndDate As DateTime
    Friend strDocNumber As String = ""
    ''' <summary>
    ''' True only while Load's first DoSearch runs, then reset to False.
    ''' </summary>
    Public blnLoadForm As Boolean = False
    Public blnBookmark As Boolean = False
    Public strLocName As String = ""
    ''' <summary>
    ''' 1 for warehouse transfer mode, 0 for bin transfer mode; in this class it only decides which
    ''' mode frmInvTransfer opens in on double-click, not which rows are searched.
    ''' </summary>
    Public bitWarehouseTrf As Integer = 1
    Private oSerialNumbers As clSerialNumbers

    Friend Sub New(ByVal dteStartDate As Date, ByVal dteEndDate As Date,
                   ByVal strLocNameFrom As String, Optional ByVal bitWarehouseTrf As Boolean = True)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        dtePickerStartDate = dteStartDate
        dtePickerEndDate = dteEndDate

        strLocName = strLocNameFrom

        ' The Boolean parameter shadows the field, so Me. targets the field; True becomes 1 and
        ' False becomes 0.
        Me.bitWarehouseTrf = IIf(bitWarehouseTrf, 1, 0)

        ' The unqualified name here is the parameter, so only a False argument retitles the
        ' dialog.
        If bitWarehouseTrf = False Then
            Me.Text = "Select Bin Transfer or GRV to Copy"
        End If

    End Sub

    Private Sub frmWHCopy_Load(sender As Object, e As EventArgs) Handles Me.Load
        blnLoadForm = True
        dtpStart.Value = dtePickerStartDate
        dtpEnd.Value = dtePickerEndDate
        ' Index 0 unions GRV and transfer lines, 1 lists transfers only and 2 lists GRVs only. If
        ' the index was not already 0, this raises SelectedIndexChanged, which also runs DoSearch.
        cboSelection.SelectedIndex = 0 'Default to Both
        DoSearch()
        blnLoadForm = False

        Dim dpiX As Integer
        Using g As Graphics = Me.CreateGraphics
            dpiX = g.DpiX
            Dim dpiY As Integer = g.DpiY
        End Using
        ' Fonts are resized only for DpiX strictly between 100 and 125; for example 120 qualifies,
        ' while 96 and 144 do not.
        If 100 < dpiX And 125 > dpiX Then
            Dim lstFonts As New System.Collections.Generic.List(Of String)
            Dim oFontResize As New FontResize
            FontResize.ChangeFontSize(Me, lstFonts)
        End If

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The button caption doubles as the toggle state, so the literals here must match the button
    ''' text exactly.
    ''' </summary>
    Private Sub cmdSelectAllItems_Click(sender As Object, e As EventArgs) Handles cmdSelectAllItems.Click
        Dim i As Integer
        ' A count of 1 means only the fixed header row is left.
        If flxCopySO.Rows.Count = 1 Then Exit Sub

        Select Case cmdSelectAllItems.Text
            Case "Select All"
                For i = 1 To flxCopySO.Rows.Count - 1
                    ' Rows whose tick column is Nothing are the subtotal rows that DoSearch
                    ' inserts, so only data rows get ticked, and rows hidden as repeats stay
                    ' unticked.
                    If Not flxCopySO.Item(i, 2) Is Nothing And flxCopySO.Rows(i).Visible Then
                        flxCopySO.Item(i, 2) = True
                    End If
                Next
                cmdSelectAllItems.Text = "Remove All"
            Case "Remove All"
                For i = 1 To flxCopySO.Rows.Count - 1
                    ' Unlike Select All, clearing also reaches hidden rows, so no hidden row keeps
                    ' a tick.
                    If Not flxCopySO.Item(i, 2) Is Nothing Then
                        flxCopySO.Item(i, 2) = False
                    End If
                Next
                cmdSelectAllItems.Text = "Select All"
        End Select
    End Sub

    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
        DoSearch()
    End Sub

    Private Sub btnCollapseExpand_Click(sender As Object, e As EventArgs) Handles btnCollapseExpand.Click
        Select Case btnCollapseExpand.Text
            Case "Expand All"
                ' Level 1 shows the document total rows together with their lines; level 0 shows
                ' only the total rows.
                flxCopySO.Tree.Show(1)
                btnCollapseExpand.Text = "Collapse All"
            Case "Collapse All"
                flxCopySO.Tree.Show(0)
                btnCollapseExpand.Text = "Expand All"
        End Select
    End Sub

    ''' <summary>
    ''' Keeps the tooltip in step with the caption, including when DoSearch sets "Collapse All"
    ''' after each rebuild.
    ''' </summary>
    Private Sub btnCollapseExpand_TextChanged(sender As Object, e As EventArgs) Handles btnCollapseExpand.TextChanged
        Select Case btnCollapseExpand.Text
            Case "Expand All"
                btnCollapseExpand.ToolTipText = "Expand All"
            Case "Collapse All"
                btnCollapseExpand.ToolTipText = "Collapse All"
        End Select
    End Sub

    Private Sub cmdRefresh_Click(sender As Object, e As EventArgs) Handles cmdRefresh.Click
        ' Only this button checks the range; the other search triggers run with whatever dates the
        ' pickers hold.
        If dtpStart.Value > dtpEnd.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName,
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        DoSearch()
    End Sub

    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        DoSearch()
    End Sub

    Private Sub cboSelection_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSelection.SelectedIndexChanged
        DoSearch()
    End Sub

    ''' <summary>
    ''' Builds one of three queries from cboSelection and adds the optional document-number filter.
    ''' It then fills the grid row by row and groups it by document with quantity totals. Any
    ''' failure is reported through ErrorDialog and leaves whatever rows were already added.
    ''' </summary>
    Private Sub DoSearch()
        Try
            ' The connection is opened here and closed in Finally, so cn ends closed after every
            ' search, even if it was open before.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Drops every data and subtotal row but keeps header row 0; Redraw stays off until the
            ' fill ends, so the grid is not repainted per row.
            flxCopySO.Rows.Count = 1
            flxCopySO.Redraw = False

            Dim cmd As New SqlClient.SqlCommand
            cmd.Connection = cn

            Dim SQ As String = ""

            If cboSelection.SelectedIndex = 0 Then
                SQ = "SELECT HDR.strOrdPGDocID [strDocNumber], HDR.dteJournalDate [JournalDate], DTL.strPartNumber [strPartNumber], DTL.strPartDesc [strPartDesc], DTL.decBuyQty [decQty], DTL.intLineNo, 'GRV' [Type]," &
                                          "strBinCode As FromBin, lngBinID As FromBinId, ToBin='',ToBinId=0 " &
                                 " FROM tblOrderDocPG HDR INNER JOIN tblOrderDocPGDT DTL ON HDR.strOrdPGDocID = DTL.strOrdPGDocID INNER JOIN tblOrderDocPGDTBin Bin ON DTL.strOrdPGDocID=Bin.strOrdPGDocID AND DTL.intLineNo=Bin.intLineNo INNER JOIN tblInvLocBin Loc ON Bin.lngBinID=Loc.lngID " &
                                        "INNER JOIN tblInvExt IE ON DTL.strPartNumber = IE.strPartNumber AND DTL.strLocation = IE.strLocName" &
                                 " WHERE (HDR.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (IE.strLocName = @SQLocName) AND (IE.bitInactive = 0)"
                ' The search text becomes a bound substring match, e.g. "123" becomes "%123%";
                ' each half of the union gets its own parameter name.
                If Len(txtSearch.Text) > 0 Then
                    SQ = SQ & " AND HDR.strOrdPGDocID LIKE @SQSearch1 "
                    cmd.Parameters.AddWithValue("@SQSearch1", "%" & txtSearch.Text & "%")
                End If

                ' The two LEFT JOINs match only when the transfer's from or to location is the
                ' chosen location, and an unmatched join leaves bitInactive NULL, which fails "=
                ' 0". So a transfer line is kept only if the part is active at the chosen location
                ' on at least one side, and only for ITR- or IBT- document numbers.
                SQ = SQ & " UNION SELECT HDR.strTrfDocID, HDR.dteJournalDate, DTL.strPartNumber, INV.strDesc, DTL.decQty, DTL.intLineNo, 'TNF', Bin1.strBinCode,lngFromBinID,Bin2.strBinCode,lngToBinID" &
                                 " FROM tblInvTrfDoc HDR INNER JOIN tblInvTrfDocDT DTL ON HDR.strTrfDocID = DTL.strTrfDocID INNER JOIN tblInvLocBin Bin1 ON Bin1.lngID=DTL.lngFromBinID INNER JOIN tblInvLocBin Bin2 ON Bin2.lngID=DTL.lngToBinID INNER JOIN tblInv INV ON INV.strPartNumber = DTL.strPartNumber" &
                                           " LEFT JOIN tblInvExt IEF ON DTL.strPartNumber = IEF.strPartNumber AND HDR.strFromLoc = IEF.strLocName AND IEF.strLocName = @SQLocName" &
                                           " LEFT JOIN tblInvExt IET ON DTL.strPartNumber = IET.strPartNumber AND HDR.strToLoc = IET.strLocName AND IET.strLocName = @SQLocName" &
                                 " WHERE (HDR.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (IEF.bitInactive = 0 OR IET.bitInactive = 0) AND (HDR.strTrfDocID LIKE 'ITR-%' OR HDR.strTrfDocID LIKE 'IBT-%')"
                If Len(txtSearch.Text) > 0 Then
                    SQ = SQ & " AND HDR.strTrfDocID LIKE @SQSearch2 "
                    cmd.Parameters.AddWithValue("@SQSearch2", "%" & txtSearch.Text & "%")
                End If

                ' In a UNION the column names come from the first SELECT, which is why the ORDER
                ' BY uses the JournalDate and strDocNumber aliases. Newest documents come first,
                ' and each document's lines stay together in line order.
                SQ = SQ & " ORDER BY JournalDate DESC, strDocNumber DESC, DTL.intLineNo"
            ElseIf cboSelection.SelectedIndex = 1 Then
                SQ = "SELECT HDR.strTrfDocID [strDocNumber], HDR.dteJournalDate [JournalDate], DTL.strPartNumber, INV.strDesc, DTL.decQty, DTL.intLineNo, 'TNF', Bin1.strBinCode,lngFromBinID,Bin2.strBinCode,lngToBinID" &
                        " FROM tblInvTrfDoc HDR " &
                            "INNER JOIN tblInvTrfDocDT DTL " &
                            "ON HDR.strTrfDocID = DTL.strTrfDocID " &
                            "INNER JOIN tblInvLocBin Bin1 ON Bin1.lngID=DTL.lngFromBinID " &
                            "INNER JOIN tblInvLocBin Bin2 ON Bin2.lngID=DTL.lngToBinID " &
                            "INNER JOIN tblInv INV ON INV.strPartNumber = DTL.strPartNumber " &
                            "LEFT JOIN tblInvExt IEF ON DTL.strPartNumber = IEF.strPartNumber AND HDR.strFromLoc = IEF.strLocName AND IEF.strLocName = @SQLocName " &
                            "LEFT JOIN tblInvExt IET ON DTL.strPartNumber = IET.strPartNumber AND HDR.strToLoc = IET.strLocName AND IET.strLocName = @SQLocName " &
                     "WHERE (HDR.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (IEF.bitInactive = 0 OR IET.bitInactive = 0) AND (HDR.strTrfDocID LIKE 'ITR-%' OR HDR.strTrfDocID LIKE 'IBT-%')"

                If Len(txtSearch.Text) > 0 Then
                    SQ = SQ & " AND HDR.strTrfDocID LIKE @SQSearch2 "
                    cmd.Parameters.AddWithValue("@SQSearch2", "%" & txtSearch.Text & "%")
                End If

                SQ = SQ & " ORDER BY JournalDate DESC, strDocNumber DESC, DTL.intLineNo"
            ElseIf cboSelection.SelectedIndex = 2 Then
                SQ = "SELECT HDR.strOrdPGDocID [strDocNumber], HDR.dteJournalDate [JournalDate], DTL.strPartNumber [strPartNumber], DTL.strPartDesc [strPartDesc], DTL.decBuyQty [decQty], DTL.intLineNo, 'GRV' [Type],strBinCode As FromBin, lngBinID As FromBinId, ToBin='',ToBinId=0" &
                " FROM tblOrderDocPG HDR INNER JOIN tblOrderDocPGDT DTL ON HDR.strOrdPGDocID = DTL.strOrdPGDocID INNER JOIN tblOrderDocPGDTBin Bin ON DTL.strOrdPGDocID=Bin.strOrdPGDocID AND DTL.intLineNo=Bin.intLineNo INNER JOIN tblInvLocBin Loc ON Bin.lngBinID=Loc.lngID " &
                        "INNER JOIN tblInvExt IE ON DTL.strPartNumber = IE.strPartNumber AND DTL.strLocation = IE.strLocName" &
                " WHERE (HDR.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (IE.strLocName = @SQLocName) AND (IE.bitInactive = 0)"
                If Len(txtSearch.Text) > 0 Then
                    SQ = SQ & " AND HDR.strOrdPGDocID LIKE @SQSearch1 "
                    cmd.Parameters.AddWithValue("@SQSearch1", "%" & txtSearch.Text & "%")
                End If

                SQ = SQ & " ORDER BY JournalDate DESC, strDocNumber DESC, DTL.intLineNo"
            End If

            cmd.CommandText = SQ

            ' SqlClient binds parameters by name, so adding these after the command text and after
            ' the optional search parameters works.
            cmd.Parameters.AddWithValue("@SQStart", dtpStart.Value)
            cmd.Parameters.AddWithValue("@SQEnd", dtpEnd.Value)
            cmd.Parameters.AddWithValue("@SQLocName", strLocName)
            ' Reader columns map in order to grid columns 0, 1 and 3 to 11, and column 2 is the
            ' tick box, which starts False. GRV rows get an empty to-bin and a to-bin id of 0 from
            ' the query.
            Using rsTemp As SqlClient.SqlDataReader = cmd.ExecuteReader
                With rsTemp
                    While .Read
                        Dim r As C1.Win.C1FlexGrid.Row = flxCopySO.Rows.Add
                        r(0) = CStr(.Item(0))
                        r(1) = CDate(.Item(1))
                        r(2) = False
                        r(3) = CStr(.Item(2))
                        r(4) = CStr(.Item(3))
                        r(5) = CDec(.Item(4))
                        r(6) = CInt(.Item(5))
                        r(7) = CStr(.Item(6))
                        r(8) = CStr(.Item(7))
                        r(9) = CLng(.Item(8))
                        r(10) = CStr(.Item(9))
                        r(11) = CLng(.Item(10))

                        'Fixes issue with duplicated transfers/GRVs between ends of month (start of new month).
                        'clears designated transfer within report list for that month. Either the original or copied entity
                        If flxCopySO.Rows.Count > 2 Then
                            ' The new row is the last one (Rows.Count - 1), so Rows.Count - 2 is
                            ' the row before it, and Rows.Count > 2 ensures that row is data, not
                            ' the header. Because of the sort, repeats of a document and line are
                            ' adjacent: for DOC1/1, DOC1/1, DOC1/2 the second row is hidden and
                            ' the third is shown. A GRV line stored in several bins also returns
                            ' one row per bin, and every row after the first is hidden.
                            If r(0) = CStr(flxCopySO.Item(flxCopySO.Rows.Count - 2, 0)) And
                                    r(6) = CInt(flxCopySO.Item(flxCopySO.Rows.Count - 2, 6)) Then
                                r.Visible = False
                            End If
                        End If
                    End While
                    .Close()
                End With
            End Using

            ' Removes any earlier subtotal rows before new ones are inserted.
            flxCopySO.Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Clear)
            flxCopySO.SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.AboveData

            flxCopySO.Tree.Column = 0
            flxCopySO.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.CompleteLeaf

            With flxCopySO.Styles(C1.Win.C1FlexGrid.CellStyleEnum.Subtotal0)
                .BackColor = Color.LightSkyBlue
                .ForeColor = Color.Black
                .Font = New Font(Me.Font, FontStyle.Bold)
            End With

            ' Groups on column 0 at tree level 0 and sums column 5, the quantity. This inserts one
            ' bold light-blue row above each document, captioned with its document number, e.g.
            ' "Total DOC1".
            flxCopySO.Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Sum, 0, 0, flxCopySO.Cols(5).SafeIndex, "Total {0}")

            ' Freezes the document, date and tick columns so they stay in view when scrolling
            ' sideways.
            flxCopySO.Cols.Fixed = 3

            ' A rebuilt grid always opens fully expanded, so the caption is reset to match.
            flxCopySO.Tree.Show(1)
            btnCollapseExpand.Text = "Collapse All"

            flxCopySO.Redraw = True
        Catch ex As Exception
            ' Restores painting so a failed search does not leave the grid frozen.
            flxCopySO.Redraw = True
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' Errors on close are swallowed so they cannot replace the search's own outcome.
            Try
                If Not cn.State = ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
                'Do nothing...
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Type column 7 decides which form opens, and column 0 gives the document number to load into
    ''' it; this dialog stays open.
    ''' </summary>
    Private Sub flxCopySO_DoubleClick(sender As Object, e As EventArgs) Handles flxCopySO.DoubleClick
        'Open the transfer when double clicked on the item.

        If flxCopySO.Rows.Count = 1 Then Return

        ' Subtotal rows have no type, so double-clicking a total row does nothing.
        If Len(flxCopySO.Item(flxCopySO.Row, 7)) = 0 Then Return
        Select Case CStr(flxCopySO(flxCopySO.Row, 7))
            Case "GRV"
                Dim oGRV As New NorreLio.PalladiumEnterprise.frmWHReceiving
                oGRV.Show()
                ' TopMost keeps the opened form above this dialog; the document is loaded after
                ' Show.
                oGRV.TopMost = True
                oGRV.LoadGRV(flxCopySO(flxCopySO.Row, 0))
            Case "TNF"
                ' The constructor's transfer flag picks the transfer form's mode.
                Dim oInvTransfer As New NorreLio.PalladiumEnterprise.frmInvTransfer(IIf(bitWarehouseTrf = 1, "WarehouseTransfer", "BinTransfer"))
                oInvTransfer.Show()
                oInvTransfer.TopMost = True
                oInvTransfer.LoadTransfer(flxCopySO(flxCopySO.Row, 0))
        End Select

    End Sub
End Class
End Namespace
