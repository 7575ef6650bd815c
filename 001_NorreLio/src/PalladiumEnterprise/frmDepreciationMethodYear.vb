Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Dialog around ucDepreciationMethodYear: the yearly percentages of one depreciation method
''' over its number of years; the control's OK leaves them in depreciationYearPercentages.
''' </summary>
Public Class frmDepreciationMethodYear

    Public Sub New(ByVal strDepreciationMethodCode As String, ByVal intYears As Integer)
        InitializeComponent()
        ucDepreciationMethodYear.strDepreciationMethodCode = strDepreciationMethodCode
        ucDepreciationMethodYear.intYears = intYears
    End Sub

End Class
End Namespace
