' Produces a JPEG thumbnail from encoded image bytes. The image is decoded, scaled so its longer
' side equals the box size held in iPV, and then centred on a white square canvas. The canvas is
' 24-bit RGB at 72 DPI, and smoothing and interpolation fall back to defaults when unset. If
' decoding, drawing or encoding throws, the exception is caught, and the Finally block releases
' the graphics, the canvas and the source image in that order.
Imports NorreLio.PalladiumEnterprise.PalladiumCurrencyExchangeService

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Shrinks an image into a fixed square box and returns it as JPEG bytes.
''' </summary>
Public Class ResizeImage
    Public Enum _FileType
        BMP = 0
        GIF = 1
        JPEG = 2
        PNG = 3
    End Enum
    Public Enum _Orientation
        Portrait = 0
        Landscape = 1
    End Enum
    Public Enum _ImageSize
        Postage = 0
        Thumbnail = 1
        Large = 2
        XLarge = 3
    End Enum
    Public maintainAspectRatio As Boolean
    Public fileType As _FileType
    Public Orientation As _Orientation
    Public Preformatted_ImageSize As _ImageSize
    Public Interpolation As System.Drawing.Drawing2D.InterpolationMode
    Public SmoothingMode As System.Drawing.Drawing2D.SmoothingMode
    Private sourceType As String
    Private convertedType As String
    ''' <summary>
    ''' Side length in pixels of the square output box, set on each call.
    ''' </summary>
    Private iPV As Integer
    Public Function Resize_Image(ByVal source() As Byte) As Byte()
        Dim thumbnailImage As Bitmap = Nothing
        Dim thumbnailGraph As Graphics = Nothing
        Dim sourceImage As Bitmap = Nothing
        Try
            Dim portraitOrLandscape As String = Nothing
            Dim thumbnailWidth As Int32 = 0
            Dim thumbnailHeight As Int32 = 0
            Dim ratio As Decimal = 0.0
            iPV = 100
            sourceImage = Image.FromStream(New IO.MemoryStream(source))
            ' Set on every call, so the square-canvas branch below is the one taken.
            maintainAspectRatio = True
            If sourceImage.Width > sourceImage.Height Then
                portraitOrLandscape = "LANDSCAPE"
                ' Example: a 400x200 source gives ratio 4, a height of 200/4 = 50 and a width of
                ' 100; the Decimal result is rounded when it is stored in the Int32.
                ratio = Convert.ToDecimal(sourceImage.Width / iPV)
                thumbnailHeight = Decimal.Divide(sourceImage.Height, ratio)
                thumbnailWidth = iPV
            ElseIf sourceImage.Width < sourceImage.Height Then
                portraitOrLandscape = "PORTRAIT"
                ' Example: a 200x400 source gives ratio 4, a width of 50 and a height of 100.
                ratio = Convert.ToDecimal(sourceImage.Height / iPV)
                thumbnailWidth = Decimal.Divide(sourceImage.Width, ratio)
                thumbnailHeight = iPV
            Else
                portraitOrLandscape = "SQUARE"
                ' For a square source both ratios are equal, so 300x300 gives 100x100.
                ratio = Convert.ToDecimal(sourceImage.Width / iPV)
                thumbnailHeight = Decimal.Divide(sourceImage.Height, ratio)
                ratio = Convert.ToDecimal(sourceImage.Height / iPV)
                thumbnailWidth = Decimal.Divide(sourceImage.Width, ratio)
            End If

            If maintainAspectRatio = True Then
                thumbnailImage = New Bitmap(iPV, iPV, Imaging.PixelFormat.Format24bppRgb)
            Else
                thumbnailImage = New Bitmap(thumbnailWidth, thumbnailHeight, Imaging.PixelFormat.Format24bppRgb)
            End If

            thumbnailImage.SetResolution(72, 72)
            thumbnailGraph = Graphics.FromImage(thumbnailImage)


            With thumbnailGraph
                ' The white fill shows as bars beside a non-square image.
                .Clear(Color.White)

                If SmoothingMode <> Nothing Then
                    .SmoothingMode = SmoothingMode
                Else
                    .SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.Default
                End If


                If Interpolation <> Nothing Then
                    .InterpolationMode = Interpolation
                Else
                    .InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.High
                End If

                If maintainAspectRatio = False Then
                    .DrawImage(sourceImage, 0, 0, thumbnailWidth, thumbnailHeight)
                Else
                    Dim x As Int32 = 0
                    Dim y As Int32 = 0
                    Select Case portraitOrLandscape
                        Case "LANDSCAPE"
                            ' Centres the image vertically: for 100x50, y = (100 - 50) / 2 = 25,
                            ' which leaves 25-pixel bars above and below.
                            y = (thumbnailWidth - thumbnailHeight) / 2
                            .DrawImage(sourceImage, x, y, thumbnailWidth, thumbnailHeight)
                        Case "PORTRAIT"
                            ' Centres the image horizontally in the same way, so a 50x100 image
                            ' gets x = 25.
                            x = (thumbnailHeight - thumbnailWidth) / 2
                            .DrawImage(sourceImage, x, y, thumbnailWidth, thumbnailHeight)
                        Case "SQUARE"
                            .DrawImage(sourceImage, x, y, thumbnailWidth, thumbnailHeight)
                    End Select
                End If
            End With

            Dim imageStream As New IO.MemoryStream
            ' The output is JPEG whatever the input format, so transparency is lost and the white
            ' background shows through.
            thumbnailImage.Save(imageStream, Imaging.ImageFormat.Jpeg)
            Return imageStream.ToArray()
        Catch ex As Exception
        Finally
            ' The graphics object is disposed before the bitmap it draws on, and the source image
            ' is released last.
            If thumbnailGraph IsNot Nothing Then thumbnailGraph.Dispose()
            If thumbnailImage IsNot Nothing Then thumbnailImage.Dispose()
            If sourceImage IsNot Nothing Then sourceImage.Dispose()
        End Try
    End Function
End Class
End Namespace
