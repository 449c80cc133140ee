' Stamps an invoice through TestSolucionFactible.Timbrado (endpoint from My.MySettings), writes the
' stamped XML beside it, then cancels its uuid.
' Usage: Ejemplo.exe usuario password factura.xml certificado.cer llave.key contrasena
Imports System.IO

Module Program

    Function Main(args As String()) As Integer
        ' Exit code 2 marks a wrong argument count; 1 below marks a reply without results or
        ' without stamped XML, and 0 a run that reached the cancellation.
        If args.Length <> 6 Then
            Console.Error.WriteLine("Uso: Ejemplo.exe usuario password factura.xml certificado.cer llave.key contrasena")
            Return 2
        End If
        Dim usuario = args(0), password = args(1), factura = args(2)
        Dim client As New AlmeVik.TestSolucionFactible.Timbrado()

        ' The whole invoice file is read into memory and sent as raw bytes; the two False flags
        ' are passed through as given.
        Dim timbrado = client.timbrar(usuario, password, File.ReadAllBytes(factura), False, False)
        Console.WriteLine("timbrar: {0} {1}", timbrado.status, timbrado.mensaje)
        If timbrado.resultados Is Nothing Then Return 1
        ' Only the first entry is used, as one invoice is sent.
        Dim resultado = timbrado.resultados(0)
        Console.WriteLine("status {0}, uuid {1}: {2}", resultado.status, resultado.uuid, resultado.mensaje)
        If resultado.cfdiTimbrado Is Nothing Then Return 1
        ' ChangeExtension replaces the last extension, so factura.xml becomes
        ' factura.timbrado.xml; WriteAllBytes overwrites any file already there.
        Dim salida = Path.ChangeExtension(factura, ".timbrado.xml")
        File.WriteAllBytes(salida, resultado.cfdiTimbrado)
        Console.WriteLine("CFDI timbrado: {0}", salida)

        Dim cancelacion = client.cancelar(usuario, password, {resultado.uuid}, File.ReadAllBytes(args(3)), File.ReadAllBytes(args(4)), args(5))
        Console.WriteLine("cancelar: {0} {1}", cancelacion.status, cancelacion.mensaje)
        ' If turns a Nothing resultados into an empty array, so the loop simply prints nothing.
        For Each cancelado In If(cancelacion.resultados, {})
            Console.WriteLine("uuid {0}: status {1}, {2}: {3}", cancelado.uuid, cancelado.status, cancelado.statusUUID, cancelado.mensaje)
        Next
        Return 0
    End Function
End Module
