Imports System.Security.Cryptography
Imports System.Text
Imports System.Threading
Imports System.Xml.Linq
Imports Xunit

''' <summary>
''' Drives three client types against the shared StandIn service. Root is built with a URL ending in
''' Timbrado/EndP, while Prod and Test point at Timbrado. Each test stamps or sends its own
''' documents and checks the statuses and the XML that come back.
''' </summary>
Public Class TimbradoTests
    Implements IClassFixture(Of StandIn)

    ''' <summary>
    ''' These namespaces are used to walk the stamped XML. Cfdi is the same namespace
    ''' StandIn.Invoice writes.
    ''' </summary>
    Private Shared ReadOnly Cfdi As XNamespace = "http://www.sat.gob.mx/cfd/4"
    Private Shared ReadOnly Tfd As XNamespace = "http://www.sat.gob.mx/TimbreFiscalDigital"
    Private ReadOnly standIn As StandIn

    Public Sub New(standIn As StandIn)
        Me.standIn = standIn
    End Sub

    Private Function Root() As Timbrado
        Return New Timbrado(standIn.Url & "Timbrado/EndP")
    End Function

    Private Function Prod() As SFProd.Timbrado
        Return New SFProd.Timbrado() With {.Url = standIn.Url & "Timbrado"}
    End Function

    Private Function Test() As TestSolucionFactible.Timbrado
        Return New TestSolucionFactible.Timbrado() With {.Url = standIn.Url & "Timbrado"}
    End Function

    ''' <summary>
    ''' Every XML payload returned by the service is read as UTF-8.
    ''' </summary>
    Private Shared Function Parse(xml As Byte()) As XDocument
        Return XDocument.Parse(Encoding.UTF8.GetString(xml))
    End Function

    <Fact>
    Public Sub TimbrarStampsTheInvoiceWithATimbreFiscalDigital()
        Dim answer = Root().timbrar(StandIn.Usuario, StandIn.Password, StandIn.Invoice("AAA010101AAA"), False, False)

        Assert.Equal(200, answer.status)
        Dim resultado = Assert.Single(answer.resultados)
        Assert.Equal(200, resultado.status)
        Assert.True(resultado.fechaTimbrado.HasValue)
        ' This walks Complemento to TimbreFiscalDigital. If either element is missing, the chain
        ' yields Nothing and the next line fails with a NullReferenceException.
        Dim timbre = Parse(resultado.cfdiTimbrado).Root.Element(Cfdi + "Complemento").Element(Tfd + "TimbreFiscalDigital")
        Assert.Equal(resultado.uuid, CStr(timbre.Attribute("UUID")))
        ' This is the exact Sello value StandIn.Invoice sends, which shows that the emitter's seal
        ' is copied into the timbre.
        Assert.Equal("U2VsbG9EZWxFbWlzb3I=", CStr(timbre.Attribute("SelloCFD")))
        Assert.Equal(resultado.certificadoSAT, CStr(timbre.Attribute("NoCertificadoSAT")))
        Assert.Equal(resultado.versionTFD, CStr(timbre.Attribute("Version")))
        Assert.Contains(resultado.uuid, resultado.cadenaOriginal)
        ' selloSAT must equal the base64 SHA-256 of the UTF-8 cadenaOriginal. Because
        ' cadenaOriginal contains the uuid, each stamp gets its own seal.
        Using sha = SHA256.Create()
            Assert.Equal(Convert.ToBase64String(sha.ComputeHash(Encoding.UTF8.GetBytes(resultado.cadenaOriginal))), resultado.selloSAT)
        End Using
        Assert.Equal(resultado.selloSAT, CStr(timbre.Attribute("SelloSAT")))
        ' The first four bytes of qrCode are compared as integers. Take(4) on a shorter array
        ' gives a shorter sequence, so the assert fails instead of throwing.
        Assert.Equal({137, 80, 78, 71}, resultado.qrCode.Take(4).Select(Function(b) CInt(b)))
    End Sub

    <Fact>
    Public Sub TimbrarBase64ReadsAZippedInvoice()
        ' The invoice is zipped as factura.xml and then base64 encoded. Both flags are True here,
        ' unlike the other stamping calls.
        Dim cfdiBase64 = Convert.ToBase64String(StandIn.Zip(StandIn.Invoice("AAA010101AAA")))

        Dim resultado = Prod().timbrarBase64(StandIn.Usuario, StandIn.Password, cfdiBase64, True, True).resultados.Single()

        Assert.Equal(200, resultado.status)
        Assert.Equal("AAA010101AAA", CStr(Parse(resultado.cfdiTimbrado).Root.Element(Cfdi + "Emisor").Attribute("Rfc")))
    End Sub

    <Fact>
    Public Sub CancelarCancelsAStampedUuid()
        Dim uuid = standIn.Stamp("AAA010101AAA")

        Dim answer = Test().cancelar(StandIn.Usuario, StandIn.Password, {uuid}, StandIn.Certificado, StandIn.Llave, StandIn.Contrasena)

        Assert.Equal(200, answer.status)
        Dim resultado = Assert.Single(answer.resultados)
        Assert.Equal(uuid, resultado.uuid)
        Assert.Equal(201, resultado.status)
        Assert.Equal("Cancelado", resultado.statusUUID)
    End Sub

    <Fact>
    Public Sub CancelarBase64CancelsAStampedUuid()
        Dim uuid = standIn.Stamp("AAA010101AAA")

        ' cancelarBase64 takes the same certificate and key bytes as base64 strings instead of
        ' byte arrays.
        Dim resultado = Root().cancelarBase64(StandIn.Usuario, StandIn.Password, {uuid}, Convert.ToBase64String(StandIn.Certificado),
                                              Convert.ToBase64String(StandIn.Llave), StandIn.Contrasena).resultados.Single()

        Assert.Equal(201, resultado.status)
    End Sub

    <Fact>
    Public Sub CancelarViaCSDAlmacenadoCancelsOnlyTheEmittersUuids()
        ' Two uuids from different emitters are sent. Only the one whose emitter matches the RFC
        ' passed to cancelarViaCSDAlmacenado is cancelled. Results come back in request order:
        ' mine gets 201 and Cancelado, others gets 203 and Vigente.
        Dim mine = standIn.Stamp("AAA010101AAA")
        Dim others = standIn.Stamp("BBB010101BBB")

        Dim resultados = Prod().cancelarViaCSDAlmacenado(StandIn.Usuario, StandIn.Password, "AAA010101AAA", {mine, others}).resultados

        Assert.Equal({201, 203}, resultados.Select(Function(r) r.status))
        Assert.Equal({"Cancelado", "Vigente"}, resultados.Select(Function(r) r.statusUUID))
    End Sub

    <Fact>
    Public Sub EnviarSolicitudCancelacionCancelsTheRequestsUuids()
        Dim uuid = standIn.Stamp("AAA010101AAA")
        Dim resultado = Test().enviarSolicitudCancelacion(StandIn.Usuario, StandIn.Password, StandIn.Solicitud(uuid)).resultados.Single()

        Assert.Equal(uuid, resultado.uuid)
        Assert.Equal(201, resultado.status)
    End Sub

    <Fact>
    Public Sub CancelarPorNotaCreditoStampsARelatedCreditNote()
        Dim uuid = standIn.Stamp("AAA010101AAA")

        ' The credit note is a new stamp with its own uuid. It is of type E, carries the same
        ' 116.00 total and emitter as the original, and links to the original uuid with
        ' TipoRelacion 01.
        Dim nota = Root().cancelarPorNotaCredito(StandIn.Usuario, StandIn.Password, uuid, StandIn.Certificado, StandIn.Llave, StandIn.Contrasena)

        Assert.Equal(200, nota.status)
        Assert.NotEqual(uuid, nota.uuid)
        Dim comprobante = Parse(nota.cfdiTimbrado).Root
        Assert.Equal("E", CStr(comprobante.Attribute("TipoDeComprobante")))
        Assert.Equal("116.00", CStr(comprobante.Attribute("Total")))
        Assert.Equal("AAA010101AAA", CStr(comprobante.Element(Cfdi + "Emisor").Attribute("Rfc")))
        Dim relacionados = comprobante.Element(Cfdi + "CfdiRelacionados")
        Assert.Equal("01", CStr(relacionados.Attribute("TipoRelacion")))
        Assert.Equal(uuid, CStr(relacionados.Element(Cfdi + "CfdiRelacionado").Attribute("UUID")))
    End Sub

    <Fact>
    Public Sub BeginAndEndTimbrarStampTheInvoice()
        Dim client = Root()

        ' The callback and state are Nothing. Endtimbrar blocks until the pending call finishes
        ' and then returns its answer.
        Dim pending = client.Begintimbrar(StandIn.Usuario, StandIn.Password, StandIn.Invoice("AAA010101AAA"), False, False, Nothing, Nothing)

        Assert.Equal(200, client.Endtimbrar(pending).resultados.Single().status)
    End Sub

    <Fact>
    Public Sub TimbrarAsyncReportsThroughTimbrarCompleted()
        Dim client = Prod()
        Dim completed As New ManualResetEventSlim()
        Dim args As SFProd.timbrarCompletedEventArgs = Nothing
        ' The handler is attached before timbrarAsync. The "estado" state passed to the call must
        ' come back unchanged in args.UserState.
        AddHandler client.timbrarCompleted, Sub(sender, e)
                                                args = e
                                                completed.Set()
                                            End Sub

        client.timbrarAsync(StandIn.Usuario, StandIn.Password, StandIn.Invoice("AAA010101AAA"), False, False, "estado")

        Assert.True(completed.Wait(TimeSpan.FromSeconds(30)))
        Assert.Null(args.Error)
        Assert.Equal("estado", args.UserState)
        Assert.Equal(200, args.Result.resultados.Single().status)
    End Sub

    <Fact>
    Public Sub StampingRefusesWrongCredentialsAndDocumentsThatAreNotAComprobante()
        Dim client = Test()

        ' Wrong credentials refuse the whole request with 300 and no resultados. The malformed
        ' cases below are instead reported in the single result.
        Dim denied = client.timbrar(StandIn.Usuario, "otro", StandIn.Invoice("AAA010101AAA"), False, False)
        Assert.Equal(300, denied.status)
        Assert.Null(denied.resultados)

        ' A truncated document gets 301. A well-formed document whose root is not a comprobante
        ' gets 302 with no uuid.
        Dim malformed = client.timbrar(StandIn.Usuario, StandIn.Password, Encoding.UTF8.GetBytes("<cfdi:Comprobante"), False, False)
        Assert.Equal(301, malformed.resultados.Single().status)

        Dim notComprobante = client.timbrar(StandIn.Usuario, StandIn.Password, Encoding.UTF8.GetBytes("<Factura><Emisor Rfc=""AAA010101AAA""/></Factura>"), False, False)
        Assert.Equal(302, notComprobante.resultados.Single().status)
        Assert.Null(notComprobante.resultados.Single().uuid)
    End Sub

    <Fact>
    Public Sub CancellingRefusesMissingCsdUnknownAndAlreadyCancelledUuids()
        Dim client = Root()
        Dim uuid = standIn.Stamp("AAA010101AAA")

        ' A Nothing certificate refuses the whole call with 303 and no resultados.
        Dim noCsd = client.cancelar(StandIn.Usuario, StandIn.Password, {uuid}, Nothing, StandIn.Llave, StandIn.Contrasena)
        Assert.Equal(303, noCsd.status)
        Assert.Null(noCsd.resultados)

        ' The first call's answer is ignored; it only makes the uuid cancelled. The second call,
        ' with that uuid plus a random unknown one, gets 202 and 205 in request order.
        client.cancelar(StandIn.Usuario, StandIn.Password, {uuid}, StandIn.Certificado, StandIn.Llave, StandIn.Contrasena)
        Dim again = client.cancelar(StandIn.Usuario, StandIn.Password, {uuid, Guid.NewGuid().ToString()}, StandIn.Certificado, StandIn.Llave, StandIn.Contrasena)
        Assert.Equal({202, 205}, again.resultados.Select(Function(r) r.status))

        Assert.Equal(301, client.enviarSolicitudCancelacion(StandIn.Usuario, StandIn.Password, Encoding.UTF8.GetBytes("<Cancelacion")).status)
        ' A credit note for a uuid that was never stamped is refused with 205.
        Assert.Equal(205, client.cancelarPorNotaCredito(StandIn.Usuario, StandIn.Password, Guid.NewGuid().ToString(), StandIn.Certificado, StandIn.Llave, StandIn.Contrasena).status)
    End Sub
End Class
