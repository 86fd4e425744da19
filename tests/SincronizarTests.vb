' Sincronización con la tienda web: los trabajos de Sincronizar (CONTROL) abiertos desde el menú,
' Pedidos, ProductosPrestashop y CSVPersonalizado, sobre productos y filas de la tienda web hechas
' para cada prueba.
Imports System.Diagnostics
Imports System.Reflection

''' <summary>
''' Each test starts from BaseLimpia and builds its own program rows and web-shop rows with the
''' helpers below, then checks the tables or files after clicking one menu option.
''' </summary>
Public Class SincronizarTests

    ''' <summary>Filas de una consulta de un campo, separadas por espacios.</summary>
    Private Shared Function Lista(consulta As String) As String
        ' The subquery must name its column x. The order is by value, so text sorts by character
        ' code: "11:9.990" comes before "1:9.990" because '1' is lower than ':'.
        Return CStr(Valor("SELECT GROUP_CONCAT(x ORDER BY x SEPARATOR ' ') FROM (" & consulta & ") t"))
    End Function

    ''' <summary>
    ''' Un producto del programa (categoría 1, temporada V24) con su existencia en TIENDA1 y sus
    ''' combinaciones: la i-ésima tiene id_combinacion id*10+i, ean13 ean & i y la descripción dada.
    ''' </summary>
    Private Shared Sub Producto(id As Integer, ean As String, referencia As String, Optional precio As String = "10",
                                Optional proveedor As Integer = 0, Optional combinaciones() As String = Nothing, Optional cantidad As Integer = 1)
        ' Each product gets a stock row in TIENDA1 with the given quantity, which the store-based
        ' clean-up and stock options read.
        SQL($"INSERT INTO tpv_productos SET id={id},ean13='{ean}',nombre='Producto {id}',referencia='{referencia}',precio={precio},proveedor={proveedor},categoria=1,temporada='V24',titulo='',descripcion='',descripcion_corta='',fotos=''",
            $"INSERT INTO tpv_productos_tienda SET id={id},ean13='{ean}',nombre='Producto {id}',cantidad={cantidad},categoria=1,tienda='TIENDA1'")
        ' Without combinations, only the product and its store row exist.
        If combinaciones Is Nothing Then Return
        For i = 1 To combinaciones.Length
            ' Trace for id 1: i = 1 gives combination 11 with ean 840000000001 & "1" =
            ' 8400000000011, and description combinaciones(0), since the array is 0-based.
            SQL($"INSERT INTO tpv_productos_atributos SET id_producto={id},id_combinacion={id * 10 + i},descripcion='{combinaciones(i - 1)}',ean13='{ean}{i}',cantidad=1,precio={precio}")
        Next
    End Sub

    ''' <summary>
    ''' El proveedor 7 con el nombre dado y su producto 1 (ean 840000000001, la referencia dada) con
    ''' las combinaciones Azul (…11) y Rojo (…12); devuelve la carpeta de imágenes, vacía.
    ''' </summary>
    Private Shared Function ProductoDe(proveedor As String, referencia As String) As String
        ' Supplier code 7 is the one given to product 1 below, so the renames that filter by
        ' supplier find it.
        SQL($"INSERT INTO tpv_proveedores SET Codigo=7,Nombre='{proveedor}'")
        Producto(1, "840000000001", referencia, proveedor:=7, combinaciones:={"Color: Azul | Talla: S", "Color: Rojo | Talla: S"})
        ' The images folder is emptied here, so Contenido later shows only the copies the program
        ' made.
        Return CarpetaPrograma("Imagenes")
    End Function

    ''' <summary>
    ''' Abre el menú principal y pulsa la opción, con las respuestas dadas a sus diálogos. Un texto
    ''' es la carpeta o el fichero que se elige en el diálogo de Sincronizar, tras elegir proveedor y
    ''' temporada (los últimos de la lista) si muestra ese panel; eso lo hace un temporizador propio,
    ''' pues la ventana modal de Sincronizar se llevaría las acciones de Responder.
    ''' </summary>
    Private Shared Sub Menu(opcion As Func(Of LorroRex.frmCaratula, ToolStripMenuItem), ParamArray respuestas() As Object)
        ' Cleared so that an error saved by an earlier call is not thrown again here.
        fallo = Nothing
        EnInterfaz(Sub()
                       Dim c = Caratula()
                       ' Only non-text answers go to Responder. The text is used by the timer
                       ' below, because the modal Sincronizar window would otherwise take those
                       ' answers.
                       Responder(respuestas.Where(Function(r) Not TypeOf r Is String).ToArray())
                       Dim carpeta = respuestas.OfType(Of String)().FirstOrDefault()
                       ' The timer runs only when a folder or file was given. It polls every 200
                       ' ms until the dialog appears.
                       Dim t As New Timer With {.Interval = 200, .Enabled = carpeta IsNot Nothing}
                       AddHandler t.Tick, Sub()
                                              Dim s = Application.OpenForms.OfType(Of LorroRex.Sincronizar)().FirstOrDefault()
                                              ' The last visible modal form is the one on top,
                                              ' which the answer must go to.
                                              Dim d = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal AndAlso f.Visible)
                                              ' Message boxes are left for Responder, and nothing
                                              ' is done until Sincronizar itself is open.
                                              If s Is Nothing OrElse d Is Nothing OrElse d.GetType().Name = "MessageBoxForm" Then Return
                                              ' The supplier panel is filled only once, while
                                              ' nothing is selected. The last supplier and season
                                              ' in the lists are taken.
                                              If d Is s AndAlso s.panelProveedores.Visible AndAlso s.cbProveedor.SelectedIndex = -1 Then
                                                  s.cbProveedor.SelectedIndex = s.cbProveedor.Items.Count - 1
                                                  s.cbTemporada.SelectedIndex = s.cbTemporada.Items.Count - 1
                                                  ' The click is posted instead of run directly, so
                                                  ' this Tick handler returns before whatever the
                                                  ' click opens.
                                                  s.BeginInvoke(New Action(AddressOf s.btnAceptarProveedor.PerformClick))
                                              ElseIf d IsNot s Then
                                                  ' Stopping the timer first makes the path be typed
                                                  ' in only once, even if the dialog stays open for a
                                                  ' while.
                                                  t.Stop()
                                                  Dim b = BindingFlags.NonPublic Or BindingFlags.Instance
                                                  ' The private form field of OpenFileDialog1 tells
                                                  ' whether the top modal is that file dialog. If so,
                                                  ' its name box and its Open button are driven
                                                  ' through the private fields.
                                                  If d Is GetType(FileDialog).GetField("form", b).GetValue(s.OpenFileDialog1) Then ' el de Mono: nombre y Abrir
                                                      CType(GetType(FileDialog).GetField("fileNameComboBox", b).GetValue(s.OpenFileDialog1), Control).Text = carpeta
                                                      CType(GetType(FileDialog).GetField("openSaveButton", b).GetValue(s.OpenFileDialog1), Button).PerformClick()
                                                  Else
                                                      ' Otherwise the top modal is taken to be the folder
                                                      ' browser: the path is set on it and it is closed
                                                      ' with OK.
                                                      s.FolderBrowserDialog1.SelectedPath = carpeta
                                                      d.DialogResult = DialogResult.OK
                                                  End If
                                              End If
                                          End Sub
                       ' The handlers and answers are set before the click, because the click can
                       ' open modal windows that block until they are answered.
                       opcion(c).PerformClick()
                   End Sub)
        ' The messages shown so far are added to the error, so a failure inside a modal window
        ' shows what the program said before it.
        If fallo IsNot Nothing Then Throw New Exception(fallo.Message & " | Mensajes: " & String.Join(" | ", Mensajes), fallo)
    End Sub

    ''' <summary>
    ''' Written by the handlers from Pantalla inside the modal window and read by Menu once the
    ''' click returns.
    ''' </summary>
    Private Shared fallo As Exception

    ''' <summary>Acción sobre la pantalla modal T; si falla, la cierra y Menu da el error.</summary>
    Private Shared Function Pantalla(Of T As Form)(accion As Action(Of T)) As Action(Of Form)
        ' The exception is caught here rather than left to escape from the modal window's handler.
        ' It is stored and the form is closed, so the modal call returns and Menu can rethrow it.
        Return Sub(f)
                   Try
                       ' A different window than expected counts as a failure too, with its full
                       ' type name in the message.
                       If Not TypeOf f Is T Then Throw New Exception("Se abrió " & f.GetType().FullName)
                       accion(CType(f, T))
                   Catch ex As Exception
                       fallo = ex
                       f.Close()
                   End Try
               End Sub
    End Function

    ''' <summary>
    ''' Carpeta del programa C:\EvvoLin\LorroRex\nombre, vacía: con MONO_IOMAP=all, Mono lleva esas
    ''' rutas a ./C:/EvvoLin/LorroRex/nombre/.
    ''' </summary>
    Private Shared Function CarpetaPrograma(nombre As String) As String
        ' The forward-slash path has no root outside Windows, so GetFullPath resolves it against
        ' the current directory.
        Dim real = IO.Path.GetFullPath("C:/EvvoLin/LorroRex/" & nombre)
        ' Deleting and recreating the folder leaves it empty whether or not an earlier run left
        ' files in it.
        If IO.Directory.Exists(real) Then IO.Directory.Delete(real, True)
        IO.Directory.CreateDirectory(real)
        Return real
    End Function

    ''' <summary>Escribe en la carpeta las fotos (su contenido es su nombre) y la devuelve.</summary>
    Private Shared Function Escribir(carpeta As String, ParamArray nombres() As String) As String
        IO.Directory.CreateDirectory(carpeta)
        For Each n In nombres
            ' Each file holds its own name, so Contenido shows which source a copy came from. For
            ' example, "840000000001.jpg=AB 12" was copied from "AB 12.jpg".
            IO.File.WriteAllText(IO.Path.Combine(carpeta, n & ".jpg"), n)
        Next
        Return carpeta
    End Function

    ''' <summary>Una carpeta nueva con las fotos dadas, para elegirla en el diálogo.</summary>
    Private Shared Function Fotos(ParamArray nombres() As String) As String
        Return Escribir(IO.Path.Combine(IO.Path.GetTempPath(), "fotos_" & Guid.NewGuid().ToString("N")), nombres)
    End Function

    ''' <summary>Los ficheros de la carpeta, por nombre, con su contenido: "a.jpg=x b.jpg=y".</summary>
    Private Shared Function Contenido(carpeta As String) As String
        ' Ordinal order does not depend on culture. "840000000001.jpg" sorts before
        ' "8400000000011.jpg" because '.' is lower than '1'.
        Return String.Join(" ", IO.Directory.GetFiles(carpeta).OrderBy(Function(x) x, StringComparer.Ordinal).Select(Function(x) IO.Path.GetFileName(x) & "=" & IO.File.ReadAllText(x)))
    End Function

    ''' <summary>
    ''' La tienda web con su producto 1 (ean 8400000000017) y la combinación 11 (ean 8400000000024),
    ''' cuya portada es la imagen 7; la sirve TiendaWeb, a la que apunta DominioTienda. Devuelve el
    ''' proceso del servidor.
    ''' </summary>
    Private Shared Function TiendaWeb() As Process
        ' The web-shop rows are inserted before the server starts, and these five are the ones
        ' every web test here builds on.
        SQL("INSERT INTO ps_lang SET id_lang=1,iso_code='es'",
            "INSERT INTO ps_product_lang SET id_product=1,id_shop=1,id_lang=1,name='Camisa'",
            "INSERT INTO ps_product SET id_product=1,id_manufacturer=3,id_category_default=5,id_tax_rules_group=1,ean13='8400000000017',reference='C1',price=10,date_upd=NOW()",
            "INSERT INTO ps_product_attribute SET id_product_attribute=11,id_product=1,ean13='8400000000024',price=0",
            "INSERT INTO ps_image SET id_image=7,id_product=1,cover=1")
        Dim raiz = RaizProyecto() & "/stubs/TiendaWeb"
        Dim exe = raiz & "/bin/Release/net48/TiendaWeb.exe"
        ' The server stub is built only when its executable is missing, so later runs reuse the
        ' build.
        If Not IO.File.Exists(exe) Then Consola("dotnet", "build " & raiz & "/TiendaWeb.vbproj -c Release")
        ' The image goes under img/p/7 because 7 is the cover image inserted above. Its file name
        ' and content are "7" plus the base name of LorroRex.FotoPrestashop.
        Dim web = Escribir(IO.Path.Combine(IO.Path.GetTempPath(), "tienda_" & Guid.NewGuid().ToString("N"), "img", "p", "7"), "7" & IO.Path.GetFileNameWithoutExtension(LorroRex.FotoPrestashop))
        ' Port 0 lets the system pick a free port. The listener is stopped at once so the server
        ' can bind that port.
        Dim libre As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        libre.Start()
        Dim puerto = CType(libre.LocalEndpoint, Net.IPEndPoint).Port
        libre.Stop()
        ' Three levels up from img/p/7 is the tienda_ folder, which is passed as the server root
        ' along with the port. Output is redirected so the line below can be read.
        Dim servidor = Process.Start(New ProcessStartInfo("mono", exe & " " & web & "/../../.. " & puerto) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' ReadLine blocks until the server writes its first line, so no request is made before it
        ' listens.
        servidor.StandardOutput.ReadLine() ' escucha ya
        ' From here on, the program's requests to the web shop go to the local server.
        LorroRex.DominioTienda = "http://127.0.0.1:" & puerto
        Return servidor
    End Function

    ' ---------------------------------------------------------------------------------------------
    ' Trabajos de la tienda web (Prestashop)

    <Fact>
    Public Sub SincronizarTraeCatalogoClientesYFotosDeLaTiendaWeb()
        BaseLimpia()
        Dim carpeta = CarpetaPrograma("Imagenes")
        Dim servidor = TiendaWeb()
        Try
            SQL("UPDATE ps_product_lang SET description='Larga',meta_keywords=''", "UPDATE ps_product_attribute SET price=2",
                "INSERT INTO ps_category_lang SET id_category=5,id_shop=1,id_lang=1,name='Camisas'",
                "INSERT INTO ps_attribute_group_lang SET id_attribute_group=1,id_lang=1,name='Color'",
                "INSERT INTO ps_attribute_lang SET id_attribute=10,id_lang=1,name='Rojo'",
                "INSERT INTO ps_attribute SET id_attribute=10,id_attribute_group=1",
                "INSERT INTO ps_product_attribute_combination SET id_attribute=10,id_product_attribute=11",
                "INSERT INTO ps_tax_rule SET id_tax_rules_group=1,id_tax=1", "INSERT INTO ps_tax SET id_tax=1,rate=21",
                "INSERT INTO ps_product_shop SET id_product=1,id_shop=1,price=10",
                "INSERT INTO ps_stock_available SET id_product=1,id_product_attribute=0,quantity=4",
                "INSERT INTO ps_stock_available SET id_product=1,id_product_attribute=11,quantity=2",
                "INSERT INTO ps_customer SET id_customer=3,firstname='Ana',lastname='Pérez',email='ana@x.es'",
                "INSERT INTO ps_manufacturer SET id_manufacturer=3,name='Marca'")
            Producto(9, "840000000009", "VIEJO")
            ' Yes confirms the operation. The server is killed in Finally, so it does not keep
            ' running if Menu throws.
            Menu(Function(c) c.SincronizarToolStripMenuItem, DialogResult.Yes)
        Finally
            servidor.Kill()
        End Try
        ' Price 12.100 = 10 × 1.21 from the 21% tax rule of group 1. Quantity 4 is the stock row
        ' with id_product_attribute=0.
        Assert.Equal("1|8400000000017|Camisa|12.100|5|3|1|4|C1|Larga|Camisa", Valor("SELECT CONCAT_WS('|',id,ean13,nombre,precio,categoria,proveedor,IVA,cantidad,referencia,descripcion,etiquetas) FROM tpv_productos"))
        ' The combination price 14.520 = (10 + 2) × 1.21, and quantity 2 is its own stock row.
        Assert.Equal("11|8400000000024| Color: Rojo|2|14.520", Valor("SELECT CONCAT_WS('|',id_combinacion,ean13,descripcion,cantidad,precio) FROM tpv_productos_atributos"))
        Assert.Equal("11:10:1", Valor("SELECT CONCAT_WS(':',id_combinacion,id_atributo,id_gatributo) FROM tpv_productos_combinacion"))
        Assert.Equal("Ana Pérez Camisas Color Marca Rojo", Lista("SELECT nombre x FROM tpv_categorias UNION ALL SELECT nombre FROM tpv_atributos_grupos UNION ALL SELECT nombre FROM tpv_atributos UNION ALL SELECT Nombre FROM tpv_clientes UNION ALL SELECT nombre FROM tpv_marcas"))
        Assert.Equal(21D, CDec(Valor("SELECT TipoIva1 FROM tpv_parametros")))
        Dim foto = "7" & IO.Path.GetFileNameWithoutExtension(LorroRex.FotoPrestashop)
        ' The cover image is saved once under the product's barcode and once under the
        ' combination's barcode.
        Assert.Equal($"8400000000017.jpg={foto} 8400000000024.jpg={foto}", Contenido(carpeta))
    End Sub

    <Fact>
    Public Sub DescargarLasFotografiasGuardaLaPortadaConCadaCodigoDeBarras()
        BaseLimpia()
        Dim carpeta = CarpetaPrograma("Imagenes")
        Dim servidor = TiendaWeb()
        Try
            ' With no extra web rows, only the cover image from TiendaWeb is needed for both
            ' barcodes.
            Menu(Function(c) c.DescargarLasFotografíasDePrestashopToolStripMenuItem, DialogResult.Yes)
        Finally
            servidor.Kill()
        End Try
        Dim foto = "7" & IO.Path.GetFileNameWithoutExtension(LorroRex.FotoPrestashop)
        Assert.Equal($"8400000000017.jpg={foto} 8400000000024.jpg={foto}", Contenido(carpeta))
    End Sub

    <Fact>
    Public Sub RegularizarStockPoneEnLaTiendaWebLaSumaDeLasTiendas()
        BaseLimpia()
        ' Product 1 gets combinations 11 and 12, with eans 8400000000011 and 8400000000012.
        Producto(1, "840000000001", "R1", combinaciones:={"Color: Azul | Talla: S", "Color: Rojo | Talla: S"})
        SQL("INSERT INTO tpv_productos_tienda SET id=1,ean13='8400000000011',cantidad=2,tienda='TIENDA1'",
            "INSERT INTO tpv_productos_tienda SET id=1,ean13='8400000000011',cantidad=1,tienda='TIENDA2'",
            "INSERT INTO ps_product SET id_product=1,ean13='840000000001',date_upd=NOW()", "INSERT INTO ps_product SET id_product=2,date_upd=NOW()",
            "INSERT INTO ps_product_attribute SET id_product_attribute=11,id_product=1,ean13='8400000000011'",
            "INSERT INTO ps_product_attribute SET id_product_attribute=12,id_product=1,ean13='8400000000012'",
            "INSERT INTO ps_stock_available (id_product,id_product_attribute,quantity) VALUES (1,0,9),(1,11,9),(1,12,9),(2,0,7)")
        Menu(Function(c) c.RegularizarStockToolStripMenuItem, DialogResult.Yes)
        ' Combination 11: 2 in TIENDA1 + 1 in TIENDA2 = 3. Combination 12 has no store rows, so 0.
        ' The product level takes its own row of 1. Product 2 is not in the program and keeps 7.
        Assert.Equal("1:0:1 1:11:3 1:12:0 2:0:7", Lista("SELECT CONCAT_WS(':',id_product,id_product_attribute,quantity) x FROM ps_stock_available"))
    End Sub

    <Fact>
    Public Sub SincronizarMetasTraeDescripcionesYTituloDeLaTiendaWeb()
        BaseLimpia()
        ' The program product is matched to web product 5 through combination ean 8400000000011.
        ' That is why ps_product_lang uses id 5, not 1.
        Producto(1, "840000000001", "R1", combinaciones:={"Color: Azul | Talla: S"})
        SQL("INSERT INTO ps_product_attribute SET id_product_attribute=51,id_product=5,ean13='8400000000011'",
            "INSERT INTO ps_product_lang SET id_product=5,id_lang=1,name='Camisa Azul',description='<P>Hola</P><p>Mundo</p>',description_short='<p>Corta</p>'")
        Menu(Function(c) c.SincronizarMETASDesdePrestashopToolStripMenuItem, DialogResult.Yes)
        ' Tags are removed and the text lowercased, so "<P>Hola</P><p>Mundo</p>" becomes
        ' "holamundo". The short description gets " - Ref.: R1" appended, and the meta title is
        ' the lowercased name plus the reference.
        Assert.Equal(vbCrLf & "holamundo|" & vbCrLf & "corta - Ref.: R1|Camisa Azul|camisa azul R1|" & vbCrLf & "corta",
                     Valor("SELECT CONCAT_WS('|',descripcion,descripcion_corta,titulo,meta_titulo,meta_descripcion) FROM tpv_productos"))
    End Sub

    <Fact>
    Public Sub ActualizarCategoriasEnPrestashopLasCasaPorNombre()
        BaseLimpia()
        ' Category 2 in the program is Pantalones, which is id 3 in the web shop. Matching is by
        ' name, not by id.
        Producto(1, "840000000001", "R1")
        SQL("UPDATE tpv_productos SET categoria=2", "INSERT INTO tpv_categorias (id,nombre) VALUES (1,'Camisas'),(2,'Pantalones')",
            "INSERT INTO ps_category (id_category,id_parent) VALUES (1,0),(2,1),(3,1)",
            "INSERT INTO ps_category_lang (id_category,id_lang,name) VALUES (1,1,'Inicio'),(2,1,'Camisas'),(3,1,'Pantalones')",
            "INSERT INTO ps_product SET id_product=1,id_category_default=2,date_upd=NOW()", "INSERT INTO ps_product_shop SET id_product=1,id_category_default=2",
            "INSERT INTO ps_category_product SET id_category=2,id_product=1")
        Menu(Function(c) c.ActualizarLasCategoríasEnPrestashopToolStripMenuItem, DialogResult.Yes)
        ' Both default-category columns go from 2 to 3.
        Assert.Equal("3 3", Lista("SELECT id_category_default x FROM ps_product UNION ALL SELECT id_category_default FROM ps_product_shop"))
        ' The old link to 2 is gone. The product is now linked to 3 and to 1, the id_parent of
        ' category 3.
        Assert.Equal("1 3", Lista("SELECT id_category x FROM ps_category_product WHERE id_product=1"))
    End Sub

    <Fact>
    Public Sub ActualizarDescuentosEnPrestashopCreaUnPrecioEspecificoPorDescuento()
        BaseLimpia()
        ' Only product 1 gets a discount, and the web shop holds an earlier price row for product
        ' 9.
        Producto(1, "840000000001", "R1")
        Producto(2, "840000000002", "R2")
        SQL("UPDATE tpv_productos_tienda SET descuento=15 WHERE id=1", "INSERT INTO ps_product (id_product,date_upd) VALUES (1,NOW()),(2,NOW())",
            "INSERT INTO ps_specific_price SET id_product=9,reduction=0.5")
        Menu(Function(c) c.ActualizarDescuentosEnPrestashopToolStripMenuItem, DialogResult.Yes)
        ' A 15% discount becomes reduction 0.15 of type percentage with price -1. Product 9's old
        ' row is gone and product 2 gets none.
        Assert.Equal("1:0.150000:percentage:-1.000000", Lista("SELECT CONCAT_WS(':',id_product,reduction,reduction_type,price) x FROM ps_specific_price"))
    End Sub

    <Fact>
    Public Sub ActualizarNombreEtiquetasYMetasEnPrestashop()
        BaseLimpia()
        Producto(1, "840000000001", "R1")
        ' The two web rows for languages 1 and 2 are both overwritten, which shows the update does
        ' not filter by language.
        SQL("UPDATE tpv_productos SET titulo='Camisa; nueva',descripcion='A" & vbCrLf & "B',descripcion_corta='C',meta_descripcion='M',meta_titulo='T',etiquetas='e1'",
            "INSERT INTO ps_product_lang (id_product,id_lang,name) VALUES (1,1,'Vieja'),(1,2,'Old')")
        ' Two Yes answers, one for each confirmation this option asks.
        Menu(Function(c) c.ActualizarNombreYMetasEnPrestashopToolStripMenuItem, DialogResult.Yes, DialogResult.Yes)
        ' The ";" in the title is written as ":". The CRLF in the description becomes separate
        ' paragraphs with an empty "<br />" paragraph between them.
        Assert.Equal("Camisa: nueva|<p>A</p><p><br /></p><p>B</p>|<p>C</p>|M|e1|T Camisa: nueva|<p>A</p><p><br /></p><p>B</p>|<p>C</p>|M|e1|T",
                     Lista("SELECT CONCAT_WS('|',name,description,description_short,meta_description,meta_keywords,meta_title) x FROM ps_product_lang"))
    End Sub

    <Fact>
    Public Sub LimpiarCacheSoloDeLosProductosSinCombinaciones()
        BaseLimpia()
        ' Product 2 has a combination row; product 1 has none.
        SQL("INSERT INTO ps_product (id_product,cache_default_attribute,date_upd) VALUES (1,5,NOW()),(2,5,NOW())",
            "INSERT INTO ps_product_shop (id_product,cache_default_attribute) VALUES (1,5),(2,5)",
            "INSERT INTO ps_product_attribute SET id_product=2")
        Menu(Function(c) c.LimpiarCacheDeProductosEnPrestashopToolStripMenuItem, DialogResult.Yes)
        ' Only product 1 is reset to 0, in both ps_product and ps_product_shop. Product 2 keeps 5
        ' in both.
        Assert.Equal("1:0 1:0 2:5 2:5", Lista("SELECT CONCAT(id_product,':',cache_default_attribute) x FROM ps_product UNION ALL SELECT CONCAT(id_product,':',cache_default_attribute) FROM ps_product_shop"))
    End Sub

    <Fact>
    Public Sub VariasFotosDesbloqueaTodasLasFotosDeCombinaciones()
        BaseLimpia()
        ' The rows name combinations and images that have no other rows, and all of them are
        ' removed.
        SQL("INSERT INTO ps_product_attribute_image (id_product_attribute,id_image) VALUES (11,7),(12,8)")
        Menu(Function(c) c.VariasFotosDeProductoEnPrestashopToolStripMenuItem, DialogResult.Yes)
        Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM ps_product_attribute_image")))
    End Sub

    <Fact>
    Public Sub PedidosListaLosDeHoyYPasaUnoAVentas()
        BaseLimpia()
        Producto(1, "840000000001", "R1")
        SQL("INSERT INTO ps_lang SET id_lang=1,iso_code='es'", "INSERT INTO ps_order_state SET id_order_state=4,paid=1",
            "INSERT INTO ps_order_state_lang SET id_order_state=4,id_lang=1,name='Pago aceptado'",
            "INSERT INTO ps_customer SET id_customer=3,firstname='Ana',lastname='Pérez',email='ana@x.es'",
            "INSERT INTO ps_address SET id_address=1,id_customer=3,firstname='Ana',lastname='Pérez',address1='Mayor 1',city='Soria'",
            "INSERT INTO ps_address SET id_address=2,id_customer=3,firstname='Luis',lastname='Gil',address1='Plaza 2',city='Burgos'",
            "INSERT INTO ps_carrier SET id_carrier=2,name='Correos'",
            "INSERT INTO ps_orders SET id_order=8,id_customer=3,id_address_delivery=2,id_carrier=2,current_state=4,payment='Tarjeta',total_paid_real=25,date_add=NOW()",
            "INSERT INTO ps_orders SET id_order=6,id_customer=3,id_carrier=2,current_state=4,total_paid_real=9,date_add=NOW() - INTERVAL 3 DAY",
            "INSERT INTO ps_order_detail SET id_order=8,product_id=1,product_name='Camisa',product_quantity=2,unit_price_tax_incl=12.5,product_ean13='840000000001'")
        ' These collect what the window showed. They are checked after Menu returns, because
        ' assertions inside the handler would only be stored in fallo.
        Dim lista = "", lineas = "", pedido = "", rango = ""
        Menu(Function(c) c.PedidosDePrestashopToolStripMenuItem,
             Pantalla(Of LorroRex.Pedidos)(
                 Sub(p)
                     ' Taken before any search, so it shows the window's starting list: only order
                     ' 8 from today, not order 6 from three days ago.
                     lista = String.Join(" ", p.ListView1.Items.Cast(Of ListViewItem)().Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))))
                     ' De hace tres días a hoy: también los pedidos de hoy.
                     p.fDesde.Value = Date.Today.AddDays(-3)
                     p.fHasta.Value = Date.Today
                     p.btnBuscar.PerformClick()
                     rango = String.Join(" ", p.ListView1.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))
                     p.ListView1.Items(0).Selected = True
                     ' Lanzar raises the ListView's click handler, which a set Selected alone does
                     ' not run.
                     Lanzar(p.ListView1, "OnClick", EventArgs.Empty)
                     p.btnVer.PerformClick()
                     ' The first non-empty line of the shipping text is the delivery name. Order 8
                     ' uses address 2, so it is Luis Gil rather than the customer's own address 1.
                     pedido = p.txtEnvio.Text.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)(0) & "|" & p.txtFormaPago.Text & "|" & p.ckPagado.Checked
                     p.btnAVentas.PerformClick()
                     Dim v = Application.OpenForms.OfType(Of LorroRex.Ventas)().Single()
                     ' The Ventas window gets one row with the ean and quantity 2 from the order
                     ' line, and client code 3, the id_customer.
                     lineas = v.GridControl1.RowCount & "|" & v.GridControl1.Item(1, 1).Text & "|" & v.GridControl1.Item(1, 3).CellValue & "|" & v.lblCodCliente.Text
                     p.Close()
                 End Sub))
        ' The amount shows with a comma and the date as dd/MM/yyyy.
        Assert.Equal($"8|Ana Pérez|{Date.Today:dd/MM/yyyy}|25,00|Pago aceptado", lista)
        ' The wider range brings in order 6, listed after 8.
        Assert.Equal("8 6", rango)
        Assert.Equal("Luis Gil|Tarjeta|True", pedido)
        Assert.Equal("1|840000000001|2|3", lineas)
    End Sub

    ' ---------------------------------------------------------------------------------------------
    ' Selección de productos y ficheros CSV para la tienda web

    <Fact>
    Public Sub SeleccionDeProductosParaPrestashopMarcaPorCategoria()
        BaseLimpia()
        Producto(1, "840000000001", "R1")
        Producto(2, "840000000002", "R2")
        ' Product 1 starts marked for the web shop, and product 2 is in category 2, Pantalones.
        SQL("UPDATE tpv_productos SET prestashop=1 WHERE id=1", "UPDATE tpv_productos SET categoria=2 WHERE id=2",
            "INSERT INTO tpv_categorias (id,nombre) VALUES (1,'Camisas'),(2,'Pantalones')")
        Menu(Function(c) c.SelecciónDeProductosParaPrestashopToolStripMenuItem,
             Pantalla(Of LorroRex.ProductosPrestashop)(
                 Sub(p)
                     p.btnUnidadesSin.PerformClick()
                     ' Unchecking item 0 and marking the Pantalones category swaps the marks:
                     ' product 1 goes to 0 and product 2 to 1 on saving.
                     p.ListView1.Items(0).Checked = False
                     p.cbCategoria.SelectedIndex = p.cbCategoria.Items.IndexOf("Pantalones")
                     p.btnMarcar.PerformClick()
                     p.btnGuardar.PerformClick()
                 End Sub), DialogResult.Yes)
        Assert.Equal("1:0 2:1", Lista("SELECT CONCAT(id,':',prestashop) x FROM tpv_productos"))
    End Sub

    ''' <summary>Crear archivos CSV de productos: carga todos, hace 'eleccion', si se da, en la lista y los crea (500 líneas por archivo).</summary>
    Private Shared Sub CrearCSV(Optional eleccion As Action(Of LorroRex.CSVPersonalizado) = Nothing)
        ' The answers are given in the order the dialogs are expected: No first, then the CSV
        ' window, then Yes, Aceptar, OK and No for the dialogs that follow it.
        Menu(Function(c) c.CrearArchivosCSVDeProductosToolStripMenuItem, DialogResult.No,
             Pantalla(Of LorroRex.CSVPersonalizado)(
                 Sub(v)
                     v.btnCargar.PerformClick()
                     ' Skipped when no choice is given, so every loaded product is kept.
                     eleccion?.Invoke(v)
                     v.btnGuardar.PerformClick()
                 End Sub), DialogResult.Yes, Aceptar, DialogResult.OK, DialogResult.No)
    End Sub

    <Fact>
    Public Sub CrearArchivosCSVEscribeLosDeLosProductosMarcados()
        BaseLimpia()
        Dim carpeta = CarpetaPrograma("Prestashop")
        ' The stray file checks that the program empties the folder before writing.
        IO.File.WriteAllText(IO.Path.Combine(carpeta, "viejo.csv"), "")
        Producto(1, "840000000001", "R1", combinaciones:={"Color: Azul | Talla: S"})
        Producto(2, "840000000002", "R2")
        SQL("INSERT INTO tpv_categorias (id,nombre) VALUES (1,'Camisas')")
        CrearCSV(Sub(v)
                     ' Unchecking item 1 leaves out product 2, so R2 must not appear in any
                     ' product file.
                     v.ListView1.Items(1).Checked = False
                     v.ckFotosUrl.Checked = True
                 End Sub)
        ' Only the product left checked is recorded in tpv_csv, with its category 1.
        Assert.Equal("1:1", Lista("SELECT CONCAT(id,':',categoria) x FROM tpv_csv"))
        Dim csv = IO.Directory.GetFiles(carpeta, "*.csv").Select(Function(x) IO.Path.GetFileName(x)).OrderBy(Function(x) x).ToArray()
        Assert.Contains("categorias.csv", csv)
        Assert.DoesNotContain("viejo.csv", csv)
        Assert.Contains("1;1;Camisas;", IO.File.ReadAllText(IO.Path.Combine(carpeta, "categorias.csv")))
        Assert.Contains(csv, Function(x) x <> "categorias.csv" AndAlso IO.File.ReadAllText(IO.Path.Combine(carpeta, x)).Contains("R1") AndAlso Not IO.File.ReadAllText(IO.Path.Combine(carpeta, x)).Contains("R2"))
    End Sub

    <Fact>
    Public Sub CrearArchivosCSVSoloLlevaLosProductosConFoto()
        BaseLimpia()
        Dim carpeta = CarpetaPrograma("Prestashop")
        ' Deleted again so that the program must create the folder itself.
        IO.Directory.Delete(carpeta) ' la crea el programa
        ' Only product 1 has a photo, so product 2 must be left out.
        Escribir(CarpetaPrograma("Imagenes"), "840000000001")
        Producto(1, "840000000001", "R1")
        Producto(2, "840000000002", "R2")
        ' Sin título va el nombre, y un ";" en él no desplaza las columnas.
        SQL("INSERT INTO tpv_categorias (id,nombre) VALUES (1,'Camisas')", "UPDATE tpv_productos_tienda SET nombre='Camisa; azul' WHERE id=1")
        CrearCSV()
        ' Skip(1) drops the header line. Fields 0, 2 and 12 are id, name and reference. The ";" in
        ' the name is written as ":", so R1 is still the 13th field.
        Dim filas = IO.File.ReadAllLines(IO.Path.Combine(carpeta, "productos01.csv")).Skip(1).Select(Function(l) l.Split(";"c)(0) & ":" & l.Split(";"c)(2) & ":" & l.Split(";"c)(12))
        Assert.Equal({"1:Camisa: azul:R1"}, filas)
    End Sub

    ' ---------------------------------------------------------------------------------------------
    ' Trabajos sobre las tablas del programa

    <Fact>
    Public Sub ReconstruccionDeAtributosLosSacaDeLasDescripciones()
        BaseLimpia()
        ' "Rojo" appears in both combinations but must get only one attribute row.
        Producto(1, "840000000001", "R1", combinaciones:={"Color: Rojo | Talla: M", "Color: Rojo | Talla: L"})
        SQL("INSERT INTO tpv_atributos_grupos (id,nombre) VALUES (1,'Color'),(2,'Talla')", "INSERT INTO tpv_atributos SET id=5,nombre='Viejo'")
        Menu(Function(c) c.ReconstrucciónDeAtributosDeProductosToolStripMenuItem, DialogResult.Yes)
        ' The old "Viejo" row with id 5 is gone. The rebuild numbers from 1: Rojo in group 1
        ' (Color), M and L in group 2 (Talla).
        Assert.Equal("1:Rojo:1 2:M:2 3:L:2", Lista("SELECT CONCAT_WS(':',A.id,A.nombre,E.id_atributos_grupos) x FROM tpv_atributos A LEFT JOIN tpv_atributos_enlace E ON A.id=E.id_atributo"))
        ' Combination 11 links Rojo and M, and combination 12 links Rojo and L.
        Assert.Equal("11:1:1 11:2:2 12:1:1 12:3:2", Lista("SELECT CONCAT_WS(':',id_combinacion,id_atributo,id_gatributo) x FROM tpv_productos_combinacion"))
    End Sub

    <Fact>
    Public Sub RepararCombinacionesPoneColorYTallaEnSuGrupo()
        BaseLimpia()
        Producto(1, "840000000001", "R1", combinaciones:={"Color: Rojo | Talla: M"})
        SQL("INSERT INTO tpv_atributos_grupos (id,nombre) VALUES (1,'Color'),(2,'Talla')", "INSERT INTO tpv_atributos (id,nombre) VALUES (1,'Rojo'),(2,'M')",
            "INSERT INTO tpv_atributos_enlace (id_atributo,id_atributos_grupos) VALUES (1,1),(2,2)",
            "INSERT INTO tpv_productos_combinacion (id_combinacion,id_atributo,id_gatributo) VALUES (11,1,1),(11,2,1),(21,1,1),(21,2,1)")
        ' Combination 11 belongs to product 1. Combination 21 matches no row in
        ' tpv_productos_atributos.
        Menu(Function(c) c.RepararCombinacionesToolStripMenuItem1, DialogResult.Yes)
        ' Only M in combination 11 moves to group 2, Talla. Combination 21 keeps its wrong group.
        Assert.Equal("11:1:1 11:2:2 21:1:1 21:2:1", Lista("SELECT CONCAT_WS(':',id_combinacion,id_atributo,id_gatributo) x FROM tpv_productos_combinacion"))
    End Sub

    <Fact>
    Public Sub ColocarPreciosEn99YRedondearLosQueAcabanEn99()
        BaseLimpia()
        ' Combination 12 is raised to 12.99 below, so it starts already ending in .99.
        Producto(1, "840000000001", "R1", "10.50", combinaciones:={"Color: Azul | Talla: S", "Color: Rojo | Talla: S"})
        Producto(2, "840000000002", "R2", "7.99")
        Producto(3, "840000000003", "R3", "0.50")
        SQL("UPDATE tpv_productos_atributos SET precio=12.99 WHERE id_combinacion=12")
        Menu(Function(c) c.ColocarTodosLosPreciosConXx99ToolStripMenuItem, DialogResult.Yes)
        ' 10.50 on product 1 and on combination 11 becomes 9.99. Prices already at .99 stay as
        ' they are, and 0.50 is not changed.
        Assert.Equal("11:9.990 12:12.990 1:9.990 2:7.990 3:0.500", Lista("SELECT CONCAT(id,':',precio) x FROM tpv_productos UNION ALL SELECT CONCAT(id_combinacion,':',precio) FROM tpv_productos_atributos"))
        Menu(Function(c) c.RedondearPreciosQueTerminanConXx99ToolStripMenuItem, DialogResult.Yes)
        ' Every .99 price goes up by 0.01: 9.99 to 10, 12.99 to 13, 7.99 to 8. 0.50 again stays.
        Assert.Equal("11:10.000 12:13.000 1:10.000 2:8.000 3:0.500", Lista("SELECT CONCAT(id,':',precio) x FROM tpv_productos UNION ALL SELECT CONCAT(id_combinacion,':',precio) FROM tpv_productos_atributos"))
    End Sub

    <Fact>
    Public Sub BorrarEspaciosDeLaReferencia()
        BaseLimpia()
        Producto(1, "840000000001", " R1 ")
        Producto(2, "840000000002", "R 2")
        Menu(Function(c) c.BorrarEspaciosDelanteYDetrásEnLaReferenciaToolStripMenuItem, DialogResult.Yes)
        ' Only the leading and trailing spaces go: " R1 " becomes "R1", while "R 2" keeps its
        ' inner space.
        Assert.Equal("R 2 R1", Lista("SELECT referencia x FROM tpv_productos"))
    End Sub

    <Fact>
    Public Sub BorrarProductosYCombinacionesQueNoEstanEnLasTiendas()
        BaseLimpia()
        Producto(1, "840000000001", "R1", combinaciones:={"Color: Azul | Talla: S", "Color: Rojo | Talla: S"})
        Producto(2, "840000000002", "R2", combinaciones:={"Color: Azul | Talla: S"})
        ' Product 2 loses its only store row. Combination 11 gets a row in TIENDA2, and 12 has
        ' none.
        SQL("DELETE FROM tpv_productos_tienda WHERE id=2", "INSERT INTO tpv_productos_tienda SET id=1,ean13='8400000000011',tienda='TIENDA2'",
            "INSERT INTO tpv_productos_combinacion (id_combinacion,id_atributo) VALUES (11,1),(12,1),(21,1)")
        Menu(Function(c) c.BorrarProductosQueNoEsténEnLasTiendasToolStripMenuItem1, DialogResult.Yes)
        ' Product 2 and its combination 21 go, together with the combinacion row 21. Combination
        ' 12, with no store row, goes too. Product 1 and combination 11 remain.
        Assert.Equal("1 11 11", Lista("SELECT id x FROM tpv_productos UNION ALL SELECT id_combinacion FROM tpv_productos_atributos UNION ALL SELECT id_combinacion FROM tpv_productos_combinacion"))
    End Sub

    <Fact>
    Public Sub BorrarProductosConStockCeroEnTodasLasTiendas()
        BaseLimpia()
        Producto(1, "840000000001", "R1", cantidad:=0)
        Producto(2, "840000000002", "R2", cantidad:=0)
        ' Product 1 is at 0 in both stores. Product 2 has 3 in TIENDA2.
        SQL("INSERT INTO tpv_productos_tienda SET id=1,ean13='840000000001',cantidad=0,tienda='TIENDA2'",
            "INSERT INTO tpv_productos_tienda SET id=2,ean13='840000000002',cantidad=3,tienda='TIENDA2'")
        Menu(Function(c) c.BorrarCompletamenteProductosConStockA0ToolStripMenuItem, DialogResult.Yes)
        ' Product 2 remains in tpv_productos with both store rows. Product 1 is removed from both
        ' tables.
        Assert.Equal("2 2 2", Lista("SELECT id x FROM tpv_productos UNION ALL SELECT id FROM tpv_productos_tienda"))
    End Sub

    <Fact>
    Public Sub BorrarAtributosHuerfanosDeProductosQueYaNoExisten()
        BaseLimpia()
        ' Deleting product 2 afterwards leaves its combination 21 without a product.
        Producto(1, "840000000001", "R1", combinaciones:={"Color: Azul | Talla: S"})
        Producto(2, "840000000002", "R2", combinaciones:={"Color: Azul | Talla: S"})
        SQL("DELETE FROM tpv_productos WHERE id=2")
        Menu(Function(c) c.BorrarAtributosHuérfanosToolStripMenuItem, DialogResult.Yes)
        Assert.Equal("11", Lista("SELECT id_combinacion x FROM tpv_productos_atributos"))
    End Sub

    <Fact>
    Public Sub ComprobarTablasDevuelveLasQueFaltan()
        BaseLimpia()
        ' One whole table and one column of another are removed, so the check must restore both.
        SQL("DROP TABLE tpv_csv", "ALTER TABLE tpv_productos DROP COLUMN marca")
        Menu(Function(c) c.ComprobarTablasToolStripMenuItem)
        ' The count of 2 finds one column from the recreated table and the restored column.
        Assert.Equal(2L, CLng(Valor("SELECT COUNT(*) FROM information_schema.columns WHERE table_schema=DATABASE() AND (table_name='tpv_csv' AND column_name='albaran' OR table_name='tpv_productos' AND column_name='marca')")))
    End Sub

    ''' <summary>Un libro de Excel cuya fila 2 lleva los valores dados en las columnas A, B, C...</summary>
    Private Shared Function Libro(ParamArray valores() As Object) As String
        Dim ruta = IO.Path.Combine(IO.Path.GetTempPath(), "fichas_" & Guid.NewGuid().ToString("N") & ".xlsx")
        Dim excel As New Microsoft.Office.Interop.Excel.Application
        Dim l = excel.Workbooks.Add()
        ' Row 2 is written and row 1 is left empty. Cells are 1-based, so value i goes to column i
        ' + 1.
        For i = 0 To valores.Length - 1
            l.Worksheets(1).Cells(2, i + 1).Value = valores(i)
        Next
        l.SaveAs(ruta)
        excel.Quit()
        Return ruta
    End Function

    <Fact>
    Public Sub ImportarClientesDesdeExcelLesDaElCodigoSiguiente()
        BaseLimpia()
        ' The existing client with code 4 makes the import take code 5, whatever value the sheet's
        ' first column holds.
        SQL("INSERT INTO tpv_clientes SET Codigo=4,Nombre='Ya estaba'")
        Menu(Function(c) c.ImportaciónDeClientesDesdeArchivoExcelToolStripMenuItem,
             Libro("1", "12345678Z", "Ana Pérez", "Mayor 1", "", "42001", "Soria", "Soria", "España", "ana@x.es", "975000000", "", 50, "TIENDA1"))
        ' Tracing the columns: the ninth value, "España", lands in Fax, the thirteenth, 50, in
        ' Puntos, and the fourteenth, "TIENDA1", in MailContacto.
        Assert.Equal("5|12345678Z|Ana Pérez|Mayor 1|42001|Soria|Soria|España|ana@x.es|975000000|50|TIENDA1",
                     Valor("SELECT CONCAT_WS('|',Codigo,Nif,Nombre,Direccion,CPostal,Poblacion,Provincia,Fax,Mail,Telefono1,Puntos,MailContacto) FROM tpv_clientes WHERE Codigo=5"))
    End Sub

    <Fact>
    Public Sub ImportarProveedoresDesdeExcel()
        BaseLimpia()
        ' With no suppliers yet, the code 1 from the sheet is kept.
        Menu(Function(c) c.ImportaciónDeProveedoresDesdeArchivoExcelToolStripMenuItem, Libro("1", "B42000000", "Textil SL", "Polígono 3", "", "42005", "Soria", "Soria", "España", "t@x.es", "975111111"))
        Assert.Equal("1|B42000000|Textil SL|Polígono 3|42005|t@x.es|975111111", Valor("SELECT CONCAT_WS('|',Codigo,Nif,Nombre,Direccion,CPostal,Mail,Telefono1) FROM tpv_proveedores"))
    End Sub

    ' ---------------------------------------------------------------------------------------------
    ' Fotos de la carpeta de imágenes

    <Fact>
    Public Sub BorrarFotografiasDeProductosInexistentes()
        BaseLimpia()
        Dim carpeta = CarpetaPrograma("Imagenes")
        Producto(1, "840000000001", "R1", combinaciones:={"Color: Azul | Talla: S"})
        ' The "_2" suffix on a barcode photo is kept. Photos 999 and 999_1 match no barcode.
        Escribir(carpeta, "840000000001", "8400000000011_2", "999", "999_1")
        Menu(Function(c) c.BorrarFotografíasDeProductosInexistentesToolStripMenuItem, DialogResult.Yes)
        ' Only the photos for product 1 and its combination remain.
        Assert.Equal("840000000001.jpg=840000000001 8400000000011_2.jpg=8400000000011_2", Contenido(carpeta))
    End Sub

    <Fact>
    Public Sub CrearFotosParaElProductoDesdeLaDeUnaCombinacion()
        BaseLimpia()
        Dim carpeta = CarpetaPrograma("Imagenes")
        Producto(1, "840000000001", "R1", combinaciones:={"Color: Azul | Talla: S"})
        Producto(2, "840000000002", "R2", combinaciones:={"Color: Azul | Talla: S"})
        ' Product 1 has only its combination's photo. Product 2 already has its own.
        Escribir(carpeta, "8400000000011", "840000000002", "8400000000021")
        Menu(Function(c) c.CrearFotosParaDatosGeneralesDelProductoparaProductosConFotosEnAtributosToolStripMenuItem, DialogResult.Yes)
        ' Product 1 gets a copy of combination 11's photo, shown by its content. Product 2's own
        ' photo is left alone.
        Assert.Equal("840000000001.jpg=8400000000011 8400000000011.jpg=8400000000011 840000000002.jpg=840000000002 8400000000021.jpg=8400000000021", Contenido(carpeta))
    End Sub

    ' Renombrado de fotos de una carpeta elegida: cada marca lee la referencia y el color del
    ' nombre a su manera y copia la foto con el código de barras del producto y de sus combinaciones.

    <Fact>
    Public Sub RenombrarFotosDeReferenciaConProveedorYTemporada()
        BaseLimpia()
        ' The reference is "AB/12" while the file is named "AB 12", yet they match. Product 2 has
        ' supplier 0, so its "CD" photo is not used under the supplier filter.
        Dim carpeta = ProductoDe("Proveedor", "AB/12")
        Producto(2, "840000000002", "CD")
        ' The Yes, then the supplier and season chosen by Menu's timer, come before the folder is
        ' chosen.
        Menu(Function(c) c.RenombrarFotosDeReferenciaACódigoDeBarrasToolStripMenuItem, DialogResult.Yes, Fotos("AB 12", "AB 12 (2)", "CD"))
        ' "AB 12 (2)" adds nothing; only "AB 12" is copied, to the product and both combinations.
        Assert.Equal("840000000001.jpg=AB 12 8400000000011.jpg=AB 12 8400000000012.jpg=AB 12", Contenido(carpeta))
    End Sub

    <Fact>
    Public Sub RenombrarFotosDeReferenciaConEspacios()
        BaseLimpia()
        Dim carpeta = ProductoDe("Proveedor", "AB 12")
        Producto(2, "840000000002", "CD")
        ' The reference itself holds the space here.
        Menu(Function(c) c.RenombrarFotosDeReferenciaACódigoDeBarrasToolStripMenuItem1, Fotos("AB 12", "CD"))
        Assert.Equal("840000000001.jpg=AB 12 8400000000011.jpg=AB 12 8400000000012.jpg=AB 12", Contenido(carpeta))
    End Sub

    <Fact>
    Public Sub RenombrarFotosDeReferenciaColor()
        BaseLimpia()
        Dim carpeta = ProductoDe("Proveedor", "1234")
        Menu(Function(c) c.RenombrarFotosDeReferenciaColorACódigoDeBarrasEj1234AzulToolStripMenuItem, Fotos("1234_Azul", "1234_Rojo-2", "1_2_3"))
        ' "1234_Azul" goes to the product and to the Azul combination 11. "-2" in "1234_Rojo-2"
        ' becomes the extra photo "_2".
        Assert.Equal("840000000001.jpg=1234_Azul 8400000000011.jpg=1234_Azul 840000000001_2.jpg=1234_Rojo-2", Contenido(carpeta))
        ' "1_2_3" is rejected with a message.
        Assert.Contains("Hay más de un _ en el nombre de archivo. No válido: 1_2_3", Mensajes)
    End Sub

    <Fact>
    Public Sub RenombrarFotosSinFiltro()
        BaseLimpia()
        Dim carpeta = ProductoDe("Proveedor", "R1")
        Producto(2, "840000000002", "R2")
        ' Without the filter, product 2 is found though it has no supplier. "X9" matches no
        ' reference and is skipped.
        Menu(Function(c) c.RenombrarFotosDeReferenciaACódigoDeBarrasSINFILTROToolStripMenuItem, Fotos("R2", "X9"))
        Assert.Equal("840000000002.jpg=R2", Contenido(carpeta))
    End Sub

    <Fact>
    Public Sub RenombrarFotosDeMayoral()
        BaseLimpia()
        Dim carpeta = ProductoDe("Mayoral", "123")
        SQL("INSERT INTO tpv_mayoral_colores SET codigo=45,nombre='Azul'")
        ' Colour code 45 is looked up in tpv_mayoral_colores, so "Azul" selects combination 11.
        ' "0123" in the file matches reference "123". AB-0999 matches no product.
        Menu(Function(c) c.RenombrarFotosDeMayoralToolStripMenuItem, Fotos("AB-0123-45-4", "AB-0123-45-1", "AB-0999-45-4"))
        ' The "-4" photo becomes the main one and is also copied to combination 11. The "-1" photo
        ' is saved as "_4".
        Assert.Equal("840000000001.jpg=AB-0123-45-4 8400000000011.jpg=AB-0123-45-4 840000000001_4.jpg=AB-0123-45-1", Contenido(carpeta))
    End Sub

    <Fact>
    Public Sub RenombrarFotosDeAbelYLula()
        BaseLimpia()
        Dim carpeta = ProductoDe("ABEL&LULA", "123")
        SQL("INSERT INTO tpv_mayoral_colores SET codigo=45,nombre='Rojo'")
        ' Here code 45 means "Rojo", so combination 12 gets the photo.
        Menu(Function(c) c.RenombrarFotsoDeAbelLulaToolStripMenuItem, Fotos("AL-0123-45-2", "AL-0123-45-3"))
        ' The "-2" photo is the main one, and "-3" becomes "_2".
        Assert.Equal("840000000001.jpg=AL-0123-45-2 8400000000012.jpg=AL-0123-45-2 840000000001_2.jpg=AL-0123-45-3", Contenido(carpeta))
    End Sub

    <Fact>
    Public Sub RenombrarFotosDeChicco()
        BaseLimpia()
        Dim carpeta = ProductoDe("Chicco", "0123")
        ' The colour is read as the word ROJO, which gives combination 12. The bare "0123" file
        ' produces no copy.
        Menu(Function(c) c.RenombrarFotosDeChiccoToolStripMenuItem, Fotos("0123_ROJO_01", "0123"))
        Assert.Equal("840000000001.jpg=0123_ROJO_01 8400000000012.jpg=0123_ROJO_01", Contenido(carpeta))
    End Sub

    <Fact>
    Public Sub RenombrarFotosDePepeJeans()
        BaseLimpia()
        Dim carpeta = ProductoDe("Pepe Jeans", "PM123")
        SQL("INSERT INTO tpv_colores_pepejeans SET codigo='595',nombre='Azul'")
        ' Code 595 comes from tpv_colores_pepejeans and gives Azul. "PM123__1" has an empty colour
        ' and is not copied.
        Menu(Function(c) c.RenombrarFotosDePepeJeansToolStripMenuItem, Fotos("PM123_595_1", "PM123__1"))
        Assert.Equal("840000000001.jpg=PM123_595_1 8400000000011.jpg=PM123_595_1", Contenido(carpeta))
    End Sub

    <Fact>
    Public Sub RenombrarFotosDeTuttoPiccolo()
        BaseLimpia()
        Dim carpeta = ProductoDe("Tutto Piccolo", "1234")
        SQL("INSERT INTO tpv_colores_tuttopiccolo SET codigo='05',nombre='Rojo'")
        ' Code "05" gives Rojo, combination 12. "1234_1" has no known code and is not copied.
        Menu(Function(c) c.RenombrarFotosDeTuttoPiccoloToolStripMenuItem, Fotos("1234_05", "1234_1"))
        Assert.Equal("840000000001.jpg=1234_05 8400000000012.jpg=1234_05", Contenido(carpeta))
    End Sub

    <Fact>
    Public Sub RenombrarFotosDeTucTuc()
        BaseLimpia()
        Dim carpeta = ProductoDe("Tuc Tuc", "1234")
        ' No colour is read: "1234" goes to the product and both combinations, and "1234_2" is not
        ' copied.
        Menu(Function(c) c.RenombrarFotosDeTucTucToolStripMenuItem, Fotos("1234", "1234_2"))
        Assert.Equal("840000000001.jpg=1234 8400000000011.jpg=1234 8400000000012.jpg=1234", Contenido(carpeta))
    End Sub

    <Fact>
    Public Sub RenombrarFotosDeTommyHilfiger()
        BaseLimpia()
        Dim carpeta = ProductoDe("Tommy Hilfiger", "AB12345678")
        SQL("INSERT INTO tpv_colores_tommyhilfiger SET codigo='DW5',nombre='Azul'")
        ' The colour code "DW5" follows the ten-character reference directly, with no separator,
        ' and gives Azul, combination 11.
        Menu(Function(c) c.RenombrarFotosTommyHilfigerToolStripMenuItem, Fotos("AB12345678DW5_F"))
        Assert.Equal("840000000001.jpg=AB12345678DW5_F 8400000000011.jpg=AB12345678DW5_F", Contenido(carpeta))
    End Sub

    <Fact>
    Public Sub RenombrarFotosDeTiffosi()
        BaseLimpia()
        Dim carpeta = ProductoDe("Tiffosi", "1234")
        SQL("INSERT INTO tpv_colores_tiffosi SET codigo='C1',nombre='Rojo'")
        ' Code "C1" gives Rojo, so the photo goes to combination 12.
        Menu(Function(c) c.RenombrarFotosDeTiffosiToolStripMenuItem, Fotos("1234_C1"))
        Assert.Equal("840000000001.jpg=1234_C1 8400000000012.jpg=1234_C1", Contenido(carpeta))
    End Sub

    <Fact>
    Public Sub RenombrarFotosDeIpanema()
        BaseLimpia()
        Dim carpeta = ProductoDe("Ipanema", "IP 123")
        ' The colour word follows the reference with a space. "IP 123" alone, with no colour, is
        ' not copied.
        Menu(Function(c) c.RenombrarFotosDeIpanemaToolStripMenuItem, Fotos("IP 123 Azul 1", "IP 123"))
        Assert.Equal("840000000001.jpg=IP 123 Azul 1 8400000000011.jpg=IP 123 Azul 1", Contenido(carpeta))
    End Sub

    <Fact>
    Public Sub RestablecerCarpetasDevuelveLaCopiaDeGlobalrootASuCarpeta()
        BaseLimpia()
        ' Escribir with no names only creates the folder, which is then passed as the text answer
        ' to the folder dialog.
        Dim raiz = Escribir(IO.Path.Combine(IO.Path.GetTempPath(), "raiz_" & Guid.NewGuid().ToString("N")))
        ' The copy sits deep under Ventas/GLOBALROOT. Restoring must bring "enero.jpg" up into
        ' Ventas.
        Escribir(IO.Path.Combine(raiz, "Ventas", "GLOBALROOT", "Device", "HarddiskVolumeShadowCopy1", "Datos", "Ventas"), "enero")
        Menu(Function(c) c.RestablecerCarpetasToolStripMenuItem, Pantalla(Of LorroRex.Sincronizar)(Sub(s)
                                                                                                       Try
                                                                                                           s.btnGlobalroot.PerformClick()
                                                                                                       Catch ex As NullReferenceException
                                                                                                           ' Tras copiar abre errores.txt, que Mono no abre, y su manejo de errores escribe en el registro ya cerrado
                                                                                                       End Try
                                                                                                       ' The Sincronizar window is closed by hand so the
                                                                                                       ' modal call returns to Menu.
                                                                                                       s.Close()
                                                                                                   End Sub), raiz)
        Assert.Equal({"Todos las carpetas han sido reestablecidas"}, Mensajes.ToArray())
        Assert.Equal("enero.jpg=enero", Contenido(IO.Path.Combine(raiz, "Ventas")))
        ' After the copy, the whole GLOBALROOT branch is removed.
        Assert.False(IO.Directory.Exists(IO.Path.Combine(raiz, "Ventas", "GLOBALROOT")))
    End Sub

End Class
