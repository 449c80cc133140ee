' Defines the XML shapes exchanged with a stamping and cancellation web service, and the
' event-argument types that hand the service's answers to asynchronous callers. CFDICertificacion
' and CFDICancelacion each carry an overall status and message plus an array of per-entry results,
' CFDIResultadoCertificacion or CFDIResultadoCancelacion, all bound to one XML namespace so
' XmlSerializer maps elements by property name. Each completed-event-args class stores the raw
' results array of a finished call; its Result property first rethrows any recorded failure or
' cancellation and only then casts slot 0 to the expected response type. Integer and date members
' are paired with Specified flags that record whether the element was actually present.
Imports System.Web.Services.Protocols
Imports System.ComponentModel
Imports System.Xml.Serialization

''' <summary>
''' Holds one entry's outcome from a stamping response; every property is a plain pass-through to
''' its backing field with no validation, so values are exactly what the serializer or a caller last
''' assigned.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://timbrado.ws.cfdi.solucionfactible.com/xsd")> _
Public Class CFDIResultadoCertificacion
    Inherits Object

    Private cadenaOriginalField As String

    Private certificadoSATField As String

    ''' <summary>
    ''' Kept as raw bytes here, but travels as base64 text because of the DataType on cfdiTimbrado.
    ''' </summary>
    Private cfdiTimbradoField() As Byte

    Private fechaTimbradoField As System.Nullable(Of Date)

    ''' <summary>
    ''' XmlSerializer sets this to True when it reads a fechaTimbrado element, and when writing it
    ''' emits that element only while this is True, even if fechaTimbradoField holds a date.
    ''' </summary>
    Private fechaTimbradoFieldSpecified As Boolean

    Private mensajeField As String

    Private qrCodeField() As Byte

    Private selloSATField As String

    ''' <summary>
    ''' Defaults to 0 when the response omits status, so 0 on its own cannot tell an absent element
    ''' from a real zero; statusFieldSpecified carries that difference.
    ''' </summary>
    Private statusField As Integer

    Private statusFieldSpecified As Boolean

    Private uuidField As String

    Private versionTFDField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property cadenaOriginal() As String
        Get
            ' With IsNullable:=True a Nothing value is written as an empty element marked xsi:nil
            ' instead of being left out, and a nil element reads back as Nothing.
            Return Me.cadenaOriginalField
        End Get
        Set(ByVal value As String)
            Me.cadenaOriginalField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property certificadoSAT() As String
        Get
            Return Me.certificadoSATField
        End Get
        Set(ByVal value As String)
            Me.certificadoSATField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", IsNullable:=True)> _
    Public Property cfdiTimbrado() As Byte()
        Get
            ' The serializer decodes the base64 element text into this array; the getter hands out
            ' the stored array itself, so a caller changing its bytes changes what this object
            ' holds.
            Return Me.cfdiTimbradoField
        End Get
        Set(ByVal value() As Byte)
            Me.cfdiTimbradoField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property fechaTimbrado() As System.Nullable(Of Date)
        Get
            ' A date can sit here while fechaTimbradoSpecified is False, so readers should check
            ' the flag before trusting the value, and code building a message must set both.
            Return Me.fechaTimbradoField
        End Get
        Set(ByVal value As Date?)
            Me.fechaTimbradoField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property fechaTimbradoSpecified() As Boolean
        Get
            ' XmlIgnore keeps the flag itself out of the XML; XmlSerializer still recognises the
            ' memberSpecified name pattern and uses it to govern the fechaTimbrado element.
            Return Me.fechaTimbradoFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.fechaTimbradoFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property mensaje() As String
        Get
            Return Me.mensajeField
        End Get
        Set(ByVal value As String)
            Me.mensajeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", IsNullable:=True)> _
    Public Property qrCode() As Byte()
        Get
            ' Binary content carried as base64 like cfdiTimbrado; an absent or nil element leaves
            ' it Nothing, so check before reading its length.
            Return Me.qrCodeField
        End Get
        Set(ByVal value() As Byte)
            Me.qrCodeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property selloSAT() As String
        Get
            Return Me.selloSATField
        End Get
        Set(ByVal value As String)
            Me.selloSATField = value
        End Set
    End Property

    '''<remarks/>
    Public Property status() As Integer
        Get
            ' A non-nullable Integer with no IsNullable setting cannot be written as nil; whether
            ' the element appears at all depends only on statusSpecified.
            Return Me.statusField
        End Get
        Set(ByVal value As Integer)
            Me.statusField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property statusSpecified() As Boolean
        Get
            Return Me.statusFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.statusFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property uuid() As String
        Get
            ' Returned exactly as read; no format check is made, so an absent or nil element
            ' leaves Nothing.
            Return Me.uuidField
        End Get
        Set(ByVal value As String)
            Me.uuidField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property versionTFD() As String
        Get
            Return Me.versionTFDField
        End Get
        Set(ByVal value As String)
            Me.versionTFDField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://timbrado.ws.cfdi.solucionfactible.com/xsd")> _
