' Holds a tax code and its description as plain string properties, each stored in its own backing
' field without any checks.
Option Strict Off

Namespace NorreLio.PalladiumEnterprise
Public Class clsGridControlClassTaxes
    Private _strTaxCode As String
    Public Property strTaxCode() As String
        Get
            Return _strTaxCode
        End Get
        Set(strValue As String)
            _strTaxCode = strValue
        End Set
    End Property

    Private _strDesc As String
    ''' <summary>
    ''' Set independently of strTaxCode, so nothing keeps the description matched to the code.
    ''' </summary>
    Public Property strDesc() As String
        Get
            Return _strDesc
        End Get
        Set(strValue As String)
            _strDesc = strValue
        End Set
    End Property

End Class
End Namespace
