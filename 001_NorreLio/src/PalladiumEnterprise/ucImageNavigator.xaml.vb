Imports System.IO
Imports System.Linq
Imports System.Windows

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Picture panel of the inventory items, employees and assets: keeps the list of pictures
''' (MultipleImageValue), shows one at a time, adds pictures from files, deletes the one on screen
''' and marks one as the default. Every change is reported through eventDisplayLogo.
''' </summary>
Public Class ucImageNavigator

    ''' <summary>Index into MultipleImageValue of the picture on screen.</summary>
    Dim i As Integer = 0

    Public Delegate Sub DisplayLogo()
    Public Event eventDisplayLogo As DisplayLogo

    Public Property IsShowDefaultImageCBox As Boolean = True
    ''' <summary>When False the list holds one picture: adding replaces it.</summary>
    Public Property IsMultipleImageAllow As Boolean = True
    Public Property MultipleImageValue As New List(Of ImageDataDetail)
    ''' <summary>When False the pictures are only shown (Add and Delete are off).</summary>
    Public Property IsShowOperation As Boolean = True

    Public Sub New()
        InitializeComponent()
        ShowCurrent()
    End Sub

    ''' <summary>Shows the last picture of the list (callers fill MultipleImageValue first).</summary>
    Public Sub SetImages()
        i = MultipleImageValue.Count - 1
        If MultipleImageValue.Count > 0 AndAlso Not MultipleImageValue.Any(Function(x) x.IsDefaultImage) Then
            MultipleImageValue(i).IsDefaultImage = True
        End If
        ShowCurrent()
    End Sub

    Private Sub ShowCurrent()
        If i >= MultipleImageValue.Count Then i = MultipleImageValue.Count - 1
        If i < 0 AndAlso MultipleImageValue.Count > 0 Then i = 0
        If i >= 0 Then
            ImageMain.Source = ImageHelper.ByteToImageSource(MultipleImageValue(i).ImageByte, 500, 500)
            DefaultImageCheckBox.IsChecked = MultipleImageValue(i).IsDefaultImage
        Else
            ImageMain.Source = Nothing
            DefaultImageCheckBox.IsChecked = False
        End If
        TextBoxImageCount.Text = (i + 1).ToString()
        TextBlockCountOfImage.Text = "of " & MultipleImageValue.Count.ToString()
        Dim many As Boolean = MultipleImageValue.Count > 1
        FirstImageButton.IsEnabled = many
        PreviousImageButton.IsEnabled = many
        NextImageButton.IsEnabled = many
        LastImageButton.IsEnabled = many
        AddButton.IsEnabled = IsShowOperation
        DeleteImageButton.IsEnabled = IsShowOperation AndAlso MultipleImageValue.Count > 0
        DefaultImageCheckBox.Visibility = If(IsShowDefaultImageCBox, Visibility.Visible, Visibility.Collapsed)
        DefaultImageCheckBox.IsEnabled = IsShowOperation AndAlso MultipleImageValue.Count > 0
    End Sub

    ''' <summary>Adds the pictures the user picks; the first picture of a list is its default.</summary>
    Private Sub AddButton_Click(sender As Object, e As RoutedEventArgs)
        Try
            Using dlg As New System.Windows.Forms.OpenFileDialog
                dlg.Filter = "Images|*.bmp;*.jpg;*.jpeg;*.png;*.gif;*.tif;*.tiff|All files|*.*"
                dlg.Multiselect = IsMultipleImageAllow
                If dlg.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
                If Not IsMultipleImageAllow Then MultipleImageValue.Clear()
                For Each fileName As String In dlg.FileNames
                    Dim newElement As New ImageDataDetail(File.ReadAllBytes(fileName))
                    newElement.IsDefaultImage = MultipleImageValue.Count = 0
                    newElement.TempImageID = If(MultipleImageValue.Count = 0, 1, MultipleImageValue.Max(Function(x) x.TempImageID) + 1)
                    MultipleImageValue.Add(newElement)
                Next
            End Using
            i = MultipleImageValue.Count - 1
            ShowCurrent()
            RaiseEvent eventDisplayLogo()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.ShowDialog(ex, New System.Windows.Forms.Form(), False)
        End Try
    End Sub

    ''' <summary>Removes the picture on screen; when it was the default, the first one left becomes it.</summary>
    Private Sub DeleteImageButton_Click(sender As Object, e As RoutedEventArgs)
        If i < 0 OrElse i >= MultipleImageValue.Count Then Exit Sub
        Dim wasDefault As Boolean = MultipleImageValue(i).IsDefaultImage
        MultipleImageValue.RemoveAt(i)
        If wasDefault AndAlso MultipleImageValue.Count > 0 Then MultipleImageValue(0).IsDefaultImage = True
        ShowCurrent()
        RaiseEvent eventDisplayLogo()
    End Sub

    ''' <summary>Makes the picture on screen the only default.</summary>
    Private Sub DefaultImageCheckBox_Click(sender As Object, e As RoutedEventArgs)
        If i < 0 OrElse i >= MultipleImageValue.Count Then Exit Sub
        For Each item In MultipleImageValue
            item.IsDefaultImage = False
        Next
        MultipleImageValue(i).IsDefaultImage = True
        ShowCurrent()
        RaiseEvent eventDisplayLogo()
    End Sub

    Private Sub FirstImageButton_Click(sender As Object, e As RoutedEventArgs)
        i = 0
        ShowCurrent()
    End Sub

    Private Sub PreviousImageButton_Click(sender As Object, e As RoutedEventArgs)
        If i > 0 Then i = i - 1
        ShowCurrent()
    End Sub

    Private Sub NextImageButton_Click(sender As Object, e As RoutedEventArgs)
        If i < MultipleImageValue.Count - 1 Then i = i + 1
        ShowCurrent()
    End Sub

    Private Sub LastImageButton_Click(sender As Object, e As RoutedEventArgs)
        i = MultipleImageValue.Count - 1
        ShowCurrent()
    End Sub

End Class
End Namespace
