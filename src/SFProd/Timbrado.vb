' Wraps a SOAP 1.1 endpoint as a typed client, taking the endpoint address from application
' settings. Each remote operation gets a blocking function and a pair of event-based async
' methods. The blocking function calls the base class's Invoke and casts the first result. The
' async methods call InvokeAsync with a cached SendOrPostCallback, whose private handler unpacks
' InvokeCompletedEventArgs and raises the matching typed Completed event; async callers must
' subscribe before the reply arrives or the result is dropped. The shadowed Url and
' UseDefaultCredentials properties share one flag: credentials enabled automatically for a
' localhost endpoint are disabled again when the address moves elsewhere, unless a caller set
' them.
Namespace SFProd

    ''' <summary>
    ''' The binding namespace here and the request and response namespaces on every method must
    ''' agree with the service description, because the serializer writes request elements and
    ''' matches reply elements by them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="TimbradoSoap11Binding", [Namespace]:="http://timbrado.ws.cfdi.solucionfactible.com")>  _
    Public Class Timbrado
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Each of the seven callback fields stays Nothing until the first async call of its
        ''' operation, which stores a delegate to the matching private handler; later calls reuse
        ''' that delegate instead of creating another.
        ''' </summary>
        Private cancelarPorNotaCreditoOperationCompleted As System.Threading.SendOrPostCallback

        Private cancelarViaCSDAlmacenadoOperationCompleted As System.Threading.SendOrPostCallback

        Private enviarSolicitudCancelacionOperationCompleted As System.Threading.SendOrPostCallback

        Private cancelarOperationCompleted As System.Threading.SendOrPostCallback

        Private timbrarBase64OperationCompleted As System.Threading.SendOrPostCallback

        Private timbrarOperationCompleted As System.Threading.SendOrPostCallback

        Private cancelarBase64OperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' Tells the Url setter whether to leave UseDefaultCredentials alone. It is False only
        ''' while the credentials are the ones the constructor switched on for a localhost address.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean

        Public Sub New()
            MyBase.New
            ' The value goes through the shadowed Url setter below. A non-empty value that is not
            ' an absolute URI makes the System.Uri check on the next line throw, so construction
            ' fails.
            Me.Url = My.MySettings.Default.AlmeVik_SFProd_Timbrado
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' Must come after the previous line, because the shadowed UseDefaultCredentials
                ' setter marks the flag True; clearing it here records that the credentials were
                ' enabled automatically rather than by a caller.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local address the flag starts True, so later Url changes never touch
                ' UseDefaultCredentials on this path.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub

        ''' <summary>
        ''' Shadowed so that every address change, including the one in the constructor, passes
        ''' through the credential check before reaching the base property.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Credentials are dropped only when three things hold: the current address is
                ' local, the credentials were auto-enabled, and the new address is not local.
                ' AndAlso stops at the first False, so the new value is parsed as a Uri only when
                ' the first two hold. Example: moving from localhost:8080 to localhost:9090 keeps
                ' the credentials, because both addresses are local.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes through MyBase so the flag is not flipped to True; going through the
                    ' shadowed property would record this automatic change as a caller's choice.
                    MyBase.UseDefaultCredentials = false
                End If
                ' Assigned last because the checks above compare against the old address still
                ' held in MyBase.Url.
                MyBase.Url = value
            End Set
        End Property

        ''' <summary>
        ''' Shadowed so that any assignment, True or False, marks the choice as explicit; from then
        ''' on the Url setter never overrides it.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property

        ''' <summary>
        ''' Each Completed event is raised by its private handler after the matching Async call
        ''' finishes. The event args carry the result, any error, the cancellation state and the
        ''' userState. Without a subscriber, the completion is ignored.
        ''' </summary>
        Public Event cancelarPorNotaCreditoCompleted As cancelarPorNotaCreditoCompletedEventHandler

        Public Event cancelarViaCSDAlmacenadoCompleted As cancelarViaCSDAlmacenadoCompletedEventHandler

        Public Event enviarSolicitudCancelacionCompleted As enviarSolicitudCancelacionCompletedEventHandler

        Public Event cancelarCompleted As cancelarCompletedEventHandler

        Public Event timbrarBase64Completed As timbrarBase64CompletedEventHandler

        Public Event timbrarCompleted As timbrarCompletedEventHandler

        Public Event cancelarBase64Completed As cancelarBase64CompletedEventHandler

        ''' <summary>
        ''' Document/literal wrapped: the parameters become child elements of one wrapper element in
        ''' the request namespace, and the urn string is sent as the SOAP action. IsNullable makes a
        ''' Nothing argument travel as a nil element instead of being left out, and base64Binary
        ''' writes each byte array as base64 text.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:cancelarPorNotaCredito", RequestNamespace:="http://timbrado.ws.cfdi.solucionfactible.com", ResponseNamespace:="http://timbrado.ws.cfdi.solucionfactible.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function cancelarPorNotaCredito(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal uuid As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", IsNullable:=true)> ByVal derCertCSD() As Byte, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", IsNullable:=true)> ByVal derKeyCSD() As Byte, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal contrasenaCSD As String) As <System.Xml.Serialization.XmlElementAttribute("return", IsNullable:=true)> CFDIResultadoCertificacion
            ' Invoke matches array entries to the declared parameters by position, so the order
            ' here must follow the signature exactly. Element 0 of the results holds the
            ' deserialized return element, and a SOAP fault from the service surfaces as a
            ' SoapException.
            Dim results() As Object = Me.Invoke("cancelarPorNotaCredito", New Object() {usuario, password, uuid, derCertCSD, derKeyCSD, contrasenaCSD})
            Return CType(results(0),CFDIResultadoCertificacion)
        End Function

        ''' <summary>
        ''' Passes Nothing as userState, which is enough for a single pending call. A distinct
        ''' userState is what lets a caller tell concurrent calls apart in the Completed event and
        ''' cancel one through CancelAsync.
        ''' </summary>
        Public Overloads Sub cancelarPorNotaCreditoAsync(ByVal usuario As String, ByVal password As String, ByVal uuid As String, ByVal derCertCSD() As Byte, ByVal derKeyCSD() As Byte, ByVal contrasenaCSD As String)
            Me.cancelarPorNotaCreditoAsync(usuario, password, uuid, derCertCSD, derKeyCSD, contrasenaCSD, Nothing)
        End Sub

        Public Overloads Sub cancelarPorNotaCreditoAsync(ByVal usuario As String, ByVal password As String, ByVal uuid As String, ByVal derCertCSD() As Byte, ByVal derKeyCSD() As Byte, ByVal contrasenaCSD As String, ByVal userState As Object)
            ' Creates the callback on first use only; the same delegate then serves every later
            ' call of this operation.
            If (Me.cancelarPorNotaCreditoOperationCompleted Is Nothing) Then
                Me.cancelarPorNotaCreditoOperationCompleted = AddressOf Me.OncancelarPorNotaCreditoOperationCompleted
            End If
            ' Returns without waiting. The reply, error or cancellation arrives later through the
            ' stored callback, which the base class's async machinery posts back as the
            ' SendOrPostCallback type implies.
            Me.InvokeAsync("cancelarPorNotaCredito", New Object() {usuario, password, uuid, derCertCSD, derKeyCSD, contrasenaCSD}, Me.cancelarPorNotaCreditoOperationCompleted, userState)
        End Sub

        Private Sub OncancelarPorNotaCreditoOperationCompleted(ByVal arg As Object)
            ' The test reads the implicit backing field that Visual Basic declares for the
            ' cancelarPorNotaCreditoCompleted event, so it is Nothing exactly when no handler is
            ' attached.
            If (Not (Me.cancelarPorNotaCreditoCompletedEvent) Is Nothing) Then
                ' The argument is the InvokeCompletedEventArgs object that the base class builds.
                ' Its Results array is handed to the typed args unchanged, together with the
                ' error, the cancellation flag and the userState.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent cancelarPorNotaCreditoCompleted(Me, New cancelarPorNotaCreditoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Unlike cancelar, this operation sends no certificate, key or password bytes, only the
        ''' credentials, rfcEmisor and uuids. XmlElement on the uuids array writes each entry as a
        ''' separate sibling uuids element with no enclosing wrapper.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:cancelarViaCSDAlmacenado", RequestNamespace:="http://timbrado.ws.cfdi.solucionfactible.com", ResponseNamespace:="http://timbrado.ws.cfdi.solucionfactible.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function cancelarViaCSDAlmacenado(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal rfcEmisor As String, <System.Xml.Serialization.XmlElementAttribute("uuids", IsNullable:=true)> ByVal uuids() As String) As <System.Xml.Serialization.XmlElementAttribute("return", IsNullable:=true)> CFDICancelacion
            ' Four positional values, matching the four declared parameters.
            Dim results() As Object = Me.Invoke("cancelarViaCSDAlmacenado", New Object() {usuario, password, rfcEmisor, uuids})
            Return CType(results(0),CFDICancelacion)
        End Function

        Public Overloads Sub cancelarViaCSDAlmacenadoAsync(ByVal usuario As String, ByVal password As String, ByVal rfcEmisor As String, ByVal uuids() As String)
            Me.cancelarViaCSDAlmacenadoAsync(usuario, password, rfcEmisor, uuids, Nothing)
        End Sub

        Public Overloads Sub cancelarViaCSDAlmacenadoAsync(ByVal usuario As String, ByVal password As String, ByVal rfcEmisor As String, ByVal uuids() As String, ByVal userState As Object)
            If (Me.cancelarViaCSDAlmacenadoOperationCompleted Is Nothing) Then
                Me.cancelarViaCSDAlmacenadoOperationCompleted = AddressOf Me.OncancelarViaCSDAlmacenadoOperationCompleted
            End If
            ' Same pattern as the other async methods: the cached callback, the positional
            ' argument array and the caller's userState.
            Me.InvokeAsync("cancelarViaCSDAlmacenado", New Object() {usuario, password, rfcEmisor, uuids}, Me.cancelarViaCSDAlmacenadoOperationCompleted, userState)
        End Sub

        Private Sub OncancelarViaCSDAlmacenadoOperationCompleted(ByVal arg As Object)
            If (Not (Me.cancelarViaCSDAlmacenadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent cancelarViaCSDAlmacenadoCompleted(Me, New cancelarViaCSDAlmacenadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Sends one byte array, written as base64 text, together with the credentials; this proxy
        ''' neither builds nor checks its content.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:enviarSolicitudCancelacion", RequestNamespace:="http://timbrado.ws.cfdi.solucionfactible.com", ResponseNamespace:="http://timbrado.ws.cfdi.solucionfactible.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function enviarSolicitudCancelacion(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", IsNullable:=true)> ByVal solicitudCancelacion() As Byte) As <System.Xml.Serialization.XmlElementAttribute("return", IsNullable:=true)> CFDICancelacion
            ' The reply is cast to the same result type that the other cancellation operations
            ' return.
            Dim results() As Object = Me.Invoke("enviarSolicitudCancelacion", New Object() {usuario, password, solicitudCancelacion})
            Return CType(results(0),CFDICancelacion)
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
        ''' Carries the certificate and key as byte arrays, which the serializer base64-encodes.
        ''' cancelarBase64 has the same shape, but there the caller passes strings it has already
        ''' encoded.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:cancelar", RequestNamespace:="http://timbrado.ws.cfdi.solucionfactible.com", ResponseNamespace:="http://timbrado.ws.cfdi.solucionfactible.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function cancelar(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal password As String, <System.Xml.Serialization.XmlElementAttribute("uuids", IsNullable:=true)> ByVal uuids() As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", IsNullable:=true)> ByVal derCertCSD() As Byte, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", IsNullable:=true)> ByVal derKeyCSD() As Byte, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal contrasenaCSD As String) As <System.Xml.Serialization.XmlElementAttribute("return", IsNullable:=true)> CFDICancelacion
            Dim results() As Object = Me.Invoke("cancelar", New Object() {usuario, password, uuids, derCertCSD, derKeyCSD, contrasenaCSD})
            Return CType(results(0),CFDICancelacion)
        End Function

        Public Overloads Sub cancelarAsync(ByVal usuario As String, ByVal password As String, ByVal uuids() As String, ByVal derCertCSD() As Byte, ByVal derKeyCSD() As Byte, ByVal contrasenaCSD As String)
            Me.cancelarAsync(usuario, password, uuids, derCertCSD, derKeyCSD, contrasenaCSD, Nothing)
        End Sub

        Public Overloads Sub cancelarAsync(ByVal usuario As String, ByVal password As String, ByVal uuids() As String, ByVal derCertCSD() As Byte, ByVal derKeyCSD() As Byte, ByVal contrasenaCSD As String, ByVal userState As Object)
            If (Me.cancelarOperationCompleted Is Nothing) Then
                Me.cancelarOperationCompleted = AddressOf Me.OncancelarOperationCompleted
            End If
            Me.InvokeAsync("cancelar", New Object() {usuario, password, uuids, derCertCSD, derKeyCSD, contrasenaCSD}, Me.cancelarOperationCompleted, userState)
        End Sub

        Private Sub OncancelarOperationCompleted(ByVal arg As Object)
            If (Not (Me.cancelarCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent cancelarCompleted(Me, New cancelarCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' zipSpecified is excluded from the XML by XmlIgnore. Under the XmlSerializer Specified
        ''' convention, it decides whether zip is written at all. Example: zip True with
        ''' zipSpecified False sends no zip element, so the service sees the option as absent.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:timbrarBase64", RequestNamespace:="http://timbrado.ws.cfdi.solucionfactible.com", ResponseNamespace:="http://timbrado.ws.cfdi.solucionfactible.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function timbrarBase64(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal cfdiBase64 As String, ByVal zip As Boolean, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal zipSpecified As Boolean) As <System.Xml.Serialization.XmlElementAttribute("return", IsNullable:=true)> CFDICertificacion
            ' zipSpecified stays in the array because Invoke expects one entry for each declared
            ' parameter, even one that is never serialized.
            Dim results() As Object = Me.Invoke("timbrarBase64", New Object() {usuario, password, cfdiBase64, zip, zipSpecified})
            Return CType(results(0),CFDICertificacion)
        End Function

        Public Overloads Sub timbrarBase64Async(ByVal usuario As String, ByVal password As String, ByVal cfdiBase64 As String, ByVal zip As Boolean, ByVal zipSpecified As Boolean)
            Me.timbrarBase64Async(usuario, password, cfdiBase64, zip, zipSpecified, Nothing)
        End Sub

        Public Overloads Sub timbrarBase64Async(ByVal usuario As String, ByVal password As String, ByVal cfdiBase64 As String, ByVal zip As Boolean, ByVal zipSpecified As Boolean, ByVal userState As Object)
            If (Me.timbrarBase64OperationCompleted Is Nothing) Then
                Me.timbrarBase64OperationCompleted = AddressOf Me.OntimbrarBase64OperationCompleted
            End If
            ' The async path forwards zipSpecified in the same position, so the omit-or-send
            ' behaviour matches the blocking call.
            Me.InvokeAsync("timbrarBase64", New Object() {usuario, password, cfdiBase64, zip, zipSpecified}, Me.timbrarBase64OperationCompleted, userState)
        End Sub

        Private Sub OntimbrarBase64OperationCompleted(ByVal arg As Object)
            If (Not (Me.timbrarBase64CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent timbrarBase64Completed(Me, New timbrarBase64CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same request shape as timbrarBase64, except cfdi is a byte array that the serializer
        ''' encodes, rather than a string the caller has already encoded; both return the same type.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:timbrar", RequestNamespace:="http://timbrado.ws.cfdi.solucionfactible.com", ResponseNamespace:="http://timbrado.ws.cfdi.solucionfactible.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function timbrar(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", IsNullable:=true)> ByVal cfdi() As Byte, ByVal zip As Boolean, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal zipSpecified As Boolean) As <System.Xml.Serialization.XmlElementAttribute("return", IsNullable:=true)> CFDICertificacion
            ' Five values in declaration order, with zipSpecified fifth, as in timbrarBase64.
            Dim results() As Object = Me.Invoke("timbrar", New Object() {usuario, password, cfdi, zip, zipSpecified})
            Return CType(results(0),CFDICertificacion)
        End Function

        Public Overloads Sub timbrarAsync(ByVal usuario As String, ByVal password As String, ByVal cfdi() As Byte, ByVal zip As Boolean, ByVal zipSpecified As Boolean)
            Me.timbrarAsync(usuario, password, cfdi, zip, zipSpecified, Nothing)
        End Sub

        Public Overloads Sub timbrarAsync(ByVal usuario As String, ByVal password As String, ByVal cfdi() As Byte, ByVal zip As Boolean, ByVal zipSpecified As Boolean, ByVal userState As Object)
            If (Me.timbrarOperationCompleted Is Nothing) Then
                Me.timbrarOperationCompleted = AddressOf Me.OntimbrarOperationCompleted
            End If
            Me.InvokeAsync("timbrar", New Object() {usuario, password, cfdi, zip, zipSpecified}, Me.timbrarOperationCompleted, userState)
        End Sub

        Private Sub OntimbrarOperationCompleted(ByVal arg As Object)
            If (Not (Me.timbrarCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent timbrarCompleted(Me, New timbrarCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The two certificate and key strings are copied into the request as they are, with no
        ''' encoding here, so the caller must supply base64 text.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:cancelarBase64", RequestNamespace:="http://timbrado.ws.cfdi.solucionfactible.com", ResponseNamespace:="http://timbrado.ws.cfdi.solucionfactible.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function cancelarBase64(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal password As String, <System.Xml.Serialization.XmlElementAttribute("uuids", IsNullable:=true)> ByVal uuids() As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal derCertCSDBase64 As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal derKeyCSDBase64 As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal contrasenaCSD As String) As <System.Xml.Serialization.XmlElementAttribute("return", IsNullable:=true)> CFDICancelacion
            Dim results() As Object = Me.Invoke("cancelarBase64", New Object() {usuario, password, uuids, derCertCSDBase64, derKeyCSDBase64, contrasenaCSD})
            Return CType(results(0),CFDICancelacion)
        End Function

        Public Overloads Sub cancelarBase64Async(ByVal usuario As String, ByVal password As String, ByVal uuids() As String, ByVal derCertCSDBase64 As String, ByVal derKeyCSDBase64 As String, ByVal contrasenaCSD As String)
            Me.cancelarBase64Async(usuario, password, uuids, derCertCSDBase64, derKeyCSDBase64, contrasenaCSD, Nothing)
        End Sub

        Public Overloads Sub cancelarBase64Async(ByVal usuario As String, ByVal password As String, ByVal uuids() As String, ByVal derCertCSDBase64 As String, ByVal derKeyCSDBase64 As String, ByVal contrasenaCSD As String, ByVal userState As Object)
            If (Me.cancelarBase64OperationCompleted Is Nothing) Then
                Me.cancelarBase64OperationCompleted = AddressOf Me.OncancelarBase64OperationCompleted
            End If
            Me.InvokeAsync("cancelarBase64", New Object() {usuario, password, uuids, derCertCSDBase64, derKeyCSDBase64, contrasenaCSD}, Me.cancelarBase64OperationCompleted, userState)
        End Sub

        Private Sub OncancelarBase64OperationCompleted(ByVal arg As Object)
            If (Not (Me.cancelarBase64CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent cancelarBase64Completed(Me, New cancelarBase64CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The base CancelAsync is protected, and shadowing exposes it publicly. Passing the
        ''' userState given to an Async call cancels that call, and its Completed event then reports
        ''' Cancelled.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub

        ''' <summary>
        ''' Returns True only for an absolute URI whose host equals localhost, in any letter case,
        ''' and whose port is 1024 or higher; any other host string, including a numeric loopback
        ''' address, gives False.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing and the empty-string instance return False before any parsing, so an unset
            ' address never throws here.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A string that is not an absolute URI makes the System.Uri constructor throw a
            ' UriFormatException, which propagates to the constructor or Url setter that asked.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class

End Namespace
