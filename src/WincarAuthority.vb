''' <summary>
''' Declares an empty class with no members or mapped columns.
''' </summary>
Public Class WincarAuthority
End Class
