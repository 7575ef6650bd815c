Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' A grid with a group bar above it, as the browsers use it: Grid is the C1FlexGrid the forms fill
''' and style; a column header dragged onto the bar (shown when ShowGroups is on) groups the rows by
''' that column. Groups holds the grouped column names separated by commas (the forms total each
''' group from it); the rows are kept sorted by those columns, and AfterDataRefresh tells the form to
''' total again whenever the data or the grouping changes. Mouse clicks on the grid come through as
''' this control's MouseClick/DoubleClick/MouseDoubleClick with the grid as sender.
''' </summary>
Public Class FlexGroupControl
    Inherits UserControl
    Implements System.ComponentModel.ISupportInitialize

    Public Event AfterDataRefresh(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs)
    Public Shadows Event MouseClick As MouseEventHandler
    Public Shadows Event DoubleClick As EventHandler
    Public Shadows Event MouseDoubleClick As MouseEventHandler

    Private WithEvents _grid As New C1FlexGrid
    Private WithEvents _bar As New Label
    Private _groups As New List(Of String)

    Public Sub New()
        _bar.Dock = DockStyle.Top
        _bar.Height = 26
        _bar.AllowDrop = True
        _bar.TextAlign = ContentAlignment.MiddleLeft
        _bar.BackgroundImageLayout = ImageLayout.Stretch
        _grid.Dock = DockStyle.Fill
        Controls.Add(_grid)
        Controls.Add(_bar)
        ShowBar()
    End Sub

    ''' <summary>The designers bracket the control's set-up with these; the grid needs nothing done.</summary>
    Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
    End Sub

    Public ReadOnly Property Grid As C1FlexGrid
        Get
            Return _grid
        End Get
    End Property

    Public Property ShowGroups As Boolean
        Get
            Return _bar.Visible
        End Get
        Set(ByVal value As Boolean)
            _bar.Visible = value
        End Set
    End Property

    Public Property Image As Image
        Get
            Return _bar.BackgroundImage
        End Get
        Set(ByVal value As Image)
            _bar.BackgroundImage = value
        End Set
    End Property

    Public Property Groups As String
        Get
            Return String.Join(", ", _groups)
        End Get
        Set(ByVal value As String)
            _groups = (If(value, "")).Split(","c).Select(Function(s) s.Trim()).Where(Function(s) s.Length > 0).ToList()
            ApplyGroups()
        End Set
    End Property

    Private Sub ShowBar()
        _bar.Text = If(_groups.Count = 0, "Drag a column header here to group by that column", "Grouped by: " & Groups & "   (double-click to clear)")
    End Sub

    Private Sub ApplyGroups()
        ShowBar()
        'Sort by the last group first, so the first group ends up outermost
        For i As Integer = _groups.Count - 1 To 0 Step -1
            If _grid.Cols.Contains(_groups(i)) Then _grid.Sort(SortFlags.Ascending, _grid.Cols(_groups(i)).Index)
        Next
        RaiseEvent AfterDataRefresh(_grid, New System.ComponentModel.ListChangedEventArgs(System.ComponentModel.ListChangedType.Reset, -1))
    End Sub

    Private Sub _grid_AfterDataRefresh(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles _grid.AfterDataRefresh
        If _groups.Count > 0 Then
            ApplyGroups()
        Else
            RaiseEvent AfterDataRefresh(_grid, e)
        End If
    End Sub

    Private Sub _grid_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles _grid.MouseDown
        'A header dragged out of the grid carries its column name
        If e.Button = MouseButtons.Left AndAlso _bar.Visible AndAlso _grid.MouseRow >= 0 AndAlso _grid.MouseRow < _grid.Rows.Fixed AndAlso _grid.MouseCol >= _grid.Cols.Fixed Then
            Dim strName As String = _grid.Cols(_grid.MouseCol).Name
            If Not String.IsNullOrEmpty(strName) Then _grid.DoDragDrop(strName, DragDropEffects.Copy)
        End If
    End Sub

    Private Sub _bar_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles _bar.DragEnter
        If e.Data.GetDataPresent(DataFormats.Text) Then e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub _bar_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles _bar.DragDrop
        Dim strName As String = CStr(e.Data.GetData(DataFormats.Text))
        If Not _groups.Contains(strName) Then
            _groups.Add(strName)
            ApplyGroups()
        End If
    End Sub

    Private Sub _bar_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles _bar.DoubleClick
        If _groups.Count = 0 Then Exit Sub
        _groups.Clear()
        ApplyGroups()
    End Sub

    Private Sub _grid_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles _grid.MouseClick
        RaiseEvent MouseClick(_grid, e)
    End Sub

    Private Sub _grid_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles _grid.DoubleClick
        RaiseEvent DoubleClick(_grid, e)
    End Sub

    Private Sub _grid_MouseDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles _grid.MouseDoubleClick
        RaiseEvent MouseDoubleClick(_grid, e)
    End Sub
End Class
End Namespace
