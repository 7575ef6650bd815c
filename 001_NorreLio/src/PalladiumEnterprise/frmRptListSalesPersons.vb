Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The viewer of the sales persons list: frmRptListSalesPersonsSetup loads arListSalesPersons
''' into its Viewer1 and shows it modally; print, export, email and Redo are the report viewer's.
''' </summary>
Public Class frmRptListSalesPersons
    Inherits frmCrystalViewer
End Class
End Namespace
