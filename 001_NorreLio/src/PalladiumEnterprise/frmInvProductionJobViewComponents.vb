' Shows the bill-of-materials components of one part, scaled to a requested quantity, with each
' component's on-hand and allocated stock at its location. The constructor stores the part number
' and quantity. The Load event then calls RefreshForm, which opens cn if needed, runs one
' parameterized query, fills lvwComponents and closes cn again.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmInvProductionJobViewComponents
    Dim strPartNumber As String
    Dim decReqQty As Decimal

    Public Sub New(ByVal PartNumber As String, ByVal ReqQty As Decimal)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        strPartNumber = PartNumber
        decReqQty = ReqQty
    End Sub

    Private Sub frmInvProductionJobViewComponents_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        RefreshForm()
    End Sub

    Private Sub RefreshForm()
        Try
            Dim cmd As SqlCommand

            lvwComponents.BeginUpdate()

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' The required amount is intQtyToUse divided by intBOMQty, times the requested
            ' quantity. For example, 6 used per BOM of 3 with 10 requested gives 20. Because of
            ' the inner joins, components lacking a tblInv row, or a tblInvExt row at their
            ' location, are left out.
            cmd = New SqlCommand("SELECT BOM.strPartItemNumber AS strPartNumber, INV.strDesc, ((BOM.intQtyToUse / INV.intBOMQty) * @SQdecReqQty) AS decReqAmount, BOM.strLocName, IE.decOnHand, IE.decAlloc FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber INNER JOIN tblInvExt IE ON BOM.strPartItemNumber = IE.strPartNumber AND BOM.strLocName = IE.strLocName WHERE BOM.strPartNumber = @SQstrPartNumber", cn)
            cmd.Parameters.AddWithValue("@SQdecReqQty", decReqQty)
            cmd.Parameters.AddWithValue("@SQstrPartNumber", strPartNumber)

            Using Row As SqlDataReader = cmd.ExecuteReader
                While Row.Read
                    Dim itmX As New ListViewItem(CStr(Row.Item(0)))
                    itmX.SubItems.Add(Row.Item(1))
                    itmX.SubItems.Add(Row.Item(3)) 'LOCATION 
                    itmX.SubItems.Add(CDec(Row.Item(2)).ToString()) 'REQUESTED QUANTITY
                    ' If a value here is NULL, CDec throws. The catch then shows the error, and
                    ' rows already added stay listed.
                    itmX.SubItems.Add(CDec(Row.Item(4)).ToString()) 'ONHAND QUANTITY
                    itmX.SubItems.Add(CDec(Row.Item(5)).ToString()) 'ALLOCATED QUANTITY
                    lvwComponents.Items.Add(itmX)
                End While
                Row.Close()
            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' EndUpdate sits in Finally so the list is redrawn even after an error.
            lvwComponents.EndUpdate()
            Try
                ' Any error while closing is ignored, so it cannot replace the earlier error
                ' dialog.
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub
End Class
End Namespace
