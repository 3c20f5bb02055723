Imports System.Windows.Forms

''' <summary>The windows run under the X display that .ci/run starts (Xvfb).</summary>
Public Class WindowsTests

    <Fact>
    Public Sub OptionsSavedAreReadBackOnTheNextStart()
        Dim folder = Installation.Initialized()
        ' These options are module-level state. Clearing them between OpzioniSalva and
        ' OpzioniLeggi proves the values come back from the saved settings.
        ProxyAttivo = True
        ProxyIp = "127.0.0.9"
        ProxyPort = 8080
        ProxyUser = "officina"
        TentativiSincronia = 3
        OperazioneSincronia = "Invio e Ricezione"
        CheckPraticaEservice = True
        Driver.OpzioniSalva()

        ProxyAttivo = False : ProxyIp = "" : ProxyPort = 0 : ProxyUser = "" : TentativiSincronia = 0
        OperazioneSincronia = "" : CheckPraticaEservice = False
        Assert.True(Driver.OpzioniLeggi())
        Assert.True(ProxyAttivo)
        Assert.Equal("127.0.0.9", ProxyIp)
        Assert.Equal(8080, ProxyPort)
        Assert.Equal("officina", ProxyUser)
        ' TentativiSincronia is compared as a Decimal.
        Assert.Equal(3D, TentativiSincronia)
        Assert.Equal("Invio e Ricezione", OperazioneSincronia)
        Assert.True(CheckPraticaEservice)

        ' A second save must overwrite the earlier true flag and operation.
        CheckPraticaEservice = False
        OperazioneSincronia = "Invio"
        Driver.OpzioniSalva()
        CheckPraticaEservice = True
        Driver.OpzioniLeggi()
        Assert.False(CheckPraticaEservice)
        Assert.Equal("Invio", OperazioneSincronia)
    End Sub

    <Fact>
    Public Sub ConfigWindowShowsTheOptionsReadAtStart()
        Installation.Initialized()
        ProxyAttivo = True
        ProxyIp = "127.0.0.9"
        TentativiSincronia = 4
        ' Config fills its controls from the current options when shown. Button1 writes the edited
        ' ProxyIp back and closes with OK.
        Using f As New Config()
            f.Show()
            Assert.Equal("http://127.0.0.1:2326/WincarWS.asmx", f.txtServer.Text)
            Assert.True(f.chkProxy.Checked)
            Assert.True(f.ProxyIp.Enabled)
            Assert.Equal("127.0.0.9", f.ProxyIp.Text)
            Assert.Equal(4D, f.tentativiSync.Value)
            f.ProxyIp.Text = "127.0.0.8"
            f.Button1.PerformClick()
            Assert.Equal(DialogResult.OK, f.DialogResult)
            Assert.Equal("127.0.0.8", ProxyIp)
        End Using
    End Sub

    <Fact>
    Public Sub TestWindowOpensWithItsButtons()
        Using f As New Test()
            f.Show()
            Assert.True(f.Visible)
            Assert.Equal("Invia Pratica", f.Button7.Text)
            Assert.Equal("Ricevi Pratica", f.Button8.Text)
        End Using
    End Sub

    <Fact>
    Public Sub MainShowsTheRunsLogWithTheCountdownRunning()
        Dim seen As String = Nothing, countdown As Boolean
        ' Driver.Main does not return while its window is open, so a WinForms timer on the same
        ' thread watches for the log console. The timer records the console's title, its log text
        ' and whether the countdown is running. It then clicks Button1 twice so that Main can
        ' return.
        Using probe As New Timer With {.Interval = 300}
            AddHandler probe.Tick,
                Sub()
                    Dim console = Application.OpenForms.OfType(Of LogConsole)().FirstOrDefault()
                    ' The timer keeps ticking until the console exists and is visible; stopping it
                    ' first keeps later ticks from clicking again.
                    If console Is Nothing OrElse Not console.Visible Then Return
                    probe.Stop()
                    seen = console.Text & vbLf & console.txtLog.Text
                    countdown = console.Button1.Visible AndAlso console.Timer1.Enabled
                    console.Button1.PerformClick()
                    console.Button1.PerformClick()
                End Sub
            probe.Start()
            Driver.Main()
        End Using
        Assert.Contains("Log Console di invio e ricezione", seen)
        Assert.Contains("Avvio programma", seen)
        Assert.True(countdown)
    End Sub

End Class
