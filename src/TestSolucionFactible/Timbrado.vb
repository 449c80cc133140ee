Namespace TestSolucionFactible
    
    ''' <summary>
    ''' Client proxy for the SOAP binding named in this attribute. Each service operation appears in
    ''' four parts: a blocking function that calls Invoke, a pair of Async overloads that call
    ''' InvokeAsync, a private completion callback, and a public Completed event. Invoke finds the
    ''' operation by the method name passed as a string, so renaming a method also means changing
    ''' that string. The request element names come from the parameter names, so renaming a
    ''' parameter changes the XML the service receives.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="TimbradoSoap11Binding", [Namespace]:="http://timbrado.ws.cfdi.solucionfactible.com")>  _
    Public Class Timbrado
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' This is one cached completion delegate per operation. Each stays Nothing until the first
        ''' asynchronous call of its operation, and is then reused. The synchronous functions do not
        ''' use these fields.
        ''' </summary>
        Private cancelarPorNotaCreditoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private cancelarViaCSDAlmacenadoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private enviarSolicitudCancelacionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private cancelarOperationCompleted As System.Threading.SendOrPostCallback
        
        Private timbrarBase64OperationCompleted As System.Threading.SendOrPostCallback
        
        Private timbrarOperationCompleted As System.Threading.SendOrPostCallback
        
        Private cancelarBase64OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This records whether the caller set UseDefaultCredentials. It stays false only when the
        ''' constructor enabled them for a local endpoint. While it is false, the Url setter may
        ''' switch them off again.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' The endpoint comes from application settings. Default Windows credentials are enabled
        ''' only for a local endpoint and are marked as not chosen by the caller.
        ''' </summary>
        Public Sub New()
            ' The base constructor runs first, so the base Url and credentials hold their defaults
            ' before the settings value is applied below.
            MyBase.New
            ' Assigning here runs the shadowed Url setter. The explicit flag is still False at
            ' this point, so whether that setter touches the credentials depends only on the old
            ' and new URLs.
            Me.Url = My.MySettings.Default.AlmeVik_TestSolucionFactible_Timbrado
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This assignment goes through the shadowed property, which sets the explicit flag
                ' to True. The next line must run after it to put the flag back to False.
                ' Otherwise a later move to a remote URL would keep the default credentials.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local endpoint the credentials are left at the base default and the
                ' flag becomes True. As a result, later Url changes on this instance leave
                ' UseDefaultCredentials alone.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' The property is shadowed, not overridden, so this credential logic runs only through a
        ''' Timbrado-typed reference. Setting Url through a base-class reference bypasses it.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' The old URL is tested before the assignment below, so default credentials are
                ' dropped only when moving from a local endpoint to a non-local one, and only if
                ' they were turned on automatically. A caller's explicit choice is never
                ' overridden. A malformed new value makes the Uri parse throw here, and the URL is
                ' left unchanged.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes the base property directly so the explicit flag stays false.
                    ' Going through the shadowed property would mark the choice as explicit.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Like Url, this property is shadowed. An assignment through a base-class reference
        ''' changes the credentials without setting the explicit flag, so a later Url change can
        ''' still turn them off.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any assignment counts as explicit, even one that repeats the current value. From
                ' then on, URL changes never touch the credentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each event is raised by its private completion callback after the matching Async call
        ''' finishes. Its arguments carry the results array, any error, the cancelled flag and the
        ''' userState given to the Async overload.
        ''' </summary>
        Public Event cancelarPorNotaCreditoCompleted As cancelarPorNotaCreditoCompletedEventHandler
        
        Public Event cancelarViaCSDAlmacenadoCompleted As cancelarViaCSDAlmacenadoCompletedEventHandler
        
        Public Event enviarSolicitudCancelacionCompleted As enviarSolicitudCancelacionCompletedEventHandler
        
        Public Event cancelarCompleted As cancelarCompletedEventHandler
        
        Public Event timbrarBase64Completed As timbrarBase64CompletedEventHandler
        
        Public Event timbrarCompleted As timbrarCompletedEventHandler
        
        Public Event cancelarBase64Completed As cancelarBase64CompletedEventHandler
        
        ''' <summary>
        ''' With Literal use and Wrapped style, the parameters become child elements of one element
        ''' named after the method, in the request namespace, and the urn value is sent as the
        ''' SOAPAction. IsNullable:=true sends a Nothing string or array as an element marked
        ''' xsi:nil instead of leaving it out. base64Binary makes the byte arrays travel as Base64
        ''' text.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:cancelarPorNotaCredito", RequestNamespace:="http://timbrado.ws.cfdi.solucionfactible.com", ResponseNamespace:="http://timbrado.ws.cfdi.solucionfactible.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function cancelarPorNotaCredito(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal uuid As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", IsNullable:=true)> ByVal derCertCSD() As Byte, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", IsNullable:=true)> ByVal derKeyCSD() As Byte, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal contrasenaCSD As String) As <System.Xml.Serialization.XmlElementAttribute("return", IsNullable:=true)> CFDIResultadoCertificacion
            ' The operation name must match the SoapDocumentMethod attribute. The array order must
            ' match the parameter list, because the serializer maps values by position. The first
            ' result element is the "return" value.
            Dim results() As Object = Me.Invoke("cancelarPorNotaCredito", New Object() {usuario, password, uuid, derCertCSD, derKeyCSD, contrasenaCSD})
            ' Invoke throws a SoapException when the service returns a fault, so a fault never
            ' reaches this cast. A nil "return" element leaves results(0) as Nothing, and the
            ' function then returns Nothing.
            Return CType(results(0),CFDIResultadoCertificacion)
        End Function
        
        ''' <summary>
        ''' This overload passes Nothing as userState. Completion handlers then receive Nothing, and
        ''' CancelAsync(Nothing) is the way to target such a call.
        ''' </summary>
        Public Overloads Sub cancelarPorNotaCreditoAsync(ByVal usuario As String, ByVal password As String, ByVal uuid As String, ByVal derCertCSD() As Byte, ByVal derKeyCSD() As Byte, ByVal contrasenaCSD As String)
            Me.cancelarPorNotaCreditoAsync(usuario, password, uuid, derCertCSD, derKeyCSD, contrasenaCSD, Nothing)
        End Sub
        
        Public Overloads Sub cancelarPorNotaCreditoAsync(ByVal usuario As String, ByVal password As String, ByVal uuid As String, ByVal derCertCSD() As Byte, ByVal derKeyCSD() As Byte, ByVal contrasenaCSD As String, ByVal userState As Object)
            ' The callback delegate is created once on first use and reused by every later
            ' asynchronous call of this operation.
            If (Me.cancelarPorNotaCreditoOperationCompleted Is Nothing) Then
                Me.cancelarPorNotaCreditoOperationCompleted = AddressOf Me.OncancelarPorNotaCreditoOperationCompleted
            End If
            ' The completion callback is posted through the synchronization context captured when
            ' the call starts. A call started from a Windows Forms thread therefore completes on
            ' that thread.
            Me.InvokeAsync("cancelarPorNotaCredito", New Object() {usuario, password, uuid, derCertCSD, derKeyCSD, contrasenaCSD}, Me.cancelarPorNotaCreditoOperationCompleted, userState)
        End Sub
        
        Private Sub OncancelarPorNotaCreditoOperationCompleted(ByVal arg As Object)
            ' The event is raised only when a handler is attached, so a call with no subscriber
            ' finishes silently. A failure or cancellation arrives in the event arguments instead
            ' of being thrown.
            If (Not (Me.cancelarPorNotaCreditoCompletedEvent) Is Nothing) Then
                ' InvokeAsync hands its completion callback an InvokeCompletedEventArgs, which is
                ' why the Object argument can be cast here.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The error, cancelled flag and userState are passed through unchanged. A handler
                ' can therefore tell which call finished by the userState it supplied when
                ' starting it.
                RaiseEvent cancelarPorNotaCreditoCompleted(Me, New cancelarPorNotaCreditoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike the other cancellation calls, this one sends no certificate, key or key password,
        ''' only usuario, password, rfcEmisor and the uuids. With XmlElement on the array, each
        ''' entry is written as its own "uuids" element side by side, with no enclosing list
        ''' element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:cancelarViaCSDAlmacenado", RequestNamespace:="http://timbrado.ws.cfdi.solucionfactible.com", ResponseNamespace:="http://timbrado.ws.cfdi.solucionfactible.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function cancelarViaCSDAlmacenado(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal rfcEmisor As String, <System.Xml.Serialization.XmlElementAttribute("uuids", IsNullable:=true)> ByVal uuids() As String) As <System.Xml.Serialization.XmlElementAttribute("return", IsNullable:=true)> CFDICancelacion
            Dim results() As Object = Me.Invoke("cancelarViaCSDAlmacenado", New Object() {usuario, password, rfcEmisor, uuids})
            ' The reply is read as CFDICancelacion, not the CFDIResultadoCertificacion that
            ' cancelarPorNotaCredito returns.
            Return CType(results(0),CFDICancelacion)
        End Function
        
        Public Overloads Sub cancelarViaCSDAlmacenadoAsync(ByVal usuario As String, ByVal password As String, ByVal rfcEmisor As String, ByVal uuids() As String)
            ' This overload passes Nothing as userState, as the other userState-less overloads do.
            Me.cancelarViaCSDAlmacenadoAsync(usuario, password, rfcEmisor, uuids, Nothing)
        End Sub
        
        Public Overloads Sub cancelarViaCSDAlmacenadoAsync(ByVal usuario As String, ByVal password As String, ByVal rfcEmisor As String, ByVal uuids() As String, ByVal userState As Object)
            If (Me.cancelarViaCSDAlmacenadoOperationCompleted Is Nothing) Then
                Me.cancelarViaCSDAlmacenadoOperationCompleted = AddressOf Me.OncancelarViaCSDAlmacenadoOperationCompleted
            End If
            ' The four values must keep the same order as in the synchronous function. A swapped
            ' pair would put each value under the other parameter's element name.
            Me.InvokeAsync("cancelarViaCSDAlmacenado", New Object() {usuario, password, rfcEmisor, uuids}, Me.cancelarViaCSDAlmacenadoOperationCompleted, userState)
        End Sub
        
        Private Sub OncancelarViaCSDAlmacenadoOperationCompleted(ByVal arg As Object)
            ' The event field is read directly. With no subscriber the completion, including any
            ' error, is dropped.
            If (Not (Me.cancelarViaCSDAlmacenadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent cancelarViaCSDAlmacenadoCompleted(Me, New cancelarViaCSDAlmacenadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The cancellation request is sent as one byte array, written as Base64 text in a single
        ''' element, along with usuario and password. The reply uses the same CFDICancelacion type
        ''' as cancelar, cancelarBase64 and cancelarViaCSDAlmacenado.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:enviarSolicitudCancelacion", RequestNamespace:="http://timbrado.ws.cfdi.solucionfactible.com", ResponseNamespace:="http://timbrado.ws.cfdi.solucionfactible.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function enviarSolicitudCancelacion(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", IsNullable:=true)> ByVal solicitudCancelacion() As Byte) As <System.Xml.Serialization.XmlElementAttribute("return", IsNullable:=true)> CFDICancelacion
            Dim results() As Object = Me.Invoke("enviarSolicitudCancelacion", New Object() {usuario, password, solicitudCancelacion})
            ' Index 0 holds the deserialized "return" element. Wrapped style yields it as the only
            ' result here, because the method has no ByRef parameters.
            Return CType(results(0),CFDICancelacion)
        End Function
        
        Public Overloads Sub enviarSolicitudCancelacionAsync(ByVal usuario As String, ByVal password As String, ByVal solicitudCancelacion() As Byte)
            Me.enviarSolicitudCancelacionAsync(usuario, password, solicitudCancelacion, Nothing)
        End Sub
        
        Public Overloads Sub enviarSolicitudCancelacionAsync(ByVal usuario As String, ByVal password As String, ByVal solicitudCancelacion() As Byte, ByVal userState As Object)
            If (Me.enviarSolicitudCancelacionOperationCompleted Is Nothing) Then
                Me.enviarSolicitudCancelacionOperationCompleted = AddressOf Me.OnenviarSolicitudCancelacionOperationCompleted
            End If
            ' The argument array has three entries, in the parameter order of
            ' enviarSolicitudCancelacion.
            Me.InvokeAsync("enviarSolicitudCancelacion", New Object() {usuario, password, solicitudCancelacion}, Me.enviarSolicitudCancelacionOperationCompleted, userState)
        End Sub
        
        Private Sub OnenviarSolicitudCancelacionOperationCompleted(ByVal arg As Object)
            If (Not (Me.enviarSolicitudCancelacionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent enviarSolicitudCancelacionCompleted(Me, New enviarSolicitudCancelacionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This has the same six-argument shape as cancelarPorNotaCredito, except that it takes an
        ''' array of uuids instead of one uuid and returns CFDICancelacion. The certificate and key
        ''' are byte arrays here and are sent as Base64 text.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:cancelar", RequestNamespace:="http://timbrado.ws.cfdi.solucionfactible.com", ResponseNamespace:="http://timbrado.ws.cfdi.solucionfactible.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function cancelar(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal password As String, <System.Xml.Serialization.XmlElementAttribute("uuids", IsNullable:=true)> ByVal uuids() As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", IsNullable:=true)> ByVal derCertCSD() As Byte, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", IsNullable:=true)> ByVal derKeyCSD() As Byte, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal contrasenaCSD As String) As <System.Xml.Serialization.XmlElementAttribute("return", IsNullable:=true)> CFDICancelacion
            Dim results() As Object = Me.Invoke("cancelar", New Object() {usuario, password, uuids, derCertCSD, derKeyCSD, contrasenaCSD})
            ' The result is cast to CFDICancelacion. A nil reply gives Nothing rather than an
            ' exception.
            Return CType(results(0),CFDICancelacion)
        End Function
        
        Public Overloads Sub cancelarAsync(ByVal usuario As String, ByVal password As String, ByVal uuids() As String, ByVal derCertCSD() As Byte, ByVal derKeyCSD() As Byte, ByVal contrasenaCSD As String)
            Me.cancelarAsync(usuario, password, uuids, derCertCSD, derKeyCSD, contrasenaCSD, Nothing)
        End Sub
        
        Public Overloads Sub cancelarAsync(ByVal usuario As String, ByVal password As String, ByVal uuids() As String, ByVal derCertCSD() As Byte, ByVal derKeyCSD() As Byte, ByVal contrasenaCSD As String, ByVal userState As Object)
            If (Me.cancelarOperationCompleted Is Nothing) Then
                Me.cancelarOperationCompleted = AddressOf Me.OncancelarOperationCompleted
            End If
            ' The order usuario, password, uuids, certificate, key, key password in this array
            ' must follow the parameter list of cancelar.
            Me.InvokeAsync("cancelar", New Object() {usuario, password, uuids, derCertCSD, derKeyCSD, contrasenaCSD}, Me.cancelarOperationCompleted, userState)
        End Sub
        
        Private Sub OncancelarOperationCompleted(ByVal arg As Object)
            If (Not (Me.cancelarCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent cancelarCompleted(Me, New cancelarCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The document is passed as a string that is already Base64 and is sent as plain text
        ''' without further encoding. zipSpecified is marked XmlIgnore, so it is not written as an
        ''' element. Instead the serializer reads it as the companion flag for zip and writes the
        ''' zip element only when it is True. For example, zip = True with zipSpecified = False
        ''' sends no zip element at all.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:timbrarBase64", RequestNamespace:="http://timbrado.ws.cfdi.solucionfactible.com", ResponseNamespace:="http://timbrado.ws.cfdi.solucionfactible.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function timbrarBase64(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal cfdiBase64 As String, ByVal zip As Boolean, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal zipSpecified As Boolean) As <System.Xml.Serialization.XmlElementAttribute("return", IsNullable:=true)> CFDICertificacion
            ' zipSpecified still takes its place in the array, fifth, because values are matched
            ' to parameters by position, ignored ones included.
            Dim results() As Object = Me.Invoke("timbrarBase64", New Object() {usuario, password, cfdiBase64, zip, zipSpecified})
            Return CType(results(0),CFDICertificacion)
        End Function
        
        ''' <summary>
        ''' Callers must choose zipSpecified here as well. Passing False drops the zip value from
        ''' the request whatever zip holds.
        ''' </summary>
        Public Overloads Sub timbrarBase64Async(ByVal usuario As String, ByVal password As String, ByVal cfdiBase64 As String, ByVal zip As Boolean, ByVal zipSpecified As Boolean)
            Me.timbrarBase64Async(usuario, password, cfdiBase64, zip, zipSpecified, Nothing)
        End Sub
        
        Public Overloads Sub timbrarBase64Async(ByVal usuario As String, ByVal password As String, ByVal cfdiBase64 As String, ByVal zip As Boolean, ByVal zipSpecified As Boolean, ByVal userState As Object)
            If (Me.timbrarBase64OperationCompleted Is Nothing) Then
                Me.timbrarBase64OperationCompleted = AddressOf Me.OntimbrarBase64OperationCompleted
            End If
            ' The five values follow the same order as the synchronous timbrarBase64, with
            ' zipSpecified last.
            Me.InvokeAsync("timbrarBase64", New Object() {usuario, password, cfdiBase64, zip, zipSpecified}, Me.timbrarBase64OperationCompleted, userState)
        End Sub
        
        Private Sub OntimbrarBase64OperationCompleted(ByVal arg As Object)
            If (Not (Me.timbrarBase64CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent timbrarBase64Completed(Me, New timbrarBase64CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This is the same as timbrarBase64, except that the document is a byte array which the
        ''' serializer encodes to Base64 itself. Passing the bytes of a string that is already
        ''' Base64 would therefore encode it twice.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:timbrar", RequestNamespace:="http://timbrado.ws.cfdi.solucionfactible.com", ResponseNamespace:="http://timbrado.ws.cfdi.solucionfactible.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function timbrar(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", IsNullable:=true)> ByVal cfdi() As Byte, ByVal zip As Boolean, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal zipSpecified As Boolean) As <System.Xml.Serialization.XmlElementAttribute("return", IsNullable:=true)> CFDICertificacion
            Dim results() As Object = Me.Invoke("timbrar", New Object() {usuario, password, cfdi, zip, zipSpecified})
            ' The reply type is CFDICertificacion, the same as for timbrarBase64.
            Return CType(results(0),CFDICertificacion)
        End Function
        
        Public Overloads Sub timbrarAsync(ByVal usuario As String, ByVal password As String, ByVal cfdi() As Byte, ByVal zip As Boolean, ByVal zipSpecified As Boolean)
            Me.timbrarAsync(usuario, password, cfdi, zip, zipSpecified, Nothing)
        End Sub
        
        ''' <summary>
        ''' The zip and zipSpecified pair behaves here as in timbrarBase64Async: zip reaches the
        ''' service only when zipSpecified is True.
        ''' </summary>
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
        ''' The certificate and key arrive as Base64 strings and are sent as text unchanged, so the
        ''' caller must encode them. cancelar takes the same data as byte arrays and encodes them
        ''' itself.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:cancelarBase64", RequestNamespace:="http://timbrado.ws.cfdi.solucionfactible.com", ResponseNamespace:="http://timbrado.ws.cfdi.solucionfactible.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function cancelarBase64(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal password As String, <System.Xml.Serialization.XmlElementAttribute("uuids", IsNullable:=true)> ByVal uuids() As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal derCertCSDBase64 As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal derKeyCSDBase64 As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal contrasenaCSD As String) As <System.Xml.Serialization.XmlElementAttribute("return", IsNullable:=true)> CFDICancelacion
            Dim results() As Object = Me.Invoke("cancelarBase64", New Object() {usuario, password, uuids, derCertCSDBase64, derKeyCSDBase64, contrasenaCSD})
            ' This returns the same CFDICancelacion type as cancelar, so callers can handle both
            ' replies the same way.
            Return CType(results(0),CFDICancelacion)
        End Function
        
        Public Overloads Sub cancelarBase64Async(ByVal usuario As String, ByVal password As String, ByVal uuids() As String, ByVal derCertCSDBase64 As String, ByVal derKeyCSDBase64 As String, ByVal contrasenaCSD As String)
            Me.cancelarBase64Async(usuario, password, uuids, derCertCSDBase64, derKeyCSDBase64, contrasenaCSD, Nothing)
        End Sub
        
        Public Overloads Sub cancelarBase64Async(ByVal usuario As String, ByVal password As String, ByVal uuids() As String, ByVal derCertCSDBase64 As String, ByVal derKeyCSDBase64 As String, ByVal contrasenaCSD As String, ByVal userState As Object)
            If (Me.cancelarBase64OperationCompleted Is Nothing) Then
                Me.cancelarBase64OperationCompleted = AddressOf Me.OncancelarBase64OperationCompleted
            End If
            ' The six values are in the order of cancelarBase64's parameters, with the Base64
            ' certificate and key fourth and fifth.
            Me.InvokeAsync("cancelarBase64", New Object() {usuario, password, uuids, derCertCSDBase64, derKeyCSDBase64, contrasenaCSD}, Me.cancelarBase64OperationCompleted, userState)
        End Sub
        
        Private Sub OncancelarBase64OperationCompleted(ByVal arg As Object)
            If (Not (Me.cancelarBase64CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent cancelarBase64Completed(Me, New cancelarBase64CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This only forwards to the base class. The pending call to cancel is found by its
        ''' userState, so a call started with the userState-less overload passes Nothing.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' This decides whether a URL points to the local machine, for the credential logic in the
        ''' constructor and the Url setter. It tests only the host and the port, and ignores the
        ''' scheme and the path.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A null or empty URL is treated as non-local, so the Uri constructor is never reached
            ' for it.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed URL throws UriFormatException here. That error surfaces from
            ' the constructor or from the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                ' Both tests must pass, so the host name localhost on port 1024 or above is the
                ' only case reported as local.
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
