' Stand-in for the commercial Infragistics.Documents.Reports library (see README.md): the texts of
' header and footer bands.
Imports PdfSharp.Drawing

Namespace Infragistics.Documents.Reports.Report.Text

    Public Interface IText
        ReadOnly Property Paddings As Paddings
        Property Alignment As TextAlignment
        Property Height As RelativeHeight
        Property Background As Background
        Property Style As Style
        Sub AddContent(text As String)
    End Interface

    Public Class Style
        Public Property Font As Graphics.Font
        Public Property Brush As Graphics.Brush

        Public Sub New(font As Graphics.Font, brush As Graphics.Brush)
            Me.Font = font
            Me.Brush = brush
        End Sub
    End Class

    ' A box from (x, y) in its band to the band's right edge, Height of the band tall: filled with
    ' its background, then its content is written inside the paddings.
    Friend Class ReportText
        Implements IText

        Private ReadOnly mX As Single
        Private ReadOnly mY As Single
        Private mContent As String = ""

        Public ReadOnly Property Paddings As New Paddings Implements IText.Paddings
        Public Property Alignment As New TextAlignment Implements IText.Alignment
        Public Property Height As New RelativeHeight(100) Implements IText.Height
        Public Property Background As Background Implements IText.Background
        Public Property Style As New Style(Graphics.Fonts.Arial, Graphics.Brushes.Black) Implements IText.Style

        Friend Sub New(x As Single, y As Single)
            mX = x
            mY = y
        End Sub

        Public Sub AddContent(text As String) Implements IText.AddContent
            mContent &= text
        End Sub

        Friend Sub Draw(g As XGraphics, band As XRect)
            Dim box As New XRect(band.X + mX, band.Y + mY, band.Width - mX, band.Height * Height.Percent / 100)
            If Background IsNot Nothing Then g.DrawRectangle(Background.Brush.ToXBrush(), box)
            box.Inflate(-Paddings.All, -Paddings.All)
            g.DrawString(mContent, Style.Font.ToXFont(), Style.Brush.ToXBrush(), box, Alignment.ToXStringFormat())
        End Sub
    End Class
End Namespace
