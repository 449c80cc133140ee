''' <summary>
''' Declared directly in AlmeVik, so code in AlmeVik gets these delegates for the unqualified
''' names. Code inside AlmeVik.SFProd or AlmeVik.TestSolucionFactible gets its own namespace's
''' delegates first, so qualify any name shared across namespaces.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")>  _
Public Delegate Sub cancelarBase64CompletedEventHandler(ByVal sender As Object, ByVal e As cancelarBase64CompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")>  _
Public Delegate Sub cancelarCompletedEventHandler(ByVal sender As Object, ByVal e As cancelarCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")>  _
Public Delegate Sub cancelarPorNotaCreditoCompletedEventHandler(ByVal sender As Object, ByVal e As cancelarPorNotaCreditoCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")>  _
Public Delegate Sub cancelarViaCSDAlmacenadoCompletedEventHandler(ByVal sender As Object, ByVal e As cancelarViaCSDAlmacenadoCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")>  _
Public Delegate Sub enviarSolicitudCancelacionCompletedEventHandler(ByVal sender As Object, ByVal e As enviarSolicitudCancelacionCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")>  _
Public Delegate Sub timbrarBase64CompletedEventHandler(ByVal sender As Object, ByVal e As timbrarBase64CompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")>  _
Public Delegate Sub timbrarCompletedEventHandler(ByVal sender As Object, ByVal e As timbrarCompletedEventArgs)
