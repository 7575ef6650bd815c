' Fills each detail row of an inventory summary grouped by bin. For each row it copies the
' matching serial-number rows into a fresh dataset, hands them to a new subreport, and shows that
' subreport only when serial/lot display is on and matches exist. It also shows the on-hand
' quantity with the fewest decimals, up to three, that represent it exactly.
Imports GrapeCity.ActiveReports.Document

Namespace NorreLio.PalladiumEnterprise
Public Class arInvSynBinSum

    ''' <summary>
    ''' A new instance is created on every detail format, so no rows carry over from one detail line
    ''' to the next.
    ''' </summary>
    Dim srInvSynSum As arInvSynSumSRBin


    Private Sub GroupFooterSection1_Format(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub



    Private Sub Section3_DetailSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3_DetailSection1.Format
        Dim dsnew As New dsInvSynSumBin

        srInvSynSum = New arInvSynSumSRBin
        srInvSynSum.ShowSerialLot.Value = ShowSerialLot.Value
        ' The subreport's PartNumber parameter gets the bin code and BinCode gets the part number,
        ' and the filter below depends on this pairing.
        srInvSynSum.PartNumber.Value = CStr(Fields("strBinCode").Value)
        srInvSynSum.BinCode.Value = CStr(Fields("PartNumber").Value)


        ' Single quotes are doubled so that a code containing an apostrophe still forms a valid
        ' DataTable.Select filter.
        Dim strWhere As String = "strBinCode = '" & srInvSynSum.PartNumber.Value.ToString.Replace("'", "''") & "' AND PartNumber='" & srInvSynSum.BinCode.Value.ToString.Replace("'", "''") & "'"
        Dim drNew() = DsInvSynSumBin1.tblInvSynSerialNumbers.Select(strWhere)
        'make a copy of all these rows and transfer them into our subreport's dataset
        Dim drNew1 As DataRow
        For Each drNew1 In drNew
            dsnew.tblInvSynSerialNumbers.Rows.Add(drNew1.ItemArray)
        Next

        srInvSynSum.DsInvSynSumBin1.Clear()
        srInvSynSum.DsInvSynSumBin1.Merge(dsnew)
        srInvSynSum.DataSource = dsnew
        srInvSynSum.ds = dsnew
        SubReport1.Report = srInvSynSum


        ' When the subreport is hidden, the height drops to 0.173 so the row leaves no blank
        ' space.
        If CBool(ShowSerialLot.Value) = True And drNew.Count > 0 Then
            Section3_DetailSection1.Height = 0.392
            SubReport1.Visible = True
        Else
            Section3_DetailSection1.Height = 0.173
            SubReport1.Visible = False
        End If


        ' For example, 12.5 fails the whole-number test but equals its one-decimal rounding, so it
        ' shows as 12.5, while 1.23456 falls through to 1.235.
        If Math.Round(Fields("OnHand").Value, 0) = Fields("OnHand").Value Then
            OnHand1.Value = Math.Round(Fields("OnHand").Value, 0)
        Else
            If Math.Round(Fields("OnHand").Value, 1) = Fields("OnHand").Value Then
                OnHand1.Value = Math.Round(Fields("OnHand").Value, 1)
            Else
                If Math.Round(Fields("OnHand").Value, 2) = Fields("OnHand").Value Then
                    OnHand1.Value = Math.Round(Fields("OnHand").Value, 2)
                Else
                    OnHand1.Value = Math.Round(Fields("OnHand").Value, 3)

                End If
            End If
        End If

        ' A quantity of zero is shown as a dash instead of a number.
        If OnHand1.Value = 0 Then
            OnHand1.Text = "-"
        End If



    End Sub

    Private Sub arInvSynSum_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart


    End Sub

    Private Sub Section4_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section4.Format
    End Sub
End Class
End Namespace
