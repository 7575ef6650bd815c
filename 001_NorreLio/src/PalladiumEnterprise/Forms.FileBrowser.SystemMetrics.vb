Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmFileBrowser
    ''' <summary>The GetSystemMetrics index the form asks for (the number of touches the digitizer takes).</summary>
    Private Enum SystemMetrics
        SM_MAXIMUMTOUCHES = 95
    End Enum
End Class
End Namespace
