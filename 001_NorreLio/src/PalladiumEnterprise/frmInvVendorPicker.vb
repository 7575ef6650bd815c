' Lists the vendors of one part and returns the chosen one to the caller through public fields.
' The load handler fills the list view once from tblInvVend and keeps each row's exact price and
' discount in the item's Tag. OK_Button_Click later reads them back from the Tag without another
' query. The OK button is enabled only while a row is selected, and a double-click takes the same
' OK path.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Picks one of an item's vendors (tblInvVend, the preferred vendor first). Callers set
''' strPartNumber before showing it and read strInvVendNumberPicked, decInvVendPrice (the
''' vendor's price for the item) and decInvVendDisc (its discount percent) after OK.
''' </summary>
Public Class frmInvVendorPicker

    Public strPartNumber As String = ""
    Public strInvVendNumberPicked As String = ""
    Public decInvVendPrice As Decimal = 0
    Public decInvVendDisc As Decimal = 0

    Private Sub frmInvVendorPicker_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblPart.Text = strPartNumber
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' ISNULL on the optional columns lets the CStr, CDec and CBool casts below work on
            ' NULL values. The ORDER BY puts rows with bitPreferred 1 first, then sorts by name.
            Dim cmd As New SqlCommand("SELECT strVendName, ISNULL(strItemCode,''), ISNULL(strItemDesc,''), ISNULL(decPrice,0), ISNULL(bitPreferred,0), ISNULL(decDiscPerc,0) FROM tblInvVend " &
                                      "WHERE strPartNumber = @SQPartNumber ORDER BY ISNULL(bitPreferred,0) DESC, strVendName", cn)
            ' If() turns Nothing into "", so the parameter always has a value, and an unset part
            ' number matches only rows whose strPartNumber is empty.
            cmd.Parameters.AddWithValue("@SQPartNumber", If(strPartNumber, ""))
            ' EndUpdate sits in the Finally block, so the list is redrawn even when reading fails
            ' partway.
            lvwVendors.BeginUpdate()
            lvwVendors.Items.Clear()
            Using rdr As SqlDataReader = cmd.ExecuteReader()
                While rdr.Read()
                    With lvwVendors.Items.Add(CStr(rdr(0)))
                        .SubItems.Add(CStr(rdr(1)))
                        .SubItems.Add(CStr(rdr(2)))
                        ' The shown price is formatted text. For example, 1234.5 shows as
                        ' "1,234.50" under a culture with comma grouping, while the exact decimal
                        ' travels in Tag.
                        .SubItems.Add(CDec(rdr(3)).ToString("#,##0.00"))
                        .SubItems.Add(If(CBool(rdr(4)), "Yes", ""))
                        ' Tag holds {price, discount} in that order, and OK_Button_Click reads
                        ' index 0 and index 1.
                        .Tag = New Decimal() {CDec(rdr(3)), CDec(rdr(5))}
                    End With
                End While
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwVendors.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        ' Selecting row 0 makes the first preferred vendor the default. With no rows, nothing is
        ' selected and OK stays disabled.
        If lvwVendors.Items.Count > 0 Then lvwVendors.Items(0).Selected = True
        OK_Button.Enabled = lvwVendors.SelectedItems.Count > 0
    End Sub

    Private Sub lvwVendors_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwVendors.SelectedIndexChanged
        OK_Button.Enabled = lvwVendors.SelectedItems.Count > 0
    End Sub

    Private Sub lvwVendors_DoubleClick(sender As Object, e As EventArgs) Handles lvwVendors.DoubleClick
        ' Checking Enabled first means a double-click on an empty list never reaches
        ' SelectedItems(0).
        If OK_Button.Enabled Then OK_Button.PerformClick()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The item text is the strVendName column, so this field receives the vendor's name.
        strInvVendNumberPicked = lvwVendors.SelectedItems(0).Text
        Dim decPriceDisc() As Decimal = CType(lvwVendors.SelectedItems(0).Tag, Decimal())
        decInvVendPrice = decPriceDisc(0)
        decInvVendDisc = decPriceDisc(1)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
End Namespace
