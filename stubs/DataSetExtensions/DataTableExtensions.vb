' Stand-in for DataTableExtensions.AsDataView of System.Data.DataSetExtensions (see README.md):
' Mono's copy of that assembly throws PlatformNotSupportedException from it.
Imports System.Runtime.CompilerServices

Namespace System.Data

    Public Module DataTableExtensions

        ' A new view of all the table's rows, in table order.
        <Extension>
        Public Function AsDataView(table As DataTable) As DataView
            Return New DataView(table)
        End Function
    End Module
End Namespace
