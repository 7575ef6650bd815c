' Formats each part row of a stock count sheet: it copies that part's rows from
' tblStockCountSerial into a new dataset and binds them to a fresh subreport. It then sizes the
' section so the subreport and the lot count show only when they apply.
Namespace NorreLio.PalladiumEnterprise
Public Class arStockCountSheets

    Private srStockCount As arStockCountSheetsSR

    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format

        Dim DT As New dsStockCount
        Dim SerialLots() As DataRow

        srStockCount = New arStockCountSheetsSR

        srStockCount.ShowQty.Value = ShowQty.Value
        srStockCount.PartNumber.Value = CStr(Fields("PartNumber").Value)

        Dim strSelect As String = "strPartNumber = '" & srStockCount.PartNumber.Value.ToString & "'"
        ' Apostrophes are doubled so that a part number such as O'Ring gives the filter
        ' strPartNumber = 'O''Ring', which DataTable.Select can parse.
        If srStockCount.PartNumber.Value.ToString.Contains("'") Then
            strSelect = "strPartNumber = '" & srStockCount.PartNumber.Value.ToString.Replace("'", "''") & "'"
        End If

        SerialLots = DsStockCount1.tblStockCountSerial.Select(strSelect)

        For Each iRow As DataRow In SerialLots
            DT.tblStockCountSerial.Rows.Add(iRow.ItemArray())
        Next
        srStockCount.DsStockCount1.Clear()
        srStockCount.DsStockCount1.Merge(DT)
        srStockCount.DataSource = DT
        srStockCount.ds = DT

        SubReport1.Report = srStockCount

        ' The subreport is shown only when ShowSerialLot is true and this part has matching rows;
        ' otherwise the section shrinks and the subreport is hidden.
        If CBool(ShowSerialLot.Value) And SerialLots.Count > 0 Then
            Section3.Height = 0.392
            SubReport1.Visible = True
        Else
            Section3.Height = 0.173
            SubReport1.Visible = False
        End If

        If Fields("SerialLotType").Value = True Then
            NoOfLots1.Text = "No of Lots: " & CStr(Fields("NoOfLots").Value)
            NoOfLots1.Visible = True
        Else
            NoOfLots1.Visible = False
        End If

    End Sub

End Class
End Namespace
