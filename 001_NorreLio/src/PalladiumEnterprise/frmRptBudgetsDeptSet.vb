' Lets the user pick one active department and a current- or previous-year option in a dialog. On
' load, the department list is filled from tblDepartments and the first row is selected, and fonts
' are rescaled on mid-range DPI screens. OK, Cancel and activating a list item each end the dialog
' by setting DialogResult.
Imports System.Data.SqlClient
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptBudgetsDeptSet


    Private Sub frmRptBalSheetSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim cmdAddresses As SqlCommand
        Dim intWidth As Integer, intHeight As Integer
        
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            '
            lvwDepartment.Items.Clear()
            ' Only active departments are listed, ordered by number; column 0 becomes the item
            ' text and column 1 its description subitem.
            cmdAddresses = New SqlCommand("SELECT intDept,strDesc FROM tblDepartments WHERE bitInactive = 0 ORDER BY intDept", cn)
            Using drAddress As SqlDataReader = cmdAddresses.ExecuteReader
                While drAddress.Read
                    lvwDepartment.Items.Add(CStr(drAddress.Item(0))).SubItems.Add(CStr(drAddress.Item(1)))
                End While
            End Using
            ' Selecting the first row raises SelectedIndexChanged, which enables OK; an empty list
            ' leaves OK unchanged.
            If lvwDepartment.Items.Count > 0 Then lvwDepartment.Items(0).Selected = True


        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)

        Finally
            Try
                ' This runs even when loading fails, and it closes the connection even if it was
                ' already open before the form loaded; errors while closing are ignored.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try
        End Try

        'Set the default value
        If optCurrentYear.Checked = False And optPreviousYear.Checked = False Then
            optCurrentYear.Checked = True
        End If


        'Get screen resolution based on DPI
        Using objGraphics As Graphics = Me.CreateGraphics
            intWidth = CInt(objGraphics.DpiX)
            intHeight = CInt(objGraphics.DpiY)
        End Using

        ' Only horizontal DPI strictly between 100 and 125 triggers rescaling: 120 qualifies,
        ' while 96 and 144 do not.
        If intWidth > 100 And intWidth < 125 Then
            Dim Exceptions As New List(Of String)
            Dim utility As New FontResize

            'Add any control names here that should be excluded from resizing

            utility.ChangeFontSize(Me, Exceptions)
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub lvwDepartment_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwDepartment.ItemActivate
        ' Routing through PerformClick reuses the OK handler, and it does nothing while OK is
        ' disabled.
        OK_Button.PerformClick()
    End Sub

    Private Sub lvwDepartment_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwDepartment.SelectedIndexChanged
        ' OK is disabled whenever the selection empties, so no department can't be confirmed.
        If (lvwDepartment.SelectedItems.Count = 0) Then
            OK_Button.Enabled = False
            Return
        End If
        OK_Button.Enabled = True
    End Sub

End Class
End Namespace
