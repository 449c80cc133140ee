Namespace TestSolucionFactible

    ''' <summary>
    ''' Each handler takes the argument type of AlmeVik.TestSolucionFactible. A handler written for
    ''' the same-named events in AlmeVik.SFProd or AlmeVik has a different parameter type and will
    ''' not bind, so keep each handler with one namespace's client.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub cancelarBase64CompletedEventHandler(ByVal sender As Object, ByVal e As cancelarBase64CompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub cancelarCompletedEventHandler(ByVal sender As Object, ByVal e As cancelarCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub cancelarPorNotaCreditoCompletedEventHandler(ByVal sender As Object, ByVal e As cancelarPorNotaCreditoCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub cancelarViaCSDAlmacenadoCompletedEventHandler(ByVal sender As Object, ByVal e As cancelarViaCSDAlmacenadoCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub enviarSolicitudCancelacionCompletedEventHandler(ByVal sender As Object, ByVal e As enviarSolicitudCancelacionCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub timbrarBase64CompletedEventHandler(ByVal sender As Object, ByVal e As timbrarBase64CompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub timbrarCompletedEventHandler(ByVal sender As Object, ByVal e As timbrarCompletedEventArgs)
End Namespace
