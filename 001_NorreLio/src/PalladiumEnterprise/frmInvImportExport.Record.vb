' Moves inventory items between tblInv, the flxImportExport grid and an Excel file. Get Data
' rebuilds the grid with one named column for each StdInvHeaders entry after a fixed row-number
' column, and copies each matching tblInv field by name. Export saves that grid with its header
' row. Import takes whatever sheet the grid holds and inserts or updates each row in tblInv by the
' part number in column 1. All three use the shared connection cn, and Get Data and Import both
' take the item type from cboFilter through SelectedItemType.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvImportExport
    Inherits System.Windows.Forms.Form

    ' Get Data, Export and Import: the items are read into
    ' the grid in the Standard Inventory layout (StdInvColumns, the headers Load File checks), saved
    ' to an Excel file, and a loaded sheet is written back to tblInv by part number.

    ''' <summary>The Standard Inventory layout's headers from column 1 on, as the tax-authority buttons write them.</summary>
    Private Shared ReadOnly StdInvHeaders As String() = {"strPartNumber", "strBarCode", "strBarCode2", "strDesc", "strCategory", _
        "strSubCategory", "strSubCategoryGroup", "strBuyUnit", "strStockUnit", "decBuyToStock", "strSellUnit", "decSellFromStock", "strAddInfo", _
        "strField1", "strField2", "strField3", "strField4", "strField5", "strField6", "decRepairCharge", "bitInvSerialType", "strInvSerialType", _
        "decDefSaleQty", "strExtendedDesc", "bitInactive", "bitWebstoreItem", "strDimProCode", "strRSTTerminalSync", "bitUseLPPOnPO", "decCostOnPO", _
        "decStandardCost", "strBOMNotes", "decW", "decH", "decD", "decCube", "decMass", "decVolumetricWeight", "strUnitOfMeasure", "decFactor", _
        "bitInclInvForecast", "bitDimProSales", "bitDimProPurchases", "strInvWCCode", "decSafetyFactorPer", "decOrderLeadTime", "decDaysSalesinStock", _
        "decEconomicOrderQty", "decMinimumOrderQuantity", "strPOSDesc", "strHSCode", "strHSDesc", "strURACode", "strKenyaItemCode", "strKenyaItemClassificationName"}

    ''' <summary>tblInv.intType of the type chosen in cboFilter (FilterEnum: items, services, buyouts).</summary>
    Private Function SelectedItemType() As Integer
        ' cboFilter's index picks the type: 0 items, 1 services, 2 buyouts. Any other index,
        ' including -1 when nothing is chosen, throws IndexOutOfRangeException.
        Return {CInt(PL_InvItemType.Items), CInt(PL_InvItemType.Service), CInt(PL_InvItemType.Buyout)}(cboFilter.SelectedIndex)
    End Function

    Private Sub btnGetData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetData.Click
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Status: 0 all, 1 active, 2 inactive; the category range applies to stock items only.
            Dim cmd As New SqlCommand("SELECT * FROM tblInv WHERE intType = @SQType AND (@SQStatus = 0 OR ISNULL(bitInactive, 0) = @SQStatus - 1) " & _
                "AND (@SQAllCat = 1 OR strCategory BETWEEN @SQFromCat AND @SQToCat) ORDER BY " & If(PL_InvSortDescription, "strDesc", "strPartNumber"), cn)
            ' @SQStatus - 1 maps status 1 to bitInactive = 0 and status 2 to bitInactive = 1. The
            ' ORDER BY column is one of two fixed names joined into the text.
            cmd.Parameters.AddWithValue("@SQType", SelectedItemType())
            cmd.Parameters.AddWithValue("@SQStatus", cboStatus.SelectedIndex)
            ' @SQAllCat is 0 only for stock items, which switches the category BETWEEN on. When no
            ' category is chosen, that bound is the empty string.
            cmd.Parameters.AddWithValue("@SQAllCat", If(cboFilter.SelectedIndex = FilterEnum.Items, 0, 1))
            cmd.Parameters.AddWithValue("@SQFromCat", If(CStr(cboInvFromCat.SelectedItem), ""))
            cmd.Parameters.AddWithValue("@SQToCat", If(CStr(cboInvToCat.SelectedItem), ""))
            With flxImportExport
                ' Rows.Count = 1 drops the old data but keeps the header row. The columns are
                ' rebuilt every time, so a layout from a previously loaded sheet is replaced.
                .Rows.Count = 1
                ' The 55 headers plus the row-number column give 56 columns.
                .Cols.Count = StdInvHeaders.Length + 1
                .Cols.Fixed = 1
                For c As Integer = 1 To StdInvHeaders.Length
                    .Cols(c).Name = StdInvHeaders(c - 1)
                    .Item(0, c) = StdInvHeaders(c - 1)
                Next
                Using dr As SqlDataReader = cmd.ExecuteReader
                    ' Field names are lower-cased once, so each header finds its field regardless
                    ' of case. A header with no tblInv field, or a null value, leaves the cell
                    ' empty.
                    Dim lstFields As List(Of String) = Enumerable.Range(0, dr.FieldCount).Select(Function(i) dr.GetName(i).ToLower).ToList
                    While dr.Read
                        Dim myRow As Row = .Rows.Add
                        ' Column 0 shows the grid row index, starting at 1 for the first item.
                        myRow(0) = myRow.Index
                        For c As Integer = 1 To StdInvHeaders.Length
                            Dim intField As Integer = lstFields.IndexOf(StdInvHeaders(c - 1).ToLower)
                            If intField >= 0 AndAlso Not dr.IsDBNull(intField) Then myRow(c) = dr(intField)
                        Next
                    End While
                End Using
            End With
            ' The header row is not counted.
            tslStatus.Text = String.Format("{0} items", flxImportExport.Rows.Count - 1)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        ' Nothing is saved unless there is at least one data row and one column besides the fixed
        ' one.
        If Me.flxImportExport.Rows.Count <= 1 Or Me.flxImportExport.Cols.Count <= 1 Then Exit Sub

        Try
            ' The row-number column is unfixed and hidden so VisibleOnly leaves it out of the file;
            ' IncludeFixedCells still writes the header row that Load File checks.
            Me.flxImportExport.Cols.Fixed = 0
            Me.flxImportExport.Cols(0).Visible = False
            sfdExcel.FileName = Me.Text & ".xlsx"
            If sfdExcel.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
            Dim filePath As String = sfdExcel.FileName
            If Len(filePath) = 0 Then Exit Sub
            Me.flxImportExport.SaveExcel(filePath, FileFlags.IncludeFixedCells Or FileFlags.VisibleOnly)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' Finally runs on every exit, including a cancelled dialog left through Exit Sub, so
            ' the row-number column always comes back.
            Me.flxImportExport.Cols.Fixed = 1
            Me.flxImportExport.Cols(0).Visible = True
        End Try
    End Sub

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        ' Import needs at least one data row and one column besides column 0.
        If Me.flxImportExport.Rows.Count <= 1 Or Me.flxImportExport.Cols.Count <= 1 Then Exit Sub
        If Windows.Forms.MessageBox.Show("This action cannot be undone. Please make sure you have a backup before you continue. Do you wish to continue and import data?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub

        Dim trnsaction As SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' The sheet's columns tblInv holds, by their headers; the others are not stored.
            Dim lstFields As New List(Of String)
            ' TOP 0 reads only the schema, giving tblInv's column names without any rows.
            Using cmdFields As New SqlCommand("SELECT TOP 0 * FROM tblInv", cn), dr As SqlDataReader = cmdFields.ExecuteReader
                lstFields = Enumerable.Range(0, dr.FieldCount).Select(Function(i) dr.GetName(i).ToLower).ToList
            End Using
            ' Candidate columns run from 2 to Cols.Count - 1, because column 0 is skipped and
            ' column 1 holds the part number that keys every row. A header such as strHSDesc is
            ' kept only if tblInv has a column of that name, in any case.
            Dim lstCols As List(Of Integer) = Enumerable.Range(2, Me.flxImportExport.Cols.Count - 2).Where(Function(c) lstFields.Contains(CStr(Me.flxImportExport(0, c)).ToLower)).ToList

            ' All rows go in one transaction, so a failure on any row rolls back every row.
            trnsaction = cn.BeginTransaction
            For r As Integer = 1 To Me.flxImportExport.Rows.Count - 1
                ' Rows with no part number are skipped, not reported.
                If Len(CStr(Me.flxImportExport(r, 1))) = 0 Then Continue For
                ' A blank cell leaves the stored value (or the column's default for a new item) as it is.
                Dim lstSet As List(Of Integer) = lstCols.Where(Function(c) Len(CStr(Me.flxImportExport(r, c))) > 0).ToList
                Dim cmd As New SqlCommand("", cn, trnsaction)
                cmd.Parameters.AddWithValue("@SQPart", CStr(Me.flxImportExport(r, 1)))
                cmd.Parameters.AddWithValue("@SQType", SelectedItemType())
                For Each c As Integer In lstSet
                    ' Parameters are named by grid column index, so column 4 becomes @SQ4 and the
                    ' names stay valid whatever the header text is.
                    cmd.Parameters.AddWithValue("@SQ" & c, Me.flxImportExport(r, c))
                Next
                ' Worked case: part A1 with only column 4 (strDesc) filled becomes IF EXISTS ...
                ' UPDATE tblInv SET [strDesc] = @SQ4 WHERE strPartNumber = @SQPart ELSE INSERT
                ' INTO tblInv (strPartNumber, intType, [strDesc]) VALUES (@SQPart, @SQType, @SQ4).
                ' With no filled cells, an existing item is left alone (SELECT 0) and a new one
                ' gets only its number and type. intType is written only on insert, so existing
                ' items keep their type.
                cmd.CommandText = "IF EXISTS (SELECT 1 FROM tblInv WHERE strPartNumber = @SQPart) " & _
                    If(lstSet.Count = 0, "SELECT 0", "UPDATE tblInv SET " & String.Join(", ", lstSet.Select(Function(c) "[" & CStr(Me.flxImportExport(0, c)) & "] = @SQ" & c)) & " WHERE strPartNumber = @SQPart") & _
                    " ELSE INSERT INTO tblInv (strPartNumber, intType" & String.Concat(lstSet.Select(Function(c) ", [" & CStr(Me.flxImportExport(0, c)) & "]")) & _
                    ") VALUES (@SQPart, @SQType" & String.Concat(lstSet.Select(Function(c) ", @SQ" & c)) & ")"
                cmd.ExecuteNonQuery()
            Next
            ' Commit runs only after every row has succeeded.
            trnsaction.Commit()
            tslStatus.Text = "Import Completed!"
        Catch ex As Exception
            Try
                ' Errors from the rollback are swallowed so the original exception is the one
                ' shown.
                If trnsaction IsNot Nothing Then trnsaction.Rollback()
            Catch : End Try
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try
    End Sub

End Class
End Namespace
