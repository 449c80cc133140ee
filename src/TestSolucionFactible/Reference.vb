' Defines the data shapes that XmlSerializer fills from a web service's certification and
' cancellation responses, plus the event-argument types that hand those results to callers of
' asynchronous calls. CFDICertificacion wraps an overall status and message around an array of
' CFDIResultadoCertificacion items, and CFDICancelacion does the same for CFDIResultadoCancelacion
' items. Optional integer and date elements are paired with Specified flags that record whether
' the element was present. Each CompletedEventArgs class stores the raw results array given to its
' constructor. Its Result property returns the first slot, cast to the expected type, but only
' after rethrowing any error or cancellation.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace TestSolucionFactible
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://timbrado.ws.cfdi.solucionfactible.com/xsd")>  _
    Public Class CFDIResultadoCertificacion
        
        ''' <summary>
        ''' The backing fields hold exactly what XmlSerializer reads from or writes to the matching
        ''' public properties. The string and byte-array properties carry IsNullable, so a nil
        ''' element deserializes to Nothing, and an absent element also leaves the field at Nothing.
        ''' </summary>
        Private cadenaOriginalField As String
        
        Private certificadoSATField As String
        
        ''' <summary>
        ''' Holds the decoded bytes. The base64Binary data type on the property makes the serializer
        ''' convert between this array and base64 text in the XML, so callers never handle the
        ''' base64 string themselves.
        ''' </summary>
        Private cfdiTimbradoField() As Byte
        
        ''' <summary>
        ''' Nullable, so that a nil element can be represented as Nothing. Presence of the element
        ''' is tracked separately by fechaTimbradoFieldSpecified.
        ''' </summary>
        Private fechaTimbradoField As System.Nullable(Of Date)
        
        ''' <summary>
        ''' Records whether a fechaTimbrado element appeared at all. This is independent of whether
        ''' its value was nil.
        ''' </summary>
        Private fechaTimbradoFieldSpecified As Boolean
        
        Private mensajeField As String
        
        ''' <summary>
        ''' Decoded bytes in the same way as cfdiTimbradoField, converted to and from base64 text by
        ''' the property's data type.
        ''' </summary>
        Private qrCodeField() As Byte
        
        Private selloSATField As String
        
        ''' <summary>
        ''' An Integer defaults to 0, so this value alone cannot tell a missing status element from
        ''' a real status of 0.
        ''' </summary>
        Private statusField As Integer
        
        ''' <summary>
        ''' Companion flag that distinguishes an omitted status element from one whose value is 0.
        ''' </summary>
        Private statusFieldSpecified As Boolean
        
        Private uuidField As String
        
        Private versionTFDField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property cadenaOriginal() As String
            Get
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
                ' Returns Nothing both when the element was nil and when it was absent. Check
                ' fechaTimbradoSpecified to tell those two cases apart.
                Return Me.fechaTimbradoField
            End Get
            Set
                Me.fechaTimbradoField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property fechaTimbradoSpecified() As Boolean
            Get
                ' The XmlIgnore attribute keeps this flag out of the XML. By the XmlSerializer
                ' Specified convention, the serializer sets it to True when it reads a
                ' fechaTimbrado element, and on writing it emits the element only when the flag is
                ' True.
                Return Me.fechaTimbradoFieldSpecified
            End Get
            Set
                ' When building an object in code to send, set this to True as well as assigning
                ' fechaTimbrado. Otherwise the date is left out of the XML.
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
                ' Reads 0 when the status element was missing. Check statusSpecified before
                ' treating 0 as a real code.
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
                ' True only when the XML contained a status element. For example, a response with
                ' no status element gives status 0 and statusSpecified False.
                Return Me.statusFieldSpecified
            End Get
            Set
                ' Must be True for status to be written out when this object is serialized;
                ' assigning status alone does not emit it.
                Me.statusFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property uuid() As String
            Get
                ' Plain string copied from the element text. Nothing when the element is absent or
                ' nil, and no format check is applied here.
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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://timbrado.ws.cfdi.solucionfactible.com/xsd")>  _
    Public Class CFDICertificacion
        
        ''' <summary>
        ''' Envelope-level message for the whole response, kept apart from the per-item messages
        ''' inside resultados.
        ''' </summary>
        Private mensajeField As String
        
        ''' <summary>
        ''' Because XmlElementAttribute is applied to an array property, each item is read from and
        ''' written as a repeated resultados element placed directly inside this object, with no
        ''' wrapping element around the list.
        ''' </summary>
        Private resultadosField() As CFDIResultadoCertificacion
        
        ''' <summary>
        ''' Overall status for the response, with the same zero-versus-absent ambiguity as the
        ''' per-item status, resolved by statusFieldSpecified.
        ''' </summary>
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
                ' Returns the stored array itself rather than a copy, so changes a caller makes to
                ' its items are visible through this object.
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
                ' Setting this to False suppresses the status element on serialization even when
                ' status holds a non-zero value.
                Me.statusFieldSpecified = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://timbrado.ws.cfdi.solucionfactible.com/xsd")>  _
    Public Class CFDIResultadoCancelacion
        
        ''' <summary>
        ''' Per-item cancellation result. It carries the item's uuid, a text statusUUID and an
        ''' integer status with its Specified flag.
        ''' </summary>
        Private mensajeField As String
        
        Private statusField As Integer
        
        Private statusFieldSpecified As Boolean
        
        ''' <summary>
        ''' String-typed status, separate from the integer status field. Both are stored exactly as
        ''' received, and nothing here relates one to the other.
        ''' </summary>
        Private statusUUIDField As String
        
        ''' <summary>
        ''' Nothing when the element is absent or nil, the same as the other nullable strings.
        ''' </summary>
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
                ' Follows the same Specified rule as the other classes: True after the element is
                ' read, and required to be True for status to be written.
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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://timbrado.ws.cfdi.solucionfactible.com/xsd")>  _
    Public Class CFDICancelacion
        
        ''' <summary>
        ''' Envelope for a cancellation response, mirroring CFDICertificacion but holding
        ''' CFDIResultadoCancelacion items.
        ''' </summary>
        Private mensajeField As String
        
        ''' <summary>
        ''' Unwrapped array just like CFDICertificacion.resultados: each item maps to its own
        ''' resultados element, with no container element.
        ''' </summary>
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
                ' Hands back the stored array reference, so replacing or editing its elements
                ' changes this object's contents.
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
                ' Controls whether status is emitted on serialization; it is left False unless a
                ' status element was read or code sets it.
                Me.statusFieldSpecified = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class cancelarPorNotaCreditoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Receives the array passed to the constructor. Result reads only index 0, so any further
        ''' slots are ignored.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Declared Friend, so only code in the same assembly can create these arguments. The base
        ''' constructor stores the exception, cancelled flag and user state that Error, Cancelled
        ''' and UserState later return.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Keeps a reference to the caller's array instead of copying it, so later writes to
            ' that array change what Result returns.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As CFDIResultadoCertificacion
            Get
                ' RaiseExceptionIfNecessary throws a TargetInvocationException wrapping Error when
                ' the call failed, and otherwise an InvalidOperationException when it was
                ' cancelled. Because of this, the results array is never read for a failed or
                ' cancelled call.
                Me.RaiseExceptionIfNecessary
                ' CType returns Nothing if slot 0 holds Nothing and throws InvalidCastException
                ' for any other type. For example, results = {item} with item a
                ' CFDIResultadoCertificacion returns item.
                Return CType(Me.results(0),CFDIResultadoCertificacion)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class cancelarViaCSDAlmacenadoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same single-slot layout as the other completed-event classes; only index 0 is read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Passes the error, cancellation flag and state to the base class, which Result then
        ''' checks before touching the array.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As CFDICancelacion
            Get
                ' Throws before any cast if the call ended with an error or was cancelled, so a
                ' caller cannot read a stale or empty result.
                Me.RaiseExceptionIfNecessary
                ' Casts slot 0 to CFDICancelacion. An empty array makes this indexing throw
                ' IndexOutOfRangeException instead of returning Nothing.
                Return CType(Me.results(0),CFDICancelacion)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class enviarSolicitudCancelacionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Single-element results array. The cancellation envelope it carries has the same shape as
        ''' the one in cancelarViaCSDAlmacenadoCompletedEventArgs.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As CFDICancelacion
            Get
                ' Error is checked first, then Cancelled; only when neither applies does the
                ' getter reach the cast.
                Me.RaiseExceptionIfNecessary
                ' Returns the CFDICancelacion stored at index 0, or Nothing when that slot is
                ' Nothing.
                Return CType(Me.results(0),CFDICancelacion)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class cancelarCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Stored without copying; index 0 is expected to hold a CFDICancelacion for the cast in
        ''' Result to succeed.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As CFDICancelacion
            Get
                ' Reading Result repeatedly rethrows the same failure each time, because the check
                ' runs on every get.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CFDICancelacion)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class timbrarBase64CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the results array; Result reads a CFDICertificacion envelope from index 0 rather
        ''' than a single per-item result.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As CFDICertificacion
            Get
                ' Guards the cast below, so inspect Error or Cancelled first if an exception from
                ' Result is unwanted.
                Me.RaiseExceptionIfNecessary
                ' Casts slot 0 to CFDICertificacion, whose resultados array then gives the
                ' per-item certification results.
                Return CType(Me.results(0),CFDICertificacion)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class timbrarCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same layout as timbrarBase64CompletedEventArgs, with index 0 cast to CFDICertificacion.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As CFDICertificacion
            Get
                ' Converts a recorded failure into an exception at the moment Result is read,
                ' instead of returning Nothing.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CFDICertificacion)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class cancelarBase64CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Array from the constructor; only its first element is ever used.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As CFDICancelacion
            Get
                ' Runs the same error-then-cancellation check as the other completed-event classes
                ' before returning anything.
                Me.RaiseExceptionIfNecessary
                ' A wrong element type in slot 0 surfaces here as an InvalidCastException, not at
                ' construction time.
                Return CType(Me.results(0),CFDICancelacion)
            End Get
        End Property
    End Class
    
End Namespace
