' A dialog that shows a location and bin location and lets the user move entries between an
' allowed list and a no-access list. The constructor stores the two values, and the Load handler
' puts them into labels. Load also opens and then closes the shared connection cn without running
' any query. The four move buttons and the double-click handlers all end by calling GoodToGo,
' which enables OK only while the allowed list has at least one entry.
Namespace NorreLio.PalladiumEnterprise
Public Class frmInvBinLocationSecurity
    Dim strLocation As String
    Dim strBinLocation As String
    Dim blnWarehousesOnly As Boolean
    Dim intInvItemType As Integer
    Dim blnLocationsAll As Boolean

    ''' <summary>
    ''' Both values are kept in fields because the labels are filled in the Load handler.
    ''' </summary>
    Public Sub New(Location As String, BinLocation As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        strLocation = Location
        strBinLocation = BinLocation

    End Sub

    Private Sub frmInvBinLocationSecurity_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            lbllocvalue.Text = strLocation
            lblBinLocValue.Text = strBinLocation

            ' The shared connection is opened only if it is not already open. The Finally block
            ' closes it whether or not an error occurs.
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As SqlClient.SqlCommand
            cmd = New SqlClient.SqlCommand

            cmd.Connection = cn


        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' This inner Try swallows any failure while closing, so that failure cannot
                ' replace an error already shown to the user.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try
        End Try
    End Sub
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdRemoveAll_Click(sender As Object, e As EventArgs) Handles cmdRemoveAll.Click
        Dim intA As Integer

        ' The loop runs backwards so that RemoveAt does not shift the indexes still to be visited.
        ' As a result, items reach lstNoAccess in reverse order.
        For intA = lstAllowed.Items.Count - 1 To 0 Step -1
            lstNoAccess.Items.Add(lstAllowed.Items(intA))
            lstAllowed.Items.RemoveAt(intA)
        Next

        GoodToGo()
    End Sub
    Private Sub cmdRemove_Click(sender As Object, e As EventArgs) Handles cmdRemove.Click
        Dim intA As Integer
        If lstAllowed.SelectedItem Is Nothing Then Exit Sub
        lstNoAccess.Items.Add(lstAllowed.SelectedItem)
        ' The index is read before removal so that a neighbouring item can be selected afterwards.
        intA = lstAllowed.SelectedIndex
        lstAllowed.Items.Remove(lstAllowed.SelectedItem)

        If lstAllowed.Items.Count > 0 Then
            ' Example: remove index 2 from three items, leaving two; 2 > 1 but 2 <= 2, so index 1,
            ' the new last item, is selected. Removing index 0 instead leaves index 0 selected,
            ' which is the next item.
            If intA <= lstAllowed.Items.Count - 1 Then
                lstAllowed.SelectedIndex = intA
            Else
                If intA <= lstAllowed.Items.Count Then
                    lstAllowed.SelectedIndex = intA - 1
                Else
                    lstAllowed.SelectedIndex = 0
                End If
            End If
        End If

        GoodToGo()
    End Sub
    Private Sub cmdAddAll_Click(sender As Object, e As EventArgs) Handles cmdAddAll.Click
        Dim intA As Integer

        ' The loop runs backwards for the same reason as in cmdRemoveAll_Click.
        For intA = lstNoAccess.Items.Count - 1 To 0 Step -1
            lstAllowed.Items.Add(lstNoAccess.Items(intA))
            lstNoAccess.Items.RemoveAt(intA)
        Next

        GoodToGo()
    End Sub
    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        Dim intA As Integer
        If lstNoAccess.SelectedItem Is Nothing Then Exit Sub
        lstAllowed.Items.Add(lstNoAccess.SelectedItem)
        intA = lstNoAccess.SelectedIndex
        lstNoAccess.Items.Remove(lstNoAccess.SelectedItem)

        If lstNoAccess.Items.Count > 0 Then
            If intA <= lstNoAccess.Items.Count - 1 Then
                lstNoAccess.SelectedIndex = intA
            Else
                If intA <= lstNoAccess.Items.Count Then
                    lstNoAccess.SelectedIndex = intA - 1
                Else
                    lstNoAccess.SelectedIndex = 0
                End If
            End If
        End If

        GoodToGo()
    End Sub
    Private Sub lstAllowed_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles lstAllowed.MouseDoubleClick
        cmdRemove.PerformClick()
        ' This clears the neighbouring selection that cmdRemove_Click just made, so nothing stays
        ' highlighted after a double-click move.
        lstAllowed.SelectedIndex = -1
    End Sub
    Private Sub lstNoAccess_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles lstNoAccess.MouseDoubleClick
        cmdAdd.PerformClick()
        lstNoAccess.SelectedIndex = -1
    End Sub
    ''' <summary>
    ''' Every move handler calls this afterwards, so OK stays disabled while no location is allowed.
    ''' </summary>
    Private Sub GoodToGo()
        If lstAllowed.Items.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub
End Class
End Namespace
