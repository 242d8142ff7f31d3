' Stand-in for the commercial Infragistics.Documents.Reports library (see README.md): images,
' fonts and brushes of the report.
Imports PdfSharp.Drawing

Namespace Infragistics.Documents.Reports.Graphics

    ' An image file, read when the report is written. Windows separators in its path are read as
    ' this platform's.
    Public Class Image
        Private ReadOnly mPath As String

        Public Sub New(path As String)
            mPath = path.Replace("\"c, IO.Path.DirectorySeparatorChar)
        End Sub

        Friend Function ToXImage() As XImage
            Return XImage.FromFile(mPath)
        End Function
    End Class

    Public Class Font
        Private ReadOnly mName As String
        Private ReadOnly mSize As Single

        Public Property Bold As Boolean

        Public Sub New(name As String, size As Single)
            mName = name
            mSize = size
        End Sub

        Friend Function ToXFont() As XFont
            Return New XFont(mName, mSize, If(Bold, XFontStyleEx.Bold, XFontStyleEx.Regular))
        End Function
    End Class

    Public Class Fonts
        ' A new font each time, so that making one style bold leaves the others as they are.
        Public Shared ReadOnly Property Arial As Font
            Get
                Return New Font("Arial", 10)
            End Get
        End Property
    End Class

    Public Class Brush
        Private ReadOnly mColor As Color

        Friend Sub New(color As Color)
            mColor = color
        End Sub

        Friend Function ToXBrush() As XBrush
            Return New XSolidBrush(XColor.FromArgb(mColor.ToArgb()))
        End Function
    End Class

    Public Class Brushes
        Public Shared ReadOnly Property Black As New Brush(Color.Black)
        Public Shared ReadOnly Property White As New Brush(Color.White)
        Public Shared ReadOnly Property Gainsboro As New Brush(Color.Gainsboro)
    End Class
End Namespace
