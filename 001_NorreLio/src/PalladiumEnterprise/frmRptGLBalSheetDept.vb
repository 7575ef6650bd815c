Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The departmental balance sheet's setup as ucRptListAccountsSetup's Redo opens it: the setup
''' window ucRptListBalSheetDept, shown modally, whose report (aReport) the caller reads afterwards.
''' </summary>
Public Class frmRptGLBalSheetDept

    Public ReadOnly ucRptListBalSheetDept As New ucRptListBalSheetDept

    Public Function ShowDialog() As Boolean?
        Return ucRptListBalSheetDept.ShowDialog()
    End Function
End Class
End Namespace
