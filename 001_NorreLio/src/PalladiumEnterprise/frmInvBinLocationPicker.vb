' Shows the bins of one inventory location, with description and capacity, in a pick list. The
' constructor stores the location and puts it in the title. On load, a single query fills the list
' with the bins the current user may see. OK is enabled only while an item is selected, and
' activating an item acts as OK.
Imports System.Data.SqlClient
Namespace NorreLio.PalladiumEnterprise
Public Class frmInvBinLocationPicker

    Dim strLocation As String
    Dim blnWarehousesOnly As Boolean
    Dim intInvItemType As Integer
    Dim blnLocationsAll As Boolean

    Public Sub New(ByVal Location As String)
        InitializeComponent()
        Me.strLocation = Location
        Me.Text = "Select Inventory Bin Location ( " & Me.strLocation & " )..."
    End Sub

    Private Sub frmInvBinLocationPicker_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The connection is opened only if it is not already open; the Finally block closes it
            ' afterwards.
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim SQcmd As New SqlCommand
            SQcmd.Connection = cn
            ' The correlated subquery counts every user granted the bin at this location (column
            ' 3). The LEFT JOIN adds only the current user's grant row, so column 4 holds that
            ' user's name, or "" when the user has none.
            SQcmd.CommandText = "SELECT tblInvLocBin.strBinCode ,strDescription ,decCapacity,ISNULL((SELECT COUNT(tblInvLocBinSec.strBinCode) FROM tblInvLocBinSec WHERE tblInvLocBinSec.strBinCode = tblInvLocBin.strBinCode AND tblInvLocBinSec.strLocName = tblInvLocBin.strLocName), 0),ISNULL(tblInvLocBinSec.strUserName, '') FROM tblInvLocBin LEFT JOIN tblInvLocBinSec ON tblInvLocBin.strBinCode = tblInvLocBinSec.strBinCode AND tblInvLocBinSec.strLocName = tblInvLocBin.strLocName AND tblInvLocBinSec.strUserName = @SQUserName WHERE tblInvLocBin.strLocName = @SQLocation ORDER BY tblInvLocBin.strBinCode"
            SQcmd.Parameters.AddWithValue("@SQLocation", Me.strLocation)
            SQcmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)

            Using dtrRead As SqlDataReader = SQcmd.ExecuteReader
                Do While dtrRead.Read
                    ' A bin is listed when nobody has a grant for it, or when the current user is
                    ' one of its grantees. For example, a count of 2 with an empty user name hides
                    ' the bin.
                    If CInt(dtrRead.Item(3)) = 0 Or (CInt(dtrRead.Item(3)) > 0 And CStr(dtrRead.Item(4)) <> "") Then
                        Dim lvwI As ListViewItem
                        lvwI = Me.lvwInventory.Items.Add(CType(dtrRead.Item(0), String))
                        lvwI.SubItems.Add(CType(dtrRead.Item(1), String))
                        ' "###0.00" gives two decimals and no thousands separator, so 1500 shows
                        ' as "1500.00".
                        lvwI.SubItems.Add(Format(CType(dtrRead.Item(2), Decimal), "###0.00"))
                    End If
                Loop
                dtrRead.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            ' Clearing the list after a failure leaves no rows from a half-read result to pick.
            lvwInventory.Items.Clear()
        Finally
            Try
                ' Errors from closing are swallowed, so they cannot replace an error already
                ' reported.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub lvwInventory_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwInventory.ItemActivate
        OK_Button.PerformClick()
    End Sub

    Private Sub lvwInventory_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwInventory.SelectedIndexChanged
        If lvwInventory.SelectedItems.Count = 0 Then
            ' With no selection, OK stays disabled, so the dialog cannot return OK without a bin.
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

End Class
End Namespace
