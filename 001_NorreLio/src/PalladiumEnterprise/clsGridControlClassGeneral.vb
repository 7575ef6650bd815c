' Plain data holder with two string properties and no behaviour.
Namespace NorreLio.PalladiumEnterprise

    Public Class clsGridControlClassGeneral
        ''' <summary>
        ''' Stored as a String despite its prefix, so it is never checked as a number.
        ''' </summary>
        Public Property intGLNumber As String
        Public Property strDesc As String
    End Class

End Namespace
