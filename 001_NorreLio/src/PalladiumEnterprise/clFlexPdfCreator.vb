Imports C1.Win.C1FlexGrid
Imports C1.C1Pdf

Namespace NorreLio.PalladiumEnterprise

''' <summary>
''' Creates PDF for one or several FlexGrids
''' 
''' 2004/05/20 Monkey-copied from VB6 version
''' </summary>
Public Class clFlexPdfCreator
    Private _images As New ArrayList
    Private _zoom As Single

    Public Sub New(ByVal flexGrids() As C1FlexGrid)
        For Each flexGrid As C1FlexGrid In flexGrids
            ' Setup zoom factor
            _zoom = 1.0F


            Dim rTop As Integer
            Dim cLeft As Integer = flexGrid.Cols.Fixed
            Dim rBot As Integer
            Dim cRight As Integer = flexGrid.Cols.Fixed

            ' Grab page sized images
            For c = flexGrid.Cols.Fixed To flexGrid.Cols.Count - 1
                If c = flexGrid.Cols.Count - 1 Then
                    ' ' This could be better, maybe have actual printing code to deal with this calculation....
                    cRight = c
                    rTop = flexGrid.Rows.Fixed
                    rBot = flexGrid.Rows.Fixed
                    ' Only the last row of the last column adds an image, so each grid yields one
                    ' image covering all non-fixed rows and columns. A grid with no non-fixed rows
                    ' or columns adds nothing.
                    For r = flexGrid.Rows.Fixed To flexGrid.Rows.Count - 1
                        If r = flexGrid.Rows.Count - 1 Then
                            ' ' This could be better, maybe have actual printing code to deal with this calculation....
                            rBot = r
                            _images.Add(flexGrid.CreateImage(rTop, cLeft, rBot, cRight))
                            rTop = r + 1
                        End If
                    Next
                End If
            Next
        Next
    End Sub

    Public Sub Save(ByVal fileName As String)
        Dim pdf As New C1PdfDocument()
        ' Indexes must run from 0 upward, because the shared zoom is only computed when index 0 is
        ' drawn.
        For n As Integer = 0 To _images.Count - 1
            DrawPageImage(pdf, n)
        Next
        pdf.Save(fileName)
    End Sub

    Private Sub DrawPageImage(ByVal pdf As C1PdfDocument, ByVal index As Integer)
        ' Grab page rect to draw into (leave a small space for margin)
        Dim page As RectangleF = pdf.PageRectangle
        ' This shrinks each side by 5, so the drawing area is 10 smaller in width and height.
        page.Inflate(-5, -5)

        ' Grab images and give preference to larger graphic
        If index = 0 Then
            Dim largestSize As New SizeF
            Dim img As Image
            For Each img In _images
                ' Width and height maxima are taken separately, so they may come from different
                ' images.
                largestSize.Height = Math.Max(largestSize.Height, img.Height)
                largestSize.Width = Math.Max(largestSize.Width, img.Width)
            Next

            ' Calculate zoom needed to fit the image to the page
            Dim pgSize As SizeF = page.Size
            _zoom = 1
            Dim nZoomX As Single = pgSize.Width / largestSize.Width
            Dim nZoomY As Single = pgSize.Height / largestSize.Height
            ' The zoom only shrinks images, never enlarges them. Example: with a 600x780 area and
            ' a largest size of 1200x500, zoom is min(0.5, 1.56) = 0.5.
            If (nZoomX < 1 OrElse nZoomY < 1) Then
                _zoom = Math.Min(nZoomX, nZoomY)
            End If
        End If

        ' The image keeps the page's top-left corner inside the margin.
        Dim rc As RectangleF = page
        Dim img2 As Image = CType(_images(index), Image)

        rc.Width = img2.Width * _zoom
        rc.Height = img2.Height * _zoom

        ' Create new page if we're not printing the first rectangle
        If index > 0 Then pdf.NewPage()

        ' Draw image into page rect
        pdf.DrawImage(img2, rc)
    End Sub
End Class

End Namespace
