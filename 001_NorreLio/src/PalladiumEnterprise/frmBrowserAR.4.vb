' Builds the receivables age-analysis grid for one customer. Posted transactions come from the
' DAL, which is given the customer number, the constant 3, the current year-end date and a date
' nudDays before the session date. Each row gets a transaction label, and its amount is spread
' into Current or one of four overdue buckets bounded by intPeriod1, intPeriod2 and intPeriod3.
' Bucket column names are built from those limits, so filling rows and formatting the grid must
' rebuild exactly the same strings. Whatever happens, the Finally block marks loading done, calls
' RefreshAgeAnalisisTotal and closes the shared connection cn.
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common.Settings.mSysVariables
Imports NorreLio.Palladium.Common.Settings.mEnums

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmBrowserAR
    Inherits System.Windows.Forms.Form

    Private Sub RefreshAgeAnalysis()
        Dim MultipleCurReporting As Boolean = False
        Dim decTotal As Decimal = 0
        Dim decCurrent As Decimal = 0
        Dim dec1_30 As Decimal = 0
        Dim dec31_60 As Decimal = 0
        Dim dec61_90 As Decimal = 0
        Dim dec91Plus As Decimal = 0
        Try
            ' The form-level connection is opened here only if needed and is closed again in the
            ' Finally block, whether or not the load succeeds.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' The comparison ignores case. Any currency other than the home currency switches
            ' every row to the foreign-amount column decAmountF instead of decAmount.
            If StrComp(Me.txtCurrency.Text, PL_HomeCurrencyCode, vbTextCompare) <> 0 Then
                MultipleCurReporting = True
            Else
                MultipleCurReporting = False
            End If

            ' The spinner value is negated so DateAdd steps backwards. For example, nudDays = 30
            ' gives -30, so dteLastAging is 30 days before dteSessionDate.
            Dim intDays As Integer = CInt(nudDays.Value * -1)
            Dim dteLastAging As Date = DateAdd(DateInterval.Day, intDays, dteSessionDate)

            Dim dtPostedRecords As New DataTable
            Dim dal As Global.Palladium.DAL.DAL = Nothing
            If dal Is Nothing Then dal = New Global.Palladium.DAL.DAL(PL_CurrentConnectionString)
            ' Both dates are written as midnight strings and parsed back with CDate, which drops
            ' any time-of-day before they reach the query.
            dtPostedRecords = dal.GetAREnquiriesAgeAnalysis((Me.txtCustNumber.Text.Trim), 3, CDate(dteCurrentYearEnds.ToString("yyyy-MM-dd 00:00:00")), CDate(dteLastAging.ToString("yyyy-MM-dd 00:00:00")))

            Dim dt As New DataTable() ' Define dt
            dt.Columns.Add("Invoice")
            dt.Columns.Add("Reference")
            dt.Columns.Add("Sales Person")
            dt.Columns.Add("Department")
            dt.Columns.Add("Doc Date", Type.GetType("System.DateTime"))
            dt.Columns.Add("Due Date", Type.GetType("System.DateTime"))
            dt.Columns.Add("Transaction")
            dt.Columns.Add("Total", Type.GetType("System.Decimal"))
            dt.Columns.Add("Current", Type.GetType("System.Decimal"))
            ' The header uses numeric addition before concatenation because + binds tighter than
            ' &. With limits 30/60/90 the bucket headers read "1 - 30 Over", "31 - 60 Over", "61 -
            ' 90 Over" and "90+ Over". The row filling and column formatting below look columns up
            ' by these same expressions.
            dt.Columns.Add("1 - " & intPeriod1 & " Over", Type.GetType("System.Decimal"))
            dt.Columns.Add(intPeriod1 + 1 & " - " & intPeriod2 & " Over", Type.GetType("System.Decimal"))
            dt.Columns.Add(intPeriod2 + 1 & " - " & intPeriod3 & " Over", Type.GetType("System.Decimal"))
            dt.Columns.Add(intPeriod3 & "+ Over", Type.GetType("System.Decimal"))

            Dim dr As DataRow
            For i As Integer = 0 To dtPostedRecords.Rows.Count - 1
                dr = dt.NewRow
                dr("Invoice") = dtPostedRecords.Rows(i)("invoice").ToString
                dr("Reference") = dtPostedRecords.Rows(i)("strInvDepNumber").ToString
                dr("Sales Person") = dtPostedRecords.Rows(i)("strSalesName").ToString
                dr("Department") = dtPostedRecords.Rows(i)("intDept").ToString
                dr("Doc Date") = Format(dtPostedRecords.Rows(i)("DTTransDate").ToString, "SHORT DATE")
                dr("Due Date") = Format(dtPostedRecords.Rows(i)("dteDueDate").ToString, "SHORT DATE")
                ' Both stored integer codes are cast into enums. Together with the sign of the
                ' amount and the invoice-number prefix, they choose the row label below.
                Dim intType As PL_VendTransType = CType(CInt(dtPostedRecords.Rows(i)("TransType")), PL_VendTransType)
                Dim intDT As PL_VendTransDTType = CType(CInt(dtPostedRecords.Rows(i)("intTransType")), PL_VendTransDTType)
                Dim decAmount As Decimal = 0
                If MultipleCurReporting = False Then
                    decAmount = CDec(dtPostedRecords.Rows(i)("decAmount"))
                Else
                    decAmount = CDec(dtPostedRecords.Rows(i)("decAmountF"))
                End If
                Dim dteDueDate As Date = CDate(dtPostedRecords.Rows(i)("dteDueDate"))
                Dim strTransType As String = ""

                ' An invoice item amount is split by sign. Zero or positive counts as a sale,
                ' labelled Sales Order for an "SO-" prefix and Lay-By for "LB-". Negative counts
                ' as a credit, labelled Credit Request only for a "CR-" prefix.
                If intType = PL_VendTransType.Invoice And intDT = PL_VendTransDTType.ItemAmount And decAmount >= 0 Then
                    If dtPostedRecords.Rows(i)("invoice").ToString.StartsWith("SO-") Then
                        strTransType = "Sales Order"
                    ElseIf dtPostedRecords.Rows(i)("invoice").ToString.StartsWith("LB-") Then
                        strTransType = "Lay-By"
                    Else
                        strTransType = "Invoice"
                    End If
                ElseIf intType = PL_VendTransType.Invoice And intDT = PL_VendTransDTType.ItemAmount And decAmount < 0 Then
                    If dtPostedRecords.Rows(i)("invoice").ToString.StartsWith("CR-") Then
                        strTransType = "Credit Request"
                    Else
                        strTransType = "Credit Note"
                    End If
                ElseIf intType = PL_VendTransType.Invoice And intDT = PL_VendTransDTType.Payment Then
                    If dtPostedRecords.Rows(i)("invoice").ToString.StartsWith("SO-") Then
                        strTransType = "Deposit"
                    Else
                        strTransType = "Receipt"
                    End If
                ElseIf intType = PL_VendTransType.Invoice And intDT = PL_VendTransDTType.Discount Then
                    strTransType = "Discount"
                ElseIf intType = PL_VendTransType.Payment And intDT = PL_VendTransDTType.ItemAmount Then
                    strTransType = "Deposit"
                ElseIf intType = PL_VendTransType.Payment And intDT = PL_VendTransDTType.Payment Then
                    strTransType = "Applied"
                ElseIf intType = PL_VendTransType.MainJournal And intDT = PL_VendTransDTType.TaxAdjustment Then
                    strTransType = "Journal"
                ElseIf intType = PL_VendTransType.MainJournal And intDT = PL_VendTransDTType.Payment Then
                    strTransType = "Receipt"
                Else
                    ' Combinations not listed above still reach the totals and the age buckets;
                    ' only their label is UNKNOWN.
                    strTransType = "UNKNOWN"
                End If
                dr("Transaction") = strTransType
                decTotal += decAmount
                dr("Total") = decAmount

                ' A row is Current when its due date is on or after the session date. Otherwise
                ' the days overdue pick the first bucket whose inclusive upper limit covers them.
                ' For example, 45 days overdue with limits 30/60/90 lands in "31 - 60 Over". Each
                ' row fills exactly one bucket column and leaves the others empty.
                If dteDueDate >= dteSessionDate Then
                    decCurrent += decAmount
                    dr("Current") = decAmount
                Else
                    ' Only the day count matters here, so the week arguments have no effect on the
                    ' result.
                    Dim intDateDiff As Long = DateDiff(DateInterval.Day, dteDueDate, dteSessionDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                    If intDateDiff <= intPeriod1 Then
                        dec1_30 += decAmount
                        dr("1 - " & intPeriod1 & " Over") = decAmount
                    ElseIf intDateDiff <= intPeriod2 Then
                        dec31_60 += decAmount
                        dr(intPeriod1 + 1 & " - " & intPeriod2 & " Over") = decAmount
                    ElseIf intDateDiff <= intPeriod3 Then
                        dec61_90 += decAmount
                        dr(intPeriod2 + 1 & " - " & intPeriod3 & " Over") = decAmount
                    Else
                        dec91Plus += decAmount
                        dr(intPeriod3 & "+ Over") = decAmount
                    End If
                End If
                dt.Rows.Add(dr)
                ' Accepting changes after each add leaves every row in the Unchanged state once
                ' the loop ends.
                dt.AcceptChanges()
            Next

            ' Binding creates the grid columns from the DataTable's column names, so the
            ' Cols(name) lookups below only work after this line. Each amount column is then
            ' right-aligned in both cells and header and shown with thousands separators and two
            ' decimals.
            Me.fgAgeAnalisis.DataSource = dt
            Me.fgAgeAnalisis.Cols("Total").TextAlign = TextAlignEnum.RightCenter
            Me.fgAgeAnalisis.Cols("Total").Format = "#,##0.00"
            Me.fgAgeAnalisis.Cols("Total").TextAlignFixed = TextAlignEnum.RightCenter
            Me.fgAgeAnalisis.Cols("Current").TextAlign = TextAlignEnum.RightCenter
            Me.fgAgeAnalisis.Cols("Current").Format = "#,##0.00"
            Me.fgAgeAnalisis.Cols("Current").TextAlignFixed = TextAlignEnum.RightCenter
            Me.fgAgeAnalisis.Cols("1 - " & intPeriod1 & " Over").TextAlign = TextAlignEnum.RightCenter
            Me.fgAgeAnalisis.Cols("1 - " & intPeriod1 & " Over").Format = "#,##0.00"
            Me.fgAgeAnalisis.Cols("1 - " & intPeriod1 & " Over").TextAlignFixed = TextAlignEnum.RightCenter
            Me.fgAgeAnalisis.Cols(intPeriod1 + 1 & " - " & intPeriod2 & " Over").TextAlign = TextAlignEnum.RightCenter
            Me.fgAgeAnalisis.Cols(intPeriod1 + 1 & " - " & intPeriod2 & " Over").Format = "#,##0.00"
            Me.fgAgeAnalisis.Cols(intPeriod1 + 1 & " - " & intPeriod2 & " Over").TextAlignFixed = TextAlignEnum.RightCenter
            Me.fgAgeAnalisis.Cols(intPeriod2 + 1 & " - " & intPeriod3 & " Over").TextAlign = TextAlignEnum.RightCenter
            Me.fgAgeAnalisis.Cols(intPeriod2 + 1 & " - " & intPeriod3 & " Over").Format = "#,##0.00"
            Me.fgAgeAnalisis.Cols(intPeriod2 + 1 & " - " & intPeriod3 & " Over").TextAlignFixed = TextAlignEnum.RightCenter
            Me.fgAgeAnalisis.Cols(intPeriod3 & "+ Over").TextAlign = TextAlignEnum.RightCenter
            Me.fgAgeAnalisis.Cols(intPeriod3 & "+ Over").Format = "#,##0.00"
            Me.fgAgeAnalisis.Cols(intPeriod3 & "+ Over").TextAlignFixed = TextAlignEnum.RightCenter

        Catch ex As Exception
            ' On any failure the error is shown in a dialog, and the grid keeps whatever data
            ' source it had before.
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' This runs even after an error, so the loading flag is set and the totals refresh
            ' against whatever the grid now holds.
            blDoneLoading = True
            ' Lets show the total
            RefreshAgeAnalisisTotal()
            ' Errors while closing are swallowed so they cannot replace the outcome already
            ' reported.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try
        End Try
    End Sub

End Class
End Namespace