Public Class CFDICertificacion
    Inherits Object

    ''' <summary>
    ''' Top-level message of a stamping response, kept apart from the mensaje carried by each entry
    ''' in resultadosField.
    ''' </summary>
    Private mensajeField As String

    Private resultadosField() As CFDIResultadoCertificacion

    Private statusField As Integer

    Private statusFieldSpecified As Boolean

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property mensaje() As String
        Get
            Return Me.mensajeField
        End Get
        Set(ByVal value As String)
            Me.mensajeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("resultados", IsNullable:=True)> _
    Public Property resultados() As CFDIResultadoCertificacion()
        Get
            ' XmlElementAttribute on an array makes each entry a sibling resultados element
            ' directly under the parent, with no wrapping container, and entries keep their
            ' document order.
            Return Me.resultadosField
        End Get
        Set(ByVal value() As CFDIResultadoCertificacion)
            Me.resultadosField = value
        End Set
    End Property

    '''<remarks/>
    Public Property status() As Integer
        Get
            ' Same presence rule as in the per-entry class: read statusSpecified before treating a
            ' 0 here as a real status.
            Return Me.statusField
        End Get
        Set(ByVal value As Integer)
            Me.statusField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property statusSpecified() As Boolean
        Get
            Return Me.statusFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.statusFieldSpecified = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://timbrado.ws.cfdi.solucionfactible.com/xsd")> _
Public Class CFDIResultadoCancelacion
    Inherits Object

    ''' <summary>
    ''' Message for one cancellation entry, separate from the top-level mensaje of CFDICancelacion.
    ''' </summary>
    Private mensajeField As String

    Private statusField As Integer

    Private statusFieldSpecified As Boolean

    ''' <summary>
    ''' A string status held alongside the integer statusField; the two are independent fields and
    ''' nothing here keeps them consistent.
    ''' </summary>
    Private statusUUIDField As String

    Private uuidField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property mensaje() As String
        Get
            Return Me.mensajeField
        End Get
        Set(ByVal value As String)
            Me.mensajeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property status() As Integer
        Get
            ' Like the other status members, an omitted element leaves 0 with statusSpecified
            ' False.
            Return Me.statusField
        End Get
        Set(ByVal value As Integer)
            Me.statusField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property statusSpecified() As Boolean
        Get
            Return Me.statusFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.statusFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property statusUUID() As String
        Get
            Return Me.statusUUIDField
        End Get
        Set(ByVal value As String)
            Me.statusUUIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property uuid() As String
        Get
            ' The identifier this cancellation entry refers to, passed through unchanged.
            Return Me.uuidField
        End Get
        Set(ByVal value As String)
            Me.uuidField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://timbrado.ws.cfdi.solucionfactible.com/xsd")> _
