Namespace wsCancelacionSF

    ''' <summary>
    ''' Each e here is one of the completion argument types in Reference.vb. Reading e.Result
    ''' throws when e.Error is set or e.Cancelled is True, so check those first. The same names
    ''' in AlmeVik.SFCancelacion are separate types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub cancelarAsincronoCompletedEventHandler(ByVal sender As Object, ByVal e As cancelarAsincronoCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub cancelarCompletedEventHandler(ByVal sender As Object, ByVal e As cancelarCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub cancelarSectorPrimarioCompletedEventHandler(ByVal sender As Object, ByVal e As cancelarSectorPrimarioCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub enviarSolicitudCancelacionAsincronoCompletedEventHandler(ByVal sender As Object, ByVal e As enviarSolicitudCancelacionAsincronoCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub enviarSolicitudCancelacionCompletedEventHandler(ByVal sender As Object, ByVal e As enviarSolicitudCancelacionCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getStatusCancelacionAsincronaCompletedEventHandler(ByVal sender As Object, ByVal e As getStatusCancelacionAsincronaCompletedEventArgs)
End Namespace
