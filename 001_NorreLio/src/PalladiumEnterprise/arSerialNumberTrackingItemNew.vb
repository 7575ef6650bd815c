' Formats a serial or lot item tracking report as each of its sections is laid out. For each
' detail row it links nonzero quantities to their document ID, turns the numeric transaction type
' into a label, and shows either the level-one or the level-zero pair of boxes. The headers build
' the report title from parameters and the group captions from the current row's fields. The
' detail handler also sets the second group footer's visibility from the row it is formatting.
Namespace NorreLio.PalladiumEnterprise
Public Class arSerialNumberTrackingItemNew
    Dim blnIscalled As Boolean = False

    ''' <summary>
    ''' Runs for each detail row. A quantity box gets a link only when its quantity is non-null and
    ''' nonzero and the document ID is non-null and non-empty.
    ''' </summary>
    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format

        ' Qty Zero

        If Not IsDBNull(Fields.Item("decLevelZeroQty").Value) AndAlso Not IsDBNull(Fields.Item("strDocID").Value) AndAlso Fields.Item("decLevelZeroQty").Value <> 0 AndAlso Fields.Item("strDocID").Value <> "" Then
            ' Don't create hyperlinks if type 7 - Stock count
            If Not IsDBNull(Fields.Item("intType").Value) AndAlso Fields.Item("intType").Value <> 7 Then
                ' Example: decLevelZeroQty 5 with a filled strDocID and intType 2 links to that
                ' ID. An intType of 7 or null falls to the Else and clears the link instead.
                txtdecLevelZeroQty1.HyperLink = Fields.Item("strDocID").Value
            Else
                txtdecLevelZeroQty1.HyperLink = Nothing
            End If
        Else
            ' The link is cleared explicitly in every failing case, so a link set for an earlier
            ' row is not kept on this one.
            txtdecLevelZeroQty1.HyperLink = Nothing
        End If

        ' Qty One

        If Not IsDBNull(Fields.Item("decLevelOneQty").Value) AndAlso Not IsDBNull(Fields.Item("strDocID").Value) AndAlso Fields.Item("decLevelOneQty").Value <> 0 AndAlso Fields.Item("strDocID").Value <> "" Then
            ' Don't create hyperlinks if type 7 - Stock count
            If Not IsDBNull(Fields.Item("intType").Value) AndAlso Fields.Item("intType").Value <> 7 Then
                txtdecLevelOneQty1.HyperLink = Fields.Item("strDocID").Value
            Else
                txtdecLevelOneQty1.HyperLink = Nothing
            End If
        Else
            txtdecLevelOneQty1.HyperLink = Nothing
        End If

        '  *************** Add Transaction Type ***************

        If Fields.Item("intType").Value = 0 Then
            Type1.Text = "GRV"
        End If

        If Fields.Item("intType").Value = 1 Then
            Type1.Text = "Purchases"
        End If

        If Fields.Item("intType").Value = 2 Then
            Type1.Text = "Sales"
        End If

        If Fields.Item("intType").Value = 3 Then
            Type1.Text = "Take On"
        End If

        If Fields.Item("intType").Value = 4 Then
            Type1.Text = "Inventory Adjustment"
        End If

        If Fields.Item("intType").Value = 5 Then
            Type1.Text = "Assembly Components"
        End If

        If Fields.Item("intType").Value = 6 Then
            Type1.Text = "Assembled Items"
        End If

        If Fields.Item("intType").Value = 7 Then
            Type1.Text = "Stock Count"
        End If

        If Fields.Item("intType").Value = 8 Then
            Type1.Text = "Inventory Transfer In"
        End If

        If Fields.Item("intType").Value = 9 Then
            Type1.Text = "Inventory Transfer Out"
        End If

        If Fields.Item("intType").Value = 10 Then
            Type1.Text = "Delivery Advice"
        End If

        If Fields.Item("intType").Value = 11 Then
            Type1.Text = "Manufacture Components"
        End If

        If Fields.Item("intType").Value = 12 Then
            Type1.Text = "Manufacture Assembled"
        End If

        '  *************** ================= ***************
        '   Is Data, Visible or NOt ?

        Me.TextBox6.Visible = False
        Me.strSerialNumber1.Visible = False

        Me.txtdecLevelOneQty1.Visible = False
        Me.txtdecLevelZeroQty1.Visible = False

        '   *********************************

        If CInt(Fields("intLevel").Value) = 1 Then
            Me.TextBox6.Visible = True
            Me.txtdecLevelOneQty1.Visible = True
        Else
            Me.strSerialNumber1.Visible = True
            Me.txtdecLevelZeroQty1.Visible = True
        End If

        '   *********************************

        If Fields("intLevel").Value = 1 Then
            ' GroupFooter2 uses the same level test, so it shows only when the row being formatted
            ' is level 1.
            Me.GroupFooter2.Visible = True
        Else
            Me.GroupFooter2.Visible = False
        End If


    End Sub

    Private Sub Section2_Format(sender As Object, e As EventArgs) Handles Section2.Format

        ' The title is built as the SerialLotType value, then " Item Tracking Report ", then the
        ' start and finish parameters joined by " to ".
        Text15.Text = Parameters.Item("SerialLotType").Value & " Item Tracking Report " & Parameters.Item("StartDate").Value & " to " & Parameters.Item("FinishDate").Value
    End Sub

    Private Sub GroupHeader2_Format(sender As Object, e As EventArgs) Handles GroupHeader2.Format



        ' Like GroupFooter2 in the detail handler, this header shows only for level-1 rows.
        If Fields("intLevel").Value = 1 Then
            Me.GroupHeader2.Visible = True
        Else
            Me.GroupHeader2.Visible = False
        End If

        ' The + operator concatenates here because both fields are strings, giving the part number
        ' and description separated by " - ".
        Me.txtstrPartNumber1.Text = Fields("strPartNumber").Value + " - " + Fields("strDesc").Value
    End Sub

    Private Sub GroupHeader1_Format(sender As Object, e As EventArgs) Handles GroupHeader1.Format

        Me.txtstrReference1.Text = Fields("strReference").Value + " - " + Fields("strDesc").Value
    End Sub

    ''' <summary>
    ''' This and the following footer handlers do nothing. GroupFooter2's visibility is decided in
    ''' the detail handler instead.
    ''' </summary>
    Private Sub GroupFooter2_Format(sender As Object, e As EventArgs) Handles GroupFooter2.Format


    End Sub

    Private Sub GroupFooter1_Format(sender As Object, e As EventArgs) Handles GroupFooter1.Format

    End Sub

    Private Sub GroupFooter3_Format(sender As Object, e As EventArgs) Handles GroupFooter3.Format

    End Sub

    Private Sub GroupFooter3_BeforePrint(sender As Object, e As EventArgs) Handles GroupFooter3.BeforePrint

    End Sub

    Private Sub GroupFooter2_BeforePrint(sender As Object, e As EventArgs) Handles GroupFooter2.BeforePrint

    End Sub
End Class
End Namespace
