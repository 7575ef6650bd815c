' Extends the DevExpress DateEdit with a DisabledDates collection, created once per control and
' exposed read-only, so callers fill it rather than replace it.
Imports DevExpress.Xpf.Editors
Imports System.Windows.Controls

Namespace NorreLio.PalladiumEnterprise
Public Class DateEditExtended
    Inherits DevExpress.Xpf.Editors.DateEdit

    Private m_disabledDates As New DateTimeCollection
    Public ReadOnly Property DisabledDates() As DateTimeCollection
        Get
            Return m_disabledDates
        End Get
    End Property

    Public Sub New()
        InitializeComponent()

    End Sub

End Class
End Namespace
