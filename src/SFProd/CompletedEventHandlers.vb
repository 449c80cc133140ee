Namespace SFProd

    ''' <summary>
    ''' These take the argument types of AlmeVik.SFProd. The same names in
    ''' AlmeVik.TestSolucionFactible and AlmeVik are different types and cannot be swapped, so
    ''' moving between test and production means requalifying every handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
    Public Delegate Sub cancelarBase64CompletedEventHandler(ByVal sender As Object, ByVal e As cancelarBase64CompletedEventArgs)

    ''' <summary>
    ''' Handlers for the cancelar completion take the sender and a cancelarCompletedEventArgs of
    ''' this namespace; any method with that parameter list can be attached with AddressOf.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
    Public Delegate Sub cancelarCompletedEventHandler(ByVal sender As Object, ByVal e As cancelarCompletedEventArgs)

    ''' <summary>
    ''' Same shape as the other delegates here; only the type of e differs. Through relaxed delegate
    ''' conversion, one method taking (Object, Object) can be attached to several of these events.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
    Public Delegate Sub cancelarPorNotaCreditoCompletedEventHandler(ByVal sender As Object, ByVal e As cancelarPorNotaCreditoCompletedEventArgs)

    ''' <summary>
    ''' Bound by signature alone: the handler's second parameter must accept
    ''' cancelarViaCSDAlmacenadoCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
    Public Delegate Sub cancelarViaCSDAlmacenadoCompletedEventHandler(ByVal sender As Object, ByVal e As cancelarViaCSDAlmacenadoCompletedEventArgs)

    ''' <summary>
    ''' Handler type for the enviarSolicitudCancelacion completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
    Public Delegate Sub enviarSolicitudCancelacionCompletedEventHandler(ByVal sender As Object, ByVal e As enviarSolicitudCancelacionCompletedEventArgs)

    ''' <summary>
    ''' Handler type for the timbrarBase64 completion; e is this namespace's args type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
    Public Delegate Sub timbrarBase64CompletedEventHandler(ByVal sender As Object, ByVal e As timbrarBase64CompletedEventArgs)

    ''' <summary>
    ''' Handler type for the timbrar completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
    Public Delegate Sub timbrarCompletedEventHandler(ByVal sender As Object, ByVal e As timbrarCompletedEventArgs)
End Namespace
