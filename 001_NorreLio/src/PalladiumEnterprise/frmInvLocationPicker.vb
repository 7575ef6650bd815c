Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Picks the inventory location for a line or card: the locations of tblInvLoc with the part's
''' stock in each (tblInvExt on hand, allocated, available, on order). Callers read the picked
''' location from lvwInventory.SelectedItems(0).Text after OK. Items that carry no stock (item type
''' other than 1, stock) show the locations without quantities. The stock check from the
''' inventory picker opens it only to look (OK hidden, Cancel reads "Done").
''' </summary>
Public Class frmInvLocationPicker

    Private ReadOnly strPart As String
    ''' <summary>True when a location is picked with OK (a row must then be selected).</summary>
    Private ReadOnly blnPick As Boolean
    Private ReadOnly intItemType As Integer

    Public Sub New(ByVal PartNumber As String, ByVal PickLocation As Boolean, ByVal ItemType As Integer, Optional ByVal StockCheck As Boolean = False)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        strPart = If(PartNumber, "")
        blnPick = PickLocation
        intItemType = ItemType
        If StockCheck Then Me.Text = "Item Stock Check"
    End Sub

    Private Sub frmInvLocationPicker_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblPart.Text = strPart
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlCommand("SELECT tblInvLoc.strLocName, tblInvLoc.strDesc, ISNULL(tblInvExt.decOnHand,0), ISNULL(tblInvExt.decAlloc,0), ISNULL(tblInvExt.decAvail,0), ISNULL(tblInvExt.decOnOrder,0) " &
                                      "FROM tblInvLoc LEFT OUTER JOIN tblInvExt ON tblInvExt.strLocName = tblInvLoc.strLocName AND tblInvExt.strPartNumber = @SQPartNumber " &
                                      "ORDER BY tblInvLoc.strLocName", cn)
            cmd.Parameters.AddWithValue("@SQPartNumber", strPart)
            lvwInventory.BeginUpdate()
            lvwInventory.Items.Clear()
            Using rdr As SqlDataReader = cmd.ExecuteReader()
                While rdr.Read()
                    With lvwInventory.Items.Add(CStr(rdr(0)))
                        .SubItems.Add(If(IsDBNull(rdr(1)), "", CStr(rdr(1))))
                        For i As Integer = 2 To 5
                            .SubItems.Add(If(intItemType = 1, CDec(rdr(i)).ToString("#,##0.00"), ""))
                        Next
                    End With
                End While
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwInventory.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        GoodToGo()
    End Sub

    Private Sub GoodToGo()
        OK_Button.Enabled = Not blnPick OrElse lvwInventory.SelectedItems.Count > 0
    End Sub

    Private Sub lvwInventory_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwInventory.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub lvwInventory_DoubleClick(sender As Object, e As EventArgs) Handles lvwInventory.DoubleClick
        If OK_Button.Visible AndAlso OK_Button.Enabled Then OK_Button.PerformClick()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace
