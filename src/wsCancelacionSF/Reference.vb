Namespace wsCancelacionSF

    ''' <summary>
    ''' Response to the cancellation and status calls, mapped by XmlSerializer in the provider's xsd
    ''' namespace. Most Result properties below return it; the two asynchronous-request ones do not.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://response.cancelacion.commons.timbrado.solucionfactible.com/xsd")>  _
    Public Class StatusCancelacionResponse

        Private acuseSatField() As Byte

        Private mensajeField As String

        Private statusField As Integer

        ''' <summary>
        ''' Linked to statusField only by the XmlSerializer "Specified" naming rule, not by any
        ''' attribute.
        ''' </summary>
        Private statusFieldSpecified As Boolean

        ''' <summary>
        ''' Base64 text is decoded into this array. An element marked xsi:nil gives Nothing, so
        ''' check for Nothing before reading the bytes.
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
        ''' A nil element gives Nothing, not an empty string.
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
        ''' An Integer cannot be Nothing, so a missing status element reads as 0. Use
        ''' statusSpecified to tell a missing element from a real 0.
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
        ''' Never written as XML. On read it is True only if status was present. On write, status is
        ''' emitted only while this is True, so set it along with status.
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
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://response.cancelacion.commons.timbrado.solucionfactible.com/xsd")>  _
    Public Class CancelacionAsincronoResponse

        Private mensajeField As String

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
    ''' Arguments for the getStatusCancelacionAsincrona completion event. Error, Cancelled and
    ''' UserState come from the base class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getStatusCancelacionAsincronaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' results holds the call's return values; only element 0 is ever read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As StatusCancelacionResponse
            Get
                ' This check comes first so a failed or cancelled call throws instead of returning
                ' results(0). Error arrives wrapped in a TargetInvocationException, and
                ' cancellation raises an InvalidOperationException.
                Me.RaiseExceptionIfNecessary
                ' An element of Nothing casts to Nothing; an element of any other type throws
                ' InvalidCastException.
                Return CType(Me.results(0),StatusCancelacionResponse)
            End Get
        End Property
    End Class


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
    ''' Result here is a CancelacionAsincronoResponse, not a StatusCancelacionResponse;
    ''' cancelarAsincrono below is the same.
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

        Public ReadOnly Property Result() As CancelacionAsincronoResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CancelacionAsincronoResponse)
            End Get
        End Property
    End Class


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

        Public ReadOnly Property Result() As CancelacionAsincronoResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CancelacionAsincronoResponse)
            End Get
        End Property
    End Class
End Namespace
