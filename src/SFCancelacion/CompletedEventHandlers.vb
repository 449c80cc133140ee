Namespace SFCancelacion

    ''' <summary>
    ''' These six names are also declared in AlmeVik.wsCancelacionSF with that namespace's argument
    ''' types. A handler for one namespace will not attach to the other's event, so qualify the name
    ''' whenever both namespaces are imported.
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
