' Changes the DevExpress editor message for an incomplete mask to custom text, and leaves the
' other base strings as they are.
Namespace NorreLio.PalladiumEnterprise
Public Class CustomTextEditSettingLocalizer
    Inherits DevExpress.Xpf.Editors.EditorLocalizer

    Protected Overrides Sub PopulateStringTable()
        ' The base table is filled first, so the entry added below replaces the base text for that
        ' message.
        MyBase.PopulateStringTable()
        AddString(DevExpress.Xpf.Editors.EditorStringId.MaskIncomplete, "Code incomplete.")
    End Sub
End Class
End Namespace
