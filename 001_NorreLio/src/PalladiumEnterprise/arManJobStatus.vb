' An ActiveReports section report that prints a status caption for each group of manufacturing
' jobs. For each detail row it builds a subreport holding only the serial rows that match that
' row's job document and part number. The group header maps the intType field to a caption. The
' detail handler passes the ShowSerialLot flag and key fields to the subreport, filters the parent
' dataset, and grows or collapses the detail band. It then trims three numeric fields to the
' fewest decimals, up to three, that hold their value exactly.
Imports GrapeCity.ActiveReports.SectionReportModel
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Public Class arManJobStatus
    ''' <summary>
    ''' Holds the subreport built by the most recent Detail1_Format call.
    ''' </summary>
    Dim srManJobStatus As arManJobStatusSR

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub GroupHeader1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeader1.Format
        ' An intType value matching none of these cases leaves TextBox1 showing the caption from
        ' the previous group.
        Select Case Fields("intType").Value
            Case Settings.mEntEnums.PL_JobCloseType.pljOpen
                Me.TextBox1.Value = "OPEN"
            Case Settings.mEntEnums.PL_JobCloseType.pljPartiallyComplete
                Me.TextBox1.Value = "WORK IN PROGRESS"
            Case Settings.mEntEnums.PL_JobCloseType.pljPartClosed
                Me.TextBox1.Value = "PART CLOSED"
            Case Settings.mEntEnums.PL_JobCloseType.pljClosed
                Me.TextBox1.Value = "CLOSED"
            Case Settings.mEntEnums.PL_JobCloseType.pljRemoved
                Me.TextBox1.Value = "REMOVED"
            Case Settings.mEntEnums.PL_JobCloseType.pljReversed
                Me.TextBox1.Value = "REVERSED"
        End Select
    End Sub

    Private Sub Detail1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail1.Format

        Dim dsSR As New dsManJobStatus
        Dim found() As DataRow

        ' A new instance per detail row keeps one row's serial data and parameters from carrying
        ' into the next.
        Me.srManJobStatus = New arManJobStatusSR()

        Me.srManJobStatus.ShowSerialLot.Value = Me.ShowSerialLot.Value

        Me.srManJobStatus.PartNumber.Value = CStr(Fields("strPartNumber").Value)
        Me.srManJobStatus.JBDocID.Value = CStr(Fields("strJBDocID").Value)
        Dim strFilter As String
        ' Doubling single quotes keeps the filter a valid DataTable.Select literal, so O'Neil
        ' becomes 'O''Neil'.
        strFilter = "strJBDocID = '" & Me.srManJobStatus.JBDocID.Value.ToString.Replace("'", "''") & "'" & _
                    " AND strPartNumber = '" & Me.srManJobStatus.PartNumber.Value.ToString.Replace("'", "''") & "'"
        found = Me.DsManJobStatus1.tblManJobSerialNumbers.Select(strFilter)
        For Each row In found
            ' Values are copied through ItemArray because a DataRow cannot be added to a second
            ' table.
            dsSR.tblManJobSerialNumbers.Rows.Add(row.ItemArray)
        Next
        Me.srManJobStatus.DsManJobStatus1.Clear()
        Me.srManJobStatus.DsManJobStatus1.Merge(dsSR)
        Me.srManJobStatus.DataSource = dsSR
        Me.srManJobStatus.ds = dsSR

        Me.SubReport1.Report = Me.srManJobStatus

        ' The taller band shows the subreport only when the flag is set and at least one serial
        ' row matched; otherwise the band collapses and hides it.
        If CBool(Me.ShowSerialLot.Value) And (found.Count > 0) Then
            Detail1.Height = 0.385
            Me.SubReport1.Visible = True
        Else
            Detail1.Height = 0.156
            Me.SubReport1.Visible = False
        End If

        ' The fewest decimals that give back the exact value are used. For example, 2.5 rounds to
        ' 2 at zero places, which differs, so it shows as 2.5. A value with four or more decimals
        ' is rounded to three.
        If Math.Round(Fields("decManUnitCost").Value, 0) = Fields("decManUnitCost").Value Then
            Me.decManUnitCost1.Value = Math.Round(Fields("decManUnitCost").Value, 0)
        ElseIf Math.Round(Fields("decManUnitCost").Value, 1) = Fields("decManUnitCost").Value Then
            Me.decManUnitCost1.Value = Math.Round(Fields("decManUnitCost").Value, 1)
        ElseIf Math.Round(Fields("decManUnitCost").Value, 2) = Fields("decManUnitCost").Value Then
            Me.decManUnitCost1.Value = Math.Round(Fields("decManUnitCost").Value, 2)
        Else
            Me.decManUnitCost1.Value = Math.Round(Fields("decManUnitCost").Value, 3)
        End If

        ' The job quantity uses the same fewest-exact-decimals rule.
        If Math.Round(Fields("decJobQty").Value, 0) = Fields("decJobQty").Value Then
            Me.decJobQty1.Value = Math.Round(Fields("decJobQty").Value, 0)
        ElseIf Math.Round(Fields("decJobQty").Value, 1) = Fields("decJobQty").Value Then
            Me.decJobQty1.Value = Math.Round(Fields("decJobQty").Value, 1)
        ElseIf Math.Round(Fields("decJobQty").Value, 2) = Fields("decJobQty").Value Then
            Me.decJobQty1.Value = Math.Round(Fields("decJobQty").Value, 2)
        Else
            Me.decJobQty1.Value = Math.Round(Fields("decJobQty").Value, 3)
        End If

        ' The manufactured quantity uses the same rule.
        If Math.Round(Fields("decManQty").Value, 0) = Fields("decManQty").Value Then
            Me.decManQty1.Value = Math.Round(Fields("decManQty").Value, 0)
        ElseIf Math.Round(Fields("decManQty").Value, 1) = Fields("decManQty").Value Then
            Me.decManQty1.Value = Math.Round(Fields("decManQty").Value, 1)
        ElseIf Math.Round(Fields("decManQty").Value, 2) = Fields("decManQty").Value Then
            Me.decManQty1.Value = Math.Round(Fields("decManQty").Value, 2)
        Else
            Me.decManQty1.Value = Math.Round(Fields("decManQty").Value, 3)
        End If

    End Sub

End Class
End Namespace
