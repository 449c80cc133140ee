' Wraps a remote SOAP service in a client class with seven operations, and each one can be called
' in three ways, all built on the base SoapHttpClientProtocol. The plain function blocks on Invoke
' and casts the first result. The Begin/End pair splits that same call around an IAsyncResult. The
' Async overloads start InvokeAsync and report back through a private handler that raises the
' matching public Completed event. The endpoint is set once in the constructor, and user name and
' password go with every call instead of being stored on the instance.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization


''' <summary>
''' The binding name links each SoapDocumentMethod below to that named binding of the service.
''' DebuggerStepThrough makes the debugger step over these members. DesignerCategory("code") makes
''' the IDE open the class as code rather than in a designer.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Web.Services.WebServiceBindingAttribute(Name:="TimbradoSoap11Binding", [Namespace]:="http://timbrado.ws.cfdi.solucionfactible.com")>  _
Public Class Timbrado
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
    
    ''' <summary>
    ''' Completion delegate passed to InvokeAsync for cancelarPorNotaCredito. It stays Nothing until
    ''' the first cancelarPorNotaCreditoAsync call points it at
    ''' OncancelarPorNotaCreditoOperationCompleted, and later calls reuse that same instance.
    ''' </summary>
    Private cancelarPorNotaCreditoOperationCompleted As System.Threading.SendOrPostCallback
    
    ''' <summary>
    ''' Completion delegate for cancelarViaCSDAlmacenado, set on first use in the same way.
    ''' </summary>
    Private cancelarViaCSDAlmacenadoOperationCompleted As System.Threading.SendOrPostCallback
    
    ''' <summary>
    ''' Completion delegate for cancelar, set lazily by cancelarAsync.
    ''' </summary>
    Private cancelarOperationCompleted As System.Threading.SendOrPostCallback
    
    ''' <summary>
    ''' Completion delegate for enviarSolicitudCancelacion, set lazily by its Async overload.
    ''' </summary>
    Private enviarSolicitudCancelacionOperationCompleted As System.Threading.SendOrPostCallback
    
    ''' <summary>
    ''' Completion delegate for timbrarBase64, set lazily by timbrarBase64Async.
    ''' </summary>
    Private timbrarBase64OperationCompleted As System.Threading.SendOrPostCallback
    
    ''' <summary>
    ''' Completion delegate for timbrar, set lazily by timbrarAsync.
    ''' </summary>
    Private timbrarOperationCompleted As System.Threading.SendOrPostCallback
    
    ''' <summary>
    ''' Completion delegate for cancelarBase64, set lazily by cancelarBase64Async.
    ''' </summary>
    Private cancelarBase64OperationCompleted As System.Threading.SendOrPostCallback
    
    '''<remarks/>
    Public Sub New(ByVal URL As String)
        MyBase.New
        ' The literal suffix is appended with no separator, so the caller must pass the exact
        ' prefix that the suffix completes. Passing "abc" gives Url "abcoint/", and passing "abc/"
        ' gives "abc/oint/".
        Me.Url = URL & "oint/"
    End Sub
    
    '''<remarks/>
    Public Event cancelarPorNotaCreditoCompleted As cancelarPorNotaCreditoCompletedEventHandler
    
    '''<remarks/>
    Public Event cancelarViaCSDAlmacenadoCompleted As cancelarViaCSDAlmacenadoCompletedEventHandler
    
    '''<remarks/>
    Public Event cancelarCompleted As cancelarCompletedEventHandler
    
    '''<remarks/>
    Public Event enviarSolicitudCancelacionCompleted As enviarSolicitudCancelacionCompletedEventHandler
    
    '''<remarks/>
    Public Event timbrarBase64Completed As timbrarBase64CompletedEventHandler
    
    '''<remarks/>
    Public Event timbrarCompleted As timbrarCompletedEventHandler
    
    '''<remarks/>
    Public Event cancelarBase64Completed As cancelarBase64CompletedEventHandler
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:cancelarPorNotaCredito", RequestNamespace:="http://timbrado.ws.cfdi.solucionfactible.com", ResponseNamespace:="http://timbrado.ws.cfdi.solucionfactible.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function cancelarPorNotaCredito(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal uuid As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", IsNullable:=true)> ByVal derCertCSD() As Byte, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", IsNullable:=true)> ByVal derKeyCSD() As Byte, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal contrasenaCSD As String) As <System.Xml.Serialization.XmlElementAttribute("return", IsNullable:=true)> CFDIResultadoCertificacion
        ' Invoke looks up the method named by the string and reads its SoapDocumentMethod
        ' attribute, so the string must equal this function's name. The array must also list the
        ' arguments in signature order; swapping two entries would send each value under the
        ' other's element name. Every parameter is IsNullable, so Nothing is sent as a nil element
        ' rather than left out. The call blocks until the reply arrives. A SOAP fault surfaces as
        ' a SoapException and a transport failure as a WebException.
        Dim results() As Object = Me.Invoke("cancelarPorNotaCredito", New Object() {usuario, password, uuid, derCertCSD, derKeyCSD, contrasenaCSD})
        ' Index 0 of the results holds the return value. CType gives Nothing when the reply
        ' carries a nil return element, so callers should check for Nothing before using the
        ' result.
        Return CType(results(0),CFDIResultadoCertificacion)
    End Function
    
    '''<remarks/>
    Public Function BegincancelarPorNotaCredito(ByVal usuario As String, ByVal password As String, ByVal uuid As String, ByVal derCertCSD() As Byte, ByVal derKeyCSD() As Byte, ByVal contrasenaCSD As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' The request is serialized and sent here, and the callback runs when the call finishes.
        ' asyncState is not part of the message; it comes back unchanged through
        ' IAsyncResult.AsyncState. The returned IAsyncResult must be passed to
        ' EndcancelarPorNotaCredito to get the result.
        Return Me.BeginInvoke("cancelarPorNotaCredito", New Object() {usuario, password, uuid, derCertCSD, derKeyCSD, contrasenaCSD}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndcancelarPorNotaCredito(ByVal asyncResult As System.IAsyncResult) As CFDIResultadoCertificacion
        ' EndInvoke waits if the call has not finished yet. Any fault or transport error from the
        ' call is rethrown here, not in the callback, so the callback should call this method to
        ' learn the outcome.
        Dim results() As Object = Me.EndInvoke(asyncResult)
        ' Uses the same index-0 cast as the blocking form, so both styles return the same type for
        ' the same reply.
        Return CType(results(0),CFDIResultadoCertificacion)
    End Function
    
    '''<remarks/>
    Public Overloads Sub cancelarPorNotaCreditoAsync(ByVal usuario As String, ByVal password As String, ByVal uuid As String, ByVal derCertCSD() As Byte, ByVal derKeyCSD() As Byte, ByVal contrasenaCSD As String)
        ' Passing Nothing as userState leaves the Completed handler no token to tell this call
        ' apart from another pending cancelarPorNotaCredito call.
        Me.cancelarPorNotaCreditoAsync(usuario, password, uuid, derCertCSD, derKeyCSD, contrasenaCSD, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub cancelarPorNotaCreditoAsync(ByVal usuario As String, ByVal password As String, ByVal uuid As String, ByVal derCertCSD() As Byte, ByVal derKeyCSD() As Byte, ByVal contrasenaCSD As String, ByVal userState As Object)
        ' The delegate is built on first use and cached, so every later async call of this
        ' operation on this instance passes the same instance to InvokeAsync.
        If (Me.cancelarPorNotaCreditoOperationCompleted Is Nothing) Then
            Me.cancelarPorNotaCreditoOperationCompleted = AddressOf Me.OncancelarPorNotaCreditoOperationCompleted
        End If
        ' InvokeAsync returns at once. It captures the current synchronization context, so the
        ' completion delegate is posted back to the starting thread's context, such as a UI
        ' thread. userState travels unchanged to the event's UserState.
        Me.InvokeAsync("cancelarPorNotaCredito", New Object() {usuario, password, uuid, derCertCSD, derKeyCSD, contrasenaCSD}, Me.cancelarPorNotaCreditoOperationCompleted, userState)
    End Sub
    
    ''' <summary>
    ''' Runs after the call ends, whether it succeeded, failed or was cancelled. Errors are not
    ''' thrown here; they are carried in the event arguments.
    ''' </summary>
    Private Sub OncancelarPorNotaCreditoOperationCompleted(ByVal arg As Object)
        ' cancelarPorNotaCreditoCompletedEvent is the hidden backing field Visual Basic creates
        ' for the event. With no handler attached it is Nothing, and the outcome is dropped
        ' without building any arguments.
        If (Not (Me.cancelarPorNotaCreditoCompletedEvent) Is Nothing) Then
            ' The posted argument carries the raw Results array, Error, Cancelled and UserState of
            ' the finished call.
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' The result is not read or cast here, so a failed call still raises the event, with
            ' Error set. Handlers should check Error and Cancelled before reading the result.
            RaiseEvent cancelarPorNotaCreditoCompleted(Me, New cancelarPorNotaCreditoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:cancelarViaCSDAlmacenado", RequestNamespace:="http://timbrado.ws.cfdi.solucionfactible.com", ResponseNamespace:="http://timbrado.ws.cfdi.solucionfactible.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function cancelarViaCSDAlmacenado(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal rfcEmisor As String, <System.Xml.Serialization.XmlElementAttribute("uuids", IsNullable:=true)> ByVal uuids() As String) As <System.Xml.Serialization.XmlElementAttribute("return", IsNullable:=true)> CFDICancelacion
        ' uuids is a String array whose XmlElement attribute names each item, so the serializer
        ' writes one uuids element per string directly inside the request wrapper. Three
        ' identifiers give three sibling uuids elements, and an empty array gives none. This call
        ' sends no certificate or key bytes, only rfcEmisor beside the credentials.
        Dim results() As Object = Me.Invoke("cancelarViaCSDAlmacenado", New Object() {usuario, password, rfcEmisor, uuids})
        ' Cast to CFDICancelacion, the same type returned by cancelar, cancelarBase64 and
        ' enviarSolicitudCancelacion. cancelarPorNotaCredito returns CFDIResultadoCertificacion
        ' instead.
        Return CType(results(0),CFDICancelacion)
    End Function
    
    '''<remarks/>
    Public Function BegincancelarViaCSDAlmacenado(ByVal usuario As String, ByVal password As String, ByVal rfcEmisor As String, ByVal uuids() As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Arguments are packed in the same order as the blocking form. Only the first four become
        ' message elements.
        Return Me.BeginInvoke("cancelarViaCSDAlmacenado", New Object() {usuario, password, rfcEmisor, uuids}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndcancelarViaCSDAlmacenado(ByVal asyncResult As System.IAsyncResult) As CFDICancelacion
        ' Takes the IAsyncResult from BegincancelarViaCSDAlmacenado. Errors from the remote call
        ' surface here.
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),CFDICancelacion)
    End Function
    
    '''<remarks/>
    Public Overloads Sub cancelarViaCSDAlmacenadoAsync(ByVal usuario As String, ByVal password As String, ByVal rfcEmisor As String, ByVal uuids() As String)
        ' Forwards with Nothing as userState.
        Me.cancelarViaCSDAlmacenadoAsync(usuario, password, rfcEmisor, uuids, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub cancelarViaCSDAlmacenadoAsync(ByVal usuario As String, ByVal password As String, ByVal rfcEmisor As String, ByVal uuids() As String, ByVal userState As Object)
        ' Builds the shared completion delegate on first use. All pending async calls of this
        ' operation on this instance share it, and only userState tells them apart.
        If (Me.cancelarViaCSDAlmacenadoOperationCompleted Is Nothing) Then
            Me.cancelarViaCSDAlmacenadoOperationCompleted = AddressOf Me.OncancelarViaCSDAlmacenadoOperationCompleted
        End If
        ' Returns before the reply arrives. The outcome reaches callers only through
        ' cancelarViaCSDAlmacenadoCompleted.
        Me.InvokeAsync("cancelarViaCSDAlmacenado", New Object() {usuario, password, rfcEmisor, uuids}, Me.cancelarViaCSDAlmacenadoOperationCompleted, userState)
    End Sub
    
    Private Sub OncancelarViaCSDAlmacenadoOperationCompleted(ByVal arg As Object)
        ' Skips all work when no handler is attached to cancelarViaCSDAlmacenadoCompleted.
        If (Not (Me.cancelarViaCSDAlmacenadoCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' The typed arguments wrap the raw results without reading them, so a faulted call
            ' still raises the event.
            RaiseEvent cancelarViaCSDAlmacenadoCompleted(Me, New cancelarViaCSDAlmacenadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:cancelar", RequestNamespace:="http://timbrado.ws.cfdi.solucionfactible.com", ResponseNamespace:="http://timbrado.ws.cfdi.solucionfactible.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function cancelar(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal password As String, <System.Xml.Serialization.XmlElementAttribute("uuids", IsNullable:=true)> ByVal uuids() As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", IsNullable:=true)> ByVal derCertCSD() As Byte, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", IsNullable:=true)> ByVal derKeyCSD() As Byte, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal contrasenaCSD As String) As <System.Xml.Serialization.XmlElementAttribute("return", IsNullable:=true)> CFDICancelacion
        ' derCertCSD and derKeyCSD are tagged base64Binary, so their raw bytes are written as
        ' base64 text; a 3-byte array becomes 4 characters. uuids is written as repeated elements,
        ' as in cancelarViaCSDAlmacenado. contrasenaCSD goes as a plain string element next to
        ' them.
        Dim results() As Object = Me.Invoke("cancelar", New Object() {usuario, password, uuids, derCertCSD, derKeyCSD, contrasenaCSD})
        ' The reply is cast to CFDICancelacion. A nil return element yields Nothing.
        Return CType(results(0),CFDICancelacion)
    End Function
    
    '''<remarks/>
    Public Function Begincancelar(ByVal usuario As String, ByVal password As String, ByVal uuids() As String, ByVal derCertCSD() As Byte, ByVal derKeyCSD() As Byte, ByVal contrasenaCSD As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Same argument order as cancelar. Callback and asyncState stay on the client side.
        Return Me.BeginInvoke("cancelar", New Object() {usuario, password, uuids, derCertCSD, derKeyCSD, contrasenaCSD}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function Endcancelar(ByVal asyncResult As System.IAsyncResult) As CFDICancelacion
        ' Rethrows any error from the call started by Begincancelar.
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),CFDICancelacion)
    End Function
    
    '''<remarks/>
    Public Overloads Sub cancelarAsync(ByVal usuario As String, ByVal password As String, ByVal uuids() As String, ByVal derCertCSD() As Byte, ByVal derKeyCSD() As Byte, ByVal contrasenaCSD As String)
        ' Forwards with Nothing as userState.
        Me.cancelarAsync(usuario, password, uuids, derCertCSD, derKeyCSD, contrasenaCSD, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub cancelarAsync(ByVal usuario As String, ByVal password As String, ByVal uuids() As String, ByVal derCertCSD() As Byte, ByVal derKeyCSD() As Byte, ByVal contrasenaCSD As String, ByVal userState As Object)
        ' Creates and caches the cancelar completion delegate the first time it is needed.
        If (Me.cancelarOperationCompleted Is Nothing) Then
            Me.cancelarOperationCompleted = AddressOf Me.OncancelarOperationCompleted
        End If
        ' The byte arrays are serialized when the request is written, not when this method is
        ' called.
        Me.InvokeAsync("cancelar", New Object() {usuario, password, uuids, derCertCSD, derKeyCSD, contrasenaCSD}, Me.cancelarOperationCompleted, userState)
    End Sub
    
    Private Sub OncancelarOperationCompleted(ByVal arg As Object)
        ' No handler attached means the outcome of the async cancelar call is dropped.
        If (Not (Me.cancelarCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Results, Error, Cancelled and UserState are passed through unchanged to
            ' cancelarCompleted handlers.
            RaiseEvent cancelarCompleted(Me, New cancelarCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:enviarSolicitudCancelacion", RequestNamespace:="http://timbrado.ws.cfdi.solucionfactible.com", ResponseNamespace:="http://timbrado.ws.cfdi.solucionfactible.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function enviarSolicitudCancelacion(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", IsNullable:=true)> ByVal solicitudCancelacion() As Byte) As <System.Xml.Serialization.XmlElementAttribute("return", IsNullable:=true)> CFDICancelacion
        ' The whole request is a single byte array sent base64-encoded, so the caller must prepare
        ' its content; this proxy only encodes and forwards it.
        Dim results() As Object = Me.Invoke("enviarSolicitudCancelacion", New Object() {usuario, password, solicitudCancelacion})
        Return CType(results(0),CFDICancelacion)
    End Function
    
    '''<remarks/>
    Public Function BeginenviarSolicitudCancelacion(ByVal usuario As String, ByVal password As String, ByVal solicitudCancelacion() As Byte, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Same three arguments as the blocking form, in the same order.
        Return Me.BeginInvoke("enviarSolicitudCancelacion", New Object() {usuario, password, solicitudCancelacion}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndenviarSolicitudCancelacion(ByVal asyncResult As System.IAsyncResult) As CFDICancelacion
        ' Must be given the IAsyncResult returned by BeginenviarSolicitudCancelacion.
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),CFDICancelacion)
    End Function
    
    '''<remarks/>
    Public Overloads Sub enviarSolicitudCancelacionAsync(ByVal usuario As String, ByVal password As String, ByVal solicitudCancelacion() As Byte)
        ' Forwards with Nothing as userState.
        Me.enviarSolicitudCancelacionAsync(usuario, password, solicitudCancelacion, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub enviarSolicitudCancelacionAsync(ByVal usuario As String, ByVal password As String, ByVal solicitudCancelacion() As Byte, ByVal userState As Object)
        ' Lazy creation of the enviarSolicitudCancelacion completion delegate, as for the other
        ' operations.
        If (Me.enviarSolicitudCancelacionOperationCompleted Is Nothing) Then
            Me.enviarSolicitudCancelacionOperationCompleted = AddressOf Me.OnenviarSolicitudCancelacionOperationCompleted
        End If
        Me.InvokeAsync("enviarSolicitudCancelacion", New Object() {usuario, password, solicitudCancelacion}, Me.enviarSolicitudCancelacionOperationCompleted, userState)
    End Sub
    
    Private Sub OnenviarSolicitudCancelacionOperationCompleted(ByVal arg As Object)
        ' Raises nothing when no handler is attached.
        If (Not (Me.enviarSolicitudCancelacionCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent enviarSolicitudCancelacionCompleted(Me, New enviarSolicitudCancelacionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:timbrarBase64", RequestNamespace:="http://timbrado.ws.cfdi.solucionfactible.com", ResponseNamespace:="http://timbrado.ws.cfdi.solucionfactible.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function timbrarBase64(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal cfdiBase64 As String, ByVal zip As Boolean, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal zipSpecified As Boolean) As <System.Xml.Serialization.XmlElementAttribute("return", IsNullable:=true)> CFDICertificacion
        ' XmlIgnore keeps zipSpecified out of the XML; instead it acts as the presence flag for
        ' zip. The serializer writes the zip element only when zipSpecified is True, so zip=True
        ' with zipSpecified=False sends no zip element at all. zipSpecified still needs its slot
        ' in the array because Invoke matches entries to parameters by position. cfdiBase64 is an
        ' ordinary string and is sent as text without further encoding.
        Dim results() As Object = Me.Invoke("timbrarBase64", New Object() {usuario, password, cfdiBase64, zip, zipSpecified})
        ' Returns CFDICertificacion, the same type as timbrar.
        Return CType(results(0),CFDICertificacion)
    End Function
    
    '''<remarks/>
    Public Function BegintimbrarBase64(ByVal usuario As String, ByVal password As String, ByVal cfdiBase64 As String, ByVal zip As Boolean, ByVal zipSpecified As Boolean, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Both zip and zipSpecified must be passed; the same presence rule applies as in the
        ' blocking form.
        Return Me.BeginInvoke("timbrarBase64", New Object() {usuario, password, cfdiBase64, zip, zipSpecified}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndtimbrarBase64(ByVal asyncResult As System.IAsyncResult) As CFDICertificacion
        ' Errors from the remote timbrarBase64 call are rethrown here.
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),CFDICertificacion)
    End Function
    
    '''<remarks/>
    Public Overloads Sub timbrarBase64Async(ByVal usuario As String, ByVal password As String, ByVal cfdiBase64 As String, ByVal zip As Boolean, ByVal zipSpecified As Boolean)
        ' Forwards with Nothing as userState.
        Me.timbrarBase64Async(usuario, password, cfdiBase64, zip, zipSpecified, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub timbrarBase64Async(ByVal usuario As String, ByVal password As String, ByVal cfdiBase64 As String, ByVal zip As Boolean, ByVal zipSpecified As Boolean, ByVal userState As Object)
        ' Builds and caches the timbrarBase64 completion delegate on first use.
        If (Me.timbrarBase64OperationCompleted Is Nothing) Then
            Me.timbrarBase64OperationCompleted = AddressOf Me.OntimbrarBase64OperationCompleted
        End If
        Me.InvokeAsync("timbrarBase64", New Object() {usuario, password, cfdiBase64, zip, zipSpecified}, Me.timbrarBase64OperationCompleted, userState)
    End Sub
    
    Private Sub OntimbrarBase64OperationCompleted(ByVal arg As Object)
        ' Skips building arguments when timbrarBase64Completed has no handler.
        If (Not (Me.timbrarBase64CompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent timbrarBase64Completed(Me, New timbrarBase64CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:timbrar", RequestNamespace:="http://timbrado.ws.cfdi.solucionfactible.com", ResponseNamespace:="http://timbrado.ws.cfdi.solucionfactible.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function timbrar(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", IsNullable:=true)> ByVal cfdi() As Byte, ByVal zip As Boolean, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal zipSpecified As Boolean) As <System.Xml.Serialization.XmlElementAttribute("return", IsNullable:=true)> CFDICertificacion
        ' cfdi is a byte array that the serializer encodes to base64, which is what sets this
        ' apart from timbrarBase64. Passing bytes that are already base64 text would encode them a
        ' second time. The zip and zipSpecified rule is the same as in timbrarBase64.
        Dim results() As Object = Me.Invoke("timbrar", New Object() {usuario, password, cfdi, zip, zipSpecified})
        ' A nil return element gives Nothing rather than an exception.
        Return CType(results(0),CFDICertificacion)
    End Function
    
    '''<remarks/>
    Public Function Begintimbrar(ByVal usuario As String, ByVal password As String, ByVal cfdi() As Byte, ByVal zip As Boolean, ByVal zipSpecified As Boolean, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Same five arguments and order as timbrar.
        Return Me.BeginInvoke("timbrar", New Object() {usuario, password, cfdi, zip, zipSpecified}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function Endtimbrar(ByVal asyncResult As System.IAsyncResult) As CFDICertificacion
        ' Waits for completion if needed, then rethrows any call error.
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),CFDICertificacion)
    End Function
    
    '''<remarks/>
    Public Overloads Sub timbrarAsync(ByVal usuario As String, ByVal password As String, ByVal cfdi() As Byte, ByVal zip As Boolean, ByVal zipSpecified As Boolean)
        ' Forwards with Nothing as userState.
        Me.timbrarAsync(usuario, password, cfdi, zip, zipSpecified, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub timbrarAsync(ByVal usuario As String, ByVal password As String, ByVal cfdi() As Byte, ByVal zip As Boolean, ByVal zipSpecified As Boolean, ByVal userState As Object)
        ' Lazy, cached completion delegate for timbrar.
        If (Me.timbrarOperationCompleted Is Nothing) Then
            Me.timbrarOperationCompleted = AddressOf Me.OntimbrarOperationCompleted
        End If
        Me.InvokeAsync("timbrar", New Object() {usuario, password, cfdi, zip, zipSpecified}, Me.timbrarOperationCompleted, userState)
    End Sub
    
    Private Sub OntimbrarOperationCompleted(ByVal arg As Object)
        ' No handler attached means the result is discarded.
        If (Not (Me.timbrarCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Handlers must check Error before reading the result from timbrarCompletedEventArgs.
            RaiseEvent timbrarCompleted(Me, New timbrarCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:cancelarBase64", RequestNamespace:="http://timbrado.ws.cfdi.solucionfactible.com", ResponseNamespace:="http://timbrado.ws.cfdi.solucionfactible.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function cancelarBase64(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal password As String, <System.Xml.Serialization.XmlElementAttribute("uuids", IsNullable:=true)> ByVal uuids() As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal derCertCSDBase64 As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal derKeyCSDBase64 As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal contrasenaCSD As String) As <System.Xml.Serialization.XmlElementAttribute("return", IsNullable:=true)> CFDICancelacion
        ' Same message shape as cancelar, but the certificate and key arrive as caller-supplied
        ' strings instead of byte arrays, so the proxy performs no base64 encoding for them.
        Dim results() As Object = Me.Invoke("cancelarBase64", New Object() {usuario, password, uuids, derCertCSDBase64, derKeyCSDBase64, contrasenaCSD})
        Return CType(results(0),CFDICancelacion)
    End Function
    
    '''<remarks/>
    Public Function BegincancelarBase64(ByVal usuario As String, ByVal password As String, ByVal uuids() As String, ByVal derCertCSDBase64 As String, ByVal derKeyCSDBase64 As String, ByVal contrasenaCSD As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Same argument order as cancelarBase64.
        Return Me.BeginInvoke("cancelarBase64", New Object() {usuario, password, uuids, derCertCSDBase64, derKeyCSDBase64, contrasenaCSD}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndcancelarBase64(ByVal asyncResult As System.IAsyncResult) As CFDICancelacion
        ' Rethrows any error from the call started by BegincancelarBase64.
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),CFDICancelacion)
    End Function
    
    '''<remarks/>
    Public Overloads Sub cancelarBase64Async(ByVal usuario As String, ByVal password As String, ByVal uuids() As String, ByVal derCertCSDBase64 As String, ByVal derKeyCSDBase64 As String, ByVal contrasenaCSD As String)
        ' Forwards with Nothing as userState.
        Me.cancelarBase64Async(usuario, password, uuids, derCertCSDBase64, derKeyCSDBase64, contrasenaCSD, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub cancelarBase64Async(ByVal usuario As String, ByVal password As String, ByVal uuids() As String, ByVal derCertCSDBase64 As String, ByVal derKeyCSDBase64 As String, ByVal contrasenaCSD As String, ByVal userState As Object)
        ' Lazy, cached completion delegate for cancelarBase64.
        If (Me.cancelarBase64OperationCompleted Is Nothing) Then
            Me.cancelarBase64OperationCompleted = AddressOf Me.OncancelarBase64OperationCompleted
        End If
        Me.InvokeAsync("cancelarBase64", New Object() {usuario, password, uuids, derCertCSDBase64, derKeyCSDBase64, contrasenaCSD}, Me.cancelarBase64OperationCompleted, userState)
    End Sub
    
    Private Sub OncancelarBase64OperationCompleted(ByVal arg As Object)
        ' Skips work when cancelarBase64Completed has no handler.
        If (Not (Me.cancelarBase64CompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent cancelarBase64Completed(Me, New cancelarBase64CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    Public Shadows Sub CancelAsync(ByVal userState As Object)
        ' Shadows hides the base method by name rather than overriding it, but it only forwards,
        ' so the same cancellation runs whether called through this type or the base type. It
        ' targets the pending InvokeAsync call started with an equal userState. Calls made through
        ' the Begin or blocking forms are not among those pending calls.
        MyBase.CancelAsync(userState)
    End Sub
End Class
