' Stand-in for the commercial Infragistics UltraWinGrid document exporter (see README.md): it
' prints a grid as a table in a report section of the report stand-in.
Imports Infragistics.Documents.Reports
Imports Infragistics.Documents.Reports.Report.Section
Imports PdfSharp.Drawing

Namespace Infragistics.Win.UltraWinGrid.DocumentExport

    Public Class ExportStartedEventArgs
        Inherits EventArgs

        Public ReadOnly Property Section As ISection
        Public ReadOnly Property Layout As UltraGridLayout

        Friend Sub New(section As ISection, layout As UltraGridLayout)
            Me.Section = section
            Me.Layout = layout
        End Sub
    End Class

    Public Class UltraGridDocumentExporter
        Implements IDisposable

        ' A grid is laid out on a landscape Letter page unless another size is set.
        Public Property TargetPaperSize As New Report.PageSize(Report.PageSizes.Letter.Height, Report.PageSizes.Letter.Width)

        Public Event ExportStarted As EventHandler(Of ExportStartedEventArgs)

        ' Exports the grid into a section of a report of its own.
        Public Function Export(grid As UltraGrid) As ISection
            Dim section = New Report.Report().AddSection()
            Export(grid, section)
            Return section
        End Function

        ' Gives the section the TargetPaperSize page, lets the ExportStarted handlers change the
        ' layout, then appends to the section a table of the visible columns of band 0 at their
        ' widths: a header row of their keys, then a line for each row.
        Public Sub Export(grid As UltraGrid, section As ISection)
            section.PageSize = TargetPaperSize
            RaiseEvent ExportStarted(Me, New ExportStartedEventArgs(section, grid.DisplayLayout))
            Dim layout = grid.DisplayLayout
            Dim band = layout.Bands(0)
            Dim columns = band.Columns.Where(Function(column) Not column.Hidden).ToList()
            Dim pointsPerPixel = 72 / DrawUtility.PointsToPixels(72, True)
            Dim widths = columns.Select(Function(column) CDbl(column.Width * pointsPerPixel)).ToList()
            Dim size = layout.Appearance.FontData.SizeInPoints
            Dim height = layout.RowHeight() * pointsPerPixel
            Dim blocks = DirectCast(section, ReportSection).Blocks
            blocks.Add(New TableRow(columns.Select(Function(column) column.Key), widths, columns.Select(Function(column) HAlign.Center), band.Override.HeaderAppearance.BackColor, size, height))
            For Each row In band.Rows
                blocks.Add(New TableRow(columns.Select(Function(column) column.Text(row)), widths, columns.Select(Function(column) column.CellAppearance.TextHAlign), Color.White, size, height))
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ' One line of an exported grid: boxed cells side by side on the line's colour, each text aligned
    ' in its box.
    Friend Class TableRow
        Implements Report.IBlock

        Private ReadOnly mTexts As List(Of String)
        Private ReadOnly mWidths As List(Of Double)
        Private ReadOnly mAligns As List(Of HAlign)
        Private ReadOnly mBackColor As Color
        Private ReadOnly mFontSize As Single
        Private ReadOnly mHeight As Double

        Friend Sub New(texts As IEnumerable(Of String), widths As List(Of Double), aligns As IEnumerable(Of HAlign), backColor As Color, fontSize As Single, height As Double)
            mTexts = texts.ToList()
            mWidths = widths
            mAligns = aligns.ToList()
            mBackColor = backColor
            mFontSize = fontSize
            mHeight = height
        End Sub

        Friend ReadOnly Property Size As XSize Implements Report.IBlock.Size
            Get
                Return New XSize(mWidths.Sum(), mHeight)
            End Get
        End Property

        Friend Sub Draw(g As XGraphics, width As Double) Implements Report.IBlock.Draw
            Dim font As New XFont("Arial", mFontSize)
            Dim fill = New Graphics.Brush(mBackColor).ToXBrush()
            Dim x = 0.0
            For i = 0 To mTexts.Count - 1
                Dim box As New XRect(x, 0, mWidths(i), mHeight)
                g.DrawRectangle(XPens.Gray, fill, box)
                box.Inflate(-2, 0)
                g.DrawString(mTexts(i), font, XBrushes.Black, box, New XStringFormat With {.Alignment = CType(mAligns(i), XStringAlignment), .LineAlignment = XLineAlignment.Center})
                x += mWidths(i)
            Next
        End Sub
    End Class
End Namespace
