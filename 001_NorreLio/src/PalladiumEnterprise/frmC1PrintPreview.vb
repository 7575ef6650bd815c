Imports System.Drawing.Printing

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Print preview of a grid as the browsers show it: the grid's visible columns and rows, its
''' fixed (heading) rows repeated at the top of each page, the columns scaled down to the page
''' width when the grid is wider. Print sends the same pages to a printer.
''' </summary>
Public Class frmC1PrintPreview

    Private ReadOnly flxGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Private WithEvents docGrid As New PrintDocument
    ''' <summary>The next grid row to print; reset at the start of each print run.</summary>
    Private intNextRow As Integer

    Public Sub New(ByVal Grid As C1.Win.C1FlexGrid.C1FlexGrid)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        flxGrid = Grid
        docGrid.DefaultPageSettings.Landscape = True
        ppcGrid.Document = docGrid
    End Sub

    Private Sub docGrid_BeginPrint(sender As Object, e As PrintEventArgs) Handles docGrid.BeginPrint
        intNextRow = flxGrid.Rows.Fixed
    End Sub

    Private Sub docGrid_PrintPage(sender As Object, e As PrintPageEventArgs) Handles docGrid.PrintPage
        Dim lstCols As New List(Of Integer)
        Dim intTotalWidth As Integer = 0
        For c As Integer = 0 To flxGrid.Cols.Count - 1
            If flxGrid.Cols(c).Visible AndAlso flxGrid.Cols(c).WidthDisplay > 0 Then
                lstCols.Add(c)
                intTotalWidth += flxGrid.Cols(c).WidthDisplay
            End If
        Next
        Dim rctPage As Rectangle = e.MarginBounds
        Dim sngScale As Single = If(intTotalWidth > rctPage.Width, CSng(rctPage.Width / intTotalWidth), 1.0F)
        Using fntCell As New Font(flxGrid.Font.FontFamily, flxGrid.Font.Size * Math.Max(sngScale, 0.6F))
            Using fntHead As New Font(fntCell, FontStyle.Bold)
                Dim sngRowHeight As Single = fntCell.GetHeight(e.Graphics) + 4
                Dim sngY As Single = rctPage.Top
                ' The heading rows start every page.
                For r As Integer = 0 To flxGrid.Rows.Fixed - 1
                    DrawRow(e.Graphics, r, lstCols, sngScale, rctPage.Left, sngY, sngRowHeight, fntHead)
                    sngY += sngRowHeight
                Next
                While intNextRow < flxGrid.Rows.Count AndAlso sngY + sngRowHeight <= rctPage.Bottom
                    If flxGrid.Rows(intNextRow).Visible Then
                        DrawRow(e.Graphics, intNextRow, lstCols, sngScale, rctPage.Left, sngY, sngRowHeight, fntCell)
                        sngY += sngRowHeight
                    End If
                    intNextRow += 1
                End While
            End Using
        End Using
        e.HasMorePages = intNextRow < flxGrid.Rows.Count
    End Sub

    Private Sub DrawRow(ByVal g As Graphics, ByVal Row As Integer, ByVal lstCols As List(Of Integer), ByVal sngScale As Single,
                        ByVal sngLeft As Single, ByVal sngTop As Single, ByVal sngHeight As Single, ByVal fnt As Font)
        Dim sngX As Single = sngLeft
        For Each c As Integer In lstCols
            Dim sngWidth As Single = flxGrid.Cols(c).WidthDisplay * sngScale
            Dim rct As New RectangleF(sngX, sngTop, sngWidth, sngHeight)
            g.DrawRectangle(Pens.Gray, rct.X, rct.Y, rct.Width, rct.Height)
            Using fmt As New StringFormat With {.Trimming = StringTrimming.EllipsisCharacter, .FormatFlags = StringFormatFlags.NoWrap, .LineAlignment = StringAlignment.Center}
                g.DrawString(flxGrid.GetDataDisplay(Row, c), fnt, Brushes.Black, New RectangleF(rct.X + 2, rct.Y, rct.Width - 4, rct.Height), fmt)
            End Using
            sngX += sngWidth
        Next
    End Sub

    Private Sub tsbPrint_Click(sender As Object, e As EventArgs) Handles tsbPrint.Click
        Using dlgPrint As New PrintDialog With {.Document = docGrid, .UseEXDialog = True}
            If dlgPrint.ShowDialog(Me) = DialogResult.OK Then docGrid.Print()
        End Using
    End Sub

    Private Sub tsbClose_Click(sender As Object, e As EventArgs) Handles tsbClose.Click
        Me.Close()
    End Sub
End Class
End Namespace
