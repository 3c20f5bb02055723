' Declares a COM-exposed driver contract: a dual interface with a fixed GUID, so COM clients can
' call its members either through IDispatch late binding or directly through the vtable.
Imports System.Runtime.InteropServices

''' <summary>
''' Changing this GUID or reordering members breaks COM clients already compiled against the
''' interface.
''' </summary>
<Guid("04F0C9F6-15C8-4969-AB86-C8F9CCCE3792")>
<InterfaceType(ComInterfaceType.InterfaceIsDual)>
Public Interface IInit_driver
    Sub Initialize(ByVal appPath As String, ByVal impostaDatFullPath As String, ByVal wincarWS_url As String)

    Sub Test()

    Sub Config()

    Sub Invia()

    Sub Ricevi()

    Sub RiceviPratica(ByVal praticaEserviceId As Double)

    Sub RiceviCliente(ByVal clienteEserviceId As Double)

    Sub InviaPratica(ByVal praticaId As Double)

    Sub InviaCliente(ByVal clienteId As Double)

    Sub InviaRicevi()

    Function CheckPratica(ByVal numeroPratica As Double) As String

    Function CheckCliente(ByVal codiceCliente As Double) As String

    Sub EliminaPratica(ByVal praticaId As Double)

    Function RicambiNonACatalogoInvia() As String

End Interface
