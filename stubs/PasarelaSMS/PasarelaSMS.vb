' Stand-in for the SMS gateway that sms.vb posts to (an HTTPS service outside this machine): it is
' reached as the HTTP proxy (http_proxy=http://127.0.0.1:<puerto>), so the program keeps its own
' gateway address. The program asks the proxy for a tunnel (CONNECT) to the gateway's host, and this
' stand-in ends the tunnel itself with TLS, under the certificate it is given, which .ci/setup.sh
' makes for the gateway's host name and adds to Mono's trusted certificates. The gateway page is
' served only inside that tunnel, so a post in plain HTTP is refused. Each message posted to it is
' appended to a file, one line per message: destination, sender, text, login, client and account,
' tab separated; the answer carries the message's number and OK.
'   mono PasarelaSMS.exe <puerto> <fichero> <certificado.pfx>
Module PasarelaSMS

    Sub Main(args As String())
        Dim fichero = Path.GetFullPath(args(1))
        Directory.CreateDirectory(Path.GetDirectoryName(fichero))
        Dim certificado As New X509Certificate2(args(2), "")
        Dim oyente As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        oyente.Start()
        Do
            Using cliente = oyente.AcceptTcpClient()
                Try
                    Atender(cliente.GetStream(), certificado, fichero)
                Catch ex As IOException
                    ' Una conexión cortada a medias no para la pasarela.
                End Try
            End Using
        Loop
    End Sub

    ''' <summary>Una petición: la del túnel (CONNECT) abre TLS y lee la que va dentro.</summary>
    Sub Atender(red As Stream, certificado As X509Certificate2, fichero As String)
        Dim cabecera = LeerCabecera(red)
        Dim cifrada = cabecera(0).StartsWith("CONNECT ")
        If cifrada Then
            Escribir(red, "HTTP/1.1 200 Connection established" & vbCrLf & vbCrLf)
            Dim tls As New SslStream(red)
            tls.AuthenticateAsServer(certificado)
            red = tls
            cabecera = LeerCabecera(red)
        End If
        Dim longitud = 0
        For Each linea In cabecera
            If linea.StartsWith("Content-Length:", StringComparison.OrdinalIgnoreCase) Then longitud = CInt(linea.Substring(15).Trim())
            If linea.Equals("Expect: 100-continue", StringComparison.OrdinalIgnoreCase) Then Escribir(red, "HTTP/1.1 100 Continue" & vbCrLf & vbCrLf)
        Next
        Dim cuerpo = New BinaryReader(red).ReadBytes(longitud)
        Dim partes = cabecera(0).Split(" "c)
        Dim estado = "200 OK", respuesta As String
        If cifrada AndAlso partes(0) = "POST" AndAlso partes(1).EndsWith("/ExternClients/MT_ClienteExterno.aspx", StringComparison.OrdinalIgnoreCase) Then
            Dim campos As New Dictionary(Of String, String)
            For Each par In Encoding.UTF8.GetString(cuerpo).Split("&"c)
                Dim i = par.IndexOf("="c)
                If i > 0 Then campos(par.Substring(0, i)) = Uri.UnescapeDataString(par.Substring(i + 1).Replace("+", " "))
            Next
            Dim linea = String.Join(vbTab, {"Destinations", "Remitente", "Text", "login", "idClient", "idCuenta"}.Select(Function(k) If(campos.ContainsKey(k), campos(k), "")))
            File.AppendAllText(fichero, linea & vbLf, New UTF8Encoding(False))
            respuesta = File.ReadAllLines(fichero).Length & " OK"
        Else
            estado = "404 Not Found"
            respuesta = "No existe " & partes(1)
        End If
        Dim datos = Encoding.UTF8.GetBytes(respuesta)
        Escribir(red, "HTTP/1.1 " & estado & vbCrLf & "Content-Type: text/plain; charset=utf-8" & vbCrLf & "Content-Length: " & datos.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
        red.Write(datos, 0, datos.Length)
        red.Flush()
    End Sub

    ''' <summary>Las líneas de la cabecera de una petición HTTP, hasta la línea vacía.</summary>
    Function LeerCabecera(red As Stream) As List(Of String)
        Dim lineas As New List(Of String)
        Dim actual As New List(Of Byte)
        Do
            Dim b = red.ReadByte()
            If b < 0 Then Throw New IOException("Conexión cerrada")
            If b = 10 Then
                Dim linea = Encoding.ASCII.GetString(actual.ToArray()).TrimEnd(ChrW(13))
                actual.Clear()
                If linea = "" Then Return lineas
                lineas.Add(linea)
            Else
                actual.Add(CByte(b))
            End If
        Loop
    End Function

    Sub Escribir(red As Stream, texto As String)
        Dim datos = Encoding.ASCII.GetBytes(texto)
        red.Write(datos, 0, datos.Length)
    End Sub

End Module
