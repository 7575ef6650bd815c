Imports System.ComponentModel

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The asset listing report component frmDataCheck's designer places on the form (a cached Crystal
''' report elsewhere; the asset listing is shown by arAssetListing, and nothing on this form reads
''' the component).
''' </summary>
Public Class CachedcrAssetListing
    Inherits Component
End Class
End Namespace
