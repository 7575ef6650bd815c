Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Modal picker of a profit centre from the centre tree (tblCenters, levels strLvl1 to strLvl5).
''' The caller runs LoadTheForm, shows the dialog and reads trvCenters.SelectedNode: its FullPath
''' is the centre's name (levels joined by the tree's separator) and its Tag the uidCenterID. A
''' "- None -" node, when asked for, lets the caller clear its centre. With an account given, only
''' the centres linked to that account (tblCenterAccts) are offered.
''' </summary>
Public Class frmCentersPicker

    Private ReadOnly blnShowInactive As Boolean
    Private ReadOnly blnShowNone As Boolean
    Private ReadOnly strAccount As String

    Public Sub New(ByVal ShowInactive As Boolean, ByVal ShowNone As Boolean, ByVal AccountFilter As String)
        InitializeComponent()
        blnShowInactive = ShowInactive
        blnShowNone = ShowNone
        strAccount = GetAccountNumber(AccountFilter)
    End Sub

    ''' <summary>Fills the tree, each centre under the centre one level up with the same names.</summary>
    Friend Sub LoadTheForm()
        trvCenters.Nodes.Clear()
        If blnShowNone Then trvCenters.Nodes.Add("- None -").Tag = ""
        Dim strSql As String = "SELECT strLvl1, strLvl2, strLvl3, strLvl4, strLvl5, uidCenterID FROM tblCenters C WHERE 1 = 1"
        If Not blnShowInactive Then strSql &= " AND ISNULL(bitInactive, 0) = 0"
        If Len(strAccount) > 0 Then strSql &= " AND EXISTS (SELECT 1 FROM tblCenterAccts A WHERE A.uidCenterID = C.uidCenterID AND A.intGLNumber = @SQintGLNumber)"
        strSql &= " ORDER BY strLvl1, strLvl2, strLvl3, strLvl4, strLvl5"
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlCommand(strSql, cn)
            cmd.Parameters.AddWithValue("@SQintGLNumber", strAccount)
            Using rdr As SqlDataReader = cmd.ExecuteReader()
                While rdr.Read()
                    Dim nodes As TreeNodeCollection = trvCenters.Nodes
                    Dim node As TreeNode = Nothing
                    For i As Integer = 0 To 4
                        If IsDBNull(rdr(i)) OrElse Len(CStr(rdr(i))) = 0 Then Exit For
                        Dim strName As String = CStr(rdr(i))
                        node = Nothing
                        For Each n As TreeNode In nodes
                            If n.Text = strName Then node = n : Exit For
                        Next
                        If node Is Nothing Then node = nodes.Add(strName)
                        nodes = node.Nodes
                    Next
                    If node IsNot Nothing AndAlso Not IsDBNull(rdr(5)) Then node.Tag = rdr(5).ToString()
                End While
            End Using
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
        trvCenters.ExpandAll()
    End Sub

    Private Sub trvCenters_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As TreeNodeMouseClickEventArgs) Handles trvCenters.NodeMouseDoubleClick
        OK_Button.PerformClick()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If trvCenters.SelectedNode Is Nothing Then Exit Sub
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
End Namespace
