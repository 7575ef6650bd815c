' Lets the user choose which bins an item may use at one location and which bin is its default, in
' a dialog built around a grid. On load the DAL is created, fillGridData fills listInvBinExtAll
' through BinExt_SearchAll, and the ticks in any list passed to the constructor are copied onto
' the matching rows. Grid edits go through ValidateSingleBin, which, when PL_BinAllow is False,
' keeps one allowed bin per item and location and asks before moving it. OK requires a default bin
' and leaves the grid's list in listInvBinExt for the caller to read.
Imports System
Imports System.Data
Imports System.Collections.Generic
Imports System.Windows
Imports Palladium.DAL
Imports NorreLio.Palladium.Common
Namespace NorreLio.PalladiumEnterprise
Partial Public Class winInvLocBin
    Dim blnActiveflg As Boolean = False
    Dim dal As Global.Palladium.DAL.DAL
    Dim strPartNumber As String = ""
    Dim strLocationName As String = ""
    ''' <summary>
    ''' Sent as bitAllowed in the search filter that fillGridData builds; btnInactive_Click sets it
    ''' from the toggle state and then reloads.
    ''' </summary>
    Dim blnAllowed As Boolean = False

    ''' <summary>
    ''' Holds the caller's earlier selection from the constructor; btnOk_Click replaces it with the
    ''' grid's list, which is the result the caller reads when DialogResult is True.
    ''' </summary>
    Public listInvBinExt As New List(Of Global.Palladium.DAL.InvBinExt)
    ''' <summary>
    ''' The rows the grid shows; fillGridData replaces it on every load, and ValidateSingleBin
    ''' changes its flags and rebinds the grid to it.
    ''' </summary>
    Public listInvBinExtAll As New List(Of Global.Palladium.DAL.InvBinExt)


    Public Sub New(ByVal strItemName As String, ByVal strLocation As String, Optional listBinExt As List(Of InvBinExt) = Nothing, Optional ByVal IsOnHandColShow As Boolean = False)
        InitializeComponent()
        listInvBinExt = New List(Of InvBinExt)
        strPartNumber = strItemName
        strLocationName = strLocation
        If listBinExt IsNot Nothing Then
            ' Both fields point at the same passed list until fillGridData, called from
            ' Window_Loaded, replaces listInvBinExtAll with the search result.
            listInvBinExt = listBinExt
            listInvBinExtAll = listBinExt
        End If
        Me.onHandCol.Visible = IsOnHandColShow
        Me.onHandCol.ShowInColumnChooser = IsOnHandColShow
    End Sub

    Private Sub Window_Loaded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        Try
            ' The DAL must exist before fillGridData, which calls BinExt_SearchAll on it.
            dal = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)
            fillGridData()
            ' With no earlier selection passed, the flags stay as the search returned them.
            If listInvBinExt IsNot Nothing And listInvBinExt.Count > 0 Then
                ' If the earlier selection has any tick, the search result's own ticks are cleared
                ' first so only the caller's ticks survive; a passed list with bin 7 as default
                ' wipes a stored default on bin 5 before bin 7 is marked.
                If listInvBinExt.Where(Function(x) x.bitDefault Or x.bitAllowed).Count > 0 Then
                    For Each invBin In listInvBinExtAll
                        invBin.bitAllowed = False
                        invBin.bitDefault = False
                    Next
                End If

                Dim rowIndex As Integer = -1
                For Each invBin In listInvBinExt
                    If invBin.bitAllowed Or invBin.bitDefault Then
                        ' The match ignores case for part number and location and compares against
                        ' this window's location, not the passed row's; a passed bin with no row
                        ' in the result is dropped.
                        rowIndex = listInvBinExtAll.FindIndex(Function(x) x.strPartNumber.ToLower = invBin.strPartNumber.ToLower And x.strLocName.ToLower = strLocationName.ToLower And x.lngBinId = invBin.lngBinId)
                        If rowIndex > -1 Then
                            listInvBinExtAll(rowIndex).bitAllowed = invBin.bitAllowed
                            listInvBinExtAll(rowIndex).bitDefault = invBin.bitDefault
                        End If
                    End If
                Next
            End If
            dgDetails.RefreshData()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            mSystemVariables.ErrorDialog.Show(ex, New Form, False)
        End Try
    End Sub
    Public Function fillGridData()

        dgDetails.ItemsSource = ""
        Dim bdata As New InvBinExt
        bdata.strPartNumber = strPartNumber
        bdata.strLocName = strLocationName
        bdata.bitAllowed = blnAllowed
        Try
            ' The user name goes into the filter only when tblUsers has at least one row; any
            ' error in this check is swallowed and the search still runs without a user name.
            If cn.State <> ConnectionState.Open Then cn.Open()
            'check whether users table is empty if empty , dont initialized the user
            Dim SqlCommand_user = New Data.SqlClient.SqlCommand("SELECT COUNT(1) FROM tblUsers", cn)
            If CInt(SqlCommand_user.ExecuteScalar()) > 0 Then
                bdata.strUserName = PL_oCurrentUser.UserName
            End If

        Catch ex As Exception

        Finally
        End Try
        ' The overlay of passed ticks done in Window_Loaded is not repeated here, so a reload from
        ' btnInactive_Click shows the flags as the search returns them.
        Dim listInvBinExtAll2 = dal.BinExt_SearchAll(bdata, String.Empty)
        listInvBinExtAll = listInvBinExtAll2
        dgDetails.ItemsSource = listInvBinExtAll2
        dgDetails.RefreshData()
    End Function

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnOk.Click
        listInvBinExt = dgDetails.ItemsSource
        ' The dialog stays open until at least one row is default.
        If listInvBinExt IsNot Nothing And Not listInvBinExt.Any(Function(x) x.bitDefault) Then
            MessageBox.Show("There should be one default bin.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Warning)
            Exit Sub
        End If

        Me.DialogResult = True
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnCancel.Click
        Me.DialogResult = False
        Me.Close()
    End Sub


    Private Sub btnGo_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles btnGo.Click

    End Sub

    Private Sub btnInactive_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles btnInactive.Click
        If btnInactive.IsChecked Then
            blnAllowed = True
        Else
            blnAllowed = False
        End If
        fillGridData()
    End Sub

    Private Sub tableView1_CellValueChanging(sender As Object, e As DevExpress.Xpf.Grid.CellValueChangedEventArgs) Handles tableView1.CellValueChanging
        Dim defaultExt As List(Of Global.Palladium.DAL.InvBinExt)
        ' Ticking default first forces allowed on, so ValidateSingleBin runs its single-bin check
        ' as if this bin were being allowed.
        If e.Column.FieldName = "bitDefault" Then
            defaultExt = dgDetails.ItemsSource
            dgDetails.SetCellValue(e.RowHandle, "bitAllowed", True)

            ' On rejection both flags of the row go back to False.
            If Not ValidateSingleBin(e.RowHandle) Then
                dgDetails.SetCellValue(e.RowHandle, "bitAllowed", False)
                dgDetails.SetCellValue(e.RowHandle, "bitDefault", False)
            Else
                ' On success every default flag in the grid's list is cleared while the grid is
                ' detached, the list is reattached, and this row is set default and allowed, so
                ' whatever value the edit carried the row ends as the only default.
                dgDetails.ItemsSource = ""

                If defaultExt IsNot Nothing Then
                    For Each invBin In defaultExt
                        invBin.bitDefault = False
                    Next
                    dgDetails.ItemsSource = defaultExt
                End If
                dgDetails.SetCellValue(e.RowHandle, e.Column.FieldName, True)
                dgDetails.SetCellValue(e.RowHandle, "bitAllowed", True)
            End If

        ElseIf e.Column.FieldName = "bitAllowed" Then
            'Commit edit immediately
            tableView1.CommitEditing()

            ' The edit is committed first so the GetCellValue reads in ValidateSingleBin see the
            ' new tick; the result is ignored because ValidateSingleBin reverts a rejected row
            ' itself.
            ValidateSingleBin(e.RowHandle)

        End If
    End Sub
    ''' <summary>
    ''' Returns False when it undid the tick on the row, True otherwise. The checks run only when
    ''' PL_BinAllow is False and the row is allowed; another row counts as the same item when part
    ''' number (compared with case here) and location match and the bin id differs.
    ''' </summary>
    Private Function ValidateSingleBin(ByVal RowHandle As Integer)
        Dim tempRowHandle As Integer = RowHandle
        If mSystemVariables.PL_BinAllow = False Then
            If dgDetails.GetCellValue(tempRowHandle, "bitAllowed") Then
                Dim rowIndex As Integer = -1
                Dim currentId As Integer = dgDetails.GetCellValue(tempRowHandle, "lngBinId")

                If cn.State <> ConnectionState.Open Then cn.Open()
                If listInvBinExtAll IsNot Nothing And listInvBinExtAll.Count > 0 Then
                    ' Another bin of this item at this location whose IsAllowEditing is False
                    ' blocks the tick outright, with no offer to move it.
                    rowIndex = listInvBinExtAll.FindIndex(Function(x) x.strPartNumber = dgDetails.GetCellValue(tempRowHandle, "strPartNumber") And x.strLocName = strLocationName And Not x.lngBinId = currentId And Not x.IsAllowEditing)

                    If rowIndex > -1 Then
                        rowIndex = listInvBinExtAll.FindIndex(Function(x) x.strPartNumber = dgDetails.GetCellValue(tempRowHandle, "strPartNumber") And x.strLocName = strLocationName And x.lngBinId = currentId)
                        If rowIndex > -1 Then
                            MessageBox.Show("Multiple Bins per Item is Inactive – A bin Location has already been assigned to this Item.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Warning)
                            listInvBinExtAll(rowIndex).bitAllowed = False
                            dgDetails.ItemsSource = ""
                            dgDetails.ItemsSource = listInvBinExtAll
                            dgDetails.SetCellValue(tempRowHandle, "bitAllowed", False)
                            Return False
                        End If
                    Else
                        If listInvBinExtAll IsNot Nothing And listInvBinExtAll.Count > 0 Then
                            ' Otherwise another allowed bin brings up a question: No undoes this
                            ' row's ticks, Yes clears the other bin's ticks and makes this row
                            ' allowed and default. With bin 5 allowed and bin 7 just ticked, Yes
                            ' leaves bin 7 as the only allowed and default bin.
                            rowIndex = listInvBinExtAll.FindIndex(Function(x) x.strPartNumber = dgDetails.GetCellValue(tempRowHandle, "strPartNumber") And x.strLocName = strLocationName And Not x.lngBinId = currentId And x.bitAllowed)
                            If rowIndex > -1 Then
                                Dim oResponse As MessageBoxResult = MessageBox.Show("Multiple Bins per Item is Inactive – A bin Location has already been assigned to this Item. Are you sure you want to delete from there and add here?", System.Windows.Forms.Application.ProductName, MessageBoxButton.YesNo, MessageBoxImage.Question)
                                If oResponse <> MessageBoxResult.Yes Then
                                    rowIndex = listInvBinExtAll.FindIndex(Function(x) x.strPartNumber = dgDetails.GetCellValue(tempRowHandle, "strPartNumber") And x.strLocName = strLocationName And x.lngBinId = currentId)
                                    If rowIndex > -1 Then
                                        listInvBinExtAll(rowIndex).bitAllowed = False
                                        listInvBinExtAll(rowIndex).bitDefault = False
                                        dgDetails.ItemsSource = ""
                                        dgDetails.ItemsSource = listInvBinExtAll
                                        dgDetails.SetCellValue(tempRowHandle, "bitAllowed", False)
                                        dgDetails.SetCellValue(tempRowHandle, "bitDefault", False)
                                        Return False
                                    End If
                                Else

                                    If listInvBinExtAll IsNot Nothing And listInvBinExtAll.Count > 0 Then
                                        rowIndex = listInvBinExtAll.FindIndex(Function(x) x.strPartNumber = dgDetails.GetCellValue(tempRowHandle, "strPartNumber") And x.strLocName = strLocationName And Not x.lngBinId = currentId And x.bitAllowed)
                                        If rowIndex > -1 Then
                                            listInvBinExtAll(rowIndex).bitAllowed = False
                                            listInvBinExtAll(rowIndex).bitDefault = False
                                        End If
                                    End If
                                    If listInvBinExtAll IsNot Nothing And listInvBinExtAll.Count > 0 Then
                                        ' A bin id of 0 skips marking the row; the search needs
                                        ' the row to be allowed already, which was checked above.
                                        If Not currentId = 0 Then
                                            rowIndex = listInvBinExtAll.FindIndex(Function(x) x.strPartNumber = dgDetails.GetCellValue(tempRowHandle, "strPartNumber") And x.strLocName = strLocationName And x.lngBinId = currentId And x.bitAllowed)
                                            If rowIndex > -1 Then
                                                listInvBinExtAll(rowIndex).bitAllowed = True
                                                listInvBinExtAll(rowIndex).bitDefault = True
                                            End If
                                        End If
                                    End If
                                    ' Reassigning through an empty source makes the grid show the
                                    ' flags that were changed directly on the list.
                                    dgDetails.ItemsSource = ""
                                    dgDetails.ItemsSource = listInvBinExtAll
                                End If
                            End If
                        End If

                        mSystemVariables.cn.Close()
                    End If
                End If

            End If
        End If
        ' Runs whatever PL_BinAllow is, after every path that did not return False.
        If listInvBinExtAll.Where(Function(x) x.bitDefault).Count <> 1 Then
            ' The edited row is taken from the grid by its row handle. If no bin is default, the
            ' row just edited becomes the default when it is allowed.
            Dim editedBin = TryCast(dgDetails.GetRow(tempRowHandle), Global.Palladium.DAL.InvBinExt)
            If editedBin IsNot Nothing AndAlso editedBin.bitAllowed Then editedBin.bitDefault = True
        End If

        Return True
    End Function

    Private Sub tableView1_ShowingEditor(sender As Object, e As DevExpress.Xpf.Grid.ShowingEditorEventArgs) Handles tableView1.ShowingEditor
        If e.Column.FieldName = "bitAllowed" Then
            ' Cancelling the allowed editor on the default row keeps a default bin from being
            ' unticked as allowed.
            If dgDetails.GetCellValue(e.RowHandle, "bitDefault") Then
                e.Cancel = True
            End If
        End If
    End Sub
End Class
End Namespace
