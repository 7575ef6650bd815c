' Formats each detail row of a stock count sheet. The on-hand quantity is shown with only the
' decimals it needs, up to three, or as a dash when it is zero. The serial rows matching the row's
' part number are copied into a new dataset that feeds a fresh subreport. The section grows and
' the subreport appears only when ShowSerialLot is true and matching serials exist.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.SectionReportModel
Imports System.Math

Namespace NorreLio.PalladiumEnterprise
Partial Public Class arStockCountSheetsQty
    Dim srStockCount As arStockCountSheetsSR

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format

        ' The quantity is tested at 0, 1 and then 2 decimals, and the first rounding that leaves
        ' it unchanged sets the format; for example, 12.5 fails at 0 but passes at 1, giving
        ' "#,##0.0".
        If Round(Fields("OnHand").Value, 0) = Fields("OnHand").Value Then
            OnHand1.OutputFormat = "#,##0"
            OnHand1.Value = Round(Fields("OnHand").Value, 0)
        Else
            If Round(Fields("OnHand").Value, 1) = Fields("OnHand").Value Then
                OnHand1.OutputFormat = "#,##0.0"
                OnHand1.Value = Round(Fields("OnHand").Value, 1)
            Else
                If Round(Fields("OnHand").Value, 2) = Fields("OnHand").Value Then
                    OnHand1.OutputFormat = "#,##0.00"
                    OnHand1.Value = Round(Fields("OnHand").Value, 2)
                Else
                    OnHand1.OutputFormat = "#,##0.000"
                    OnHand1.Value = Round(Fields("OnHand").Value, 3)
                End If
            End If
        End If

        ' Zero is checked after formatting, so a dash replaces "0" at any precision.
        If OnHand1.Value =0 Then
            OnHand1.Text ="-"
        End If

        


        'Get serials below in order to display or not display the sub report
        Dim aryRows() As DataRow
        Dim strWhere As String
        Dim dsStockCountSerial1 As New dsStockCount
        srStockCount = New arStockCountSheetsSR
        srStockCount.ShowQty.Value = ShowQty.Value
        srStockCount.PartNumber.Value = Fields("PartNumber").Value
        strWhere = "strPartNumber = '" & srStockCount.PartNumber.Value.ToString & "'"
        ' Apostrophes are doubled so the Select filter stays valid; for example, O'Ring becomes
        ' 'O''Ring'.
        If srStockCount.PartNumber.Value.ToString.Contains("'") Then
            strWhere = "strPartNumber = '" & srStockCount.PartNumber.Value.ToString.Replace("'", "''") & "'"
        End If
        aryRows = DsStockCount1.tblStockCountSerial.Select(strWhere)
        For Each row As DataRow In aryRows
            ' Copying the matches into a separate dataset leaves the subreport with only this
            ' part's serials.
            dsStockCountSerial1.tblStockCountSerial.Rows.Add(row.ItemArray)
        Next
        srStockCount.DsStockCount1.Clear()
        srStockCount.DsStockCount1.Merge(dsStockCountSerial1)
        srStockCount.DataSource = dsStockCountSerial1
        srStockCount.ds = dsStockCountSerial1
        SubReport1.Report = srStockCount
        ' The taller height leaves room for the subreport.
        If CBool(ShowSerialLot.Value) And aryRows.Count > 0 Then
            Section3.Height = 0.392
            SubReport1.Visible = True
        Else
            Section3.Height = 0.173
            SubReport1.Visible = False
        End If

        If Fields("SerialLotType").Value = True Then
            NoOfLots1.Text = "No of Lots: " & Fields("NoOfLots").Value
            NoOfLots1.Visible = True
        Else
            NoOfLots1.Visible =false
        End If
    End Sub


End Class
End Namespace
