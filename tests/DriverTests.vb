Public Class DriverTests

    <Fact>
    Public Sub UnknownCommandIsLoggedAsNotRecognised()
        Dim before = If(File.Exists(Driver.logFile), File.ReadAllText(Driver.logFile), "")
        Driver.Execute(New ReadOnlyCollection(Of String)({"pippo"}))
        Dim added = File.ReadAllText(Driver.logFile).Substring(before.Length)
        Assert.Contains("Parametro linea di comando = pippo", added)
        Assert.Contains("[Warn] -> Parametro non riconosciuto: pippo", added)
    End Sub

End Class
