' The date picker of Palladium.Controls (009) that the sales document forms use for the requested
' date: a DateTimePicker that marks the customer's delivery days of the shown month.
Namespace Global.Palladium.Controls
Public Class ExtendedDateTimePicker
    Inherits System.Windows.Forms.DateTimePicker

    Private _boldedDates As DateTime() = New DateTime() {}
    Private ReadOnly _highlighted As New List(Of Date)

    ''' <summary>The days to mark (the customer's delivery days of the shown month).</summary>
    Public Property BoldedDates As DateTime()
        Get
            Return _boldedDates
        End Get
        Set(value As DateTime())
            _boldedDates = If(value, New DateTime() {})
        End Set
    End Property

    Public Sub HighlightDates()
        For Each d As DateTime In _boldedDates
            If Not _highlighted.Contains(d.Date) Then _highlighted.Add(d.Date)
        Next
        Invalidate()
    End Sub

    Public Sub RemoveAllHighlightDates()
        _highlighted.Clear()
        Invalidate()
    End Sub
End Class
End Namespace
