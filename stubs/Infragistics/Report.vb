' Stand-in for the commercial Infragistics.Documents.Reports library (see README.md): the report,
' page and canvas types that Form1 calls. Publish writes the report as a PDF through PDFsharp.
Imports Infragistics.Documents.Reports.Report.Section
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf

Namespace Infragistics.Documents.Reports.Report

    Public Enum FileFormat
        PDF
    End Enum

    ' A horizontal page is a landscape page: its long side runs across. 0 is the upright page.
    Public Enum PageOrientation
        Horizontal = 1
    End Enum

    ' The values are PDFsharp's near, centre and far alignments; 0 is left or top.
    Public Enum Alignment
        Center = 1
        Middle = 1
        Right = 2
        Bottom = 2
    End Enum

    Public Class TextAlignment
        Public Property Horizontal As Alignment
        Public Property Vertical As Alignment

        Public Sub New(Optional horizontal As Alignment = 0, Optional vertical As Alignment = 0)
            Me.Horizontal = horizontal
            Me.Vertical = vertical
        End Sub

        Friend Function ToXStringFormat() As XStringFormat
            Return New XStringFormat With {.Alignment = CType(Horizontal, XStringAlignment), .LineAlignment = CType(Vertical, XLineAlignment)}
        End Function
    End Class

    ' Sizes are in points.
    Public Class PageSize
        Public ReadOnly Property Width As Single
        Public ReadOnly Property Height As Single

        Public Sub New(width As Single, height As Single)
            Me.Width = width
            Me.Height = height
        End Sub
    End Class

    Public Class PageSizes
        Public Shared ReadOnly Property Letter As New PageSize(612, 792)
    End Class

    Public Class FixedWidth
        Public ReadOnly Property Value As Single

        Public Sub New(value As Single)
            Me.Value = value
        End Sub
    End Class

    Public Class FixedHeight
        Public ReadOnly Property Value As Single

        Public Sub New(value As Single)
            Me.Value = value
        End Sub
    End Class

    ' A percentage of the height of the band that holds the text.
    Public Class RelativeHeight
        Public ReadOnly Property Percent As Single

        Public Sub New(percent As Single)
            Me.Percent = percent
        End Sub
    End Class

    Public Class Background
        Public ReadOnly Property Brush As Graphics.Brush

        Public Sub New(brush As Graphics.Brush)
            Me.Brush = brush
        End Sub
    End Class

    Public Class Paddings
        Public Property All As Single
    End Class

    ' Half an inch on either side of the body unless set.
    Public Class Margins
        Public Property Left As Single = 36
        Public Property Right As Single = 36
    End Class

    Public Class PrintingPreferences
        ' A body part wider than the margins is scaled down to fit between them.
        Public Property FitToMargins As Boolean
    End Class

    Public Class Preferences
        Public ReadOnly Property Printing As New PrintingPreferences
    End Class

    ' A piece of a section's body, laid out from the top down: a table row or a flow. Draw paints
    ' it with its top left corner at the origin, in a body of the given width.
    Friend Interface IBlock
        ReadOnly Property Size As XSize
        Sub Draw(g As XGraphics, width As Double)
    End Interface

    Public Interface ICanvas
        ReadOnly Property Paddings As Paddings
        Property Width As FixedWidth
        Property Height As FixedHeight
        Function CreateGraphics() As System.Drawing.Graphics
    End Interface

    ' What is drawn through CreateGraphics lands in a bitmap of Scale pixels a point, which goes
    ' into the PDF as an image.
    Friend Class Canvas
        Implements ICanvas

        Private Const Scale As Integer = 3
        Private mBitmap As Bitmap

        Public ReadOnly Property Paddings As New Paddings Implements ICanvas.Paddings
        Public Property Width As FixedWidth Implements ICanvas.Width
        Public Property Height As FixedHeight Implements ICanvas.Height

        Friend ReadOnly Property Size As XSize
            Get
                Return New XSize(Width.Value + 2 * Paddings.All, Height.Value + 2 * Paddings.All)
            End Get
        End Property

        Public Function CreateGraphics() As System.Drawing.Graphics Implements ICanvas.CreateGraphics
            mBitmap = New Bitmap(CInt(Width.Value * Scale), CInt(Height.Value * Scale))
            Dim g = System.Drawing.Graphics.FromImage(mBitmap)
            g.ScaleTransform(Scale, Scale)
            Return g
        End Function

        Friend Sub Draw(g As XGraphics, x As Double)
            Dim png As New System.IO.MemoryStream()
            mBitmap.Save(png, Imaging.ImageFormat.Png)
            g.DrawImage(XImage.FromStream(png), x + Paddings.All, Paddings.All, Width.Value, Height.Value)
        End Sub
    End Class

    Public Class Report
        Private ReadOnly mSections As New List(Of ReportSection)

        Public ReadOnly Property Preferences As New Preferences

        Shared Sub New()
            ' PDFsharp finds no system fonts here: the failsafe resolver hands it the fonts it ships.
            PdfSharp.Fonts.GlobalFontSettings.FontResolver = New PdfSharp.Snippets.Font.FailsafeFontResolver()
        End Sub

        Public Function AddSection() As ISection
            Dim section As New ReportSection()
            mSections.Add(section)
            Return section
        End Function

        ' Writes the sections in the order they were added, then numbers the pages, now that their
        ' count is known.
        Public Sub Publish(path As String, format As FileFormat)
            Dim document As New PdfDocument()
            Dim numberings As New List(Of PageNumbering)
            For Each sect In mSections
                sect.Render(document, numberings, Preferences.Printing.FitToMargins)
            Next
            For i = 0 To document.PageCount - 1
                Using g = XGraphics.FromPdfPage(document.Pages(i), XGraphicsPdfPageOptions.Append)
                    numberings(i)?.Draw(g, i + 1, document.PageCount)
                End Using
            Next
            document.Save(path)
        End Sub
    End Class
End Namespace
