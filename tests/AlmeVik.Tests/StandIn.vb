Imports System.IO
Imports System.IO.Compression
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

''' <summary>The stand-in service, started in the test's process on a free port.</summary>
Public Class StandIn
    Implements IDisposable

    ''' <summary>
    ''' The service is built with Usuario and Password, so only this pair is accepted. Certificado,
    ''' Llave and Contrasena are the values the tests send when cancelling.
    ''' </summary>
    Public Const Usuario As String = "usuario"
    Public Const Password As String = "secreto"
    Public Shared ReadOnly Certificado As Byte() = {1, 2, 3}
    Public Shared ReadOnly Llave As Byte() = {4, 5, 6}
    Public Const Contrasena As String = "12345678a"

    ''' <summary>
    ''' Url ends with a slash, and callers append a path such as Timbrado or Cancelacion.
    ''' </summary>
    Public ReadOnly Url As String
    Private ReadOnly service As TimbradoStub.TimbradoService

    Public Sub New()
        ' Port 0 asks the OS for a free loopback port. The probe listener is stopped once the port
        ' is read, so the service can bind that port itself.
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Url = "http://localhost:" & port & "/"
        service = New TimbradoStub.TimbradoService(port, Usuario, Password)
        ' The service is started before the constructor returns, so the first test can call it at
        ' once.
        service.Start()
    End Sub

    ''' <summary>
    ''' Builds a minimal comprobante in the cfd/4 namespace. The tests check its Sello value as the
    ''' SelloCFD of the timbre and its Total of 116.00 on the credit note.
    ''' </summary>
    Public Shared Function Invoice(rfcEmisor As String) As Byte()
        Return Encoding.UTF8.GetBytes(
            "<cfdi:Comprobante xmlns:cfdi=""http://www.sat.gob.mx/cfd/4"" Version=""4.0"" Fecha=""2026-12-15T10:00:00"" Sello=""U2VsbG9EZWxFbWlzb3I="" " &
            "Moneda=""MXN"" SubTotal=""100.00"" Total=""116.00"" TipoDeComprobante=""I"" LugarExpedicion=""01000"">" &
            "<cfdi:Emisor Rfc=""" & rfcEmisor & """ RegimenFiscal=""601""/><cfdi:Receptor Rfc=""XAXX010101000"" UsoCFDI=""S01""/></cfdi:Comprobante>")
    End Function

    ''' <summary>Stamps an invoice of rfcEmisor and returns its uuid.</summary>
    Public Function Stamp(rfcEmisor As String) As String
        Dim client As New AlmeVik.TestSolucionFactible.Timbrado() With {.Url = Url & "Timbrado"}
        ' Both flags are False. If the service refuses the call, resultados is Nothing, and
        ' indexing it throws before any uuid is returned.
        Return client.timbrar(Usuario, Password, Invoice(rfcEmisor), False, False).resultados(0).uuid
    End Function

    ''' <summary>A cancellation request of AAA010101AAA for one uuid.</summary>
    Public Shared Function Solicitud(uuid As String) As Byte()
        ' The uuid is concatenated into the XML as given, without escaping.
        Return Encoding.UTF8.GetBytes("<Cancelacion RfcEmisor=""AAA010101AAA""><Folios><UUID>" & uuid & "</UUID></Folios></Cancelacion>")
    End Function

    Public Shared Function Zip(xml As Byte()) As Byte()
        Using stream As New MemoryStream()
            ' Disposing the archive writes the zip's central directory and closes the stream.
            ' MemoryStream.ToArray still works on a closed stream, so the bytes can be read after
            ' the inner Using ends.
            Using archive As New ZipArchive(stream, ZipArchiveMode.Create), entry = archive.CreateEntry("factura.xml").Open()
                entry.Write(xml, 0, xml.Length)
            End Using
            Return stream.ToArray()
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' xUnit disposes the fixture after the class's last test, and this stops the service.
        service.Dispose()
    End Sub
End Class
