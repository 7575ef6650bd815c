' Shows a note form beside a grid cell while the pointer is over it. Entering a cell shows any
' frmCellNote stored in that cell's UserData at the cell's top-right corner, and leaving the cell
' hides the note and clears _note.
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Shows the frmCellNote held in a cell's UserData beside the cell while the mouse is over it.
''' </summary>
Public Class clCellNote

    Private WithEvents _flx As C1.Win.C1FlexGrid.C1FlexGrid
    Private _note As frmCellNote

    Public Sub New(ByVal flx As C1.Win.C1FlexGrid.C1FlexGrid)
        _flx = flx
    End Sub

    Private Sub _flx_MouseEnterCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles _flx.MouseEnterCell
        If e.Row < 0 Or e.Col < 0 Then Exit Sub
        _note = TryCast(_flx.GetUserData(e.Row, e.Col), frmCellNote)
        If _note Is Nothing Then Exit Sub
        Dim rc As Rectangle = _flx.GetCellRect(e.Row, e.Col)
        ' GetCellRect gives grid client coordinates. They are converted to screen coordinates
        ' because the note is a separate form.
        _note.Location = _flx.PointToScreen(New Point(rc.Right, rc.Top))
        _note.Show(_flx.FindForm)
    End Sub

    Private Sub _flx_MouseLeaveCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles _flx.MouseLeaveCell
        If Not _note Is Nothing Then _note.Hide()
        _note = Nothing
    End Sub
End Class
End Namespace
