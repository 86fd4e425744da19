' Gestión de stock, inventario y económica, y las acciones del propio menú principal: cada
' pantalla abierta desde su menú sobre productos y tiendas hechos para cada prueba.
Imports LorroRex

''' <summary>
''' Every test rebuilds its data with Datos, opens screens only through the main menu items and
''' checks the outcome in the database and in Mensajes. The two tests whose action ends the program
''' run that step in a child process through EnOtroProceso.
''' </summary>
Public Class StockTests

    ''' <summary>
    ''' This barcode is shared by the product row and both store rows that Datos creates, and by
    ''' Stock. Every assertion about product 1's stock goes through this one value.
    ''' </summary>
    Private Const EAN As String = "8400000000011"

    ''' <summary>
    ''' Base limpia con las tiendas TIENDA1 y TIENDA2, las categorías 1 Camisas y 2 Pantalones y el
    ''' producto 1 (EAN, referencia R1, 20 €, categoría Camisas) con 5 en TIENDA1 y 2 en TIENDA2.
    ''' </summary>
    Private Shared Sub Datos()
        ' Only TIENDA2 is inserted below, yet every test works on TIENDA1 and the base is
        ' described as holding both stores, so TIENDA1 has to come from BaseLimpia.
        BaseLimpia()
        ' The catalogue row and the two per-store rows share id 1 and the same EAN. The quantities
        ' 5 and 2 are the baselines the tests count from: a one-unit transfer gives 4 and 3, and a
        ' tara of 2 gives 3.
        SQL("INSERT INTO tpv_tiendas SET nombre='TIENDA2'",
            "INSERT INTO tpv_categorias (id,nombre) VALUES (1,'Camisas'),(2,'Pantalones')",
            $"INSERT INTO tpv_productos SET id=1,ean13='{EAN}',nombre='Camisa',referencia='R1',precio=20,categoria=1,descripcion='',descripcion_corta='',fotos=''",
            $"INSERT INTO tpv_productos_tienda (id,ean13,nombre,cantidad,categoria,tienda) VALUES (1,'{EAN}','Camisa',5,1,'TIENDA1'),(1,'{EAN}','Camisa',2,1,'TIENDA2')")
    End Sub

    Private Shared Function Stock(tienda As String) As Object
        ' The store name goes straight into the SQL text. The callers only pass the fixed names
        ' TIENDA1 and TIENDA2, and they convert the returned Object with CInt.
        Return Valor($"SELECT cantidad FROM tpv_productos_tienda WHERE ean13='{EAN}' AND tienda='{tienda}'")
    End Function

    ''' <summary>Abre desde el menú principal la pantalla no modal del menú y hace 'accion' en ella.</summary>
    Private Shared Sub EnVentana(Of T As Form)(menu As Func(Of frmCaratula, ToolStripMenuItem), accion As Action(Of T))
        ' This helper is for non-modal screens, where the click returns with the form still open.
        ' The form is then fetched from Application.OpenForms instead of being handed over the way
        ' EnPantalla does for its screens.
        EnInterfaz(Sub()
                       menu(Caratula()).PerformClick()
                       ' First throws if the menu item opened no form of type T, so a wrong menu
                       ' or form type fails the test right here.
                       accion(Application.OpenForms.OfType(Of T)().First())
                   End Sub)
    End Sub

    ''' <summary>Ve las taras de la fecha dada (dd/MM/yyyy) y borra la primera de la lista.</summary>
    Private Shared Sub BorrarLaPrimeraTara(f As Taras, fecha As String)
        ' The combo entries are dd/MM/yyyy strings, which is why callers format Now that way. If
        ' the date is missing, IndexOf gives -1 and clears the selection, and Items(0) further
        ' down then finds an empty list.
        f.cbTaras.SelectedIndex = f.cbTaras.Items.IndexOf(fecha)
        f.btnVerTienda.PerformClick()
        ' Only index 0 is selected. With two identical taras listed, this picks exactly one, which
        ' is what DeDosTarasIgualesSeBorraSoloLaElegida relies on to expect one deletion.
        f.lvTaras.Items(0).Selected = True
        f.btnBorrarProducto.PerformClick()
    End Sub

    ' ---------------------------------------------------------------------------------------------
    ' Gestión de stock

    <Fact>
    Public Sub ElTraspasoMueveUnaUnidadDeUnaTiendaAOtra()
        Datos()
        EnPantalla(Of Traspaso_Stock)(Function(c) c.TraspasoDeStockToolStripMenuItem,
                                      Sub(f)
                                          ' The barcode is read before any store is chosen, which
                                          ' yields the first expected message, "Seleccione tiendas
                                          ' de origen y destino".
                                          Intro(f.txtBarras, EAN)
                                          f.cbDetienda.SelectedIndex = f.cbDetienda.Items.IndexOf("TIENDA1")
                                          ' Origin and destination are both TIENDA1, so the next
                                          ' read gives "La tienda de origen y destino es la misma"
                                          ' and moves nothing.
                                          f.cbAtienda.SelectedIndex = f.cbAtienda.Items.IndexOf("TIENDA1")
                                          Intro(f.txtBarras, EAN)
                                          f.cbAtienda.SelectedIndex = f.cbAtienda.Items.IndexOf("TIENDA2")
                                          ' This is the only valid read, and it moves exactly one
                                          ' unit: TIENDA1 goes from 5 to 4 and TIENDA2 from 2 to
                                          ' 3.
                                          Intro(f.txtBarras, EAN)
                                          Intro(f.txtBarras, "999")
                                          Assert.Equal("NO DISPONIBLE EN ESTA TIENDA", f.lblEstado.Text)
                                      End Sub)
        Assert.Equal({"Seleccione tiendas de origen y destino", "La tienda de origen y destino es la misma"}, Mensajes.ToArray())
        Assert.Equal(4, CInt(Stock("TIENDA1")))
        Assert.Equal(3, CInt(Stock("TIENDA2")))
        ' The transfer leaves one entry movement carrying the text shown, quantity 1 and PVP
        ' 20.000, taken from the product's price of 20. The Tienda field is the origin store,
        ' TIENDA1.
        Assert.Equal("trapaso de TIENDA1 a TIENDA2|1|20.000|TIENDA1", Valor("SELECT CONCAT_WS('|',Albaran,Cantidad,PVP,Tienda) FROM tpv_mov_entrada"))
    End Sub

    <Fact>
    Public Sub LaGestionDeStockNoActualizaNiIntroduceUnProductoInexistente()
        Datos()
        Dim estado As String = Nothing
        EnPantalla(Of Traspaso_Stock)(Function(c) c.TraspasoDeStockToolStripMenuItem,
                                      Sub(f)
                                          f.cbTiendasGestion.SelectedIndex = f.cbTiendasGestion.Items.IndexOf("TIENDA1")
                                          f.txtBarrasGestion.Text = "999"
                                          f.btnActualizar.PerformClick()
                                          ' The label is captured between the two clicks so that
                                          ' the update's outcome can be checked separately from
                                          ' the later insert attempt.
                                          estado = f.lblNombreArticuloGestion.Text
                                          f.btnIntroducirEnTienda.PerformClick()
                                      End Sub)
        ' Each button gives its own message: the update names the store, while inserting into a
        ' store does not.
        Assert.Equal({"Producto inexistente en TIENDA1", "Producto inexistente"}, Mensajes.ToArray())
        Assert.DoesNotContain("CORRECTA", estado)
        ' Neither button may create a store row for the unknown barcode 999.
        Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM tpv_productos_tienda WHERE ean13='999'")))
    End Sub

    <Fact>
    Public Sub ElInventarioContadoSustituyeElStockDeLaTienda()
        Datos()
        SQL("INSERT INTO tpv_productos SET id=2,ean13='8400000000028',nombre='Falda',precio=9,descripcion='',descripcion_corta='',fotos=''",
            "INSERT INTO tpv_productos_tienda SET id=2,ean13='8400000000028',nombre='Falda',cantidad=3,tienda='TIENDA1'")
        EnPantalla(Of Inventario)(Function(c) c.InventarioToolStripMenuItem,
                                  Sub(f)
                                      ' The quantity is set before reading the barcode, and each
                                      ' read adds a count line with that quantity.
                                      f.Cantidad.DecimalValue = 7
                                      Intro(f.txtBarras, EAN)
                                      Intro(f.txtBarras, "999")
                                      Responder(DialogResult.Yes)
                                      f.btnAplicar.PerformClick()
                                  End Sub)
        Assert.Equal({"Producto inexistente", "Inventario aplicado correctamente"}, Mensajes.Where(Function(m) Not m.StartsWith("¿")).ToArray())
        ' The count replaces the stock instead of adding to it: 7, not 5 + 7 = 12. TIENDA1 keeps
        ' only the counted Camisa.
        Assert.Equal($"{EAN}:7", Valor("SELECT GROUP_CONCAT(CONCAT(ean13,':',cantidad)) FROM tpv_productos_tienda WHERE tienda='TIENDA1'"))
        Assert.Equal(2, CInt(Stock("TIENDA2")))
        ' Applying the count empties tpv_inventario.
        Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM tpv_inventario")))
    End Sub

    <Fact>
    Public Sub UnProductoContadoVariasVecesQuedaConLaSumaDeLasLineasQueQuedan()
        Datos()
        EnPantalla(Of Inventario)(Function(c) c.InventarioToolStripMenuItem,
                                  Sub(f)
                                      ' Three separate count lines are entered for the same
                                      ' barcode: 7, 2 and 3.
                                      For Each n In {7, 2, 3}
                                          f.Cantidad.DecimalValue = n
                                          Intro(f.txtBarras, EAN)
                                      Next
                                      ' Single needs exactly one line whose quantity column (5)
                                      ' reads "2". It would throw if the reads had been merged
                                      ' into one line of 12, so this also proves that lines are
                                      ' kept apart.
                                      f.lvInventario.Items.Cast(Of ListViewItem)().Single(Function(i) i.SubItems(5).Text = "2").Selected = True
                                      f.btnBorrarProducto.PerformClick()
                                      Responder(DialogResult.Yes)
                                      f.btnAplicar.PerformClick()
                                  End Sub)
        ' The result is the sum of the lines left after deleting the 2: 7 + 3 = 10.
        Assert.Equal($"{EAN}:10", Valor("SELECT GROUP_CONCAT(CONCAT(ean13,':',cantidad)) FROM tpv_productos_tienda WHERE tienda='TIENDA1'"))
    End Sub

    <Fact>
    Public Sub LosDescuentosSePonenPorPorcentajeOPorPrecio()
        Datos()
        EnVentana(Of Descuentos)(Function(c) c.DescuentosToolStripMenuItem,
                                 Sub(f)
                                     Intro(f.txtBarras, EAN)
                                     f.pDto.PercentValue = 15
                                     Responder(DialogResult.Yes)
                                     f.btnAplicar.PerformClick()
                                     ' A 15% discount on 20 shows as 17,00 in column 7, formatted
                                     ' with a comma as the decimal mark. The check runs while the
                                     ' window is still open.
                                     Assert.Equal("17,00", f.lvInventario.Items(0).SubItems(7).Text)
                                     ' The percentage is stored in descuento, and descuentoPVP
                                     ' stays at 0.00.
                                     Assert.Equal("15:0.00", Valor("SELECT CONCAT(descuento,':',descuentoPVP) FROM tpv_productos_tienda WHERE tienda='TIENDA1'"))
                                     f.pvpDto.DecimalValue = 12.5D
                                     Responder(DialogResult.Yes)
                                     ' btnAplicar2 sets a fixed discounted price of 12.5 in place
                                     ' of the percentage.
                                     f.btnAplicar2.PerformClick()
                                 End Sub)
        ' The fixed price resets the percentage to 0, so a product holds only one kind of discount
        ' at a time.
        Assert.Equal("0:12.50", Valor("SELECT CONCAT(descuento,':',descuentoPVP) FROM tpv_productos_tienda WHERE tienda='TIENDA1'"))
        ' Both discounts touch only TIENDA1's row, and TIENDA2 keeps 0:0.00.
        Assert.Equal("0:0.00", Valor("SELECT CONCAT(descuento,':',descuentoPVP) FROM tpv_productos_tienda WHERE tienda='TIENDA2'"))
    End Sub

    <Fact>
    Public Sub UnaTaraQuitaStockYAlBorrarlaSeDevuelve()
        Datos()
        ' The date is formatted like the cbTaras entries, so that BorrarLaPrimeraTara can find
        ' today's file.
        Dim hoy = Format(Now, "dd/MM/yyyy")
        EnPantalla(Of Taras)(Function(c) c.TarasYDevolucionesToolStripMenuItem,
                             Sub(f)
                                 Intro(f.txtBarras, EAN)
                                 f.Cantidad.DecimalValue = 2
                                 f.txtMotivo.Text = "Roto"
                                 f.btnInsertar.PerformClick()
                                 ' Recording a tara lowers the stock at once: 5 - 2 = 3.
                                 Assert.Equal(3, CInt(Stock("TIENDA1")))
                                 ' Here the text is set without Intro, so btnInsertar looks the
                                 ' code up itself and reports "Producto inexistente".
                                 f.txtBarras.Text = "999"
                                 f.btnInsertar.PerformClick()
                                 ' Viewing with the placeholder entry gives "Seleccione archivo de
                                 ' taras" instead of a list.
                                 f.cbTaras.Text = ">> Seleccione archivo de tara <<"
                                 f.btnVerTienda.PerformClick()
                             End Sub)
        Assert.Equal({"Producto inexistente", "Seleccione archivo de taras"}, Mensajes.ToArray())
        ' The saved row stores the name as "Camisa ()", together with the reference, reason and
        ' store of the insertion.
        Assert.Equal($"{EAN}|Camisa ()|2|Roto|TIENDA1|R1", Valor("SELECT CONCAT_WS('|',ean13,nombre,cantidad,motivo,tienda,referencia) FROM tpv_taras WHERE fecha=CURDATE()"))
        EnPantalla(Of Taras)(Function(c) c.TarasYDevolucionesToolStripMenuItem,
                             Sub(f)
                                 f.btnBorrarProducto.PerformClick()
                                 BorrarLaPrimeraTara(f, hoy)
                             End Sub)
        Assert.Equal({"Seleccione el producto a borrar"}, Mensajes.ToArray())
        Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM tpv_taras")))
        ' Deleting the tara gives its 2 units back: 3 + 2 = 5.
        Assert.Equal(5, CInt(Stock("TIENDA1")))
    End Sub

    <Fact>
    Public Sub ElCambioDeCategoriaYDeMarcaLlevaLosProductosMarcadosALaOtra()
        Datos()
        SQL("INSERT INTO tpv_productos SET id=2,ean13='8400000000028',nombre='Falda',categoria=2,descripcion='',descripcion_corta='',fotos=''",
            "INSERT INTO tpv_tickets_lineas SET Id=1,Familia=1")
        EnVentana(Of ProductosCategorias)(Function(c) c.CambioDeCategoríasDeProductosToolStripMenuItem1,
                                          Sub(f)
                                              f.cbCategoria.Text = "Camisas"
                                              ' Marking picks the products of the category shown,
                                              ' which is just Camisa (Falda is in category 2),
                                              ' hence "1 productos seleccionados".
                                              f.btnMarcar.PerformClick()
                                              Assert.Equal("1 productos seleccionados", f.lblAviso.Text)
                                              f.cbCategoria.Text = "Pantalones"
                                              Responder(DialogResult.Yes)
                                              ' Saving with Pantalones shown moves the marked
                                              ' products to category 2.
                                              f.btnGuardar.PerformClick()
                                          End Sub)
        ' The product, both of its store rows (MIN and MAX are both 2) and the ticket line's
        ' Familia all end up at 2.
        Assert.Equal("2 2 2 2", Valor("SELECT CONCAT_WS(' ',(SELECT categoria FROM tpv_productos WHERE id=1),(SELECT MIN(categoria) FROM tpv_productos_tienda),(SELECT MAX(categoria) FROM tpv_productos_tienda),(SELECT Familia FROM tpv_tickets_lineas))"))
        Assert.Equal(2, CInt(Valor("SELECT categoria FROM tpv_productos WHERE id=2")))
        SQL("INSERT INTO tpv_marcas (id,nombre) VALUES (1,'Norte'),(2,'Sur')", "UPDATE tpv_productos SET marca=1")
        EnVentana(Of ProductosMarcas)(Function(c) c.CambioDeMarcasDeProductosToolStripMenuItem,
                                      Sub(f)
                                          ' Only the first list row is ticked. The result below
                                          ' shows that this row is Camisa, and that Falda keeps
                                          ' brand 1.
                                          f.ListView1.Items(0).Checked = True
                                          ' On this screen cbCategoria holds the brands, so "Sur"
                                          ' is brand id 2.
                                          f.cbCategoria.Text = "Sur"
                                          Responder(DialogResult.Yes)
                                          f.btnGuardar.PerformClick()
                                      End Sub)
        Assert.Equal("Camisa:2 Falda:1", Valor("SELECT GROUP_CONCAT(CONCAT(nombre,':',marca) ORDER BY nombre SEPARATOR ' ') FROM tpv_productos"))
    End Sub

    <Fact>
    Public Sub ElInventarioPorSeleccionCambiaLaCantidadYQuitaDeLaTienda()
        Datos()
        SQL("INSERT INTO tpv_productos SET id=2,ean13='8400000000028',nombre='Falda',precio=9,descripcion='',descripcion_corta='',fotos=''",
            "INSERT INTO tpv_productos_tienda SET id=2,ean13='8400000000028',nombre='Falda',cantidad=3,tienda='TIENDA1'")
        EnVentana(Of Inventario_Sel)(Function(c) c.InventarioporSelecciónToolStripMenuItem,
                                     Sub(f)
                                         ' An unknown barcode gives "Producto inexistente", which
                                         ' is the only non-question message this test expects.
                                         Intro(f.txtBarras, "999")
                                         f.btnVerTienda.PerformClick()
                                         ' Viewing TIENDA1 lists its two rows, Camisa and Falda.
                                         Assert.Equal(2, f.lvInventario.Items.Count)
                                         Dim camisa = f.lvInventario.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems(3).Text = EAN)
                                         camisa.Selected = True
                                         camisa.Checked = True ' el doble clic marca la casilla; el programa la devuelve
                                         ' This queues "9" as the answer to the quantity prompt
                                         ' that the double click opens.
                                         Responder(Escribir("9"))
                                         Lanzar(f.lvInventario, "OnDoubleClick", EventArgs.Empty)
                                         Assert.Equal("9", camisa.SubItems(5).Text)
                                         ' The product that is not Camisa, Falda, is ticked for
                                         ' removal from the store.
                                         f.lvInventario.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems(3).Text <> EAN).Checked = True
                                         Responder(DialogResult.Yes)
                                         f.btnBorrarProducto.PerformClick()
                                     End Sub)
        Assert.Equal({"Producto inexistente"}, Mensajes.Where(Function(m) Not m.StartsWith("¿")).ToArray())
        Assert.Equal($"{EAN}:9", Valor("SELECT GROUP_CONCAT(CONCAT(ean13,':',cantidad)) FROM tpv_productos_tienda WHERE tienda='TIENDA1'"))
        ' Removing from TIENDA1 leaves TIENDA2's row at 2.
        Assert.Equal(2, CInt(Stock("TIENDA2")))
    End Sub

    <Fact>
    Public Sub LosProductosEnDesusoSeLlevanALaTiendaOSeBorran()
        Datos()
        ' Falda and Gorro are created with supplier 0 and stock 4 and 1. Emptying TIENDA1 leaves
        ' Camisa only in TIENDA2.
        SQL("INSERT INTO tpv_productos (id,ean13,nombre,referencia,categoria,proveedor,cantidad,descripcion,descripcion_corta,fotos) VALUES " &
            "(2,'8400000000028','Falda','R2',2,0,4,'','',''),(3,'8400000000035','Gorro','R3',2,0,1,'','','')",
            "DELETE FROM tpv_productos_tienda WHERE tienda='TIENDA1'")
        EnVentana(Of ProductosDesuso)(Function(c) c.ProductosEnDesusoYDuplicidadesToolStripMenuItem,
                                      Sub(f)
                                          f.btnDesuso.PerformClick()
                                          ' The unused list shows all three products, Camisa
                                          ' included despite its TIENDA2 row, with the name in
                                          ' column 3.
                                          Assert.Equal("Camisa Falda Gorro", String.Join(" ", f.ListView1.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(3).Text)))
                                          f.ListView1.Items(1).Checked = True
                                          ' The first click has no store chosen, so it gives
                                          ' "Seleccione tienda" and places nothing.
                                          f.btnIntroducirTienda.PerformClick()
                                          f.cbTiendas.SelectedIndex = f.cbTiendas.Items.IndexOf("TIENDA1")
                                          f.btnIntroducirTienda.PerformClick()
                                          f.ListView1.Items(2).Checked = True
                                          Responder(DialogResult.Yes)
                                          f.btnBorrar.PerformClick()
                                      End Sub)
        Assert.Equal({"Seleccione tienda"}, Mensajes.Where(Function(m) Not m.StartsWith("¿")).ToArray())
        Assert.Equal("8400000000028:4:2", Valor("SELECT GROUP_CONCAT(CONCAT_WS(':',ean13,cantidad,categoria)) FROM tpv_productos_tienda WHERE tienda='TIENDA1'"))
        EnPantalla(Of ProductosProveedores)(Function(c) c.ListadoPorProveedoresToolStripMenuItem,
                                            Sub(f)
                                                ' Supplier 0 does not exist, and the first row shows
                                                ' the placeholder text with the code.
                                                Assert.Equal("****INEXISTENTE****  Cod.: 0", f.ListView1.Items(0).SubItems(5).Text)
                                                f.ListView1.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems(3).Text = "Falda").Checked = True
                                                Responder(DialogResult.Yes)
                                                f.btnBorrar.PerformClick()
                                            End Sub)
        Assert.Equal("1", Valor("SELECT GROUP_CONCAT(id) FROM tpv_productos"))
        ' Camisa was never touched and keeps only its TIENDA2 row.
        Assert.Equal("TIENDA2", Valor("SELECT GROUP_CONCAT(tienda) FROM tpv_productos_tienda WHERE id=1"))
        Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM tpv_productos_tienda WHERE id=2")))
    End Sub

    <Fact>
    Public Sub LosEan13DuplicadosMuestranCadaProductoYSoloLaTiendaQueLosRepite()
        Datos()
        ' Two combinations of different products share one barcode, and a second TIENDA1 row
        ' repeats Camisa's EAN. TIENDA2 holds the EAN only once.
        SQL("INSERT INTO tpv_productos SET id=2,ean13='8400000000028',nombre='Falda',referencia='R2',categoria=2,descripcion='',descripcion_corta='',fotos=''",
            "INSERT INTO tpv_productos_atributos (id_producto,id_combinacion,descripcion,ean13,cantidad,precio) VALUES " &
            "(1,11,'Color: Azul','8400000000103',1,20),(2,12,'Color: Rojo','8400000000103',1,9)",
            $"INSERT INTO tpv_productos_tienda SET id=1,ean13='{EAN}',nombre='Camisa',cantidad=1,categoria=1,tienda='TIENDA1'")
        EnVentana(Of ProductosDesuso)(Function(c) c.ProductosEnDesusoYDuplicidadesToolStripMenuItem,
                                      Sub(f)
                                          f.btnEanDuplicado.PerformClick()
                                          Dim filas = f.ListView1.Items.Cast(Of ListViewItem)()
                                          ' The rows are sorted first because the screen's order
                                          ' is not fixed. The two plain "1:Camisa" rows are the
                                          ' repeated TIENDA1 rows, while TIENDA2's single row is
                                          ' absent, and each combination appears with its
                                          ' description.
                                          Assert.Equal({"1:Camisa", "1:Camisa", "1:Camisa (Color: Azul)", "2:Falda (Color: Rojo)"},
                                                       filas.Select(Function(i) i.SubItems(1).Text & ":" & i.SubItems(3).Text).OrderBy(Function(t) t).ToArray())
                                          ' Ticking Falda's combination row and deleting it
                                          ' removes product 2 itself from tpv_productos.
                                          filas.First(Function(i) i.SubItems(3).Text.StartsWith("Falda")).Checked = True
                                          Responder(DialogResult.Yes)
                                          f.btnBorrar.PerformClick()
                                      End Sub)
        Assert.Equal("1", Valor("SELECT GROUP_CONCAT(id) FROM tpv_productos"))
    End Sub

    <Fact>
    Public Sub DeDosTarasIgualesSeBorraSoloLaElegida()
        Datos()
        Dim hoy = Format(Now, "dd/MM/yyyy")
        EnPantalla(Of Taras)(Function(c) c.TarasYDevolucionesToolStripMenuItem,
                             Sub(f)
                                 ' Two identical taras of 1 unit each take the stock from 5 to 3.
                                 For i = 1 To 2
                                     Intro(f.txtBarras, EAN)
                                     f.Cantidad.DecimalValue = 1
                                     f.btnInsertar.PerformClick()
                                 Next
                             End Sub)
        EnPantalla(Of Taras)(Function(c) c.TarasYDevolucionesToolStripMenuItem, Sub(f) BorrarLaPrimeraTara(f, hoy))
        Assert.Equal(1L, CLng(Valor("SELECT COUNT(*) FROM tpv_taras")))
        ' Only the deleted tara is given back: 3 + 1 = 4, and one row remains.
        Assert.Equal(4, CInt(Stock("TIENDA1")))
    End Sub

    <Fact>
    Public Sub LasCombinacionesEnDesusoSeLlevanALaTiendaOSeBorran()
        Datos()
        ' Combination 11 (stock 3) is in no store. Combination 12 has a TIENDA2 row, which the
        ' deletion has to remove as well.
        SQL("INSERT INTO tpv_productos_atributos (id_producto,id_combinacion,descripcion,ean13,cantidad,precio) VALUES " &
            "(1,11,'Color: Azul','8400000000103',3,20),(1,12,'Color: Rojo','8400000000110',1,20)",
            "INSERT INTO tpv_productos_tienda SET id=1,ean13='8400000000110',nombre='Camisa',cantidad=1,categoria=1,tienda='TIENDA2'")
        EnVentana(Of AtributosDesuso)(Function(c) c.AtributosEnDesusoToolStripMenuItem,
                                      Sub(f)
                                          f.btnCargar.PerformClick()
                                          ' Both combinations are listed, with their description
                                          ' in column 4.
                                          Assert.Equal("Color: Azul Color: Rojo", String.Join(" ", f.ListView1.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(4).Text)))
                                          f.ListView1.Items(0).Checked = True
                                          f.cbTiendas.SelectedIndex = f.cbTiendas.Items.IndexOf("TIENDA1")
                                          f.btnIntroducirTienda.PerformClick()
                                          f.ListView1.Items(1).Checked = True
                                          Responder(DialogResult.Yes)
                                          f.btnBorrar.PerformClick()
                                      End Sub)
        Assert.Equal("8400000000103:3", Valor("SELECT CONCAT(ean13,':',cantidad) FROM tpv_productos_tienda WHERE ean13='8400000000103' AND tienda='TIENDA1'"))
        Assert.Equal("11", Valor("SELECT GROUP_CONCAT(id_combinacion) FROM tpv_productos_atributos"))
        Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM tpv_productos_tienda WHERE ean13='8400000000110'")))
    End Sub

    ' ---------------------------------------------------------------------------------------------
    ' Gestión económica y entradas/salidas

    <Fact>
    Public Sub LosMovimientosDeEfectivoGuardanEntradasYSalidas()
        Datos()
        EnPantalla(Of MovimientosEfectivo)(Function(c) c.MovimientosDeEfectivoToolStripMenuItem,
                                           Sub(f)
                                               f.cImporte.DecimalValue = 50.5D
                                               ' The first entry has no reason, so it is refused
                                               ' with "Introduzca motivo" and nothing is saved.
                                               f.btnEntrada.PerformClick()
                                               f.txtMotivo.Text = "Cambio"
                                               f.btnEntrada.PerformClick()
                                               f.cImporte.DecimalValue = 20
                                               f.txtMotivo.Text = "Compra"
                                               ' An outflow is stored negative (-20.00), and the
                                               ' total shown is 50.50 - 20 = 30,50.
                                               f.btnSalida.PerformClick()
                                               Assert.Equal("30,50", f.lblTotal.Text)
                                           End Sub)
        Assert.Equal({"Introduzca motivo"}, Mensajes.ToArray())
        Assert.Equal("Cambio:50.50 Compra:-20.00", Valor("SELECT GROUP_CONCAT(CONCAT(Motivo,':',Importe) ORDER BY Motivo SEPARATOR ' ') FROM tpv_mov_efectivo WHERE Tienda='TIENDA1' AND Fecha=CURDATE()"))
    End Sub

    <Fact>
    Public Sub LaPrevisionMensualSeGuardaEnLaTienda()
        Datos()
        EnPantalla(Of PrevisionEconomica)(Function(c) c.PrevisiónMensualDeVentasToolStripMenuItem,
                                          Sub(f)
                                              ' Only January, December and the variable are set.
                                              ' June is included in the check to show that
                                              ' untouched months save 0.00.
                                              f.cEnero.DecimalValue = 1500.25D
                                              f.cDiciembre.DecimalValue = 3000
                                              f.cVariable.DecimalValue = 2.5D
                                              f.btnGuardar.PerformClick()
                                          End Sub)
        Assert.Equal("2.50 1500.25 0.00 3000.00", Valor("SELECT CONCAT_WS(' ',variable,enero,junio,diciembre) FROM tpv_tiendas WHERE nombre='TIENDA1'"))
        ' The forecast is stored on TIENDA1's row only, so TIENDA2 stays at 0.
        Assert.Equal(0.0, CDbl(Valor("SELECT enero FROM tpv_tiendas WHERE nombre='TIENDA2'")))
    End Sub

    <Fact>
    Public Sub UnVendedorFichaLaEntradaYLaSalida()
        Datos()
        SQL("INSERT INTO tpv_vendedores SET Codigo='1',Descripcion='Lucía',Tienda='TIENDA1'")
        ' Each pass opens a fresh screen with one of the two buttons, so entry and exit are tested
        ' the same way.
        For Each boton In {Function(f As RegistroIO) f.btnEntrada, Function(f As RegistroIO) f.btnSalida}
            EnPantalla(Of RegistroIO)(Function(c) c.EntradasSalidasToolStripMenuItem,
                                      Sub(f)
                                          ' Pressing before any salesperson is chosen gives
                                          ' "seleccione vendedor", and the assertion after each
                                          ' pass expects exactly that one message.
                                          boton(f).PerformClick()
                                          f.ListView1.Items(0).Selected = True
                                          ' Selecting the row is followed by raising OnClick,
                                          ' which the test depends on to have the salesperson
                                          ' taken before the second press.
                                          Lanzar(f.ListView1, "OnClick", EventArgs.Empty)
                                          boton(f).PerformClick()
                                      End Sub)
            Assert.Equal({"seleccione vendedor"}, Mensajes.ToArray())
        Next
        ' There is one row per button, with type E or S and the current hour. ORDER BY tipo puts E
        ' before S.
        Assert.Equal($"Lucía E {Now.Hour} TIENDA1,Lucía S {Now.Hour} TIENDA1", Valor("SELECT GROUP_CONCAT(CONCAT_WS(' ',nombre,tipo,hora,tienda) ORDER BY tipo) FROM tpv_entradassalidas WHERE fecha=CURDATE()"))
    End Sub

    ' ---------------------------------------------------------------------------------------------
    ' Acciones del menú principal

    <Fact>
    Public Sub LasAccionesDelMenuRellenanYCorrigenLosDatos()
        Datos()
        ' The price 19.99 and the EAN padded with spaces are the inputs that the points action and
        ' the space-trimming action work on.
        SQL("UPDATE tpv_productos SET precio=19.99,ean13=' 8400000001 ' WHERE id=1",
            "INSERT INTO tpv_productos SET id=2,ean13='8400000000028',nombre='Falda',referencia='R2',precio=9.5,temporada='V24',descripcion='',descripcion_corta='',fotos=''",
            "INSERT INTO tpv_productos_atributos (id_producto,id_combinacion,ean13,precio) VALUES (2,21,'8400000000035',0),(2,22,'8400000000042',7)",
            "INSERT INTO tpv_tickets_lineas (Id,Referencia,CodigoBarras,Id_combinacion) VALUES (2,'','8400000000035',0),(2,'','8400000000035',22),(1,'X','0',0)",
            "INSERT INTO tpv_clientes (Codigo,Nombre) VALUES (12,'Ana'),(900001,'Luis')")
        EnInterfaz(Sub()
                       Dim c = Caratula()
                       c.PonerPuntosQueAcumulaUnProductoIgualASuPrecioToolStripMenuItem.PerformClick()
                       ' Combination 21, priced 0, takes its product's 9.5, and combination 22
                       ' keeps 7.
                       c.PonerPrecioALosAtributosCon000ToolStripMenuItem.PerformClick()
                       ' The answers are queued in the order the dialogs appear: first the
                       ' confirmation, then the keyword text for every product.
                       Responder(DialogResult.Yes, Escribir("ropa, niños"))
                       c.RellenarPalabrasClaveToolStripMenuItem.PerformClick()
                       ' The first value, at 7 characters, is rejected with "Longitud máxima 6
                       ' caracteres" and the second is asked for. Only product 1 gets it, since
                       ' Falda keeps its own season.
                       Responder(Escribir("INV2025"), Escribir("I25"))
                       c.RellenarCampoTemporadaDeProductosToolStripMenuItem.PerformClick()
                       Responder(DialogResult.Yes)
                       ' Ticket lines with an empty reference take their product's reference (R2),
                       ' while the line already holding X keeps it.
                       c.PonerReferenciaEnLíneasDeTicketsToolStripMenuItem.PerformClick()
                       Responder(DialogResult.Yes)
                       ' The line with combination 0 and barcode 8400000000035 becomes 21. The
                       ' line already at 22 keeps 22, and the line with barcode 0 stays at 0.
                       c.ReconstrucciónDeCombinacionesEnTicketsToolStripMenuItem.PerformClick()
                       ' The padded EAN ' 8400000001 ' is saved as 8400000001.
                       c.QuitarEspaciosEANToolStripMenuItem.PerformClick()
                       Responder(DialogResult.Yes)
                       ' Client 12 becomes 900012. Client 900001 is left unchanged, so the final
                       ' list holds 900001 and 900012.
                       c.ClientesSumar900000AlCódigoDeClienteusuariosPrestashopToolStripMenuItem.PerformClick()
                   End Sub)
        Assert.Contains("Longitud máxima 6 caracteres", Mensajes)
        Assert.Equal("8400000001|19|ropa, niños|I25 8400000000028|9|ropa, niños|V24", Valor("SELECT GROUP_CONCAT(CONCAT_WS('|',ean13,puntos,etiquetas,temporada) ORDER BY id SEPARATOR ' ') FROM tpv_productos"))
        Assert.Equal("9.500 7.000", Valor("SELECT GROUP_CONCAT(precio ORDER BY id_combinacion SEPARATOR ' ') FROM tpv_productos_atributos"))
        Assert.Equal("R2:21 R2:22 X:0", Valor("SELECT GROUP_CONCAT(CONCAT(Referencia,':',Id_combinacion) ORDER BY Referencia, Id_combinacion SEPARATOR ' ') FROM tpv_tickets_lineas"))
        Assert.Equal("900001 900012", Valor("SELECT GROUP_CONCAT(Codigo ORDER BY Codigo SEPARATOR ' ') FROM tpv_clientes"))
    End Sub

    <Fact>
    Public Sub ElLatidoDelMenuDejaUnaSolaFilaConLaHoraEnElLog()
        Datos()
        ' Two old rows are seeded, and the heartbeat has to leave a single row in their place.
        SQL("INSERT INTO tpv_log (hora) VALUES ('01:00:00'),('02:00:00')")
        EnInterfaz(Sub()
                       Dim c = Caratula()
                       ' A 100 ms interval lets the timer fire quickly enough for the wait below.
                       c.Timer2.Interval = 100
                       c.Activate()
                       c.Focus()
                       ' Esperar polls until the table holds exactly one row. Activate and Focus
                       ' are called first so that the menu form is the active one.
                       Esperar(Function() CLng(Valor("SELECT COUNT(*) FROM tpv_log")) = 1)
                   End Sub)
        Dim hora = TimeSpan.Parse(CStr(Valor("SELECT MAX(hora) FROM tpv_log")))
        Assert.Equal(1L, CLng(Valor("SELECT COUNT(*) FROM tpv_log")))
        ' The stored time must lie within 10 seconds of now. The -1 lower bound allows for the
        ' stored second being slightly ahead.
        Assert.InRange((Now.TimeOfDay - hora).TotalSeconds, -1, 10)
    End Sub

    ''' <summary>
    ''' La copia la escribe mysqldump.exe (el de stubs/Programas, que pasa a mysqldump); la
    ''' restauración escribe restauracion.bat, que cmd.exe ejecuta con mysql.exe, y termina el
    ''' programa (End): esa parte corre en otro proceso, esta misma prueba con LORROREX_RESTAURAR.
    ''' </summary>
    <Fact>
    Public Sub LaCopiaDeSeguridadSeEscribeYSeRestaura()
        ' When this variable is set, the test is running as the child process, and it only
        ' performs the restore. The restore ends the program, so it cannot run in the main test
        ' process.
        Dim copia = Environment.GetEnvironmentVariable("LORROREX_RESTAURAR")
        If copia IsNot Nothing Then
            ' The child never calls Datos, so it connects on its own and works on the database the
            ' parent prepared.
            Conectar()
            EnInterfaz(Sub()
                           Dim c = Caratula()
                           Responder(DialogResult.Yes, Archivo(copia))
                           c.RestaurarCopiaDeSeguridadDeLaBDAToolStripMenuItem.PerformClick()
                       End Sub)
            Return
        End If
        Datos()
        ' A GUID in the file name keeps each run's backup distinct inside the temporary folder.
        copia = IO.Path.Combine(IO.Path.GetTempPath(), "copia_" & Guid.NewGuid().ToString("N") & ".sql")
        EnInterfaz(Sub()
                       Dim c = Caratula()
                       Responder(DialogResult.Yes, Archivo(copia))
                       c.RealizarCopiaDeSeguridadDeLaBDAToolStripMenuItem.PerformClick()
                   End Sub)
        Assert.Equal({"¿Desea realizar una copia de seguridad?", "Respaldo realizado satisfactoriamente!"}, Mensajes.ToArray())
        Dim fin = Now.AddSeconds(20)
        ' The dump file is written outside this thread, so the loop polls every 200 ms for up to
        ' 20 seconds until mysqldump's closing marker appears.
        Do Until (IO.File.Exists(copia) AndAlso IO.File.ReadAllText(copia).Contains("-- Dump completed")) OrElse Now > fin
            Threading.Thread.Sleep(200)
        Loop
        Assert.Contains("INSERT INTO `tpv_productos_tienda`", IO.File.ReadAllText(copia))
        ' Una copia que mysqldump no puede hacer (usuario sin acceso) no se da por hecha.
        LorroRex.UsuarioBDA = "nadie"
        Try
            EnInterfaz(Sub()
                           Dim c = Caratula()
                           Responder(DialogResult.Yes, Archivo(copia & ".fallida"))
                           c.RealizarCopiaDeSeguridadDeLaBDAToolStripMenuItem.PerformClick()
                       End Sub)
        Finally
            LorroRex.UsuarioBDA = "ulorrorex"
        End Try
        ' A failed dump reports the tool's exit code instead of success.
        Assert.Equal({"¿Desea realizar una copia de seguridad?", "mysqldump: código de salida 2"}, Mensajes.ToArray())
        ' Emptying the store rows and dropping tpv_taras gives the restore something to bring
        ' back.
        SQL("DELETE FROM tpv_productos_tienda", "DROP TABLE tpv_taras")
        EnOtroProceso("LaCopiaDeSeguridadSeEscribeYSeRestaura", "LORROREX_RESTAURAR", copia)
        ' After the child's restore, TIENDA1's stock is back at 5 and tpv_taras exists again.
        Assert.Equal(5, CInt(Stock("TIENDA1")))
        Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM tpv_taras")))
        ' The restore's batch file in Documents must not be left behind.
        Assert.False(IO.File.Exists(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "restauracion.bat")))
    End Sub

    ''' <summary>Corre esta prueba de nuevo en otro proceso, con la variable de entorno dada (el programa termina con End).</summary>
    Private Shared Sub EnOtroProceso(prueba As String, variable As String, valor As String)
        ' With UseShellExecute False, the child inherits this process's environment, which is how
        ' the variable reaches it.
        Environment.SetEnvironmentVariable(variable, valor)
        Try
            ' The run is limited to this one test method in a fresh mono xunit process. The exit
            ' code is not read; the database checks after the call are the real test.
            Dim hijo = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("mono", "xunit.console.exe LorroRex.Tests.dll -noappdomain -noshadow -method " & GetType(StockTests).FullName & "." & prueba) With {.UseShellExecute = False})
            ' A child that has not finished after 60 seconds is killed, and the parent then goes
            ' on to its assertions.
            If Not hijo.WaitForExit(60000) Then hijo.Kill()
        Finally
            ' The variable is cleared even on failure, so later tests in this process do not take
            ' the child branch.
            Environment.SetEnvironmentVariable(variable, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Borrar base de datos vacía las tablas de productos, tickets, clientes, vales... y deja las
    ''' tiendas y los usuarios; un "No" a la segunda pregunta no borra nada. Tras borrar, el programa
    ''' termina (End): ese paso corre en otro proceso, esta misma prueba con LORROREX_BORRAR.
    ''' </summary>
    <Fact>
    Public Sub BorrarBaseDeDatosVaciaLasTablasDeDatos()
        ' The answers are queued before the click, and each one fills one of the dialogs that the
        ' menu action opens, in order.
        Dim borrar = Sub(respuestas As Object())
                         EnInterfaz(Sub()
                                        Dim c = Caratula()
                                        Responder(respuestas)
                                        c.BorrarBaseDeDatosToolStripMenuItem.PerformClick()
                                    End Sub)
                     End Sub
        If Environment.GetEnvironmentVariable("LORROREX_BORRAR") IsNot Nothing Then
            Conectar()
            ' Both questions are answered Yes, so the data is erased and the program ends, which
            ' only the child process may do.
            borrar({DialogResult.Yes, DialogResult.Yes})
            Return
        End If
        Datos()
        SQL("INSERT INTO tpv_clientes (Codigo,Nombre) VALUES (1,'Ana')", "INSERT INTO tpv_tickets SET CodigoBarras='T1',Ticket=1,Tienda='TIENDA1'",
            "INSERT INTO tpv_vales SET CodigoBarras='V1',Vale=1,Total=10,Tienda='TIENDA1'")
        Dim cuenta = "SELECT CONCAT_WS(' ',(SELECT COUNT(*) FROM tpv_productos),(SELECT COUNT(*) FROM tpv_productos_tienda),(SELECT COUNT(*) FROM tpv_categorias)," &
                     "(SELECT COUNT(*) FROM tpv_clientes),(SELECT COUNT(*) FROM tpv_tickets),(SELECT COUNT(*) FROM tpv_vales))"
        ' A No to the second question must leave every count unchanged.
        borrar({DialogResult.Yes, DialogResult.No})
        ' Only the two questions are recorded, and no confirmation follows.
        Assert.Equal(2, Mensajes.Count)
        ' The starting counts are 1 product, 2 store rows, 2 categories, 1 client, 1 ticket and 1
        ' voucher.
        Assert.Equal("1 2 2 1 1 1", Valor(cuenta))
        EnOtroProceso("BorrarBaseDeDatosVaciaLasTablasDeDatos", "LORROREX_BORRAR", "1")
        Assert.Equal("0 0 0 0 0 0", Valor(cuenta))
        ' Stores and users are kept: both stores and the Administrador user remain after the
        ' erase.
        Assert.Equal("TIENDA1 TIENDA2 Administrador", Valor("SELECT CONCAT_WS(' ',(SELECT GROUP_CONCAT(nombre ORDER BY nombre SEPARATOR ' ') FROM tpv_tiendas),(SELECT GROUP_CONCAT(nombre) FROM tpv_usuarios))"))
    End Sub

End Class
