Imports System.Diagnostics

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>A fresh sample shop installation made by stubs/host/make-installation.sh, and the program initialized on it.</summary>
Friend Module Installation

    Friend ReadOnly RepositoryRoot As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", ".."))

    Friend Function Create() As String
        Dim folder = Path.Combine(Path.GetTempPath(), "shop-" & Guid.NewGuid().ToString("N"))
        Using p = Process.Start(New ProcessStartInfo("bash", $"""{Path.Combine(RepositoryRoot, "stubs", "host", "make-installation.sh")}"" ""{folder}""") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Assert.Equal(0, p.ExitCode)
        End Using
        Return folder
    End Function

    ''' <summary>Initializes the program on a new installation, as the apppath command does.</summary>
    Friend Function Initialized() As String
        Dim folder = Create()
        Driver.Inizializza(folder, folder & "\Archivi\Imposta.dat", "http://127.0.0.1:2326/WincarWS.asmx")
        Return folder
    End Function

    ''' <summary>What the log gains while the action runs.</summary>
    Friend Function LogOf(action As Action) As String
        Dim before = If(File.Exists(Driver.logFile), New FileInfo(Driver.logFile).Length, 0L)
        action()
        Using f As New FileStream(Driver.logFile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            f.Seek(before, SeekOrigin.Begin)
            Return New StreamReader(f).ReadToEnd()
        End Using
    End Function

    Friend Function Rows(sql As String, database As String) As DataRowCollection
        Return Funzioni.ApriDataTable(sql, database).Rows
    End Function

End Module

''' <summary>The DMS stand-in (stubs/dms), started in this process on the port the settings name, on a fresh copy of its sample data.</summary>
Friend Module DmsStandIn

    Private listener As Net.HttpListener

    Friend Function Start() As String
        If listener IsNot Nothing Then listener.Close()
        Dim data = Path.Combine(Path.GetTempPath(), "dms-" & Guid.NewGuid().ToString("N"))
        Copy(Path.Combine(RepositoryRoot, "stubs", "dms", "sample"), data)
        listener = Global.DmsStandIn.Program.Start(data, 2326)
        Return data
    End Function

    Private Sub Copy(source As String, target As String)
        Directory.CreateDirectory(target)
        For Each f In Directory.GetFiles(source)
            File.Copy(f, Path.Combine(target, Path.GetFileName(f)))
        Next
        For Each d In Directory.GetDirectories(source)
            Copy(d, Path.Combine(target, Path.GetFileName(d)))
        Next
    End Sub

End Module
