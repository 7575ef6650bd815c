' Formats an inventory summary report as each section renders. Each detail row's six numeric
' fields get the fewest decimals, up to three, that show the value exactly, and zeros print as a
' dash. Beneath each row, a nested report lists the matching serial or lot rows, copied from the
' main dataset's serial-number table for the same part and location. It is shown only when
' requested and when matches exist. ReportStart sets starting formats from a currency-decimal
' setting, group headers hide when the location name is blank, and the group and report footers
' turn zero totals into dashes.
Imports NorreLio.ObberenEnterprise

Namespace NorreLio.PalladiumEnterprise
Public Class arInvSynSum
    ''' <summary>
    ''' Rebuilt on every detail row, so it only ever holds the nested report for the row being
    ''' formatted at that moment.
    ''' </summary>
    Dim srInvSynSum As arInvSynSumSR
    ''' <summary>
    ''' Zero group totals display a dash instead of a number; nonzero totals keep the format chosen
    ''' in ReportStart.
    ''' </summary>
    Private Sub GroupFooterSection1_Format(sender As Object, e As EventArgs) Handles GroupFooterSection1.Format
        If SumofAvailable1.Value = 0 Then SumofAvailable1.Text = "-"
        If SumofAllocated1.Value = 0 Then SumofAllocated1.Text = "-"
        If SumofManufacture1.Value = 0 Then SumofManufacture1.Text = "-"
        If SumofOnHand1.Value = 0 Then SumofOnHand1.Text = "-"
        If SumofUnitCost1.Value = 0 Then SumofUnitCost1.Text = "-"
        If SumofValue1.Value = 0 Then SumofValue1.Text = "-"
    End Sub

    Private Sub Section3_DetailSection1_Format(sender As Object, e As EventArgs) Handles Section3_DetailSection1.Format
        Dim Rowfound As DataRow()
        Dim newDs As New dsInvSynSum
        Dim NewRow As DataRow

        ' A fresh nested report for each row keeps one row's parameters and data from carrying
        ' over into the next.
        srInvSynSum = New arInvSynSumSR
        srInvSynSum.ShowSerialLot.Value = ShowSerialLot.Value
        srInvSynSum.PartNumber.Value = CStr(Fields.Item("PartNumber").Value)
        srInvSynSum.LocName.Value = CStr(Fields.Item("LocName").Value)

        ' Single quotes are doubled so a value such as O'Neil becomes O''Neil and the DataTable
        ' filter expression still parses; a row must match both part and location to be selected.
        Dim strSearcher As String = "PartNumber = '" + srInvSynSum.PartNumber.Value.ToString.Replace("'", "''") + "' AND LocName ='" + srInvSynSum.LocName.Value.ToString().Replace("'", "''") + "'"

        ' Select returns an empty array when nothing matches, and that empty result later keeps
        ' the nested report hidden.
        Rowfound = DsInvSynSum1.tblInvSynSerialNumbers.Select(strSearcher)

        For Each NewRow In Rowfound
            ' ItemArray copies the field values into a new row, because a DataRow that already
            ' belongs to one table cannot be added to another.
            newDs.tblInvSynSerialNumbers.Rows.Add(NewRow.ItemArray)
        Next

        ' The nested report's dataset is cleared before the merge so it holds only this row's
        ' matches, not rows left from an earlier detail row.
        srInvSynSum.DsInvSynSum1.Clear()
        srInvSynSum.DsInvSynSum1.Merge(newDs)

        srInvSynSum.DataSource = newDs
        srInvSynSum.ds = newDs
        SubReport1.Report = srInvSynSum


        ' The section grows to make room for the nested report only when serial/lot display is on
        ' and at least one match exists. Otherwise it is set back to the short height, since the
        ' same section object keeps whatever height an earlier row gave it.
        If CBool(ShowSerialLot.Value) And Rowfound.Count > 0 Then
            Section3_DetailSection1.Height = 0.392
            SubReport1.Visible = True
        Else
            Section3_DetailSection1.Height = 0.173
            SubReport1.Visible = False
        End If




        ' Picks the fewest decimals, from zero to three, that reproduce the value exactly. For
        ' example, 12.5 fails the whole-number test but passes at one decimal and shows as 12.5,
        ' while 3.14159 fails all three tests and shows rounded as 3.142. The same cascade repeats
        ' for each field below.
        If Math.Round(Fields("Available").Value, 0) = Fields("Available").Value Then
            Available1.OutputFormat = "#,##0"
            Available1.Value = Math.Round(Fields("Available").Value, 0)
        Else
            If Math.Round(Fields("Available").Value, 1) = Fields("Available").Value Then
                Available1.OutputFormat = "#,##0.0"
                Available1.Value = Math.Round(Fields("Available").Value, 1)
            Else
                If Math.Round(Fields("Available").Value, 2) = Fields("Available").Value Then
                    Available1.OutputFormat = "#,##0.00"
                    Available1.Value = Math.Round(Fields("Available").Value, 2)
                Else
                    Available1.OutputFormat = "#,##0.000"
                    Available1.Value = Math.Round(Fields("Available").Value, 3)
                End If
            End If
        End If

        If Math.Round(Fields("Allocated").Value, 0) = Fields("Allocated").Value Then
            Allocated1.OutputFormat = "#,##0"
            Allocated1.Value = Math.Round(Fields("Allocated").Value, 0)
        Else
            If Math.Round(Fields("Allocated").Value, 1) = Fields("Allocated").Value Then
                Allocated1.OutputFormat = "#,##0.0"
                Allocated1.Value = Math.Round(Fields("Allocated").Value, 1)
            Else
                If Math.Round(Fields("Allocated").Value, 2) = Fields("Allocated").Value Then
                    Allocated1.OutputFormat = "#,##0.00"
                    Allocated1.Value = Math.Round(Fields("Allocated").Value, 2)
                Else
                    Allocated1.OutputFormat = "#,##0.000"
                    Allocated1.Value = Math.Round(Fields("Allocated").Value, 3)
                End If
            End If
        End If

        If Math.Round(Fields("Manufacture").Value, 0) = Fields("Manufacture").Value Then
            Manufacture1.OutputFormat = "#,##0"
            Manufacture1.Value = Math.Round(Fields("Manufacture").Value, 0)
        Else
            If Math.Round(Fields("Manufacture").Value, 1) = Fields("Manufacture").Value Then
                Manufacture1.OutputFormat = "#,##0.0"
                Manufacture1.Value = Math.Round(Fields("Manufacture").Value, 1)
            Else
                If Math.Round(Fields("Manufacture").Value, 2) = Fields("Manufacture").Value Then
                    Manufacture1.OutputFormat = "#,##0.00"
                    Manufacture1.Value = Math.Round(Fields("Manufacture").Value, 2)
                Else
                    Manufacture1.OutputFormat = "#,##0.000"
                    Manufacture1.Value = Math.Round(Fields("Manufacture").Value, 3)
                End If
            End If
        End If

        If Math.Round(Fields("OnHand").Value, 0) = Fields("OnHand").Value Then
            OnHand1.OutputFormat = "#,##0"
            OnHand1.Value = Math.Round(Fields("OnHand").Value, 0)
        Else
            If Math.Round(Fields("OnHand").Value, 1) = Fields("OnHand").Value Then
                OnHand1.OutputFormat = "#,##0.0"
                OnHand1.Value = Math.Round(Fields("OnHand").Value, 1)
            Else
                If Math.Round(Fields("OnHand").Value, 2) = Fields("OnHand").Value Then
                    OnHand1.OutputFormat = "#,##0.00"
                    OnHand1.Value = Math.Round(Fields("OnHand").Value, 2)
                Else
                    OnHand1.OutputFormat = "#,##0.000"
                    OnHand1.Value = Math.Round(Fields("OnHand").Value, 3)
                End If
            End If
        End If

        ' This per-row format replaces the UnitCost1 format set in ReportStart, and the Value1
        ' block below does the same, so on detail rows the currency setting does not decide their
        ' decimals.
        If Math.Round(Fields("UnitCost").Value, 0) = Fields("UnitCost").Value Then
            UnitCost1.OutputFormat = "#,##0"
            UnitCost1.Value = Math.Round(Fields("UnitCost").Value, 0)
        Else
            If Math.Round(Fields("UnitCost").Value, 1) = Fields("UnitCost").Value Then
                UnitCost1.OutputFormat = "#,##0.0"
                UnitCost1.Value = Math.Round(Fields("UnitCost").Value, 1)
            Else
                If Math.Round(Fields("UnitCost").Value, 2) = Fields("UnitCost").Value Then
                    UnitCost1.OutputFormat = "#,##0.00"
                    UnitCost1.Value = Math.Round(Fields("UnitCost").Value, 2)
                Else
                    UnitCost1.OutputFormat = "#,##0.000"
                    UnitCost1.Value = Math.Round(Fields("UnitCost").Value, 3)
                End If
            End If
        End If

        If Math.Round(Fields("Value").Value, 0) = Fields("Value").Value Then
            Value1.OutputFormat = "#,##0"
            Value1.Value = Math.Round(Fields("Value").Value, 0)
        Else
            If Math.Round(Fields("Value").Value, 1) = Fields("Value").Value Then
                Value1.OutputFormat = "#,##0.0"
                Value1.Value = Math.Round(Fields("Value").Value, 1)
            Else
                If Math.Round(Fields("Value").Value, 2) = Fields("Value").Value Then
                    Value1.OutputFormat = "#,##0.00"
                    Value1.Value = Math.Round(Fields("Value").Value, 2)
                Else
                    Value1.OutputFormat = "#,##0.000"
                    Value1.Value = Math.Round(Fields("Value").Value, 3)
                End If
            End If
        End If


        ' Runs after rounding, so a value such as 0.0004 rounds to 0 at three decimals and then
        ' prints as a dash.
        If Available1.Value = 0 Then Available1.Text = "-"
        If Allocated1.Value = 0 Then Allocated1.Text = "-"
        If Manufacture1.Value = 0 Then Manufacture1.Text = "-"
        If OnHand1.Value = 0 Then OnHand1.Text = "-"
        If UnitCost1.Value = 0 Then UnitCost1.Text = "-"
        If Value1.Value = 0 Then Value1.Text = "-"

    End Sub

    ''' <summary>
    ''' Only a setting of exactly 2 gives two decimals; any other value, including 3, falls back to
    ''' whole numbers for these totals and fields.
    ''' </summary>
    Private Sub arInvSynSum_ReportStart(sender As Object, e As EventArgs) Handles MyBase.ReportStart
        'set decimals from settings
        If mSystemVariables.PL_CurrencyDecimal = 2 Then
            SumofValue1.OutputFormat = "#,##0.00"
            Value1.OutputFormat = "#,##0.00"
            SumofValue2.OutputFormat = "#,##0.00"
            SumofAvailable1.OutputFormat = "#,##0.00"
            SumofAllocated1.OutputFormat = "#,##0.00"
            SumofManufacture1.OutputFormat = "#,##0.00"
            SumofOnHand1.OutputFormat = "#,##0.00"
            SumofUnitCost1.OutputFormat = "#,##0.00"
            UnitCost1.OutputFormat = "#,##0.00"
        Else
            SumofValue1.OutputFormat = "#,##0"
            Value1.OutputFormat = "#,##0"
            SumofValue2.OutputFormat = "#,##0"
            SumofAvailable1.OutputFormat = "#,##0"
            SumofAllocated1.OutputFormat = "#,##0"
            SumofManufacture1.OutputFormat = "#,##0"
            SumofOnHand1.OutputFormat = "#,##0"
            SumofUnitCost1.OutputFormat = "#,##0"
            UnitCost1.OutputFormat = "#,##0"
        End If
    End Sub

    ''' <summary>
    ''' Applies the same zero-to-dash rule to the grand value total as the group footer uses for its
    ''' totals.
    ''' </summary>
    Private Sub Section4_Format(sender As Object, e As EventArgs) Handles Section4.Format
        If SumofValue2.Value = 0 Then SumofValue2.Text = "-"
    End Sub

    Private Sub GroupHeaderSection1_Format(sender As Object, e As EventArgs) Handles GroupHeaderSection1.Format
        ' A blank location name hides the whole group header; a database null also converts to an
        ' empty string through ToString, so it hides the header too.
        Me.GroupHeaderSection1.Visible = IIf(Me.Fields("LocName").Value.ToString.Length = 0, False, True)

    End Sub

End Class
End Namespace
