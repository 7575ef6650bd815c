' Resizes images to fit a bounding box and re-encodes them as PNG bytes, for storage or for
' display in WPF. ConvertImage does the scaling and encoding, and GetEncoderInfo picks the codec
' it saves with. ByteToImage and ByteToImageSource decode raw bytes into a GDI+ Bitmap and pass it
' through ConvertImage at quality 100. ByteToImage returns the new bytes, and ByteToImageSource
' returns a WPF BitmapImage built from them.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Windows.Media.Imaging
Imports System.Windows.Media
Imports System.Windows

Namespace NorreLio.PalladiumEnterprise
Friend NotInheritable Class ImageHelper

    Public Shared Function ConvertImage(image As System.Drawing.Bitmap, maxWidth As Integer, maxHeight As Integer, _
                                        quality As Integer, filePath As String) As Byte()

        'get original size
        Dim originalWidth As Integer = image.Width
        Dim originalHeight As Integer = image.Height

        'get ratio
        Dim ratioX As Single = CSng(maxWidth) / CSng(originalWidth)
        Dim ratioY As Single = CSng(maxHeight) / CSng(originalHeight)

        'smaller ratio for ensuring complete resize
        Dim ratio As Single = Math.Min(ratioX, ratioY)

        'sets size
        Dim width As Integer = CInt(originalWidth * ratio)
        Dim height As Integer = CInt(originalHeight * ratio)
        ' The target has no alpha channel, so clearing it to white first turns any transparent
        ' areas white.
        Dim newImage As New Bitmap(width, height, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
        Dim newStream As Object

        'set quality
        Using imageGraphics As Graphics = Graphics.FromImage(newImage)
            imageGraphics.CompositingQuality = CompositingQuality.HighQuality
            imageGraphics.InterpolationMode = InterpolationMode.HighQualityBicubic
            imageGraphics.SmoothingMode = SmoothingMode.HighQuality
            imageGraphics.Clear(System.Drawing.Color.White)
            imageGraphics.DrawImage(image, 0, 0, width, height)
        End Using

        Dim encoderInfo As ImageCodecInfo = GetEncoderInfo(ImageFormat.Png)

        Dim qualityEncoder As Encoder = Encoder.Quality
        Dim encoderParams As New EncoderParameters(1)
        Dim encoderParam As New EncoderParameter(qualityEncoder, quality)
        encoderParams.Param(0) = encoderParam
        newStream = New MemoryStream()

        newImage.Save(newStream, encoderInfo, encoderParams)
        newImage.Dispose()

        Return newStream.ToArray()
    End Function

    Private Shared Function GetEncoderInfo(format As System.Drawing.Imaging.ImageFormat) As System.Drawing.Imaging.ImageCodecInfo
        ' Codecs are matched by format GUID, and SingleOrDefault returns Nothing when none
        ' matches.
        Return ImageCodecInfo.GetImageDecoders.SingleOrDefault(Function(c) c.FormatID = format.Guid)
    End Function

    Public Shared Function ByteToImage(imageData As Byte(), height As Integer, width As Integer) As Byte()
        Dim result As Byte()
        ' An empty array is returned unchanged without being decoded.
        If imageData.Length > 0 Then
            Using source As New Bitmap(New MemoryStream(imageData))
                result = ConvertImage(source, width, height, 100, "")
            End Using
        Else
            result = imageData
        End If
        Return result
    End Function

    Public Shared Function ByteToImageSource(imageData As Byte(), height As Integer, width As Integer) As ImageSource

        Dim converted As Bitmap = New Bitmap(New MemoryStream(imageData))

        Dim bmp As New BitmapImage
        Dim ms As IO.MemoryStream = New IO.MemoryStream(ConvertImage(converted, width, height, 100, ""))
        converted.Dispose()

        ' StreamSource must be set between BeginInit and EndInit for the BitmapImage to load from
        ' the stream.
        bmp.BeginInit()
        bmp.StreamSource = ms
        bmp.EndInit()

        Return bmp
    End Function
End Class
End Namespace
