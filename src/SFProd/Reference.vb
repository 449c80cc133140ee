' Types that XmlSerializer maps to and from the XML messages of a SOAP service, plus
' completion-event argument types for asynchronous calls to it. There are two result shapes. A
' per-document certification record (CFDIResultadoCertificacion) is grouped under a
' CFDICertificacion envelope, and a per-document cancellation record (CFDIResultadoCancelacion) is
' grouped under a CFDICancelacion envelope. Each envelope carries its own status and mensaje
' beside its resultados array. Each CompletedEventArgs subclass keeps the object array passed to
' its constructor and exposes the first element, cast to one of these types, through Result.
' Reading Result rethrows a failure or cancellation first, so handlers should check Error and
' Cancelled before touching it.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SFProd
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://timbrado.ws.cfdi.solucionfactible.com/xsd")>  _
    Public Class CFDIResultadoCertificacion
        
        ''' <summary>
        ''' The backing fields below hold exactly what the serializer reads and writes. The
        ''' properties add no validation or conversion, so any assigned value is serialized as it
        ''' stands.
        ''' </summary>
        Private cadenaOriginalField As String
        
        Private certificadoSATField As String
        
        ''' <summary>
        ''' Holds raw bytes. The matching property's base64Binary data type makes the serializer
        ''' read and write them as base64 text, so callers see decoded bytes, never the encoded
        ''' string.
        ''' </summary>
        Private cfdiTimbradoField() As Byte
        
        ''' <summary>
        ''' Declared Nullable so that an element marked xsi:nil can read back as Nothing instead of
        ''' failing to parse as a date.
        ''' </summary>
        Private fechaTimbradoField As System.Nullable(Of Date)
        
        ''' <summary>
        ''' Follows the XmlSerializer Specified convention: fechaTimbrado is written only while this
        ''' is True, and reading sets it True when the element is present. So True with a Nothing
        ''' date yields a nil element, while False omits the element entirely.
        ''' </summary>
        Private fechaTimbradoFieldSpecified As Boolean
        
        Private mensajeField As String
        
        Private qrCodeField() As Byte
        
        Private selloSATField As String
        
        ''' <summary>
        ''' A plain Integer cannot be nil, so its property has no IsNullable setting. If the element
        ''' is absent, the value stays at 0.
        ''' </summary>
        Private statusField As Integer
        
        ''' <summary>
        ''' This is the only way to tell a status of 0 sent in the message from a missing status
        ''' element. The serializer sets it True when it reads the element and writes status only
        ''' while it is True.
        ''' </summary>
        Private statusFieldSpecified As Boolean
        
        Private uuidField As String
        
        Private versionTFDField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property cadenaOriginal() As String
            Get
                ' IsNullable on this and the other string properties means Nothing is written as
                ' an empty element carrying xsi:nil="true" rather than being left out. A nil
                ' element reads back as Nothing.
                Return Me.cadenaOriginalField
            End Get
            Set
                Me.cadenaOriginalField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property certificadoSAT() As String
            Get
                Return Me.certificadoSATField
            End Get
            Set
                Me.certificadoSATField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", IsNullable:=true)>  _
        Public Property cfdiTimbrado() As Byte()
            Get
                ' Returns the stored array reference itself, so changing the returned bytes
                ' changes what this object will serialize.
                Return Me.cfdiTimbradoField
            End Get
            Set
                Me.cfdiTimbradoField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property fechaTimbrado() As System.Nullable(Of Date)
            Get
                Return Me.fechaTimbradoField
            End Get
            Set
                ' Assigning a date does not touch fechaTimbradoSpecified. Unless that flag is also
                ' set True, the serializer leaves the date out of the output.
                Me.fechaTimbradoField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property fechaTimbradoSpecified() As Boolean
            Get
                ' XmlIgnore keeps the flag from appearing as an element of its own. The serializer
                ' still consults it by name to decide whether fechaTimbrado is present.
                Return Me.fechaTimbradoFieldSpecified
            End Get
            Set
                Me.fechaTimbradoFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property mensaje() As String
            Get
                Return Me.mensajeField
            End Get
            Set
                Me.mensajeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", IsNullable:=true)>  _
        Public Property qrCode() As Byte()
            Get
                ' Uses the same base64 handling as cfdiTimbrado. A nil element reads back as
                ' Nothing rather than as an array.
                Return Me.qrCodeField
            End Get
            Set
                Me.qrCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property selloSAT() As String
            Get
                Return Me.selloSATField
            End Get
            Set
                Me.selloSATField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property status() As Integer
            Get
                Return Me.statusField
            End Get
            Set
                ' Setting status alone leaves statusSpecified False, so the value is dropped on
                ' serialization. When building an instance by hand, set both.
                Me.statusField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property statusSpecified() As Boolean
            Get
                Return Me.statusFieldSpecified
            End Get
            Set
                Me.statusFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property uuid() As String
            Get
                Return Me.uuidField
            End Get
            Set
                Me.uuidField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property versionTFD() As String
            Get
                Return Me.versionTFDField
            End Get
            Set
                Me.versionTFDField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://timbrado.ws.cfdi.solucionfactible.com/xsd")>  _
    Public Class CFDICertificacion
        
        ''' <summary>
        ''' The envelope-level message and status sit beside the per-document results, so one
        ''' response can report an overall outcome separately from each entry in resultados.
        ''' </summary>
        Private mensajeField As String
        
        Private resultadosField() As CFDIResultadoCertificacion
        
        Private statusField As Integer
        
        Private statusFieldSpecified As Boolean
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property mensaje() As String
            Get
                Return Me.mensajeField
            End Get
            Set
                Me.mensajeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("resultados", IsNullable:=true)>  _
        Public Property resultados() As CFDIResultadoCertificacion()
            Get
                ' Naming an XmlElement on an array property flattens it. Each record becomes its
                ' own sibling resultados element directly inside the envelope, with no wrapping
                ' element, and reading rebuilds the array from however many such elements appear.
                Return Me.resultadosField
            End Get
            Set
                Me.resultadosField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property status() As Integer
            Get
                Return Me.statusField
            End Get
            Set
                ' Uses the same Specified pairing as the per-document status: statusSpecified
                ' decides whether this value reaches the XML at all.
                Me.statusField = value
            End Set
        End Property
        
        '''<remarks/>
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://timbrado.ws.cfdi.solucionfactible.com/xsd")>  _
    Public Class CFDIResultadoCancelacion
        
        ''' <summary>
        ''' The cancellation record carries both an Integer status and a separate nullable string
        ''' statusUUID. The two are serialized independently, so either can be present without the
        ''' other.
        ''' </summary>
        Private mensajeField As String
        
        Private statusField As Integer
        
        Private statusFieldSpecified As Boolean
        
        ''' <summary>
        ''' Only statusSpecified governs the Integer status. This string follows the nil rule of the
        ''' other string fields instead.
        ''' </summary>
        Private statusUUIDField As String
        
        Private uuidField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property mensaje() As String
            Get
                Return Me.mensajeField
            End Get
            Set
                Me.mensajeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property status() As Integer
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property statusSpecified() As Boolean
            Get
                Return Me.statusFieldSpecified
            End Get
            Set
                Me.statusFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property statusUUID() As String
            Get
                Return Me.statusUUIDField
            End Get
            Set
                Me.statusUUIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property uuid() As String
            Get
                Return Me.uuidField
            End Get
            Set
                Me.uuidField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://timbrado.ws.cfdi.solucionfactible.com/xsd")>  _
    Public Class CFDICancelacion
        
        ''' <summary>
        ''' Has the same layout as CFDICertificacion; only the item type of resultados differs.
        ''' </summary>
        Private mensajeField As String
        
        Private resultadosField() As CFDIResultadoCancelacion
        
        Private statusField As Integer
        
        Private statusFieldSpecified As Boolean
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property mensaje() As String
            Get
                Return Me.mensajeField
            End Get
            Set
                Me.mensajeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("resultados", IsNullable:=true)>  _
        Public Property resultados() As CFDIResultadoCancelacion()
            Get
                ' Uses the same flattened resultados layout as the certification envelope, here
                ' holding cancellation records.
                Return Me.resultadosField
            End Get
            Set
                Me.resultadosField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property status() As Integer
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        '''<remarks/>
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class cancelarPorNotaCreditoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the object array given to the constructor. Result reads only index 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Declared Friend, so only code in the same assembly can build these. The exception and
        ''' cancelled arguments go to AsyncCompletedEventArgs, which exposes them as Error and
        ''' Cancelled.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As CFDIResultadoCertificacion
            Get
                ' Throws before any cast when the call failed or was cancelled. A non-Nothing
                ' Error surfaces wrapped in a TargetInvocationException, and Cancelled raises
                ' InvalidOperationException.
                Me.RaiseExceptionIfNecessary
                ' Expects results to have at least one element, with a CFDIResultadoCertificacion
                ' or Nothing at index 0. Unlike the other cancellation completions, this one
                ' exposes a single certification record rather than an envelope.
                Return CType(Me.results(0),CFDIResultadoCertificacion)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class cancelarViaCSDAlmacenadoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stores the array reference as given. Later changes to that array by its owner would
            ' show through Result.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As CFDICancelacion
            Get
                Me.RaiseExceptionIfNecessary
                ' The cast succeeds for a CFDICancelacion or Nothing. Any other object at index 0
                ' raises InvalidCastException.
                Return CType(Me.results(0),CFDICancelacion)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class enviarSolicitudCancelacionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Keeps the results array so Result can read it lazily, after the exception check.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As CFDICancelacion
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the whole cancellation envelope. Per-document outcomes are in its
                ' resultados, and the overall outcome is in its status and mensaje.
                Return CType(Me.results(0),CFDICancelacion)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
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
                ' Running this first means a failed or cancelled call reports its own exception
                ' instead of whatever reading index 0 would produce.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CFDICancelacion)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class timbrarBase64CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' As in the other completion types, the results array is not inspected here. An empty
            ' array fails only when Result is read.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As CFDICertificacion
            Get
                Me.RaiseExceptionIfNecessary
                ' Yields the certification envelope. The individual records, with their decoded
                ' cfdiTimbrado and qrCode bytes, are in its resultados.
                Return CType(Me.results(0),CFDICertificacion)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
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
                Me.RaiseExceptionIfNecessary
                ' Has the same envelope type as the base64 variant, so handlers for both
                ' completions can share one result path.
                Return CType(Me.results(0),CFDICertificacion)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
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
                Me.RaiseExceptionIfNecessary
                ' Has the same CFDICancelacion envelope as cancelar, cancelarViaCSDAlmacenado and
                ' enviarSolicitudCancelacion, so the same resultados and Specified checks apply.
                Return CType(Me.results(0),CFDICancelacion)
            End Get
        End Property
    End Class
End Namespace
