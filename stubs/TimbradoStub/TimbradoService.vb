' Stand-in for the certification provider's stamping and cancellation web services, which can't be
' had here. It answers the library's SOAP 1.1 clients over HTTP on this machine and keeps what it
' stamped in memory while it runs. A SHA-256 hash of the stamp's original string stands in for the
' tax authority's seal, and the stand-in's own certificate number is drawn when it starts.
Imports System.IO
Imports System.IO.Compression
Imports System.Net
Imports System.Security.Cryptography
Imports System.Text
Imports System.Xml
Imports System.Xml.Linq

''' <summary>
''' Answers the library's SOAP calls one at a time on a background thread: Serve hands each request
''' to Answer, which takes the first child of the envelope's Body as the operation and wraps what
''' Dispatch returns in an operation-name plus "Response" element. Dispatch chooses the stamping or
''' cancellation member namespace from the operation's namespace and checks usuario and password
''' before routing by local name. A Refusal becomes an ordinary mensaje and status answer, while any
''' other exception becomes a SOAP Fault with HTTP 500. Stamps are keyed by uuid, and an
''' asynchronous cancellation only takes effect once its status is requested.
''' </summary>
Public Class TimbradoService
    Implements IDisposable

    Private Shared ReadOnly Soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    Private Shared ReadOnly Xsi As XNamespace = "http://www.w3.org/2001/XMLSchema-instance"
    Private Shared ReadOnly TimbradoNs As XNamespace = "http://timbrado.ws.cfdi.solucionfactible.com"
    Private Shared ReadOnly TimbradoXsd As XNamespace = "http://timbrado.ws.cfdi.solucionfactible.com/xsd"
    Private Shared ReadOnly CancelacionNs As XNamespace = "http://cancelacion.ws.cfdi.solucionfactible.com"
    Private Shared ReadOnly CancelacionXsd As XNamespace = "http://response.cancelacion.commons.timbrado.solucionfactible.com/xsd"
    Private Shared ReadOnly Tfd As XNamespace = "http://www.sat.gob.mx/TimbreFiscalDigital"
    Private Const VersionTFD As String = "1.1"

    ''' <summary>A document stamped here, and whether it has been cancelled.</summary>
    Private Class Stamped
        Public Rfc As String
        Public Document As XDocument
        Public Cancelled As Boolean
    End Class

    ''' <summary>What a cancellation did to one uuid.</summary>
    Private Class Outcome
        Public Uuid As String
        Public Status As Integer
        Public StatusUUID As String
        Public Mensaje As String
    End Class

    ''' <summary>A request that the service answers with an error status and mensaje.</summary>
    Private Class Refusal
        Inherits Exception

        Public ReadOnly Status As Integer

        Public Sub New(status As Integer, mensaje As String)
            MyBase.New(mensaje)
            Me.Status = status
        End Sub
    End Class

    Private ReadOnly listener As New HttpListener()
    Private ReadOnly usuario As String
    Private ReadOnly password As String
    Private ReadOnly certificadoSAT As String
    Private ReadOnly stamps As New Dictionary(Of String, Stamped)(StringComparer.OrdinalIgnoreCase)
    ''' <summary>uuids with an asynchronous cancellation pending, each with its request's RfcEmisor or Nothing.</summary>
    Private ReadOnly pending As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    Public Sub New(port As Integer, usuario As String, password As String)
        Me.usuario = usuario
        Me.password = password
        Dim random As New Random()
        certificadoSAT = String.Concat(Enumerable.Range(0, 20).Select(Function(i) random.Next(10)))
        listener.Prefixes.Add("http://localhost:" & port & "/")
    End Sub

    Public Sub Start()
        listener.Start()
        Dim serving As New Threading.Thread(AddressOf Serve) With {.IsBackground = True}
        serving.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        listener.Close()
    End Sub

    Private Sub Serve()
        Do
            Dim context As HttpListenerContext
            Try
                context = listener.GetContext()
            Catch ex As Exception When TypeOf ex Is HttpListenerException OrElse TypeOf ex Is ObjectDisposedException OrElse TypeOf ex Is InvalidOperationException
                Return
            End Try
            Answer(context)
        Loop
    End Sub

    Private Sub Answer(context As HttpListenerContext)
        Dim reply As XElement
        Try
            Dim operation = XDocument.Load(context.Request.InputStream).Root.Element(Soap + "Body").Elements().First()
            reply = New XElement(operation.Name.Namespace + (operation.Name.LocalName & "Response"),
                                 New XElement(operation.Name.Namespace + "return", Dispatch(operation)))
        Catch ex As Exception
            context.Response.StatusCode = 500
            reply = New XElement(Soap + "Fault", New XElement("faultcode", "soapenv:Client"), New XElement("faultstring", ex.Message))
        End Try
        Dim envelope As New XElement(Soap + "Envelope", New XAttribute(XNamespace.Xmlns + "soapenv", Soap), New XElement(Soap + "Body", reply))
        Dim body = Encoding.UTF8.GetBytes(envelope.ToString(SaveOptions.DisableFormatting))
        context.Response.ContentType = "text/xml; charset=utf-8"
        Try
            context.Response.OutputStream.Write(body, 0, body.Length)
            context.Response.Close()
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is HttpListenerException
            ' The client gave up on this request; the service goes on with the next one.
        End Try
    End Sub

    ''' <summary>Returns the members of the operation's "return" element.</summary>
    Private Function Dispatch(operation As XElement) As XElement()
        Dim members As XNamespace
        If operation.Name.Namespace = TimbradoNs Then
            members = TimbradoXsd
        ElseIf operation.Name.Namespace = CancelacionNs Then
            members = CancelacionXsd
        Else
            Throw New InvalidOperationException("Unknown service " & operation.Name.NamespaceName)
        End If
        Try
            If Param(operation, "usuario") <> usuario OrElse Param(operation, "password") <> password Then
                Throw New Refusal(300, "Usuario o password incorrectos")
            End If
            Return If(members = TimbradoXsd, Timbrado(operation), Cancelacion(operation))
        Catch refused As Refusal
            Return Status(members, refused.Status, refused.Message)
        End Try
    End Function

    Private Function Timbrado(operation As XElement) As XElement()
        Dim rfc As String = Nothing
        Select Case operation.Name.LocalName
            Case "timbrar", "timbrarBase64"
                Dim resultado = Timbrar(If(Param(operation, "cfdi"), Param(operation, "cfdiBase64")), Param(operation, "zip") = "true")
                Return Status(TimbradoXsd, 200, "Solicitud procesada", resultado)
            Case "cancelar", "cancelarBase64"
                RequireCsd(operation)
                Return Cancelled(Cancel(Params(operation, "uuids"), Nothing))
            Case "cancelarViaCSDAlmacenado"
                Return Cancelled(Cancel(Params(operation, "uuids"), Param(operation, "rfcEmisor")))
            Case "enviarSolicitudCancelacion"
                Dim uuids = Solicitud(operation, rfc)
                Return Cancelled(Cancel(uuids, rfc))
            Case "cancelarPorNotaCredito"
                RequireCsd(operation)
                Dim uuid = If(Param(operation, "uuid"), "")
                Dim original As Stamped = Nothing
                If Not stamps.TryGetValue(uuid, original) Then Throw New Refusal(205, "UUID no timbrado aqui: " & uuid)
                Return Timbrar(Convert.ToBase64String(Save(CreditNote(original.Document, uuid))), False).Elements().ToArray()
        End Select
        Throw New InvalidOperationException("Unknown operation " & operation.Name.LocalName)
    End Function

    Private Function Cancelacion(operation As XElement) As XElement()
        Dim rfc As String = Nothing
        Select Case operation.Name.LocalName
            Case "cancelar", "cancelarSectorPrimario"
                RequireCsd(operation)
                Return Acknowledged(Cancel(Params(operation, "uuids"), Nothing))
            Case "enviarSolicitudCancelacion"
                Dim uuids = Solicitud(operation, rfc)
                Return Acknowledged(Cancel(uuids, rfc))
            Case "cancelarAsincrono"
                RequireCsd(operation)
                Return Queue(Params(operation, "uuids"), Nothing)
            Case "enviarSolicitudCancelacionAsincrono"
                Dim uuids = Solicitud(operation, rfc)
                Return Queue(uuids, rfc)
            Case "getStatusCancelacionAsincrona"
                Dim uuid = If(Param(operation, "uuid"), "")
                If Not pending.TryGetValue(uuid, rfc) Then Throw New Refusal(305, "No hay solicitud de cancelacion pendiente para " & uuid)
                pending.Remove(uuid)
                Return Acknowledged(Cancel({uuid}, rfc))
        End Select
        Throw New InvalidOperationException("Unknown operation " & operation.Name.LocalName)
    End Function

    ''' <summary>Stamps one document, given as base64 text, and returns its resultados entry.</summary>
    Private Function Timbrar(base64 As String, zip As Boolean) As XElement
        Dim document As XDocument
        Try
            Dim data = Convert.FromBase64String(base64)
            If zip Then
                Using archive As New ZipArchive(New MemoryStream(data)), entry = archive.Entries.Single().Open(), xml As New MemoryStream()
                    entry.CopyTo(xml)
                    data = xml.ToArray()
                End Using
            End If
            document = Load(data)
        Catch ex As Exception When TypeOf ex Is XmlException OrElse TypeOf ex Is InvalidDataException OrElse TypeOf ex Is InvalidOperationException OrElse TypeOf ex Is FormatException
            Return New XElement(TimbradoXsd + "resultados", Status(TimbradoXsd, 301, "XML mal formado: " & ex.Message))
        End Try
        Dim root = document.Root
        Dim cfd = root.Name.Namespace
        Dim rfc = CStr(root.Element(cfd + "Emisor")?.Attribute("Rfc"))
        ' Before stamping, a real certification provider also validates the document's schema and
        ' verifies its Sello against the issuer's certificate. This stub only requires a
        ' Comprobante root with an Emisor Rfc, so a document that is unsigned or otherwise invalid
        ' still gets a stamp.
        If root.Name.LocalName <> "Comprobante" OrElse String.IsNullOrEmpty(rfc) Then
            Return New XElement(TimbradoXsd + "resultados", Status(TimbradoXsd, 302, "El documento no es un Comprobante con Emisor y Rfc"))
        End If

        Dim uuid = Guid.NewGuid().ToString().ToUpperInvariant()
        Dim fecha = Date.Now.ToString("s")
        Dim selloCFD = If(CStr(root.Attribute("Sello")), "")
        ' A real TFD 1.1 original string also carries RfcProvCertif after FechaTimbrado, plus
        ' Leyenda when present. This stub leaves both out, so its cadenaOriginal will not match
        ' one built to the published format.
        Dim cadenaOriginal = "||" & String.Join("|", VersionTFD, uuid, fecha, selloCFD, certificadoSAT) & "||"
        Dim selloSAT As String
        Using sha = SHA256.Create()
            selloSAT = Convert.ToBase64String(sha.ComputeHash(Encoding.UTF8.GetBytes(cadenaOriginal)))
        End Using
        Dim complemento = root.Element(cfd + "Complemento")
        If complemento Is Nothing Then
            complemento = New XElement(cfd + "Complemento")
            root.Add(complemento)
        End If
        ' The real TimbreFiscalDigital 1.1 requires an RfcProvCertif attribute, which this stub
        ' never writes. Code that reads that attribute from a document stamped here gets nothing.
        complemento.Add(New XElement(Tfd + "TimbreFiscalDigital", New XAttribute(XNamespace.Xmlns + "tfd", Tfd),
                                     New XAttribute("Version", VersionTFD), New XAttribute("UUID", uuid), New XAttribute("FechaTimbrado", fecha),
                                     New XAttribute("SelloCFD", selloCFD), New XAttribute("NoCertificadoSAT", certificadoSAT), New XAttribute("SelloSAT", selloSAT)))
        stamps(uuid) = New Stamped With {.Rfc = rfc, .Document = document}

        Dim verificacion = String.Format("https://verificacfdi.facturaelectronica.sat.gob.mx/default.aspx?id={0}&re={1}&rr={2}&tt={3}&fe={4}",
                                         uuid, rfc, CStr(root.Element(cfd + "Receptor")?.Attribute("Rfc")), CStr(root.Attribute("Total")),
                                         selloCFD.Substring(Math.Max(0, selloCFD.Length - 8)))
        Dim qrCode As Byte()
        Using generator As New QRCoder.QRCodeGenerator(), data = generator.CreateQrCode(verificacion, QRCoder.QRCodeGenerator.ECCLevel.M)
            qrCode = New QRCoder.PngByteQRCode(data).GetGraphic(4)
        End Using
        Return New XElement(TimbradoXsd + "resultados",
                            Member(TimbradoXsd, "cadenaOriginal", cadenaOriginal),
                            Member(TimbradoXsd, "certificadoSAT", certificadoSAT),
                            Member(TimbradoXsd, "cfdiTimbrado", Convert.ToBase64String(Save(document))),
                            Member(TimbradoXsd, "fechaTimbrado", fecha),
                            Member(TimbradoXsd, "mensaje", "Comprobante timbrado"),
                            Member(TimbradoXsd, "qrCode", Convert.ToBase64String(qrCode)),
                            Member(TimbradoXsd, "selloSAT", selloSAT),
                            Member(TimbradoXsd, "status", 200),
                            Member(TimbradoXsd, "uuid", uuid),
                            Member(TimbradoXsd, "versionTFD", VersionTFD))
    End Function

    ''' <summary>A credit note (TipoDeComprobante E) for the whole of a stamped document, related to it.</summary>
    Private Shared Function CreditNote(original As XDocument, uuid As String) As XDocument
        Dim source = original.Root
        Dim cfd = source.Name.Namespace
        Return New XDocument(New XElement(cfd + "Comprobante",
                                          New XAttribute(XNamespace.Xmlns + "cfdi", cfd),
                                          source.Attribute("Version"),
                                          New XAttribute("Fecha", Date.Now.ToString("s")),
                                          source.Attribute("Moneda"),
                                          source.Attribute("SubTotal"),
                                          source.Attribute("Total"),
                                          New XAttribute("TipoDeComprobante", "E"),
                                          source.Attribute("LugarExpedicion"),
                                          New XElement(cfd + "CfdiRelacionados", New XAttribute("TipoRelacion", "01"),
                                                       New XElement(cfd + "CfdiRelacionado", New XAttribute("UUID", uuid))),
                                          source.Element(cfd + "Emisor"),
                                          source.Element(cfd + "Receptor")))
    End Function

    ''' <summary>Cancels each uuid; with rfcEmisor, only the ones stamped for it.</summary>
    Private Function Cancel(uuids As IEnumerable(Of String), rfcEmisor As String) As List(Of Outcome)
        Dim outcomes As New List(Of Outcome)
        For Each uuid In uuids
            Dim stamp As Stamped = Nothing
            If Not stamps.TryGetValue(uuid, stamp) Then
                outcomes.Add(New Outcome With {.Uuid = uuid, .Status = 205, .StatusUUID = "No encontrado", .Mensaje = "UUID no timbrado aqui"})
            ElseIf rfcEmisor IsNot Nothing AndAlso Not String.Equals(stamp.Rfc, rfcEmisor, StringComparison.OrdinalIgnoreCase) Then
                outcomes.Add(New Outcome With {.Uuid = uuid, .Status = 203, .StatusUUID = State(stamp), .Mensaje = "El UUID no fue emitido por " & rfcEmisor})
            ElseIf stamp.Cancelled Then
                outcomes.Add(New Outcome With {.Uuid = uuid, .Status = 202, .StatusUUID = State(stamp), .Mensaje = "El UUID ya estaba cancelado"})
            Else
                stamp.Cancelled = True
                outcomes.Add(New Outcome With {.Uuid = uuid, .Status = 201, .StatusUUID = State(stamp), .Mensaje = "UUID cancelado"})
            End If
        Next
        Return outcomes
    End Function

    Private Shared Function State(stamp As Stamped) As String
        Return If(stamp.Cancelled, "Cancelado", "Vigente")
    End Function

    ''' <summary>The members of a CFDICancelacion holding these outcomes.</summary>
    Private Shared Function Cancelled(outcomes As List(Of Outcome)) As XElement()
        Return Status(TimbradoXsd, 200, "Solicitud procesada", outcomes.Select(
            Function(o) New XElement(TimbradoXsd + "resultados",
                                     Member(TimbradoXsd, "mensaje", o.Mensaje),
                                     Member(TimbradoXsd, "status", o.Status),
                                     Member(TimbradoXsd, "statusUUID", o.StatusUUID),
                                     Member(TimbradoXsd, "uuid", o.Uuid))).ToArray())
    End Function

    ''' <summary>Marks each uuid pending, to be cancelled by getStatusCancelacionAsincrona.</summary>
    Private Function Queue(uuids As IEnumerable(Of String), rfcEmisor As String) As XElement()
        Dim count = 0
        For Each uuid In uuids
            pending(uuid) = rfcEmisor
            count += 1
        Next
        Return Status(CancelacionXsd, 211, count & " UUID en proceso de cancelacion")
    End Function

    ''' <summary>The members of a StatusCancelacionResponse whose acknowledgement lists these outcomes.</summary>
    Private Shared Function Acknowledged(outcomes As List(Of Outcome)) As XElement()
        Dim acuse As New XDocument(New XElement("Acuse", New XAttribute("Fecha", Date.Now.ToString("s")), outcomes.Select(
            Function(o) New XElement("Folio", New XAttribute("UUID", o.Uuid), New XAttribute("Status", o.Status),
                                     New XAttribute("StatusUUID", o.StatusUUID), New XAttribute("Mensaje", o.Mensaje)))))
        Return Status(CancelacionXsd, 200, "Solicitud procesada", Member(CancelacionXsd, "acuseSat", Convert.ToBase64String(Save(acuse))))
    End Function

    ''' <summary>The UUIDs of a cancellation request XML, and its RfcEmisor.</summary>
    Private Shared Function Solicitud(operation As XElement, ByRef rfcEmisor As String) As String()
        Dim document As XDocument
        Try
            document = Load(Convert.FromBase64String(Param(operation, "solicitudCancelacion")))
        Catch ex As XmlException
            Throw New Refusal(301, "Solicitud mal formada: " & ex.Message)
        End Try
        rfcEmisor = CStr(document.Root.Attribute("RfcEmisor"))
        If String.IsNullOrEmpty(rfcEmisor) Then Throw New Refusal(301, "La solicitud no tiene RfcEmisor")
        Return document.Descendants().Where(Function(e) e.Name.LocalName = "UUID").Select(Function(e) e.Value).ToArray()
    End Function

    Private Shared Sub RequireCsd(operation As XElement)
        If Not {"derCertCSD", "derKeyCSD", "contrasenaCSD"}.All(Function(name) Not String.IsNullOrEmpty(If(Param(operation, name), Param(operation, name & "Base64")))) Then
            Throw New Refusal(303, "Faltan el certificado, la llave o su contrasena")
        End If
    End Sub

    ''' <summary>mensaje and status, with other members of the answer between them.</summary>
    Private Shared Function Status(ns As XNamespace, code As Integer, mensaje As String, ParamArray between As Object()) As XElement()
        Return {Member(ns, "mensaje", mensaje)}.Concat(between.Select(Function(m) CType(m, XElement))).Concat({Member(ns, "status", code)}).ToArray()
    End Function

    Private Shared Function Member(ns As XNamespace, name As String, value As Object) As XElement
        Return New XElement(ns + name, value)
    End Function

    ''' <summary>A parameter's text, or Nothing when it is left out or nil.</summary>
    Private Shared Function Param(operation As XElement, name As String) As String
        Dim element = operation.Element(operation.Name.Namespace + name)
        If element Is Nothing OrElse CStr(element.Attribute(Xsi + "nil")) = "true" Then Return Nothing
        Return element.Value
    End Function

    Private Shared Function Params(operation As XElement, name As String) As IEnumerable(Of String)
        Return operation.Elements(operation.Name.Namespace + name).Select(Function(e) e.Value)
    End Function

    Private Shared Function Load(data As Byte()) As XDocument
        Using stream As New MemoryStream(data)
            Return XDocument.Load(stream)
        End Using
    End Function

    Private Shared Function Save(document As XDocument) As Byte()
        Using stream As New MemoryStream()
            Using writer = XmlWriter.Create(stream, New XmlWriterSettings With {.Encoding = New UTF8Encoding(False)})
                document.Save(writer)
            End Using
            Return stream.ToArray()
        End Using
    End Function
End Class
