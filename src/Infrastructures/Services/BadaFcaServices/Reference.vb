' Declares callback delegates for the asynchronous completion of web service operations, plus one
' small service contract. Each delegate takes the sending object and an event args type specific
' to one operation. A handler subscribed for one call, such as GetMarche, therefore receives
' results typed for that call alone. Option Strict Off lets code in this file use late binding and
' implicit narrowing conversions, while Option Explicit On still requires every variable to be
' declared.
Option Strict Off
Option Explicit On


Namespace Infrastructures.Services.BadaFcaServices
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")>  _
    Public Delegate Sub GetMarcheCompletedEventHandler(ByVal sender As Object, ByVal e As GetMarcheCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")>  _
    Public Delegate Sub GetVersioneSerieCompletedEventHandler(ByVal sender As Object, ByVal e As GetVersioneSerieCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")>  _
    Public Delegate Sub RigoCodiceFiatWYCompletedEventHandler(ByVal sender As Object, ByVal e As RigoCodiceFiatWYCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")>  _
    Public Delegate Sub GetInterventiCompletedEventHandler(ByVal sender As Object, ByVal e As GetInterventiCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")>  _
    Public Delegate Sub GetModelliCompletedEventHandler(ByVal sender As Object, ByVal e As GetModelliCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")>  _
    Public Delegate Sub GetVersioneSerie2CompletedEventHandler(ByVal sender As Object, ByVal e As GetVersioneSerie2CompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")>  _
    Public Delegate Sub GetMiddlePriceCompletedEventHandler(ByVal sender As Object, ByVal e As GetMiddlePriceCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")>  _
    Public Delegate Sub GetFiatMakeCodeByMakeBadaCompletedEventHandler(ByVal sender As Object, ByVal e As GetFiatMakeCodeByMakeBadaCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")>  _
    Public Delegate Sub GetMVSexCompletedEventHandler(ByVal sender As Object, ByVal e As GetMVSexCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")>  _
    Public Delegate Sub CheckOperationCompletedEventHandler(ByVal sender As Object, ByVal e As CheckOperationCompletedEventArgs)
    
    ''' <summary>
    ''' Puts a single code check behind an interface, so callers can depend on the contract rather
    ''' than on a concrete web service client and can substitute another implementation.
    ''' </summary>
    Public Interface IBadaFcaService
        ''' <summary>
        ''' Returns True when the given string counts as an operation code; how empty or Nothing
        ''' input is treated is left to each implementer.
        ''' </summary>
        Function IsOperationCode(ByVal code As String) As Boolean
    End Interface
    
End Namespace
