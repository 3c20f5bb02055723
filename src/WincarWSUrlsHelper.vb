''' <summary>
''' Gives back an empty string for every license code passed in.
''' </summary>
Public Class WincarWSUrlsHelper
    Public Function GetWincarWSUrlsSync(wincarLicenseCode As Integer) As String
        Return ""
    End Function
End Class
