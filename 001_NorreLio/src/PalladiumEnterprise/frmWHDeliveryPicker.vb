' Lists the active drivers, vehicles or routes whose code or description matches the search text,
' and returns the chosen entry through public fields. The caller sets intDelType before showing
' the form. The load handler and each search rebuild the list through RefreshForm. OK, or a
' double-click, copies the selected item into strDelCodePicked and strDelDescPicked.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Modal picker of a delivery driver (intDelType 0), vehicle (1) or route (2) from the active
''' entries of tblDeliveryDrivers, tblDeliveryVehicles or tblDeliveryRoutes. After OK,
''' strDelCodePicked and strDelDescPicked hold the picked code and description.
''' </summary>
Public Class frmWHDeliveryPicker

    ''' <summary>
    ''' The caller sets this before the form loads; any value other than 0 or 1 lists routes.
    ''' </summary>
    Friend intDelType As Integer
    Friend strDelCodePicked As String = ""
    Friend strDelDescPicked As String = ""

    Private Sub frmWHDeliveryPicker_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RefreshForm()
    End Sub

    ''' <summary>Lists the active entries of the kind asked for whose code or description holds the search text.</summary>
    Friend Sub RefreshForm()
        Dim strSql As String
        ' The title and query are chosen together. Each query returns the code and then the
        ' description, which the list reads by position.
        Select Case intDelType
            Case 0
                Me.Text = "Select Delivery Driver"
                strSql = "SELECT strDelDriverCode, strDelDriverDesc FROM tblDeliveryDrivers WHERE ISNULL(bitInactive, 0) = 0 AND (strDelDriverCode LIKE @SQFind OR strDelDriverDesc LIKE @SQFind) ORDER BY strDelDriverCode"
            Case 1
                Me.Text = "Select Delivery Vehicle"
                strSql = "SELECT strDelVehicleCode, strDelVehicleDesc FROM tblDeliveryVehicles WHERE ISNULL(bitInactive, 0) = 0 AND (strDelVehicleCode LIKE @SQFind OR strDelVehicleDesc LIKE @SQFind) ORDER BY strDelVehicleCode"
            Case Else
                Me.Text = "Select Delivery Route"
                strSql = "SELECT strDelRouteCode, strDelRouteDesc FROM tblDeliveryRoutes WHERE ISNULL(bitInactive, 0) = 0 AND (strDelRouteCode LIKE @SQFind OR strDelRouteDesc LIKE @SQFind) ORDER BY strDelRouteCode"
        End Select
        lvwDelivery.BeginUpdate()
        lvwDelivery.Items.Clear()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlCommand(strSql, cn)
            ' The search text is wrapped in % on both sides, so an empty search lists every active
            ' entry, and a search for 12 matches codes or descriptions containing 12 anywhere.
            cmd.Parameters.AddWithValue("@SQFind", "%" & Trim(txtSearch.Text) & "%")
            Using rdr As SqlDataReader = cmd.ExecuteReader()
                While rdr.Read()
                    ' A null description becomes an empty sub-item, so OK_Button_Click can always
                    ' read SubItems(1).
                    lvwDelivery.Items.Add(CStr(rdr(0))).SubItems.Add(If(IsDBNull(rdr(1)), "", CStr(rdr(1))))
                End While
            End Using
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            lvwDelivery.EndUpdate()
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
        ' Preselecting the first entry lets OK succeed without a click.
        If lvwDelivery.Items.Count > 0 Then lvwDelivery.Items(0).Selected = True
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        RefreshForm()
    End Sub

    Private Sub lvwDelivery_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwDelivery.DoubleClick
        ' The double-click is routed through OK so it returns the same fields.
        OK_Button.PerformClick()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' With nothing selected, the click does nothing and the picker stays open.
        If lvwDelivery.SelectedItems.Count = 0 Then Exit Sub
        strDelCodePicked = lvwDelivery.SelectedItems(0).Text
        strDelDescPicked = lvwDelivery.SelectedItems(0).SubItems(1).Text
        ' Shown modally, the dialog closes on its result.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
End Namespace
