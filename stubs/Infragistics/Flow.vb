' Stand-in for the commercial Infragistics.Documents.Reports library (see README.md): flows of
' canvases in a section's body.
Imports PdfSharp.Drawing

Namespace Infragistics.Documents.Reports.Report.Flow

    Public Interface IFlow
        ReadOnly Property Alignment As TextAlignment
        Function AddCanvas() As ICanvas
    End Interface

    ' Its canvases side by side in the order added, as tall as the tallest.
    Friend Class ReportFlow
        Implements IFlow, IBlock

        Private ReadOnly mCanvases As New List(Of Canvas)

        Public ReadOnly Property Alignment As New TextAlignment Implements IFlow.Alignment

        Public Function AddCanvas() As ICanvas Implements IFlow.AddCanvas
            Dim canvas As New Canvas
            mCanvases.Add(canvas)
            Return canvas
        End Function

        Friend ReadOnly Property Size As XSize Implements IBlock.Size
            Get
                Return New XSize(mCanvases.Sum(Function(c) c.Size.Width), mCanvases.Max(Function(c) c.Size.Height))
            End Get
        End Property

        Friend Sub Draw(g As XGraphics, width As Double) Implements IBlock.Draw
            ' Alignments 0, 1 and 2 start the canvases at the left, halfway and all the way across
            ' the room left over.
            Dim x = (width - Size.Width) * Alignment.Horizontal / 2
            For Each canvas In mCanvases
                canvas.Draw(g, x)
                x += canvas.Size.Width
            Next
        End Sub
    End Class
End Namespace
