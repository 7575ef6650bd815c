Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The file types of a custom statement layout (tblImportLayout.ImportFileType) that the bank
''' manager's import picks its file filter by. The layout editor (008 ImportTemplateViewModel)
''' saves 0 Excel with a header row, 1 Excel without, 2 Text/CSV with a header row, 3 without.
''' </summary>
Public Class clSystemVariables

    Public Enum ImportFilesTypes
        Excel = 0
        Text = 2
    End Enum

End Class
End Namespace
