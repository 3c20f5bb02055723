' Stand-in for the two SOAP services the program calls, which cannot be had here: the DMS
' (namespace http://WincarWS/, client DMS.Service1) at /WincarWS.asmx and the operation-code
' service (namespace http://tempuri.org/, client BadaFcaServiceProxy) at /tempariofca/bdf3.asmx.
' One HttpListener on 127.0.0.1 serves both; state lives in the data folder named on the command
' line. Usage: DmsStandIn.exe <data folder> [port, 2326 unless told otherwise]
Imports System.Net
Imports System.Threading
Imports BRINENOR.DMS.WincarClient.Infrastructures.Services.BadaFcaServices

Public Module Program

    Public Sub Main(args As String())
        If args.Length < 1 Then
            Console.Error.WriteLine("Uso: DmsStandIn.exe <cartella dati> [porta]")
            Environment.Exit(2)
        End If
        Dim port = If(args.Length > 1, Integer.Parse(args(1)), 2326)
        Start(args(0), port)
        Console.WriteLine($"DMS stand-in su http://127.0.0.1:{port}/ (dati: {Path.GetFullPath(args(0))})")
        Thread.Sleep(Timeout.Infinite)
    End Sub

    ''' <summary>Starts serving both services; requests are answered one at a time on a background thread.</summary>
    Public Function Start(dataFolder As String, port As Integer) As HttpListener
        Dim endpoints = {
            New SoapEndpoint("/WincarWS.asmx", GetType(Service1), New WincarService(dataFolder)),
            New SoapEndpoint("/tempariofca/bdf3.asmx", GetType(BadaFcaServiceProxy), New OperationCodeService(dataFolder))}
        Dim listener As New HttpListener()
        listener.Prefixes.Add($"http://127.0.0.1:{port}/")
        listener.Start()
        Dim serve As New Thread(
            Sub()
                While listener.IsListening
                    Dim context As HttpListenerContext
                    Try
                        context = listener.GetContext()
                    Catch ex As Exception
                        Exit While
                    End Try
                    Dim endpoint = endpoints.FirstOrDefault(Function(e) String.Equals(e.Path, context.Request.Url.AbsolutePath, StringComparison.OrdinalIgnoreCase))
                    If endpoint Is Nothing Then
                        context.Response.StatusCode = 404
                        context.Response.Close()
                    Else
                        endpoint.Answer(context)
                    End If
                End While
            End Sub) With {.IsBackground = True}
        serve.Start()
        Return listener
    End Function

End Module
