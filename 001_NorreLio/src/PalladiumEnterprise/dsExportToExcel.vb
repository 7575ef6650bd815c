Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of arExportToExcelReport. The report builds its columns from the table its caller
''' hands it, so the designer's data set holds no table of its own.
''' </summary>
Public Class dsExportToExcel
    Inherits System.Data.DataSet

    Public Sub New()
        Me.DataSetName = "dsExportToExcel"
    End Sub
End Class
End Namespace
