Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SFCancelacion

    ''' <summary>
    ''' SOAP client of the cancellation service. Each operation has a blocking method, two async
    ''' overloads and a private callback that raises its Completed event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="CancelacionSoap11Binding", Namespace:="http://cancelacion.ws.cfdi.solucionfactible.com")>  _
    Public Class Cancelacion
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Each of the six operations has one such callback field. It stays Nothing until the first
        ''' ...Async call of that operation, which points it at the matching On...OperationCompleted
        ''' method; later calls reuse that same delegate.
        ''' </summary>
        Private cancelarOperationCompleted As System.Threading.SendOrPostCallback

        Private cancelarSectorPrimarioOperationCompleted As System.Threading.SendOrPostCallback

        Private cancelarAsincronoOperationCompleted As System.Threading.SendOrPostCallback

        Private enviarSolicitudCancelacionOperationCompleted As System.Threading.SendOrPostCallback

        Private enviarSolicitudCancelacionAsincronoOperationCompleted As System.Threading.SendOrPostCallback

        Private getStatusCancelacionAsincronaOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' False only while UseDefaultCredentials was switched on automatically by the constructor
        ''' for a localhost address. Any assignment through the UseDefaultCredentials property, or a
        ''' non-local starting address, sets it True. The Url setter reads it to decide whether it
        ''' may switch the credentials back off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean

        Public Sub New()
            MyBase.New
            ' The address comes from the application settings and is assigned through the
            ' shadowing Url setter below, not directly to the base property.
            Me.Url = My.MySettings.Default.AlmeVik_SFCancelacion_Cancelacion
            ' Example: a settings address with host localhost and port 8080 passes the test, so
            ' the current user's default credentials are turned on; any other address leaves the
            ' base default in place.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' Must come after the line above, because the shadowing UseDefaultCredentials
                ' setter has just set the flag to True; resetting it marks the choice as
                ' automatic, so a later move to a non-local Url can undo it.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local starting address counts as an explicit choice, so later Url changes
                ' never alter the credentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub

        ''' <summary>
        ''' Shadows the base Url so that changing the address can revoke credentials the constructor
        ''' enabled on its own. Code that holds this object through a base-class reference calls the
        ''' base property and skips this logic.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions are needed: the current address is local, the credentials
                ' were turned on automatically, and the new address is not local. Example:
                ' constructed on localhost port 8080 and then pointed at a remote host, default
                ' credentials are switched off. If the caller had set UseDefaultCredentials, or
                ' the new address is also local, they are kept. AndAlso stops early, so the new
                ' value is parsed only when the first two conditions hold.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly, so the explicit flag stays False; going
                    ' through Me.UseDefaultCredentials would record the choice as the caller's.
                    MyBase.UseDefaultCredentials = false
                End If
                ' Stored in every case, and only after the test, because the test reads the
                ' previous address from MyBase.Url.
                MyBase.Url = value
            End Set
        End Property

        ''' <summary>
        ''' Shadows the base property so that every assignment, even one that repeats the current
        ''' value, records that the caller chose the credentials.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' From here on, the Url setter leaves the credentials alone, whatever addresses
                ' follow.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property

        ''' <summary>
        ''' These events are raised only from the private On...OperationCompleted methods, that is,
        ''' after an ...Async call. The blocking methods return their result directly and never
        ''' raise them.
        ''' </summary>
        Public Event cancelarCompleted As cancelarCompletedEventHandler

        Public Event cancelarSectorPrimarioCompleted As cancelarSectorPrimarioCompletedEventHandler

        Public Event cancelarAsincronoCompleted As cancelarAsincronoCompletedEventHandler

        Public Event enviarSolicitudCancelacionCompleted As enviarSolicitudCancelacionCompletedEventHandler

        Public Event enviarSolicitudCancelacionAsincronoCompleted As enviarSolicitudCancelacionAsincronoCompletedEventHandler

        Public Event getStatusCancelacionAsincronaCompleted As getStatusCancelacionAsincronaCompletedEventHandler

        ''' <summary>
        ''' Blocking call: it returns only when the reply arrives, or it throws. The six values are
        ''' sent as wrapped document-literal elements under the request namespace, in this parameter
        ''' order. The certificate and key bytes are encoded as base64, and any Nothing argument is
        ''' written as an xsi:nil element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:cancelar", RequestNamespace:="http://cancelacion.ws.cfdi.solucionfactible.com", ResponseNamespace:="http://cancelacion.ws.cfdi.solucionfactible.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function cancelar(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal password As String, <System.Xml.Serialization.XmlElementAttribute("uuids", IsNullable:=true)> ByVal uuids() As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", IsNullable:=true)> ByVal derCertCSD() As Byte, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", IsNullable:=true)> ByVal derKeyCSD() As Byte, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal contrasenaCSD As String) As <System.Xml.Serialization.XmlElementAttribute("return", IsNullable:=true)> StatusCancelacionResponse
            ' The array order must match the parameter list, since Invoke maps entries to the
            ' method's parameters by position; a SOAP fault or transport error surfaces here as an
            ' exception.
            Dim results() As Object = Me.Invoke("cancelar", New Object() {usuario, password, uuids, derCertCSD, derKeyCSD, contrasenaCSD})
            ' Index 0 is the single return element; a nil return comes back as Nothing, so check
            ' it before reading its members.
            Return CType(results(0),StatusCancelacionResponse)
        End Function

        ''' <summary>
        ''' Shorthand that passes Nothing as userState.
        ''' </summary>
        Public Overloads Sub cancelarAsync(ByVal usuario As String, ByVal password As String, ByVal uuids() As String, ByVal derCertCSD() As Byte, ByVal derKeyCSD() As Byte, ByVal contrasenaCSD As String)
            Me.cancelarAsync(usuario, password, uuids, derCertCSD, derKeyCSD, contrasenaCSD, Nothing)
        End Sub

        Public Overloads Sub cancelarAsync(ByVal usuario As String, ByVal password As String, ByVal uuids() As String, ByVal derCertCSD() As Byte, ByVal derKeyCSD() As Byte, ByVal contrasenaCSD As String, ByVal userState As Object)
            ' Created on first use and then kept, so every later cancelarAsync call reuses the
            ' same delegate.
            If (Me.cancelarOperationCompleted Is Nothing) Then
                Me.cancelarOperationCompleted = AddressOf Me.OncancelarOperationCompleted
            End If
            ' Returns at once. When the reply arrives, the base class calls the cached callback
            ' with an InvokeCompletedEventArgs. The userState given here is what CancelAsync uses
            ' to identify this call, and handlers read it back from the event args.
            Me.InvokeAsync("cancelar", New Object() {usuario, password, uuids, derCertCSD, derKeyCSD, contrasenaCSD}, Me.cancelarOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Bridges the untyped completion of InvokeAsync to the typed cancelarCompleted event.
        ''' </summary>
        Private Sub OncancelarOperationCompleted(ByVal arg As Object)
            ' cancelarCompletedEvent is the hidden delegate field Visual Basic creates for the
            ' event; when no handler is attached, the reply is dropped without building event
            ' args.
            If (Not (Me.cancelarCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled are passed on rather than thrown here; the handler finds
                ' them in the args, and reading Result rethrows them.
                RaiseEvent cancelarCompleted(Me, New cancelarCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same parameters, order and return type as cancelar; only the operation name and SOAP
        ''' action differ.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:cancelarSectorPrimario", RequestNamespace:="http://cancelacion.ws.cfdi.solucionfactible.com", ResponseNamespace:="http://cancelacion.ws.cfdi.solucionfactible.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function cancelarSectorPrimario(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal password As String, <System.Xml.Serialization.XmlElementAttribute("uuids", IsNullable:=true)> ByVal uuids() As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", IsNullable:=true)> ByVal derCertCSD() As Byte, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", IsNullable:=true)> ByVal derKeyCSD() As Byte, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal contrasenaCSD As String) As <System.Xml.Serialization.XmlElementAttribute("return", IsNullable:=true)> StatusCancelacionResponse
            Dim results() As Object = Me.Invoke("cancelarSectorPrimario", New Object() {usuario, password, uuids, derCertCSD, derKeyCSD, contrasenaCSD})
            Return CType(results(0),StatusCancelacionResponse)
        End Function

        Public Overloads Sub cancelarSectorPrimarioAsync(ByVal usuario As String, ByVal password As String, ByVal uuids() As String, ByVal derCertCSD() As Byte, ByVal derKeyCSD() As Byte, ByVal contrasenaCSD As String)
            Me.cancelarSectorPrimarioAsync(usuario, password, uuids, derCertCSD, derKeyCSD, contrasenaCSD, Nothing)
        End Sub

        Public Overloads Sub cancelarSectorPrimarioAsync(ByVal usuario As String, ByVal password As String, ByVal uuids() As String, ByVal derCertCSD() As Byte, ByVal derKeyCSD() As Byte, ByVal contrasenaCSD As String, ByVal userState As Object)
            ' Created lazily and reused, as for cancelar.
            If (Me.cancelarSectorPrimarioOperationCompleted Is Nothing) Then
                Me.cancelarSectorPrimarioOperationCompleted = AddressOf Me.OncancelarSectorPrimarioOperationCompleted
            End If
            Me.InvokeAsync("cancelarSectorPrimario", New Object() {usuario, password, uuids, derCertCSD, derKeyCSD, contrasenaCSD}, Me.cancelarSectorPrimarioOperationCompleted, userState)
        End Sub

        Private Sub OncancelarSectorPrimarioOperationCompleted(ByVal arg As Object)
            ' Skips building event args when no handler is listening.
            If (Not (Me.cancelarSectorPrimarioCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent cancelarSectorPrimarioCompleted(Me, New cancelarSectorPrimarioCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same inputs as cancelar, but the reply is a CancelacionAsincronoResponse, which holds
        ''' only status and message, with no acuseSat.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:cancelarAsincrono", RequestNamespace:="http://cancelacion.ws.cfdi.solucionfactible.com", ResponseNamespace:="http://cancelacion.ws.cfdi.solucionfactible.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function cancelarAsincrono(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal password As String, <System.Xml.Serialization.XmlElementAttribute("uuids", IsNullable:=true)> ByVal uuids() As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", IsNullable:=true)> ByVal derCertCSD() As Byte, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", IsNullable:=true)> ByVal derKeyCSD() As Byte, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal contrasenaCSD As String) As <System.Xml.Serialization.XmlElementAttribute("return", IsNullable:=true)> CancelacionAsincronoResponse
            Dim results() As Object = Me.Invoke("cancelarAsincrono", New Object() {usuario, password, uuids, derCertCSD, derKeyCSD, contrasenaCSD})
            ' The cast yields the queued-request shape, so callers must not treat this result as a
            ' StatusCancelacionResponse.
            Return CType(results(0),CancelacionAsincronoResponse)
        End Function

        Public Overloads Sub cancelarAsincronoAsync(ByVal usuario As String, ByVal password As String, ByVal uuids() As String, ByVal derCertCSD() As Byte, ByVal derKeyCSD() As Byte, ByVal contrasenaCSD As String)
            Me.cancelarAsincronoAsync(usuario, password, uuids, derCertCSD, derKeyCSD, contrasenaCSD, Nothing)
        End Sub

        Public Overloads Sub cancelarAsincronoAsync(ByVal usuario As String, ByVal password As String, ByVal uuids() As String, ByVal derCertCSD() As Byte, ByVal derKeyCSD() As Byte, ByVal contrasenaCSD As String, ByVal userState As Object)
            If (Me.cancelarAsincronoOperationCompleted Is Nothing) Then
                Me.cancelarAsincronoOperationCompleted = AddressOf Me.OncancelarAsincronoOperationCompleted
            End If
            Me.InvokeAsync("cancelarAsincrono", New Object() {usuario, password, uuids, derCertCSD, derKeyCSD, contrasenaCSD}, Me.cancelarAsincronoOperationCompleted, userState)
        End Sub

        Private Sub OncancelarAsincronoOperationCompleted(ByVal arg As Object)
            If (Not (Me.cancelarAsincronoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent cancelarAsincronoCompleted(Me, New cancelarAsincronoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Takes three values instead of six: the credentials plus the whole cancellation request
        ''' as one byte array, sent as base64 text.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:enviarSolicitudCancelacion", RequestNamespace:="http://cancelacion.ws.cfdi.solucionfactible.com", ResponseNamespace:="http://cancelacion.ws.cfdi.solucionfactible.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function enviarSolicitudCancelacion(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", IsNullable:=true)> ByVal solicitudCancelacion() As Byte) As <System.Xml.Serialization.XmlElementAttribute("return", IsNullable:=true)> StatusCancelacionResponse
            ' A three-entry array, matching the three parameters in order.
            Dim results() As Object = Me.Invoke("enviarSolicitudCancelacion", New Object() {usuario, password, solicitudCancelacion})
            Return CType(results(0),StatusCancelacionResponse)
        End Function

        Public Overloads Sub enviarSolicitudCancelacionAsync(ByVal usuario As String, ByVal password As String, ByVal solicitudCancelacion() As Byte)
            Me.enviarSolicitudCancelacionAsync(usuario, password, solicitudCancelacion, Nothing)
        End Sub

        Public Overloads Sub enviarSolicitudCancelacionAsync(ByVal usuario As String, ByVal password As String, ByVal solicitudCancelacion() As Byte, ByVal userState As Object)
            If (Me.enviarSolicitudCancelacionOperationCompleted Is Nothing) Then
                Me.enviarSolicitudCancelacionOperationCompleted = AddressOf Me.OnenviarSolicitudCancelacionOperationCompleted
            End If
            Me.InvokeAsync("enviarSolicitudCancelacion", New Object() {usuario, password, solicitudCancelacion}, Me.enviarSolicitudCancelacionOperationCompleted, userState)
        End Sub

        Private Sub OnenviarSolicitudCancelacionOperationCompleted(ByVal arg As Object)
            If (Not (Me.enviarSolicitudCancelacionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent enviarSolicitudCancelacionCompleted(Me, New enviarSolicitudCancelacionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same three inputs as enviarSolicitudCancelacion, but it answers with
        ''' CancelacionAsincronoResponse, like cancelarAsincrono.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:enviarSolicitudCancelacionAsincrono", RequestNamespace:="http://cancelacion.ws.cfdi.solucionfactible.com", ResponseNamespace:="http://cancelacion.ws.cfdi.solucionfactible.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function enviarSolicitudCancelacionAsincrono(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", IsNullable:=true)> ByVal solicitudCancelacion() As Byte) As <System.Xml.Serialization.XmlElementAttribute("return", IsNullable:=true)> CancelacionAsincronoResponse
            Dim results() As Object = Me.Invoke("enviarSolicitudCancelacionAsincrono", New Object() {usuario, password, solicitudCancelacion})
            Return CType(results(0),CancelacionAsincronoResponse)
        End Function

        Public Overloads Sub enviarSolicitudCancelacionAsincronoAsync(ByVal usuario As String, ByVal password As String, ByVal solicitudCancelacion() As Byte)
            Me.enviarSolicitudCancelacionAsincronoAsync(usuario, password, solicitudCancelacion, Nothing)
        End Sub

        Public Overloads Sub enviarSolicitudCancelacionAsincronoAsync(ByVal usuario As String, ByVal password As String, ByVal solicitudCancelacion() As Byte, ByVal userState As Object)
            If (Me.enviarSolicitudCancelacionAsincronoOperationCompleted Is Nothing) Then
                Me.enviarSolicitudCancelacionAsincronoOperationCompleted = AddressOf Me.OnenviarSolicitudCancelacionAsincronoOperationCompleted
            End If
            Me.InvokeAsync("enviarSolicitudCancelacionAsincrono", New Object() {usuario, password, solicitudCancelacion}, Me.enviarSolicitudCancelacionAsincronoOperationCompleted, userState)
        End Sub

        Private Sub OnenviarSolicitudCancelacionAsincronoOperationCompleted(ByVal arg As Object)
            If (Not (Me.enviarSolicitudCancelacionAsincronoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent enviarSolicitudCancelacionAsincronoCompleted(Me, New enviarSolicitudCancelacionAsincronoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Takes a single uuid string, not an array, and answers with StatusCancelacionResponse, so
        ''' the reply may carry acuseSat.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:getStatusCancelacionAsincrona", RequestNamespace:="http://cancelacion.ws.cfdi.solucionfactible.com", ResponseNamespace:="http://cancelacion.ws.cfdi.solucionfactible.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getStatusCancelacionAsincrona(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal uuid As String) As <System.Xml.Serialization.XmlElementAttribute("return", IsNullable:=true)> StatusCancelacionResponse
            Dim results() As Object = Me.Invoke("getStatusCancelacionAsincrona", New Object() {usuario, password, uuid})
            Return CType(results(0),StatusCancelacionResponse)
        End Function

        Public Overloads Sub getStatusCancelacionAsincronaAsync(ByVal usuario As String, ByVal password As String, ByVal uuid As String)
            Me.getStatusCancelacionAsincronaAsync(usuario, password, uuid, Nothing)
        End Sub

        Public Overloads Sub getStatusCancelacionAsincronaAsync(ByVal usuario As String, ByVal password As String, ByVal uuid As String, ByVal userState As Object)
            If (Me.getStatusCancelacionAsincronaOperationCompleted Is Nothing) Then
                Me.getStatusCancelacionAsincronaOperationCompleted = AddressOf Me.OngetStatusCancelacionAsincronaOperationCompleted
            End If
            Me.InvokeAsync("getStatusCancelacionAsincrona", New Object() {usuario, password, uuid}, Me.getStatusCancelacionAsincronaOperationCompleted, userState)
        End Sub

        Private Sub OngetStatusCancelacionAsincronaOperationCompleted(ByVal arg As Object)
            If (Not (Me.getStatusCancelacionAsincronaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getStatusCancelacionAsincronaCompleted(Me, New getStatusCancelacionAsincronaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Shadows the base method and forwards to it unchanged. userState must be the object
        ''' passed to one of the ...Async overloads; the matching completion then carries Cancelled,
        ''' and reading Result throws.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub

        ''' <summary>
        ''' True only for host localhost, compared without regard to case, on a port of 1024 or
        ''' above. The constructor and the Url setter use it to decide on default credentials.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing and String.Empty return False here, before the Uri constructor would reject
            ' them.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' Any other value is parsed as an absolute URI. A relative or malformed address throws
            ' UriFormatException, either from the constructor or from the Url setter when it
            ' reaches this check.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Example: host localhost on port 8080 gives True. The same host on the default HTTP
            ' port 80 gives False, and so does a numeric loopback address, because only the host
            ' name is compared.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class

    ''' <summary>
    ''' Response shape for status-returning cancellation calls. The XmlType namespace must match the
    ''' service schema, or XmlSerializer will not bind the response elements to this class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://response.cancelacion.commons.timbrado.solucionfactible.com/xsd")>  _
    Public Class StatusCancelacionResponse

        ''' <summary>
        ''' Holds the decoded bytes of the base64 acuseSat element; it stays Nothing when the reply
        ''' had that element nil or absent.
        ''' </summary>
        Private acuseSatField() As Byte

        Private mensajeField As String

        ''' <summary>
        ''' Reads as 0 when the element is missing; see statusSpecified.
        ''' </summary>
        Private statusField As Integer

        ''' <summary>
        ''' Backs statusSpecified; it stays False until set or until a read finds a status element.
        ''' </summary>
        Private statusFieldSpecified As Boolean

        ''' <summary>
        ''' Sent as base64 text. IsNullable writes a Nothing array as an xsi:nil element instead of
        ''' omitting it, and a nil element reads back as Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", IsNullable:=true)>  _
        Public Property acuseSat() As Byte()
            Get
                Return Me.acuseSatField
            End Get
            Set
                Me.acuseSatField = value
            End Set
        End Property

        ''' <summary>
        ''' Same nil handling: Nothing round-trips as an xsi:nil element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property mensaje() As String
            Get
                Return Me.mensajeField
            End Get
            Set
                Me.mensajeField = value
            End Set
        End Property

        ''' <summary>
        ''' Written only while statusSpecified is True, so code that builds a response by hand must
        ''' set both.
        ''' </summary>
        Public Property status() As Integer
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer pairs this with status. When False, status is left out on write. After a
        ''' read, it tells whether the element was present. Because status is an Integer, a value of
        ''' 0 alone cannot tell a missing status from a real 0, so check this flag first.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property statusSpecified() As Boolean
            Get
                Return Me.statusFieldSpecified
            End Get
            Set
                Me.statusFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Answer to a cancellation request that is queued, not yet done: it carries no
    ''' acknowledgement, only the status of the request and its message.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://response.cancelacion.commons.timbrado.solucionfactible.com/xsd")>  _
    Public Class CancelacionAsincronoResponse

        Private mensajeField As String

        ''' <summary>
        ''' Same pairing as StatusCancelacionResponse.status: a 0 is ambiguous until statusSpecified
        ''' is checked.
        ''' </summary>
        Private statusField As Integer

        Private statusFieldSpecified As Boolean

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property mensaje() As String
            Get
                Return Me.mensajeField
            End Get
            Set
                Me.mensajeField = value
            End Set
        End Property

        Public Property status() As Integer
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag out of the XML. XmlSerializer sets it on read when status is
        ''' present and checks it on write.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property statusSpecified() As Boolean
            Get
                Return Me.statusFieldSpecified
            End Get
            Set
                Me.statusFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Built only by OngetStatusCancelacionAsincronaOperationCompleted and handed to
    ''' getStatusCancelacionAsincronaCompleted handlers.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getStatusCancelacionAsincronaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' The deserialized reply values from InvokeCompletedEventArgs.Results; only index 0 is
        ''' read, and only after the error and cancellation check.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Friend, so only code in this assembly creates these. The exception, cancelled and
        ''' userState values go to the base class, which Result checks before use.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As StatusCancelacionResponse
            Get
                ' Throws if the call failed or was cancelled, wrapping the original error. In
                ' those cases results is never read, since it may hold nothing.
                Me.RaiseExceptionIfNecessary
                ' The service call has a single return value, found at index 0. Any other type
                ' there raises InvalidCastException.
                Return CType(Me.results(0),StatusCancelacionResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same pattern for cancelarSectorPrimario, whose reply is a StatusCancelacionResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class cancelarSectorPrimarioCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As StatusCancelacionResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),StatusCancelacionResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries the queued-request reply of enviarSolicitudCancelacionAsincrono to its Completed
    ''' handlers.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class enviarSolicitudCancelacionAsincronoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Unlike the status-based results, this call returns CancelacionAsincronoResponse, and so
        ''' does cancelarAsincrono.
        ''' </summary>
        Public ReadOnly Property Result() As CancelacionAsincronoResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CancelacionAsincronoResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Typed args for enviarSolicitudCancelacionCompleted; the reply is a
    ''' StatusCancelacionResponse, as for cancelar.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class enviarSolicitudCancelacionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As StatusCancelacionResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),StatusCancelacionResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Typed args for cancelarCompleted. The class of the same name outside this namespace block
    ''' returns CFDICancelacion, so qualify the name when both are in scope.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class cancelarCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As StatusCancelacionResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),StatusCancelacionResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Typed args for cancelarAsincronoCompleted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class cancelarAsincronoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Returns the queued-request shape, matching the blocking cancelarAsincrono.
        ''' </summary>
        Public ReadOnly Property Result() As CancelacionAsincronoResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CancelacionAsincronoResponse)
            End Get
        End Property
    End Class

End Namespace
