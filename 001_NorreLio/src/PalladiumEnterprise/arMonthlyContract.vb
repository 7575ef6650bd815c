' Defines a class whose constructor does nothing but call InitializeComponent when an instance is
' created.
Imports System.Drawing.Printing
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document
Imports GrapeCity.ActiveReports.Export.Pdf
Imports GrapeCity.ActiveReports.Extensibility
Imports GrapeCity.ActiveReports.Document.Section


Namespace NorreLio.PalladiumEnterprise
Public Class arMonthlyContract

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
End Namespace
