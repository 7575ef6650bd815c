' Formats the numeric columns of an inventory report. At print time, each detail row's five
' quantity columns show only as many decimals as their values need, up to three. Detail1_Format
' runs once per detail record. It reads the bound Fields and sets each text box's OutputFormat and
' Value together, so the mask and the rounded value always agree. ReportStart runs once before any
' rows and fixes the on-hand value column's decimals from PL_CurrencyDecimal. Importing
' System.Math lets Round be called without qualification.
Imports System.Math

Namespace NorreLio.PalladiumEnterprise
Public Class arInvEfficiency

    ''' <summary>
    ''' Each of the five blocks tests the same ladder of 0, 1 and 2 places. The first precision at
    ''' which rounding leaves the Decimal unchanged picks the mask. Each field value must convert
    ''' with CDec, and a DBNull value makes CDec throw.
    ''' </summary>
    Private Sub Detail1_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Detail1.Format

        ' Open Qty  ( numberformat )
        If Round(CDec(Me.Fields("decOpenQty").Value), 0) = CDec(Me.Fields("decOpenQty").Value) Then
            ' The value already equals its whole-number rounding. For example, 1500.00 passes here
            ' and prints as "1,500" without trailing zeros.
            Me.txtdecOpenQty1.OutputFormat = "#,##0"
            Me.txtdecOpenQty1.Value = Round(CDec(Me.Fields("decOpenQty").Value), 0)
        ElseIf Round(CDec(Me.Fields("decOpenQty").Value), 1) = CDec(Me.Fields("decOpenQty").Value) Then
            ' Math.Round on a Decimal rounds halves to even. So 12.5 rounds to 12 at zero places
            ' and fails the first test, but it equals itself at one place and prints "12.5".
            Me.txtdecOpenQty1.OutputFormat = "#,##0.0"
            Me.txtdecOpenQty1.Value = Round(CDec(Me.Fields("decOpenQty").Value), 1)
        ElseIf Round(CDec(Me.Fields("decOpenQty").Value), 2) = CDec(Me.Fields("decOpenQty").Value) Then
            ' For example, 7.25 fails the zero-place test (7) and the one-place test (7.2), and
            ' matches at two places.
            Me.txtdecOpenQty1.OutputFormat = "#,##0.00"
            ' This writes the rounded value rather than the raw field. Value and mask then carry
            ' the same precision.
            Me.txtdecOpenQty1.Value = Round(CDec(Me.Fields("decOpenQty").Value), 2)
        Else : Me.txtdecOpenQty1.OutputFormat = "#,##0.000" : Me.txtdecOpenQty1.Value = Round(CDec(Me.Fields("decOpenQty").Value), 3)
        End If

        ' On Order  ( number format )
        If Round(CDec(Me.Fields("decOnOrder").Value), 0) = CDec(Me.Fields("decOnOrder").Value) Then
            ' This uses the same ladder as the open quantity, applied to the on-order field.
            Me.txtdecOnOrder1.OutputFormat = "#,##0"
            Me.txtdecOnOrder1.Value = Round(CDec(Me.Fields("decOnOrder").Value), 0)
        ElseIf Round(CDec(Me.Fields("decOnOrder").Value), 1) = CDec(Me.Fields("decOnOrder").Value) Then
            Me.txtdecOnOrder1.OutputFormat = "#,##0.0"
            Me.txtdecOnOrder1.Value = Round(CDec(Me.Fields("decOnOrder").Value), 1)
        ElseIf Round(CDec(Me.Fields("decOnOrder").Value), 2) = CDec(Me.Fields("decOnOrder").Value) Then
            Me.txtdecOnOrder1.OutputFormat = "#,##0.00"
            Me.txtdecOnOrder1.Value = Round(CDec(Me.Fields("decOnOrder").Value), 2)
        Else
            ' This is the fallback when two places still change the value. For example, 3.14159
            ' becomes 3.142, and a midpoint such as 1.2345 goes to the even digit, 1.234.
            Me.txtdecOnOrder1.OutputFormat = "#,##0.000"
            Me.txtdecOnOrder1.Value = Round(CDec(Me.Fields("decOnOrder").Value), 3)
        End If

        ' On Hand  ( number format )
        If Round(CDec(Me.Fields("decOnHand").Value), 0) = CDec(Me.Fields("decOnHand").Value) Then
            ' This uses the same ladder for the on-hand quantity.
            Me.txtdecOnHand1.OutputFormat = "#,##0"
            Me.txtdecOnHand1.Value = Round(CDec(Me.Fields("decOnHand").Value), 0)
        ElseIf Round(CDec(Me.Fields("decOnHand").Value), 1) = CDec(Me.Fields("decOnHand").Value) Then
            Me.txtdecOnHand1.OutputFormat = "#,##0.0"
            Me.txtdecOnHand1.Value = Round(CDec(Me.Fields("decOnHand").Value), 1)
        ElseIf Round(CDec(Me.Fields("decOnHand").Value), 2) = CDec(Me.Fields("decOnHand").Value) Then
            Me.txtdecOnHand1.OutputFormat = "#,##0.00"
            Me.txtdecOnHand1.Value = Round(CDec(Me.Fields("decOnHand").Value), 2)
        Else
            Me.txtdecOnHand1.OutputFormat = "#,##0.000"
            Me.txtdecOnHand1.Value = Round(CDec(Me.Fields("decOnHand").Value), 3)
        End If

        ' Daily Sales Qty  ( number format )
        If Round(CDec(Me.Fields("decDailySalesQty").Value), 0) = CDec(Me.Fields("decDailySalesQty").Value) Then
            ' This uses the same ladder for the daily sales quantity.
            Me.txtdecDailySalesQty1.OutputFormat = "#,##0"
            Me.txtdecDailySalesQty1.Value = Round(CDec(Me.Fields("decDailySalesQty").Value), 0)
        ElseIf Round(CDec(Me.Fields("decDailySalesQty").Value), 1) = CDec(Me.Fields("decDailySalesQty").Value) Then
            Me.txtdecDailySalesQty1.OutputFormat = "#,##0.0"
            Me.txtdecDailySalesQty1.Value = Round(CDec(Me.Fields("decDailySalesQty").Value), 1)
        ElseIf Round(CDec(Me.Fields("decDailySalesQty").Value), 2) = CDec(Me.Fields("decDailySalesQty").Value) Then
            Me.txtdecDailySalesQty1.OutputFormat = "#,##0.00"
            Me.txtdecDailySalesQty1.Value = Round(CDec(Me.Fields("decDailySalesQty").Value), 2)
        Else
            Me.txtdecDailySalesQty1.OutputFormat = "#,##0.000"
            Me.txtdecDailySalesQty1.Value = Round(CDec(Me.Fields("decDailySalesQty").Value), 3)
        End If


        ' Days Sales In Stock ( number format )
        If Round(CDec(Me.Fields("decDaysSalesInSock").Value), 0) = CDec(Me.Fields("decDaysSalesInSock").Value) Then
            ' This uses the same ladder for the days-of-sales-in-stock field, keyed by the field
            ' and control names as spelled here.
            Me.txtdecDaysSalesInSock1.OutputFormat = "#,##0"
            Me.txtdecDaysSalesInSock1.Value = Round(CDec(Me.Fields("decDaysSalesInSock").Value), 0)
        ElseIf Round(CDec(Me.Fields("decDaysSalesInSock").Value), 1) = CDec(Me.Fields("decDaysSalesInSock").Value) Then
            Me.txtdecDaysSalesInSock1.OutputFormat = "#,##0.0"
            Me.txtdecDaysSalesInSock1.Value = Round(CDec(Me.Fields("decDaysSalesInSock").Value), 1)
        ElseIf Round(CDec(Me.Fields("decDaysSalesInSock").Value), 2) = CDec(Me.Fields("decDaysSalesInSock").Value) Then
            Me.txtdecDaysSalesInSock1.OutputFormat = "#,##0.00"
            Me.txtdecDaysSalesInSock1.Value = Round(CDec(Me.Fields("decDaysSalesInSock").Value), 2)
        Else
            Me.txtdecDaysSalesInSock1.OutputFormat = "#,##0.000"
            Me.txtdecDaysSalesInSock1.Value = Round(CDec(Me.Fields("decDaysSalesInSock").Value), 3)
        End If


    End Sub

    ''' <summary>
    ''' This runs once before any detail row formats. It sets a mask that no per-row code in this
    ''' class changes.
    ''' </summary>
    Private Sub arInvEfficiency_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        '-----------------------------------------------------------------------------------------------
        'Purpose:   to set the On Hand Value decimal places according to the currency decimal setting.
        '   edit 01-05-2014 : to convert from Crystal Report to Active Report
        '-----------------------------------------------------------------------------------------------
        If PL_CurrencyDecimal = 0 Then
            ' A currency setting of zero decimals shows on-hand value as whole numbers with
            ' thousands separators.
            Me.txtdecOnHandValue1.OutputFormat = "#,##0"
        Else
            ' Any non-zero setting gives two decimals. No setting produces more than two places
            ' here.
            Me.txtdecOnHandValue1.OutputFormat = "#,##0.00"
        End If
    End Sub
End Class
End Namespace
