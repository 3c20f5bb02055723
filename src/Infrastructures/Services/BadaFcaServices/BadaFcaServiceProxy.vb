' Sends requests to a remote SOAP web service over HTTP through a single client class whose ten
' operations take strings or integers and return a string, except one that returns a Boolean. Each
' operation can be called three ways: as a blocking call through Invoke, as a Begin/End pair over
' BeginInvoke and EndInvoke, or as an event-based Async method. The Async methods route completion
' through a private handler, which re-raises it as the operation's public Completed event. Each
' instance keeps one lazily created callback delegate per operation and reuses it for every
' asynchronous call of that operation. The endpoint address is fixed in the constructor and can be
' reassigned before any call.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Infrastructures.Services.BadaFcaServices
    
    ''' <summary>
    ''' The binding attribute ties every operation below to one named SOAP binding.
    ''' DebuggerStepThrough makes the debugger step over these members instead of into them. The
    ''' base SoapHttpClientProtocol does all serialization, HTTP transport and fault handling, so
    ''' the members here only pass arguments in and cast results out.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="WebBDF3serviceSoap", [Namespace]:="http://tempuri.org/")>  _
    Public Class BadaFcaServiceProxy
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each of these ten fields holds the completion delegate passed to InvokeAsync for one
        ''' operation. Each starts as Nothing and is filled on the first Async call of that
        ''' operation, so later calls on the same instance reuse one delegate instead of allocating
        ''' a new one.
        ''' </summary>
        Private GetMarcheOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetModelliOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetVersioneSerieOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetVersioneSerie2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetInterventiOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetMVSexOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CheckOperationOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFiatMakeCodeByMakeBadaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetMiddlePriceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RigoCodiceFiatWYOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Sets the default endpoint. Callers may overwrite Url afterwards, and every later call,
        ''' synchronous or asynchronous, is sent to whatever Url holds at the time of the call.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = "https://bd.service.example/tempariofca/bdf3.asmx"
        End Sub
        
        ''' <summary>
        ''' These ten events are raised only for the event-based Async calls, never for the blocking
        ''' or Begin/End forms. Each handler receives the result, any error, the cancelled flag and
        ''' the caller's userState, all wrapped in an operation-specific EventArgs type.
        ''' </summary>
        Public Event GetMarcheCompleted As GetMarcheCompletedEventHandler
        
        Public Event GetModelliCompleted As GetModelliCompletedEventHandler
        
        Public Event GetVersioneSerieCompleted As GetVersioneSerieCompletedEventHandler
        
        Public Event GetVersioneSerie2Completed As GetVersioneSerie2CompletedEventHandler
        
        Public Event GetInterventiCompleted As GetInterventiCompletedEventHandler
        
        Public Event GetMVSexCompleted As GetMVSexCompletedEventHandler
        
        Public Event CheckOperationCompleted As CheckOperationCompletedEventHandler
        
        Public Event GetFiatMakeCodeByMakeBadaCompleted As GetFiatMakeCodeByMakeBadaCompletedEventHandler
        
        Public Event GetMiddlePriceCompleted As GetMiddlePriceCompletedEventHandler
        
        Public Event RigoCodiceFiatWYCompleted As RigoCodiceFiatWYCompletedEventHandler
        
        ''' <summary>
        ''' The attribute sets the SOAPAction header and uses the wrapped literal style. Under that
        ''' style the request body is one element named after the operation, with a child element
        ''' for each parameter, and the response wraps a single return value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetMarche", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMarche() As String
            ' New Object(-1) {} has an upper bound of -1, so the array has zero elements and the
            ' operation is sent with no parameters. Invoke blocks until the response arrives. It
            ' throws on transport failure or on a SOAP fault, so a failed call never reaches the
            ' cast below.
            Dim results() As Object = Me.Invoke("GetMarche", New Object(-1) {})
            ' With one return value and no out parameters, the result array holds exactly one
            ' element. CType on a Nothing element yields Nothing for String, so callers must allow
            ' a null result.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Starts the call without blocking. The returned IAsyncResult must later be passed to
        ''' EndGetMarche, and the callback, if not Nothing, runs when the response is ready.
        ''' </summary>
        Public Function BeginGetMarche(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetMarche", New Object(-1) {}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Blocks until the call begun by BeginGetMarche has finished. EndInvoke rethrows here any
        ''' exception the request raised, so error handling for the Begin/End pattern belongs around
        ''' this call.
        ''' </summary>
        Public Function EndGetMarche(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Convenience overload that passes Nothing as userState. Completion is then reported
        ''' through GetMarcheCompleted with no state object to tell overlapping calls apart.
        ''' </summary>
        Public Overloads Sub GetMarcheAsync()
            Me.GetMarcheAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' userState travels with the request and comes back unchanged in the Completed event args.
        ''' It is also the key that CancelAsync uses to cancel this particular call, so overlapping
        ''' calls need distinct state objects to be told apart.
        ''' </summary>
        Public Overloads Sub GetMarcheAsync(ByVal userState As Object)
            ' Lazy creation of the shared delegate: the check runs on every call, but the
            ' assignment happens only on the first one.
            If (Me.GetMarcheOperationCompleted Is Nothing) Then
                Me.GetMarcheOperationCompleted = AddressOf Me.OnGetMarcheOperationCompleted
            End If
            ' Returns immediately. The base class later invokes the delegate with an
            ' InvokeCompletedEventArgs, normally on the synchronization context that was current
            ' when this method was called.
            Me.InvokeAsync("GetMarche", New Object(-1) {}, Me.GetMarcheOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Bridges the base class's untyped completion callback to the public typed event. It
        ''' receives the outcome whether the call succeeded, failed or was cancelled.
        ''' </summary>
        Private Sub OnGetMarcheOperationCompleted(ByVal arg As Object)
            ' GetMarcheCompletedEvent is the hidden backing field that VB creates for the event.
            ' When nobody has subscribed, the result is dropped without building the args object.
            If (Not (Me.GetMarcheCompletedEvent) Is Nothing) Then
                ' The base class always passes InvokeCompletedEventArgs to this callback, so this
                ' cast matches what it receives. On error or cancellation, Results must not be
                ' read by subscribers, but it is still forwarded.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetMarcheCompleted(Me, New GetMarcheCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same binding pattern as GetMarche. The parameter name MakeCode becomes the element name
        ''' in the request body, so renaming a parameter changes the message sent on the wire.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetModelli", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetModelli(ByVal MakeCode As String) As String
            ' The array order must match the order of the method's parameters, because the base
            ' class maps each element to the corresponding parameter of this attributed method
            ' when it serializes the request.
            Dim results() As Object = Me.Invoke("GetModelli", New Object() {MakeCode})
            Return CType(results(0),String)
        End Function
        
        Public Function BeginGetModelli(ByVal MakeCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetModelli", New Object() {MakeCode}, callback, asyncState)
        End Function
        
        Public Function EndGetModelli(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Both Async overloads share one delegate field, so subscribers to GetModelliCompleted
        ''' receive results from calls made through either overload.
        ''' </summary>
        Public Overloads Sub GetModelliAsync(ByVal MakeCode As String)
            Me.GetModelliAsync(MakeCode, Nothing)
        End Sub
        
        Public Overloads Sub GetModelliAsync(ByVal MakeCode As String, ByVal userState As Object)
            If (Me.GetModelliOperationCompleted Is Nothing) Then
                Me.GetModelliOperationCompleted = AddressOf Me.OnGetModelliOperationCompleted
            End If
            Me.InvokeAsync("GetModelli", New Object() {MakeCode}, Me.GetModelliOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetModelliOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetModelliCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetModelliCompleted(Me, New GetModelliCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Three string parts are serialized in the order MakeCode, ModelCode, ProgCode. Nothing
        ''' for any of them is passed through to the serializer unchanged.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetVersioneSerie", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetVersioneSerie(ByVal MakeCode As String, ByVal ModelCode As String, ByVal ProgCode As String) As String
            ' The argument array mirrors the signature one to one. Inserting or reordering an
            ' element here without changing the signature sends values under the wrong element
            ' names.
            Dim results() As Object = Me.Invoke("GetVersioneSerie", New Object() {MakeCode, ModelCode, ProgCode})
            Return CType(results(0),String)
        End Function
        
        Public Function BeginGetVersioneSerie(ByVal MakeCode As String, ByVal ModelCode As String, ByVal ProgCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetVersioneSerie", New Object() {MakeCode, ModelCode, ProgCode}, callback, asyncState)
        End Function
        
        Public Function EndGetVersioneSerie(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Convenience overload that passes Nothing as userState, leaving no key for CancelAsync to
        ''' target one overlapping call.
        ''' </summary>
        Public Overloads Sub GetVersioneSerieAsync(ByVal MakeCode As String, ByVal ModelCode As String, ByVal ProgCode As String)
            Me.GetVersioneSerieAsync(MakeCode, ModelCode, ProgCode, Nothing)
        End Sub
        
        Public Overloads Sub GetVersioneSerieAsync(ByVal MakeCode As String, ByVal ModelCode As String, ByVal ProgCode As String, ByVal userState As Object)
            If (Me.GetVersioneSerieOperationCompleted Is Nothing) Then
                Me.GetVersioneSerieOperationCompleted = AddressOf Me.OnGetVersioneSerieOperationCompleted
            End If
            Me.InvokeAsync("GetVersioneSerie", New Object() {MakeCode, ModelCode, ProgCode}, Me.GetVersioneSerieOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetVersioneSerieOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetVersioneSerieCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetVersioneSerieCompleted(Me, New GetVersioneSerieCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes a single string, MVSlist, and returns a string. Any structure inside either string
        ''' is left to the service, and this proxy passes both through unchanged.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetVersioneSerie2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetVersioneSerie2(ByVal MVSlist As String) As String
            Dim results() As Object = Me.Invoke("GetVersioneSerie2", New Object() {MVSlist})
            Return CType(results(0),String)
        End Function
        
        Public Function BeginGetVersioneSerie2(ByVal MVSlist As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetVersioneSerie2", New Object() {MVSlist}, callback, asyncState)
        End Function
        
        Public Function EndGetVersioneSerie2(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetVersioneSerie2Async(ByVal MVSlist As String)
            Me.GetVersioneSerie2Async(MVSlist, Nothing)
        End Sub
        
        Public Overloads Sub GetVersioneSerie2Async(ByVal MVSlist As String, ByVal userState As Object)
            If (Me.GetVersioneSerie2OperationCompleted Is Nothing) Then
                Me.GetVersioneSerie2OperationCompleted = AddressOf Me.OnGetVersioneSerie2OperationCompleted
            End If
            ' Follows the same lazy-delegate and InvokeAsync sequence as the other Async methods,
            ' with one argument element.
            Me.InvokeAsync("GetVersioneSerie2", New Object() {MVSlist}, Me.GetVersioneSerie2OperationCompleted, userState)
        End Sub
        
        Private Sub OnGetVersioneSerie2OperationCompleted(ByVal arg As Object)
            If (Not (Me.GetVersioneSerie2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetVersioneSerie2Completed(Me, New GetVersioneSerie2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' ShowCausePart is the only Integer among six parameters. It is serialized as an integer
        ''' element, so values outside the Int32 range cannot reach the service through this method.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetInterventi", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetInterventi(ByVal ShowCausePart As Integer, ByVal Family1 As String, ByVal Family2 As String, ByVal CurrentSelection As String, ByVal MakeCode As String, ByVal MVScode As String) As String
            ' ShowCausePart is boxed into the Object array alongside the five strings. Element
            ' order follows the signature exactly: ShowCausePart, Family1, Family2,
            ' CurrentSelection, MakeCode, MVScode.
            Dim results() As Object = Me.Invoke("GetInterventi", New Object() {ShowCausePart, Family1, Family2, CurrentSelection, MakeCode, MVScode})
            Return CType(results(0),String)
        End Function
        
        Public Function BeginGetInterventi(ByVal ShowCausePart As Integer, ByVal Family1 As String, ByVal Family2 As String, ByVal CurrentSelection As String, ByVal MakeCode As String, ByVal MVScode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetInterventi", New Object() {ShowCausePart, Family1, Family2, CurrentSelection, MakeCode, MVScode}, callback, asyncState)
        End Function
        
        Public Function EndGetInterventi(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState. The six operation arguments are forwarded unchanged to the
        ''' seven-parameter overload.
        ''' </summary>
        Public Overloads Sub GetInterventiAsync(ByVal ShowCausePart As Integer, ByVal Family1 As String, ByVal Family2 As String, ByVal CurrentSelection As String, ByVal MakeCode As String, ByVal MVScode As String)
            Me.GetInterventiAsync(ShowCausePart, Family1, Family2, CurrentSelection, MakeCode, MVScode, Nothing)
        End Sub
        
        Public Overloads Sub GetInterventiAsync(ByVal ShowCausePart As Integer, ByVal Family1 As String, ByVal Family2 As String, ByVal CurrentSelection As String, ByVal MakeCode As String, ByVal MVScode As String, ByVal userState As Object)
            If (Me.GetInterventiOperationCompleted Is Nothing) Then
                Me.GetInterventiOperationCompleted = AddressOf Me.OnGetInterventiOperationCompleted
            End If
            ' The argument array is rebuilt on each call, so changing the caller's string
            ' variables afterwards does not affect a request already in flight.
            Me.InvokeAsync("GetInterventi", New Object() {ShowCausePart, Family1, Family2, CurrentSelection, MakeCode, MVScode}, Me.GetInterventiOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetInterventiOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetInterventiCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetInterventiCompleted(Me, New GetInterventiCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends MakeCode then MVScode and returns the service's string reply as is.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetMVSex", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMVSex(ByVal MakeCode As String, ByVal MVScode As String) As String
            Dim results() As Object = Me.Invoke("GetMVSex", New Object() {MakeCode, MVScode})
            Return CType(results(0),String)
        End Function
        
        Public Function BeginGetMVSex(ByVal MakeCode As String, ByVal MVScode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetMVSex", New Object() {MakeCode, MVScode}, callback, asyncState)
        End Function
        
        Public Function EndGetMVSex(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetMVSexAsync(ByVal MakeCode As String, ByVal MVScode As String)
            Me.GetMVSexAsync(MakeCode, MVScode, Nothing)
        End Sub
        
        Public Overloads Sub GetMVSexAsync(ByVal MakeCode As String, ByVal MVScode As String, ByVal userState As Object)
            If (Me.GetMVSexOperationCompleted Is Nothing) Then
                Me.GetMVSexOperationCompleted = AddressOf Me.OnGetMVSexOperationCompleted
            End If
            Me.InvokeAsync("GetMVSex", New Object() {MakeCode, MVScode}, Me.GetMVSexOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' If nobody subscribes to GetMVSexCompleted, the outcome of GetMVSexAsync, including any
        ''' error, goes unobserved.
        ''' </summary>
        Private Sub OnGetMVSexOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetMVSexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetMVSexCompleted(Me, New GetMVSexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes five strings in the order Family1, Family2, Code, MakeCode, MVScode. Three of them
        ''' share names with parameters of GetInterventi and GetMiddlePrice, but each operation
        ''' serializes its own set.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckOperation", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckOperation(ByVal Family1 As String, ByVal Family2 As String, ByVal Code As String, ByVal MakeCode As String, ByVal MVScode As String) As String
            ' The result is returned as a string. Interpreting it is left to the caller, because
            ' nothing in this method checks its content.
            Dim results() As Object = Me.Invoke("CheckOperation", New Object() {Family1, Family2, Code, MakeCode, MVScode})
            Return CType(results(0),String)
        End Function
        
        Public Function BeginCheckOperation(ByVal Family1 As String, ByVal Family2 As String, ByVal Code As String, ByVal MakeCode As String, ByVal MVScode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("CheckOperation", New Object() {Family1, Family2, Code, MakeCode, MVScode}, callback, asyncState)
        End Function
        
        Public Function EndCheckOperation(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CheckOperationAsync(ByVal Family1 As String, ByVal Family2 As String, ByVal Code As String, ByVal MakeCode As String, ByVal MVScode As String)
            Me.CheckOperationAsync(Family1, Family2, Code, MakeCode, MVScode, Nothing)
        End Sub
        
        Public Overloads Sub CheckOperationAsync(ByVal Family1 As String, ByVal Family2 As String, ByVal Code As String, ByVal MakeCode As String, ByVal MVScode As String, ByVal userState As Object)
            If (Me.CheckOperationOperationCompleted Is Nothing) Then
                Me.CheckOperationOperationCompleted = AddressOf Me.OnCheckOperationOperationCompleted
            End If
            Me.InvokeAsync("CheckOperation", New Object() {Family1, Family2, Code, MakeCode, MVScode}, Me.CheckOperationOperationCompleted, userState)
        End Sub
        
        Private Sub OnCheckOperationOperationCompleted(ByVal arg As Object)
            If (Not (Me.CheckOperationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CheckOperationCompleted(Me, New CheckOperationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike the other operations that take MakeCode, this one types it as Integer, so its
        ''' request element carries a number rather than text.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetFiatMakeCodeByMakeBada", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFiatMakeCodeByMakeBada(ByVal MakeCode As Integer) As String
            ' The Integer MakeCode is boxed into the argument array. A value such as 7 is sent as
            ' the element text 7.
            Dim results() As Object = Me.Invoke("GetFiatMakeCodeByMakeBada", New Object() {MakeCode})
            Return CType(results(0),String)
        End Function
        
        Public Function BeginGetFiatMakeCodeByMakeBada(ByVal MakeCode As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetFiatMakeCodeByMakeBada", New Object() {MakeCode}, callback, asyncState)
        End Function
        
        Public Function EndGetFiatMakeCodeByMakeBada(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetFiatMakeCodeByMakeBadaAsync(ByVal MakeCode As Integer)
            Me.GetFiatMakeCodeByMakeBadaAsync(MakeCode, Nothing)
        End Sub
        
        ''' <summary>
        ''' Keeps the Integer type through the async path as well, so callers cannot pass a string
        ''' code here.
        ''' </summary>
        Public Overloads Sub GetFiatMakeCodeByMakeBadaAsync(ByVal MakeCode As Integer, ByVal userState As Object)
            If (Me.GetFiatMakeCodeByMakeBadaOperationCompleted Is Nothing) Then
                Me.GetFiatMakeCodeByMakeBadaOperationCompleted = AddressOf Me.OnGetFiatMakeCodeByMakeBadaOperationCompleted
            End If
            Me.InvokeAsync("GetFiatMakeCodeByMakeBada", New Object() {MakeCode}, Me.GetFiatMakeCodeByMakeBadaOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFiatMakeCodeByMakeBadaOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFiatMakeCodeByMakeBadaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFiatMakeCodeByMakeBadaCompleted(Me, New GetFiatMakeCodeByMakeBadaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes Family1, Family2 and Code, the first three parameters of CheckOperation, but not
        ''' MakeCode or MVScode, and returns a string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetMiddlePrice", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMiddlePrice(ByVal Family1 As String, ByVal Family2 As String, ByVal Code As String) As String
            Dim results() As Object = Me.Invoke("GetMiddlePrice", New Object() {Family1, Family2, Code})
            Return CType(results(0),String)
        End Function
        
        Public Function BeginGetMiddlePrice(ByVal Family1 As String, ByVal Family2 As String, ByVal Code As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetMiddlePrice", New Object() {Family1, Family2, Code}, callback, asyncState)
        End Function
        
        Public Function EndGetMiddlePrice(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetMiddlePriceAsync(ByVal Family1 As String, ByVal Family2 As String, ByVal Code As String)
            Me.GetMiddlePriceAsync(Family1, Family2, Code, Nothing)
        End Sub
        
        ''' <summary>
        ''' Each call reuses GetMiddlePriceOperationCompleted once it has been set, regardless of
        ''' which overload made the first call.
        ''' </summary>
        Public Overloads Sub GetMiddlePriceAsync(ByVal Family1 As String, ByVal Family2 As String, ByVal Code As String, ByVal userState As Object)
            If (Me.GetMiddlePriceOperationCompleted Is Nothing) Then
                Me.GetMiddlePriceOperationCompleted = AddressOf Me.OnGetMiddlePriceOperationCompleted
            End If
            Me.InvokeAsync("GetMiddlePrice", New Object() {Family1, Family2, Code}, Me.GetMiddlePriceOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetMiddlePriceOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetMiddlePriceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetMiddlePriceCompleted(Me, New GetMiddlePriceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The only operation whose reply is deserialized as a Boolean instead of a string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/RigoCodiceFiatWY", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RigoCodiceFiatWY(ByVal codice As String) As Boolean
            Dim results() As Object = Me.Invoke("RigoCodiceFiatWY", New Object() {codice})
            ' The single result element is cast to Boolean. With CType, a Nothing element would
            ' become False instead of raising an error.
            Return CType(results(0),Boolean)
        End Function
        
        Public Function BeginRigoCodiceFiatWY(ByVal codice As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("RigoCodiceFiatWY", New Object() {codice}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Mirrors the synchronous cast. Any exception from the request is rethrown by EndInvoke
        ''' before the cast runs.
        ''' </summary>
        Public Function EndRigoCodiceFiatWY(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub RigoCodiceFiatWYAsync(ByVal codice As String)
            Me.RigoCodiceFiatWYAsync(codice, Nothing)
        End Sub
        
        ''' <summary>
        ''' The completion args for this operation come from the same InvokeCompletedEventArgs as
        ''' the others; only the wrapping EventArgs type differs.
        ''' </summary>
        Public Overloads Sub RigoCodiceFiatWYAsync(ByVal codice As String, ByVal userState As Object)
            If (Me.RigoCodiceFiatWYOperationCompleted Is Nothing) Then
                Me.RigoCodiceFiatWYOperationCompleted = AddressOf Me.OnRigoCodiceFiatWYOperationCompleted
            End If
            Me.InvokeAsync("RigoCodiceFiatWY", New Object() {codice}, Me.RigoCodiceFiatWYOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raised on the context captured when RigoCodiceFiatWYAsync was called, provided a handler
        ''' is attached.
        ''' </summary>
        Private Sub OnRigoCodiceFiatWYOperationCompleted(ByVal arg As Object)
            If (Not (Me.RigoCodiceFiatWYCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RigoCodiceFiatWYCompleted(Me, New RigoCodiceFiatWYCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows hides the base member and re-exposes it as Public, so callers can cancel any
        ''' operation started by an Async method here by passing the same userState they supplied
        ''' when starting it.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' The base class handles the cancellation itself. The cancelled call's Completed event
            ' is then raised with Cancelled set to True.
            MyBase.CancelAsync(userState)
        End Sub
    End Class
End Namespace
