' Part of the SOAP stand-in (see Program.vb): the operation-code service. An operation code is one
' listed, a line each, in operation-codes.txt in the data folder.
Public Class OperationCodeService
    Private ReadOnly dataFolder As String

    Public Sub New(dataFolder As String)
        Me.dataFolder = dataFolder
    End Sub

    Public Function RigoCodiceFiatWY(codice As String) As Boolean
        Dim list = Path.Combine(dataFolder, "operation-codes.txt")
        Return File.Exists(list) AndAlso File.ReadAllLines(list).Any(Function(l) String.Equals(l.Trim(), If(codice, "").Trim(), StringComparison.OrdinalIgnoreCase))
    End Function
End Class
