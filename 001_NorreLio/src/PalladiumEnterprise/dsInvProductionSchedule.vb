Option Strict Off
Option Explicit On
Namespace NorreLio.PalladiumEnterprise
Partial Class dsInvProductionSchedule
    Partial Public Class tblProductionScheduleDataTable


    End Class

End Class
End Namespace
