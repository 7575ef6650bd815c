' Splits each given C1FlexGrid into cell blocks, renders every block to an image and saves them as
' a PDF with one image per page. The constructor walks column bands, then row blocks inside each
' band, appending images to a list kept in the object. Save draws that list in order, and the
' first drawn page sets the scale that all later pages reuse.
Imports C1.C1Pdf
Imports System.Drawing.Printing
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Public Class FlexPdfCreatorAP
    Private _images As New ArrayList()
    Private _zoom As Single

    Public Sub New(ByVal flex() As C1FlexGrid)
        Dim c1 As Integer
        Dim r1 As Integer
        Dim row As Integer
        Dim column As Integer
        Dim r2 As Integer
        Dim c2 As Integer
        For Each flx As C1FlexGrid In flex
            _zoom = 1

            ' Blocks begin after the fixed columns and rows.
            c1 = flx.Cols.Fixed
            c2 = flx.Cols.Fixed

            For column = flx.Cols.Fixed To flx.Cols.Count - 1
                ' A band ends at a column marked "*" in UserData, inclusive, or at the last
                ' column. With 1 fixed column out of 6 and column 3 marked, the bands are columns
                ' 1 to 3 and 4 to 5.
                If (column = flx.Cols.Count - 1) OrElse (flx.Cols(column).UserData IsNot Nothing AndAlso flx.Cols(column).UserData.ToString() = "*") Then
                    c2 = column
                    r1 = flx.Rows.Fixed
                    r2 = flx.Rows.Fixed
                    For row = flx.Rows.Fixed To flx.Rows.Count - 1
                        ' Within a band, the same rule on rows yields the blocks: 10 rows, 1 fixed
                        ' and row 4 marked give rows 1 to 4 and 5 to 9.
                        If (row = flx.Rows.Count - 1) OrElse (flx.Rows(row).UserData IsNot Nothing) AndAlso flx.Rows(row).UserData.ToString() = "*" Then
                            r2 = row
                            _images.Add(flx.CreateImage(r1, c1, r2, c2))
                            r1 = row + 1
                        End If
                    Next row
                    c1 = column + 1
                End If
            Next column
        Next flx
    End Sub

    Public Sub Save(ByVal fileName As String)
        Dim pdf As New C1PdfDocument()
        For i As Integer = 0 To _images.Count - 1
            DrawPageImage(pdf, i)
        Next
        pdf.Save(fileName)
    End Sub


    Private Sub DrawPageImage(ByVal pdf As C1PdfDocument, ByVal index As Integer)
        Dim pageRect As RectangleF = pdf.PageRectangle
        ' Shrinks the usable area by 5 units on each side.
        pageRect.Inflate(-5, -5)
        ' Runs for the first page only. The maximum width and maximum height over all images
        ' decide one shared scale, which stays 1 unless something would not fit.
        If index = 0 Then
            Dim total As New SizeF()
            For Each img As Image In _images
                total.Height = Math.Max(total.Height, CSng(img.Height))
                total.Width = Math.Max(total.Width, CSng(img.Width))
            Next img

            Dim pageSize As SizeF = pageRect.Size
            _zoom = 1
            Dim zoomW As Single = pageSize.Width / total.Width
            Dim zoomH As Single = pageSize.Height / total.Height
            If zoomW < 1 OrElse zoomH < 1 Then
                ' Example: a 500 by 700 page area and a largest size of 1000 by 700 give 0.5 and
                ' 1, so zoom is 0.5.
                _zoom = Math.Min(zoomW, zoomH)
            End If
        End If

        ' The copied page rectangle supplies the top-left corner, and only its size is replaced by
        ' the scaled image size.
        Dim rc As RectangleF = pageRect
        Dim Img1 As Image = DirectCast(_images(index), Image)
        rc.Width = Img1.Width * _zoom
        rc.Height = Img1.Height * _zoom
        ' The first image goes on the page the document starts with, and each later image gets a
        ' new page.
        If index > 0 Then
            pdf.NewPage()
        End If
        pdf.DrawImage(Img1, rc)
    End Sub
End Class
End Namespace
