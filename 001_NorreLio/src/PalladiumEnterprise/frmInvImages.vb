' Holds an image navigator control and keeps a private list of inventory image entities in step
' with the images it shows. Each time the navigator raises its display event, the handler rebuilds
' that list from the navigator's current images, stamping each one with sPartNumber. The OK button
' only closes the form.
Imports NorreLio.PalladiumEnterprise.Common
Imports NorreLio.PalladiumEnterprise.Entities

Namespace NorreLio.PalladiumEnterprise
Public Class frmInvImages
    Public imgNavigator As ucImageNavigator
    Private listInventoryImage As List(Of InventoryImagesEntity)
    Public sPartNumber As String

    Public Sub New()

        InitializeComponent()

        ' Add constructor code after InitializeComponent() call.
        imgNavigator = New ucImageNavigator
        Me.SuspendLayout()
        ' Load xaml user control 
        Me.hostimage.Dock = DockStyle.Fill
        Me.hostimage.Child = imgNavigator
        ' Subscribing here means every display event from the navigator refreshes
        ' listInventoryImage.
        AddHandler imgNavigator.eventDisplayLogo, AddressOf eventDisplayLogohandler
    End Sub

#Region "Set Property"

    Private Sub eventDisplayLogohandler()
        If imgNavigator.MultipleImageValue.Count > 0 Then
            If Not listInventoryImage Is Nothing Then
                ' The old list is emptied in place before being replaced, so any other reference
                ' to it also sees no entries.
                listInventoryImage.Clear()
            End If
            Dim listInvImage As New List(Of InventoryImagesEntity)
            For Each objimgdetail As ImageDataDetail In imgNavigator.MultipleImageValue
                Dim objInvImageEntity As New InventoryImagesEntity
                objInvImageEntity.ImageData = objimgdetail.ImageByte
                objInvImageEntity.IsDefaultImage = objimgdetail.IsDefaultImage
                objInvImageEntity.ImageID = objimgdetail.ImageID
                ' sPartNumber is read when the event fires, so it must be set first or every
                ' entity gets Nothing.
                objInvImageEntity.PartNumber = sPartNumber

                listInvImage.Add(objInvImageEntity)
            Next

            ' Each navigator entry adds exactly one entity, so this check always passes on this
            ' branch.
            If listInvImage.Count > 0 Then
                listInventoryImage = listInvImage
            End If

        Else
            ' When the navigator has no images, the list becomes Nothing rather than an empty
            ' list.
            listInventoryImage = Nothing
        End If
    End Sub

#End Region

#Region "Buttons Related"
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
        Exit Sub
    End Sub
#End Region

End Class
End Namespace
