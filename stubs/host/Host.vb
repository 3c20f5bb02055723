' Stand-in for the shop-management host program's part: it creates Init_driver as the host does
' over COM (by its ProgId, the class's full name), calls Initialize with the installation folder,
' its Imposta.dat and the DMS URL, then the IInit_driver member named on the command line with its
' argument, prints the returned string, and waits for work the member leaves running.
' Usage: HostExample.exe <installation folder> <DMS url> <member> [argument]
Imports BRINENOR.DMS.WincarClient

Module Host

    Sub Main(args As String())
        If args.Length < 3 Then
            Console.Error.WriteLine("Uso: HostExample.exe <cartella installazione> <url DMS> <membro> [argomento]")
            Environment.Exit(2)
        End If
        Dim driver As IInit_driver = CreateObject("BRINENOR.DMS.WincarClient.Init_driver")
        driver.Initialize(args(0), args(0) & "\Archivi\Imposta.dat", args(1))
        Dim arguments = args.Skip(3).Select(Function(a) CObj(CDbl(a))).ToArray()
        Console.WriteLine(If(CallByName(driver, args(2), CallType.Method, arguments), ""))
        WaitForPool()
    End Sub

    ''' <summary>Returns once no thread-pool thread is busy (EliminaPratica sends on one after it returns).</summary>
    Private Sub WaitForPool()
        Dim maxWorkers, maxIo, workers, io As Integer
        ThreadPool.GetMaxThreads(maxWorkers, maxIo)
        Do
            Thread.Sleep(200)
            ThreadPool.GetAvailableThreads(workers, io)
        Loop While workers < maxWorkers
    End Sub

End Module
