' Holds one budget frequency option as a numeric ID paired with its display name;
' ObjMaterialProfile builds its list of choices from these.
Namespace NorreLio.PalladiumEnterprise
Public Class BudgetFreq
    Private _lngID As Long
    Property lngID() As Long
        Get
            Return _lngID
        End Get
        Set(value As Long)
            _lngID = value
        End Set
    End Property
    Private _strName As String
    Property strName() As String
        Get
            Return _strName
        End Get
        Set(value As String)
            _strName = value
        End Set
    End Property
End Class
End Namespace