Public Class CFDICancelacion
    Inherits Object

    Private mensajeField As String

    ''' <summary>
    ''' Per-entry cancellation results, written as repeated resultados elements in the same
    ''' unwrapped form as CFDICertificacion.resultados.
    ''' </summary>
    Private resultadosField() As CFDIResultadoCancelacion

    Private statusField As Integer

    Private statusFieldSpecified As Boolean

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
    Public Property mensaje() As String
        Get
            Return Me.mensajeField
        End Get
        Set(ByVal value As String)
            Me.mensajeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("resultados", IsNullable:=True)> _
    Public Property resultados() As CFDIResultadoCancelacion()
        Get
            Return Me.resultadosField
        End Get
        Set(ByVal value() As CFDIResultadoCancelacion)
            Me.resultadosField = value
        End Set
    End Property

    '''<remarks/>
    Public Property status() As Integer
        Get
            ' Overall status of the cancellation response; check statusSpecified to tell an
            ' omitted element from 0.
            Return Me.statusField
        End Get
        Set(ByVal value As Integer)
            Me.statusField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property statusSpecified() As Boolean
        Get
            Return Me.statusFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.statusFieldSpecified = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038"), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class cancelarPorNotaCreditoCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs

    ''' <summary>
    ''' Raw return values of the finished call, in the order the constructor's caller packed them;
    ''' only slot 0 is ever read.
    ''' </summary>
    Private results() As Object

    ''' <summary>
    ''' Friend, so only code in this assembly creates it; exception, cancelled and userState go
    ''' straight to AsyncCompletedEventArgs, which exposes them as Error, Cancelled and UserState.
    ''' </summary>
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub

    '''<remarks/>
    Public ReadOnly Property Result() As CFDIResultadoCertificacion
        Get
            ' RaiseExceptionIfNecessary throws a TargetInvocationException wrapping Error when the
            ' call failed, or InvalidOperationException when it was cancelled, so results is never
            ' touched in those cases.
            Me.RaiseExceptionIfNecessary()
            ' For this operation slot 0 is cast to CFDIResultadoCertificacion; CType throws
            ' InvalidCastException if it holds another type, an empty array throws
            ' IndexOutOfRangeException and a Nothing array throws NullReferenceException.
            Return CType(Me.results(0), CFDIResultadoCertificacion)
        End Get
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038"), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class cancelarViaCSDAlmacenadoCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs

    Private results() As Object

    ''' <summary>
    ''' Same construction as the other completed-event-args classes; results is stored by reference,
    ''' not copied.
    ''' </summary>
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub

    '''<remarks/>
    Public ReadOnly Property Result() As CFDICancelacion
        Get
            ' Checked on every read of Result, so a failed call rethrows each time the property is
            ' accessed.
            Me.RaiseExceptionIfNecessary()
            ' Slot 0 is expected to hold a CFDICancelacion, the batch wrapper rather than a single
            ' entry result.
            Return CType(Me.results(0), CFDICancelacion)
        End Get
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038"), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class cancelarCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs

    Private results() As Object

    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub

    '''<remarks/>
    Public ReadOnly Property Result() As CFDICancelacion
        Get
            ' Error and cancellation are surfaced before any cast, so a caller handling the
            ' exception never sees a partial result.
            Me.RaiseExceptionIfNecessary()
            ' Returns the whole CFDICancelacion; individual entries are reached through its
            ' resultados array.
            Return CType(Me.results(0), CFDICancelacion)
        End Get
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038"), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class enviarSolicitudCancelacionCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs

    Private results() As Object

    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub

    '''<remarks/>
    Public ReadOnly Property Result() As CFDICancelacion
        Get
            ' Reading Result after a cancelled call throws instead of returning Nothing, so check
            ' Cancelled first if an exception is unwanted.
            Me.RaiseExceptionIfNecessary()
            ' Same CFDICancelacion cast as cancelar and cancelarBase64, so handlers can share code
            ' for all of these responses.
            Return CType(Me.results(0), CFDICancelacion)
        End Get
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038"), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class timbrarBase64CompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs

    Private results() As Object

    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub

    '''<remarks/>
    Public ReadOnly Property Result() As CFDICertificacion
        Get
            ' Any exception is raised here, at the point of reading, not when the event is raised.
            Me.RaiseExceptionIfNecessary()
            ' Slot 0 is cast to CFDICertificacion, whose resultados array holds the per-entry
            ' stamping outcomes.
            Return CType(Me.results(0), CFDICertificacion)
        End Get
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038"), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class timbrarCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs

    Private results() As Object

    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub

    '''<remarks/>
    Public ReadOnly Property Result() As CFDICertificacion
        Get
            ' Identical checks to timbrarBase64CompletedEventArgs.Result; only the originating
            ' operation differs.
            Me.RaiseExceptionIfNecessary()
            ' Returns the batch-level CFDICertificacion; a successful call can still carry a
            ' non-zero status inside it.
            Return CType(Me.results(0), CFDICertificacion)
        End Get
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038"), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class cancelarBase64CompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs

    Private results() As Object

    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub

    '''<remarks/>
    Public ReadOnly Property Result() As CFDICancelacion
        Get
            ' Throws for failed or cancelled calls before the results array is indexed.
            Me.RaiseExceptionIfNecessary()
            ' Casts slot 0 to CFDICancelacion, the same response type returned by the other
            ' cancellation operations apart from cancelarPorNotaCredito.
            Return CType(Me.results(0), CFDICancelacion)
        End Get
    End Property
End Class
