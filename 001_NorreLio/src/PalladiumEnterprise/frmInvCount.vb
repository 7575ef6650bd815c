' Builds two export tables from the count adjustment grid and opens them in Excel. The first has
' one row per counted part. The second has one row per serial or lot entry of the parts flagged as
' serialised. Both are saved as sheets of a single workbook in the internet cache folder, named
' after the form caption. If building the tables fails, an error is shown, both export grids are
' cut back to their header rows and the method returns before any file is written.
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports Microsoft.Office.Interop
Imports System.IO

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvCount
    Inherits System.Windows.Forms.Form

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim sCategory As String = ""

            ' Index 0 of the category list is exported as the literal text ALL instead of a
            ' category name.
            If cboCategory.SelectedIndex = 0 Then
                sCategory = "ALL"
            Else
                sCategory = cboCategory.Text
            End If

            ' Setting the column count to zero first drops any columns, types and formats left
            ' from an earlier export before the seven columns are rebuilt.
            flxImportAdj.Cols.Count = 0
            flxImportSN.Cols.Count = 0

            flxImportAdj.Redraw = False
            flxImportSN.Redraw = False

            ' Row 0 holds the field names that become the sheet's header row, and data rows are
            ' appended below it.
            flxImportAdj.Cols.Count = 7
            flxImportAdj.Rows.Count = 1
            flxImportAdj(0, 0) = "strLocName"
            flxImportAdj(0, 1) = "strCategory"
            flxImportAdj(0, 2) = "strPartNumber"
            flxImportAdj(0, 3) = "strDesc"
            flxImportAdj(0, 4) = "decOnHand"
            flxImportAdj(0, 5) = "decActual"
            flxImportAdj(0, 6) = "strBinLocName"
            flxImportAdj.Cols(4).TextAlignFixed = TextAlignEnum.RightCenter
            flxImportAdj.Cols(5).TextAlignFixed = TextAlignEnum.RightCenter
            flxImportAdj.Cols(4).DataType = GetType(Decimal)
            flxImportAdj.Cols(5).DataType = GetType(Decimal)
            flxImportAdj.Cols(4).Format = "#,##0.00##"
            flxImportAdj.Cols(5).Format = "#,##0.00##"

            flxImportSN.Cols.Count = 7
            flxImportSN.Rows.Count = 1
            flxImportSN(0, 0) = "strLocName"
            flxImportSN(0, 1) = "strCategory"
            flxImportSN(0, 2) = "strPartNumber"
            flxImportSN(0, 3) = "strSerialLotNum"
            flxImportSN(0, 4) = "decQty"
            flxImportSN(0, 5) = "dteExpiryDate"
            flxImportSN(0, 6) = "strBinLocName"
            flxImportSN.Cols(4).TextAlignFixed = TextAlignEnum.RightCenter
            flxImportSN.Cols(4).DataType = GetType(Decimal)
            flxImportSN.Cols(5).DataType = GetType(DateTime)
            flxImportSN.Cols(4).Format = "#,##0.00##"

            ' Source columns read are 0 part number, 1 description, 2 bin, 3 on hand, 4 actual
            ' count and 7 serial flag, and rows with a blank part number are skipped.
            For irow As Integer = 1 To flxAdjustment.Rows.Count - 1
                If Not String.IsNullOrWhiteSpace(flxAdjustment(irow, 0)) Then

                    Dim r = flxImportAdj.Rows.Add()
                    r.Item(0) = cboLocation.Text
                    r.Item(1) = sCategory
                    r.Item(2) = CStr(flxAdjustment(irow, 0))
                    r.Item(3) = CStr(flxAdjustment(irow, 1))
                    r.Item(4) = CDec(flxAdjustment(irow, 3))
                    ' An empty actual count is exported as zero rather than passed to CDec.
                    If flxAdjustment(irow, 4) Is Nothing Then
                        r.Item(5) = 0D
                    Else
                        r.Item(5) = CDec(flxAdjustment(irow, 4))
                    End If
                    r.Item(6) = CStr(flxAdjustment(irow, 2))

                    If CBool(flxAdjustment(irow, 7)) Then
                        Dim sn As clSerialNumbers
                        ' The row's UserData holds its serial or lot entries, indexed from zero,
                        ' so the loop runs 1 to Count and reads item iSN - 1.
                        sn = flxAdjustment.Rows(irow).UserData
                        If sn Is Nothing = False Then
                            For iSN As Integer = 1 To sn.Count
                                Dim rSN = flxImportSN.Rows.Add()
                                rSN.Item(0) = cboLocation.Text
                                rSN.Item(1) = sCategory
                                rSN.Item(2) = CStr(flxAdjustment(irow, 0))
                                rSN.Item(3) = sn(iSN - 1).SerialNumber
                                rSN.Item(4) = sn(iSN - 1).Quantity
                                rSN.Item(5) = sn(iSN - 1).ExpiryDate
                                rSN.Item(6) = CStr(flxAdjustment(irow, 2))
                            Next
                        End If
                    End If

                End If
            Next
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            ' Exit Sub still runs the Finally block, so redraw is switched back on after the
            ' partial rows are discarded.
            Me.flxImportAdj.Rows.Count = 1
            Me.flxImportSN.Rows.Count = 1
            Exit Sub
        Finally
            flxImportAdj.Redraw = True
            flxImportSN.Redraw = True
        End Try

        ' Export to Excel
        Dim iNum = 0
        Dim sFileName As String
        sFileName = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\" & Me.Text & ".xls"

        ' If Count.xls exists and cannot be deleted, iNum becomes 1 and Count1.xls is tried, and
        ' so on until a name is free or its old file can be removed.
        Do
100:
            If iNum > 0 Then sFileName = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\" & Me.Text & iNum & ".xls"
            If Not File.Exists(sFileName) Then Exit Do
            Try
                File.Delete(sFileName)
            Catch ex As IOException
                iNum += 1
                Continue Do
            End Try
            Exit Do
        Loop

        ' Both grids are written to the same file under different sheet names, with fixed cells
        ' included so the header row is kept.
        flxImportAdj.SaveExcel(sFileName, "Adjustment", FileFlags.IncludeFixedCells)
        flxImportSN.SaveExcel(sFileName, "Serial Lot Num", FileFlags.IncludeFixedCells)

        Dim xlApp As Microsoft.Office.Interop.Excel.ApplicationClass
        Dim xlWorkbook As Excel.Workbook

        Try
            ' Excel is started through COM interop and made visible, and a failure here only shows
            ' the message while the saved file stays on disk.
            xlApp = New Microsoft.Office.Interop.Excel.ApplicationClass
            xlWorkbook = xlApp.Workbooks.Open(sFileName)
            xlApp.Visible = True
            xlWorkbook.Activate()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try

    End Sub

End Class
End Namespace
