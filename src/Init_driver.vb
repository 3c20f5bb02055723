' Exposes a COM-creatable class whose methods forward each call to the shared Driver members, so
' COM callers run initialization, configuration, send, receive, check and delete operations
' through IInit_driver. Identifiers arrive as Double and are narrowed with CLng before forwarding.
Imports System.Runtime.InteropServices

Imports BRINENOR.DMS.WincarClient.Lib

''' <summary>
''' With ClassInterfaceType.None, COM clients see only the members of IInit_driver; no class
''' interface is generated from the public members.
''' </summary>
<Guid("E2AD1C80-9F60-44E2-8AE7-B439727B2A52"), _
    ClassInterface(ClassInterfaceType.None)> _
Public Class Init_driver
    Implements IInit_driver

    Public Sub Initialize(ByVal appPath As String, ByVal impostaDatFullPath As String,
        ByVal dmsServices As String) Implements IInit_driver.Initialize
        ' The log lines follow Driver.Inizializza, so they are written only if it returns without
        ' throwing.
        Driver.Inizializza(appPath, impostaDatFullPath, dmsServices)
        Funzioni.Logga("Avvio ActiveX", Funzioni.LogType.Info)
        Funzioni.Logga("dmsServices: " & dmsServices, Funzioni.LogType.Info)
    End Sub

    Public Sub Config() Implements IInit_driver.Config
        Driver.Configurazione()
    End Sub


    Public Sub Invia() Implements IInit_driver.Invia
        Driver.Invia()
    End Sub

    Public Sub Test() Implements IInit_driver.Test
        Driver.Test()
    End Sub

    Public Sub InviaRicevi() Implements IInit_driver.InviaRicevi
        Driver.InviaRicevi()
    End Sub


    Public Sub Ricevi() Implements IInit_driver.Ricevi
        Driver.Ricevi()
    End Sub

    Public Sub InviaCliente(clienteId As Double) Implements IInit_driver.InviaCliente
        ' CLng rounds to the nearest whole number and to the even one on a tie: 12.5 becomes 12,
        ' 13.5 becomes 14; values outside the Long range throw OverflowException.
        Driver.InviaClienti(CLng(clienteId))
    End Sub

    Public Sub InviaPratica(ByVal praticaId As Double) Implements IInit_driver.InviaPratica
        Driver.InviaPratica(CLng(praticaId))
    End Sub

    Public Sub RiceviCliente(clienteEserviceId As Double) Implements IInit_driver.RiceviCliente
        Driver.RiceviCliente(CLng(clienteEserviceId))
    End Sub

    Public Sub RiceviPratica(praticaEserviceId As Double) Implements IInit_driver.RiceviPratica
        Driver.RiceviPratica(CLng(praticaEserviceId))
    End Sub

    Public Function CheckPratica(numeroPratica As Double) As String Implements IInit_driver.CheckPratica
        ' Both checks always pass WinCarStatoPratica.Aperta as the state argument.
        Return Driver.CheckPratica(CLng(numeroPratica), enums.WinCarStatoPratica.Aperta)
    End Function

    Public Function CheckCliente(codiceCliente As Double) As String Implements IInit_driver.CheckCliente
        Return Driver.CheckCliente(CLng(codiceCliente), enums.WinCarStatoPratica.Aperta)
    End Function

    ''' <summary>
    ''' Shared and not part of IInit_driver, so .NET code can call it without an instance, but it is
    ''' not reachable through the interface.
    ''' </summary>
    Public Shared Function CheckPratica2(numeroPratica As Double) As String
        Return Driver.CheckPratica(CLng(numeroPratica), enums.WinCarStatoPratica.Aperta)
    End Function

    Public Sub EliminaPratica(ByVal praticaId As Double) Implements IInit_driver.EliminaPratica
        Driver.EliminaPratica(CLng(praticaId))
    End Sub

    Public Function RicambiNonACatalogoInvia() As String Implements IInit_driver.RicambiNonACatalogoInvia
        Return Driver.RicambiNonACatalogoInvia()
    End Function


End Class
