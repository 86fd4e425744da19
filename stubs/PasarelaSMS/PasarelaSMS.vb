' Stand-in for the SMS gateway that sms.vb posts to (an HTTP service outside this machine): it is
' reached as the HTTP proxy (http_proxy=http://127.0.0.1:<puerto>), so the program keeps its own
' gateway address; the requests then name the gateway's host, which a prefix of host "*" accepts. Each message posted to the gateway page is appended to
' a file, one line per message: destination, sender, text, login, client and account, tab separated;
' the answer carries the message's number and OK.
'   mono PasarelaSMS.exe <puerto> <fichero>
Module PasarelaSMS

    Sub Main(args As String())
        Dim fichero = Path.GetFullPath(args(1))
        Directory.CreateDirectory(Path.GetDirectoryName(fichero))
        Dim oyente As New HttpListener()
        oyente.Prefixes.Add("http://*:" & args(0) & "/")
        oyente.Start()
        Do
            Dim c = oyente.GetContext()
            Dim respuesta As String
            If c.Request.HttpMethod = "POST" AndAlso c.Request.Url.AbsolutePath.EndsWith("/ExternClients/MT_ClienteExterno.aspx", StringComparison.OrdinalIgnoreCase) Then
                Dim campos As New Dictionary(Of String, String)
                Using lector As New StreamReader(c.Request.InputStream, Encoding.UTF8)
                    For Each par In lector.ReadToEnd().Split("&"c)
                        Dim i = par.IndexOf("="c)
                        If i > 0 Then campos(par.Substring(0, i)) = Uri.UnescapeDataString(par.Substring(i + 1).Replace("+", " "))
                    Next
                End Using
                Dim linea = String.Join(vbTab, {"Destinations", "Remitente", "Text", "login", "idClient", "idCuenta"}.Select(Function(k) If(campos.ContainsKey(k), campos(k), "")))
                File.AppendAllText(fichero, linea & vbLf, New UTF8Encoding(False))
                respuesta = File.ReadAllLines(fichero).Length & " OK"
            Else
                c.Response.StatusCode = 404
                respuesta = "No existe " & c.Request.Url.ToString()
            End If
            Dim datos = Encoding.UTF8.GetBytes(respuesta)
            c.Response.ContentType = "text/plain; charset=utf-8"
            c.Response.OutputStream.Write(datos, 0, datos.Length)
            c.Response.Close()
        Loop
    End Sub

End Module
