' Stand-in for the commercial Infragistics UltraWinGrid library (see README.md): a grid that binds
' a list through its BindingContext and keeps the column layout that the document exporter prints.
Imports System.ComponentModel

Namespace Infragistics.Win

    ' 0 is left.
    Public Enum HAlign
        Center = 1
        Right = 2
    End Enum

    Public Class FontData
        Public Property SizeInPoints As Single = Control.DefaultFont.SizeInPoints
    End Class

    Public Class Appearance
        Public Property BackColor As Color
        Public Property TextHAlign As HAlign
        Public ReadOnly Property FontData As New FontData
    End Class

    Public Class DrawUtility
        ' Points to pixels at the screen's resolution.
        Public Shared Function PointsToPixels(points As Single, horizontal As Boolean) As Single
            Using g = Graphics.FromHwnd(IntPtr.Zero)
                Return points * If(horizontal, g.DpiX, g.DpiY) / 72
            End Using
        End Function
    End Class
End Namespace

Namespace Infragistics.Win.UltraWinGrid

    Public Enum PerformAutoSizeType
        VisibleRows
    End Enum

    Public Class UltraGrid
        Inherits Control

        Private mDataSource As Object

        Public ReadOnly Property DisplayLayout As UltraGridLayout

        Public Sub New()
            DisplayLayout = New UltraGridLayout(Me)
        End Sub

        Public Property DataSource As Object
            Get
                Return mDataSource
            End Get
            Set(value As Object)
                SetDataBinding(value, "")
            End Set
        End Property

        ' Reads the columns and rows through the grid's BindingContext, as a bound control does: one
        ' band with a column for each property of the list's items, in their order. The grid is
        ' then as tall as its header and rows.
        Public Sub SetDataBinding(dataSource As Object, dataMember As String)
            mDataSource = dataSource
            DisplayLayout.Bands.Clear()
            If dataSource Is Nothing Then Return
            Dim manager = DirectCast(BindingContext(dataSource, dataMember), CurrencyManager)
            DisplayLayout.Bands.Add(New UltraGridBand(DisplayLayout, manager.GetItemProperties(), manager.List))
            Height = (manager.Count + 1) * DisplayLayout.RowHeight()
        End Sub
    End Class

    Public Class UltraGridLayout
        Public ReadOnly Property Grid As UltraGrid
        Public ReadOnly Property Appearance As New Appearance
        Public ReadOnly Property Bands As New List(Of UltraGridBand)

        Friend Sub New(grid As UltraGrid)
            Me.Grid = grid
        End Sub

        ' The font that cells are measured and printed in.
        Friend Function Font() As Font
            Return New Font("Arial", Appearance.FontData.SizeInPoints)
        End Function

        ' In pixels: a line of the font, with two pixels above and below it.
        Friend Function RowHeight() As Integer
            Using rowFont = Font()
                Return rowFont.Height + 4
            End Using
        End Function
    End Class

    Public Class ColumnsCollection
        Inherits ObjectModel.KeyedCollection(Of String, UltraGridColumn)

        Protected Overrides Function GetKeyForItem(column As UltraGridColumn) As String
            Return column.Key
        End Function
    End Class

    Public Class UltraGridOverride
        Public ReadOnly Property HeaderAppearance As New Appearance
    End Class

    Public Class UltraGridBand
        Private ReadOnly mLayout As UltraGridLayout

        Friend ReadOnly Property Rows As IList
        Public ReadOnly Property Columns As New ColumnsCollection
        Public ReadOnly Property Override As New UltraGridOverride

        Friend Sub New(layout As UltraGridLayout, properties As PropertyDescriptorCollection, rows As IList)
            mLayout = layout
            Me.Rows = rows
            For Each descriptor As PropertyDescriptor In properties
                Columns.Add(New UltraGridColumn(descriptor))
            Next
        End Sub

        ' Sets each column's width to its widest text, its key or a cell as formatted now, in the
        ' layout's font.
        Public Sub PerformAutoResizeColumns(sizeHiddenColumns As Boolean, autoSizeType As PerformAutoSizeType)
            Using font = mLayout.Font()
                For Each column In Columns
                    Dim texts = Rows.Cast(Of Object)().Select(Function(row) column.Text(row)).Concat({column.Key})
                    column.Width = texts.Max(Function(text) TextRenderer.MeasureText(text, font).Width)
                Next
            End Using
        End Sub
    End Class

    Public Class UltraGridColumn
        Private ReadOnly mDescriptor As PropertyDescriptor

        ' In pixels: 100 until the column is sized.
        Public Property Width As Integer = 100
        Public Property Hidden As Boolean
        ' A .NET format string for the cell values.
        Public Property Format As String
        Public ReadOnly Property CellAppearance As New Appearance

        Friend Sub New(descriptor As PropertyDescriptor)
            mDescriptor = descriptor
        End Sub

        Friend ReadOnly Property Key As String
            Get
                Return mDescriptor.Name
            End Get
        End Property

        Friend Function Text(row As Object) As String
            Dim value = mDescriptor.GetValue(row)
            If TypeOf value Is IFormattable Then Return DirectCast(value, IFormattable).ToString(Format, Nothing)
            Return value.ToString()
        End Function
    End Class
End Namespace
