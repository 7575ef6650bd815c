Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Options dialog of the project claim statements (frmRptPrjClaimStatements) around
''' ucRptPrjClaimStatementsSetUp, as frmAssetRepair is around ucAssetRepairs: the control's OK and
''' Cancel close the dialog, and the report reads the choices from the control.
''' </summary>
Public Class frmRptPrjClaimStatementsSetUp
End Class
End Namespace
