Imports System.Text
Imports System.Threading
Imports System.Xml.Linq
Imports Xunit

''' <summary>
''' Runs the cancellation clients against the service that the StandIn fixture starts. Through
''' IClassFixture, xUnit shares one StandIn across every test in this class. Each test therefore
''' stamps its own uuid first, so no test depends on another test's cancellations.
''' </summary>
Public Class CancelacionTests
    Implements IClassFixture(Of StandIn)

    Private ReadOnly standIn As StandIn

    Public Sub New(standIn As StandIn)
        Me.standIn = standIn
    End Sub

    ''' <summary>
    ''' Ws and Sf build two different generated client types that target the same Cancelacion path.
    ''' StandIn.Url already ends with a slash. Each call returns a new client, so event handlers
    ''' added in one test stay on that test's client.
    ''' </summary>
    Private Function Ws() As wsCancelacionSF.Cancelacion
        Return New wsCancelacionSF.Cancelacion() With {.Url = standIn.Url & "Cancelacion"}
    End Function

    Private Function Sf() As SFCancelacion.Cancelacion
        Return New SFCancelacion.Cancelacion() With {.Url = standIn.Url & "Cancelacion"}
    End Function

    ''' <summary>The status the acknowledgement gives each uuid.</summary>
    Private Shared Function Acuse(acuseSat As Byte()) As Dictionary(Of String, Integer)
        ' Decodes the acknowledgement as UTF-8 XML and maps the UUID attribute of each root Folio
        ' element to its Status. A repeated UUID makes ToDictionary throw. Indexing the result
        ' with a uuid that is absent throws KeyNotFoundException, so the callers' lookups also
        ' check that the uuid is present.
        Return XDocument.Parse(Encoding.UTF8.GetString(acuseSat)).Root.Elements("Folio").ToDictionary(Function(f) CStr(f.Attribute("UUID")), Function(f) CInt(f.Attribute("Status")))
    End Function

    <Fact>
    Public Sub CancelarCancelsAUuidStampedThroughTimbrado()
        Dim uuid = standIn.Stamp("AAA010101AAA")

        Dim answer = Ws().cancelar(StandIn.Usuario, StandIn.Password, {uuid}, StandIn.Certificado, StandIn.Llave, StandIn.Contrasena)

        ' The request as a whole gets 200, while the acknowledgement gives the single uuid 201.
        Assert.Equal(200, answer.status)
        Assert.Equal(201, Acuse(answer.acuseSat)(uuid))
    End Sub

    <Fact>
    Public Sub CancelarSectorPrimarioCancelsTheUuid()
        Dim uuid = standIn.Stamp("AAA010101AAA")

        Dim answer = Sf().cancelarSectorPrimario(StandIn.Usuario, StandIn.Password, {uuid}, StandIn.Certificado, StandIn.Llave, StandIn.Contrasena)

        Assert.Equal(201, Acuse(answer.acuseSat)(uuid))
    End Sub

    <Fact>
    Public Sub EnviarSolicitudCancelacionCancelsTheRequestsUuids()
        Dim uuid = standIn.Stamp("AAA010101AAA")

        ' No certificate, key or password is sent here; only the request XML from
        ' StandIn.Solicitud, which names the uuid.
        Dim answer = Ws().enviarSolicitudCancelacion(StandIn.Usuario, StandIn.Password, StandIn.Solicitud(uuid))

        Assert.Equal(201, Acuse(answer.acuseSat)(uuid))
    End Sub

    <Fact>
    Public Sub CancelarAsincronoIsCompletedByGetStatusCancelacionAsincrona()
        Dim client = Sf()
        Dim uuid = standIn.Stamp("AAA010101AAA")
        ' The handler runs when the call completes. The test thread waits on this event and reads
        ' args only after Wait returns true.
        Dim completed As New ManualResetEventSlim()
        Dim args As SFCancelacion.cancelarAsincronoCompletedEventArgs = Nothing
        ' The handler is attached before cancelarAsincronoAsync starts, so the completion cannot
        ' go unobserved.
        AddHandler client.cancelarAsincronoCompleted, Sub(sender, e)
                                                          args = e
                                                          completed.Set()
                                                      End Sub

        client.cancelarAsincronoAsync(StandIn.Usuario, StandIn.Password, {uuid}, StandIn.Certificado, StandIn.Llave, StandIn.Contrasena)

        ' The 30 second bound makes a hung call fail the test instead of blocking it forever.
        Assert.True(completed.Wait(TimeSpan.FromSeconds(30)))
        ' The first answer carries 211 and no acknowledgement is checked. The acknowledgement
        ' comes from the later status query, which answers 200 with the uuid at 201.
        Assert.Equal(211, args.Result.status)
        Dim status = client.getStatusCancelacionAsincrona(StandIn.Usuario, StandIn.Password, uuid)
        Assert.Equal(200, status.status)
        Assert.Equal(201, Acuse(status.acuseSat)(uuid))
    End Sub

    <Fact>
    Public Sub EnviarSolicitudCancelacionAsincronoIsCompletedByGetStatusCancelacionAsincrona()
        Dim client = Ws()
        Dim uuid = standIn.Stamp("AAA010101AAA")

        ' The synchronous call to the asynchronous request answers 211 at once. The uuid reaches
        ' 201 only in the getStatusCancelacionAsincrona reply.
        Assert.Equal(211, client.enviarSolicitudCancelacionAsincrono(StandIn.Usuario, StandIn.Password, StandIn.Solicitud(uuid)).status)

        Assert.Equal(201, Acuse(client.getStatusCancelacionAsincrona(StandIn.Usuario, StandIn.Password, uuid).acuseSat)(uuid))
    End Sub

    <Fact>
    Public Sub CancelacionRefusesWrongCredentialsMissingCsdMalformedRequestsAndUuidsWithNothingPending()
        Dim client = Ws()
        Dim uuid = standIn.Stamp("AAA010101AAA")

        ' The wrong password "otro" gets 300 and no acknowledgement at all.
        Dim denied = client.cancelar(StandIn.Usuario, "otro", {uuid}, StandIn.Certificado, StandIn.Llave, StandIn.Contrasena)
        Assert.Equal(300, denied.status)
        Assert.Null(denied.acuseSat)

        ' An empty key password gets 303.
        Assert.Equal(303, client.cancelarAsincrono(StandIn.Usuario, StandIn.Password, {uuid}, StandIn.Certificado, StandIn.Llave, "").status)
        ' A truncated XML request gets 301.
        Assert.Equal(301, client.enviarSolicitudCancelacionAsincrono(StandIn.Usuario, StandIn.Password, Encoding.UTF8.GetBytes("<Cancelacion")).status)

        ' Every earlier call in this test was refused, so no asynchronous cancellation is pending
        ' for this uuid. The status query therefore gets 305 and no acknowledgement.
        Dim nothingPending = client.getStatusCancelacionAsincrona(StandIn.Usuario, StandIn.Password, uuid)
        Assert.Equal(305, nothingPending.status)
        Assert.Null(nothingPending.acuseSat)
    End Sub
End Class
