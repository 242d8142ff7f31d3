' Stand-in for the commercial Infragistics.Documents.Reports library (see README.md): sections,
' their header and footer bands and their page numbers.
Imports Infragistics.Documents.Reports.Report.Flow
Imports Infragistics.Documents.Reports.Report.Text
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf

Namespace Infragistics.Documents.Reports.Report.Section

    Public Interface ISection
        Property PageSize As PageSize
        Property PageOrientation As PageOrientation
        ReadOnly Property PageMargins As Margins
        ReadOnly Property PageNumbering As PageNumbering
        Function AddHeader() As ISectionHeader
        Function AddFooter() As ISectionFooter
        Function AddFlow() As IFlow
    End Interface

    Public Interface ISectionHeader
        Property Repeat As Boolean
        Property Height As Single
        Function AddText(x As Single, y As Single) As IText
        Sub AddImage(image As Graphics.Image, x As Single, y As Single)
    End Interface

    Public Interface ISectionFooter
        Property Repeat As Boolean
        Property Height As Single
        Function AddText(x As Single, y As Single) As IText
    End Interface

    ' Writes Template on the pages of its section, with [Page #] as the page's number in the report
    ' and [TotalPages] as the report's page count, aligned on the page and then moved by the offsets.
    Public Class PageNumbering
        Public Property Style As New Style(Graphics.Fonts.Arial, Graphics.Brushes.Black)
        Public Property Template As String = ""
        Public Property SkipFirst As Boolean
        Public ReadOnly Property Alignment As New TextAlignment
        Public Property OffsetX As Single
        Public Property OffsetY As Single

        Friend Sub Draw(g As XGraphics, page As Integer, pages As Integer)
            Dim text = Template.Replace("[Page #]", page.ToString()).Replace("[TotalPages]", pages.ToString())
            g.DrawString(text, Style.Font.ToXFont(), Style.Brush.ToXBrush(), New XRect(OffsetX, OffsetY, g.PageSize.Width, g.PageSize.Height), Alignment.ToXStringFormat())
        End Sub
    End Class

    ' A header or footer band across the page. It draws what was added to it in that order, each
    ' placed from the band's top left corner.
    Friend Class SectionBand
        Implements ISectionHeader, ISectionFooter

        Private ReadOnly mParts As New List(Of Action(Of XGraphics, XRect))

        Public Property Repeat As Boolean Implements ISectionHeader.Repeat, ISectionFooter.Repeat
        Public Property Height As Single Implements ISectionHeader.Height, ISectionFooter.Height

        Public Function AddText(x As Single, y As Single) As IText Implements ISectionHeader.AddText, ISectionFooter.AddText
            Dim text As New ReportText(x, y)
            mParts.Add(AddressOf text.Draw)
            Return text
        End Function

        Public Sub AddImage(image As Graphics.Image, x As Single, y As Single) Implements ISectionHeader.AddImage
            mParts.Add(Sub(g, band) g.DrawImage(image.ToXImage(), band.X + x, band.Y + y))
        End Sub

        Friend Sub Draw(g As XGraphics, band As XRect)
            For Each part In mParts
                part(g, band)
            Next
        End Sub
    End Class

    Friend Class ReportSection
        Implements ISection

        Private mHeader As New SectionBand
        Private mFooter As New SectionBand

        ' The body: grid tables and flows, in the order they were added.
        Friend ReadOnly Property Blocks As New List(Of IBlock)

        Public Property PageSize As PageSize = PageSizes.Letter Implements ISection.PageSize
        Public Property PageOrientation As PageOrientation Implements ISection.PageOrientation
        Public ReadOnly Property PageMargins As New Margins Implements ISection.PageMargins
        Public ReadOnly Property PageNumbering As New PageNumbering Implements ISection.PageNumbering

        Public Function AddHeader() As ISectionHeader Implements ISection.AddHeader
            mHeader = New SectionBand
            Return mHeader
        End Function

        Public Function AddFooter() As ISectionFooter Implements ISection.AddFooter
            mFooter = New SectionBand
            Return mFooter
        End Function

        Public Function AddFlow() As IFlow Implements ISection.AddFlow
            Dim flow As New ReportFlow
            Blocks.Add(flow)
            Return flow
        End Function

        ' Lays the body out between the header and the footer, from the left margin, and starts a
        ' further page of the section where the next block does not fit. A section always has a
        ' page, even with an empty body.
        Friend Sub Render(document As PdfDocument, numberings As List(Of PageNumbering), fitToMargins As Boolean)
            Dim size As New XSize(PageSize.Width, PageSize.Height)
            If PageOrientation = PageOrientation.Horizontal Then size = New XSize(Math.Max(size.Width, size.Height), Math.Min(size.Width, size.Height))
            Dim width = size.Width - PageMargins.Left - PageMargins.Right
            Dim g As XGraphics = Nothing
            Dim y As Double
            Dim first = True
            Dim newPage = Sub()
                              g?.Dispose()
                              Dim page = document.AddPage()
                              page.Width = XUnit.FromPoint(size.Width)
                              page.Height = XUnit.FromPoint(size.Height)
                              g = XGraphics.FromPdfPage(page)
                              If first OrElse mHeader.Repeat Then mHeader.Draw(g, New XRect(0, 0, size.Width, mHeader.Height))
                              If first OrElse mFooter.Repeat Then mFooter.Draw(g, New XRect(0, size.Height - mFooter.Height, size.Width, mFooter.Height))
                              numberings.Add(If(first AndAlso PageNumbering.SkipFirst, Nothing, PageNumbering))
                              first = False
                              y = mHeader.Height
                          End Sub

            For Each block In Blocks
                Dim blockSize = block.Size
                Dim scale = If(fitToMargins, Math.Min(1, width / blockSize.Width), 1)
                If g Is Nothing OrElse y + blockSize.Height * scale > size.Height - mFooter.Height Then newPage()
                Dim state = g.Save()
                g.TranslateTransform(PageMargins.Left, y)
                g.ScaleTransform(scale)
                block.Draw(g, width / scale)
                g.Restore(state)
                y += blockSize.Height * scale
            Next
            If g Is Nothing Then newPage()
            g.Dispose()
        End Sub
    End Class
End Namespace
