Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Errors that a helper handles itself (mdlEncryptDecrypt returns an empty text): they are
''' written to the error log.
''' </summary>
Module mdlErrorHandling

    Public Sub HandleError(ByVal ex As Exception)
        Global.Palladium.Controls.InteropHelper.LogError(ex)
    End Sub

End Module
End Namespace
