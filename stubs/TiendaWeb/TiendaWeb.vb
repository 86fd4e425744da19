' Stand-in for the web shop's web server, from which the program downloads the product photos
' (DominioTienda & "/img/p/1/2/12" & FotoPrestashop, Sincronizar.FotosPrestashop.vb Descargar_Imagen). It serves
' the files of a folder over HTTP on loopback only: GET /img/p/1/2/12-home_default.jpg answers with
' <carpeta>/img/p/1/2/12-home_default.jpg, or 404 when there is no such file.
' Use: mono TiendaWeb.exe <carpeta> [puerto]   (puerto 8087 by default; runs until stopped)
Public Module Servidor

    Public Sub Main(args() As String)
        Dim carpeta = Path.GetFullPath(args(0))
        Dim puerto = If(args.Length > 1, args(1), "8087")
        Dim oyente As New HttpListener
        oyente.Prefixes.Add("http://127.0.0.1:" & puerto & "/")
        oyente.Start()
        Console.WriteLine("TiendaWeb: " & carpeta & " en http://127.0.0.1:" & puerto & "/")
        Do
            Dim contexto = oyente.GetContext()
            Dim respuesta = contexto.Response
            Dim fichero = Path.GetFullPath(Path.Combine(carpeta, Uri.UnescapeDataString(contexto.Request.Url.AbsolutePath).TrimStart("/"c)))
            If fichero.StartsWith(carpeta & Path.DirectorySeparatorChar) AndAlso File.Exists(fichero) Then
                Dim datos = File.ReadAllBytes(fichero)
                respuesta.ContentType = If(fichero.EndsWith(".jpg", StringComparison.OrdinalIgnoreCase), "image/jpeg", "application/octet-stream")
                respuesta.ContentLength64 = datos.Length
                respuesta.OutputStream.Write(datos, 0, datos.Length)
            Else
                respuesta.StatusCode = 404
            End If
            respuesta.Close()
        Loop
    End Sub

End Module
