' Reads a named column as T, returning defaultValue instead of casting when the column holds
' database NULL; other values go through CType.
Imports System.Runtime.CompilerServices

Module ReaderExtensions
    <Extension()>
    Public Function GetValue(Of T)(ByVal r As IDataReader, columnName As String, Optional defaultValue As T = Nothing) As T
        Dim ordinal = r.GetOrdinal(columnName)
        If r.IsDBNull(ordinal) Then Return defaultValue
        Return CType(r(columnName), T)
    End Function

End Module
