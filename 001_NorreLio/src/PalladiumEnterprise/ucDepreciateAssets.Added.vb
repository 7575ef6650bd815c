Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDepreciateAssets

    ''' <summary>
    ''' The plant and machinery method's filter of an asset's history: the runs dated on or before
    ''' the current date (the method takes its financial year from Date.Now as well).
    ''' </summary>
    Private Function FindByCurrentDate(ByVal history As Global.Palladium.DAL.DepreciationHistory) As Boolean
        Return history.dteDepreciationDate.HasValue AndAlso history.dteDepreciationDate.Value.Date <= Date.Today
    End Function

End Class
End Namespace
