' Pantalla de ventas (Ventas), abierta desde el menú Ventas: lectura de códigos y búsqueda de productos,
' líneas, vendedor y cliente, cobro en cada forma de pago, ticket guardado e impreso en la impresora PDF
' (CUPS con cups-pdf), stock, puntos, vales, devoluciones, pendientes de pago, cajón y venta de prueba.

Public Class VentasTests

    ''' <summary>
    ''' The order matches the product ids 1 to 3 set up in Preparar, so Eans(i) is the barcode of
    ''' productos(i) and queries ordered by id list Camiseta, Pantalón, Gorra.
    ''' </summary>
    Private ReadOnly Eans As String() = {"8400000000011", "8400000000028", "8400000000035"}

    ''' <summary>
    ''' Base limpia con una categoría, tres productos (5 puntos cada uno) con 10 unidades en la tienda, una
    ''' vendedora y la impresora PDF como impresora de tickets; luego se leen los parámetros como al arrancar.
    ''' </summary>
    Private Sub Preparar()
        ' Every test starts here, so each one sees the same three products, the same stock of 10
        ' and ticket number 1.
        BaseLimpia()
        Valor("INSERT INTO tpv_categorias (id, nombre) VALUES (1, 'ROPA')")
        ' Each inner array is id, name and price; the id also builds the reference, so product 2
        ' gets REF2.
        Dim productos = {({"1", "Camiseta", "10.50"}), ({"2", "Pantalón", "20.00"}), ({"3", "Gorra", "5.25"})}
        For i = 0 To 2
            Valor("INSERT INTO tpv_productos (ean13, id, nombre, precio, categoria, referencia, puntos, descripcion, descripcion_corta, fotos) VALUES ('" &
                  Eans(i) & "', " & productos(i)(0) & ", '" & productos(i)(1) & "', " & productos(i)(2) & ", 1, 'REF" & productos(i)(0) & "', 5, '', '', '')")
            Valor("INSERT INTO tpv_productos_tienda (id, ean13, nombre, cantidad, categoria, tienda) VALUES (" &
                  productos(i)(0) & ", '" & Eans(i) & "', '" & productos(i)(1) & "', 10, 1, 'TIENDA1')")
        Next
        Valor("INSERT INTO tpv_vendedores (Codigo, Descripcion, Tienda) VALUES ('01', 'Ana', 'TIENDA1')")
        ' Has no WHERE, so every shop prints to the PDF queue and numbers its next ticket as 1;
        ' the tests on NumeroTicket rely on this starting value.
        Valor("UPDATE tpv_tiendas SET Impresora='PDF', NumeroTicket=1")
        ' Runs after the inserts and the update so the program loads the shop settings just
        ' written, as it does at start-up.
        EnInterfaz(Sub() LorroRex.Leer_Parametros_Iniciales())
    End Sub

    ''' <summary>Pulsa con el ratón en la descripción de esa fila de la rejilla de venta.</summary>
    Private Sub ClicFila(v As LorroRex.Ventas, fila As Integer)
        ' The Y coordinate skips the header row and then fila − 1 rows, plus 5 pixels to land
        ' inside the row; with a 20-pixel header and 18-pixel rows, fila 2 gives 20 + 18 + 5 = 43.
        Lanzar(v.GridControl1, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 50, v.GridControl1.RowHeights(0) + v.GridControl1.DefaultRowHeight * (fila - 1) + 5, 0))
    End Sub

    ''' <summary>En el buscador (Buscador_G) que la venta acaba de abrir, escribe el texto (si lo hay) y pulsa la primera fila.</summary>
    Private Sub Elegir(v As LorroRex.Ventas, texto As String)
        ' Last() takes the searcher opened most recently, so a searcher left from an earlier step
        ' in the same test is not used.
        Dim b = v.OwnedForms.OfType(Of LorroRex.Buscador_G)().Last()
        ' Nothing leaves the filter untouched, so the first row of the unfiltered list is picked,
        ' as the vale search does.
        If texto IsNot Nothing Then b.TextBoxExt_00.Text = texto
        b.ListView1.Items(0).Selected = True
        Lanzar(b.ListView1, "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>Escribe el texto en el InputBox y lo acepta.</summary>
    Private Sub Teclear(f As Form, texto As String)
        ' Walks the whole control tree with a stack, because the text box and buttons may sit
        ' inside nested containers rather than directly on the form.
        Dim controles As New List(Of Control)
        Dim pila As New Stack(Of Control)({f})
        While pila.Count > 0
            For Each c As Control In pila.Pop().Controls
                controles.Add(c)
                pila.Push(c)
            Next
        End While
        controles.OfType(Of TextBox)().First().Text = texto
        ' Prefers the form's accept button; only when none is set does it fall back to the first
        ' button found in the walk.
        If f.AcceptButton IsNot Nothing Then f.AcceptButton.PerformClick() Else controles.OfType(Of Button)().First().PerformClick()
    End Sub

    ''' <summary>Textos (pdftotext -raw) de los PDF hechos por la impresora PDF desde ese momento que contienen el texto; espera a que haya tantos.</summary>
    Private Function Impresos(texto As String, desde As Date, Optional cuantos As Integer = 1) As List(Of String)
        ' cups-pdf is expected to write into a PDF folder under the user's home folder; the tests
        ' read the finished tickets from there.
        Dim carpeta = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Dim hallados As New List(Of String)
        ' Polls up to 60 times with 500 ms pauses, so it waits about 30 seconds at most and then
        ' returns what it has, even if that is fewer than cuantos; callers then fail on Single()
        ' or Count.
        For vez = 1 To 60
            ' The one-second margin keeps a file written in the same second as desde from being
            ' missed when timestamps are coarse.
            hallados = IO.Directory.GetFiles(carpeta, "*.pdf").Where(Function(p) IO.File.GetLastWriteTime(p) >= desde.AddSeconds(-1)).
                Select(AddressOf LeerPdf).Where(Function(t) t.Contains(texto)).ToList()
            If hallados.Count >= cuantos Then Exit For
            Threading.Thread.Sleep(500)
        Next
        Return hallados
    End Function

    ''' <summary>Texto del PDF (pdftotext -raw); vacío mientras cups-pdf aún lo escribe.</summary>
    Private Function LeerPdf(pdf As String) As String
        Try
            ' Runs pdftotext with the output to standard output ("-"), and the quotes keep paths
            ' with spaces as one argument.
            Return Consola("pdftotext", "-raw """ & pdf & """ -")
        Catch ex As Exception
            ' A file still being written makes pdftotext fail; the empty text fails the Contains
            ' filter, so the next poll in Impresos tries it again.
            Return ""
        End Try
    End Function

    ''' <summary>Números de los trabajos de la cola PDF de CUPS.</summary>
    Private Function Trabajos() As List(Of Integer)
        ' Each lpstat line starts with a job name like "PDF-123"; splitting at the first space and
        ' skipping the four characters "PDF-" gives 123.
        Return Consola("lpstat", "-W all -o PDF").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).
            Select(Function(l) CInt(l.Split(" "c)(0).Substring(4))).ToList()
    End Function

    <Fact>
    Public Sub UnaVentaDeTresLineasEnEfectivoSeGuardaDescuentaElStockYSeImprime()
        Preparar()
        Dim inicio = Date.Now
        EnInterfaz(Sub() EnVentas(Sub(v)
                                      For Each ean In Eans
                                          Intro(v.TextBoxExt_00, ean)
                                      Next
                                      v.btnCobroEfectivo.PerformClick()
                                      v.CurrencyTextBox_02.Text = "50"
                                      v.btnTicketNormal.PerformClick()
                                  End Sub))
        Assert.Empty(Mensajes)
        ' The query only matches if the sums are right: 10.50 + 20.00 + 5.25 = 35.75, and 50 −
        ' 35.75 = 14.25 of change.
        Dim barras = CStr(Valor("SELECT CodigoBarras FROM tpv_tickets WHERE Ticket=1 AND Vendedor='01' AND Total=35.75 AND Efectivo=50 AND Devolucion=14.25"))
        ' TRIM is needed because the saved descriptions can carry trailing spaces, as the grid
        ' text does in the line-deletion test.
        Assert.Equal("Camiseta|Pantalón|Gorra", Valor("SELECT GROUP_CONCAT(TRIM(Descripcion) ORDER BY Linea SEPARATOR '|') FROM tpv_tickets_lineas WHERE BarrasTicket='" & barras & "'"))
        ' Each product started with 10 units and one of each was sold, so 9,9,9.
        Assert.Equal("9,9,9", Valor("SELECT GROUP_CONCAT(cantidad ORDER BY id) FROM tpv_productos_tienda"))
        ' The counter starts at 1 from Preparar, so one saved ticket moves it to 2.
        Assert.Equal(2, CInt(Valor("SELECT NumeroTicket FROM tpv_tiendas")))
        Dim ticket = Impresos(barras, inicio).Single()
        ' The printed ticket shows amounts with a decimal comma, while the database values above
        ' use a dot.
        For Each texto In {"Camiseta", "10,50", "Pantalón", "20,00", "Gorra", "5,25", "TOTAL", "35,75", "RECIBIDO", "50,00", "CAMBIO", "14,25"}
            Assert.Contains(texto, ticket)
        Next
    End Sub

    <Fact>
    Public Sub SeBuscaUnProductoPorReferenciaYConElBuscador()
        Preparar()
        Dim lineas As String = "", panel As String = ""
        EnInterfaz(Sub() EnVentas(Sub(v)
                                      Intro(v.TextBoxExt_01, "REF2")
                                      v.btnArticulos.PerformClick()
                                      Elegir(v, "Gor")
                                      ' Reads rows 1 and 2 of column 2 (the description) and the
                                      ' total: 20.00 + 5.25 = 25.25.
                                      lineas = v.GridControl1(1, 2).Text & "|" & v.GridControl1(2, 2).Text & "|" & v.CurrencyTextBox_00.DecimalValue
                                      ' Dos productos con la misma referencia: aceptar sin elegir ninguno no añade nada.
                                      Valor("UPDATE tpv_productos SET referencia='REF1' WHERE id=3")
                                      Intro(v.TextBoxExt_01, "REF1")
                                      v.btnAceptarReferencia.PerformClick()
                                      ' With two products sharing REF1 the choice panel stays open
                                      ' and the grid still has the two earlier rows.
                                      panel = v.PanelMultipleRef.Visible & "|" & v.GridControl1.RowCount
                                  End Sub))
        Assert.Empty(Mensajes)
        Assert.Equal("Pantalón|Gorra|25,25", lineas)
        Assert.Equal("True|2", panel)
    End Sub

    <Fact>
    Public Sub UnaLineaSeAñadeYSeBorraDeLaRejilla()
        Preparar()
        Dim quedan As String = ""
        EnInterfaz(Sub() EnVentas(Sub(v)
                                      Intro(v.TextBoxExt_00, Eans(0))
                                      Intro(v.TextBoxExt_00, Eans(1))
                                      ' Selects Camiseta, the first row, so the delete button acts
                                      ' on it and its name appears in the confirmation.
                                      ClicFila(v, 1)
                                      Responder(DialogResult.Yes)
                                      v.btnBorrarLinea.PerformClick()
                                      quedan = v.GridControl1.RowCount & "|" & v.GridControl1(1, 2).Text & "|" & v.CurrencyTextBox_00.DecimalValue & "|" & v.lblNproductos.Text
                                  End Sub))
        Assert.Equal({"¿Desea borrar la línea: Camiseta  (1) ?"}, Mensajes)
        ' The Camiseta row is gone, leaving one row of 20; the expected description keeps the
        ' grid's trailing space.
        Assert.Equal("1|Pantalón |20|1 productos", quedan)
    End Sub

    <Fact>
    Public Sub UnaPantallaGuardadaSeCargaYSeBorraSoloEnSuTienda()
        Preparar()
        For Each tienda In {"TIENDA1", "TIENDA2"}
            ' The same screen name is saved for two shops, so the check below can show that
            ' loading removes only the row of the current shop.
            Valor("INSERT INTO tpv_pantallas SET Tienda='" & tienda & "', Identificador='MESA 1', Orden=1, Grid0='1', Grid1='" & Eans(0) & "', Grid2='Camiseta', Grid3='1', Grid4='10', Grid5='0', Grid6='0', CodCliente='0', CodVendedor='01'")
        Next
        Dim lineas As String = ""
        EnInterfaz(Sub() EnVentas(Sub(v)
                                      v.btnPantallas.PerformClick()
                                      v.lvPantallas.Items(0).Selected = True
                                      v.btnCargarPantalla.PerformClick()
                                      lineas = v.GridControl1.RowCount & "|" & v.GridControl1(1, 2).Text
                                  End Sub))
        Assert.Empty(Mensajes)
        Assert.Equal("1|Camiseta", lineas)
        ' Only the TIENDA2 row is left, so loading the screen in TIENDA1 deleted that shop's saved
        ' row and nothing else.
        Assert.Equal("TIENDA2", Valor("SELECT GROUP_CONCAT(Tienda) FROM tpv_pantallas"))
    End Sub

    <Fact>
    Public Sub SeCambianLaCantidadElPrecioYElDescuentoDeLasLineas()
        Preparar()
        EnInterfaz(Sub() EnVentas(Sub(v)
                                      For Each ean In Eans
                                          Intro(v.TextBoxExt_00, ean)
                                      Next
                                      ClicFila(v, 1)
                                      v.btnUnidades.PerformClick()
                                      v.CurrencyTextBox_12.Text = "3"
                                      ' Camiseta now counts 3 units, which is why its stock below
                                      ' falls from 10 to 7.
                                      v.btnModificarUnidades.PerformClick()
                                      ClicFila(v, 2)
                                      v.btnDto.PerformClick()
                                      v.CurrencyTextBox_11.Text = "10"
                                      ' A 10% discount on Pantalón: 20.00 becomes 18.00 before the
                                      ' general discount below.
                                      v.btnDtoA1.PerformClick()
                                      ClicFila(v, 3)
                                      v.btnDto.PerformClick()
                                      v.CurrencyTextBox_11.Text = "4"
                                      ' Forces Gorra's price to 4 instead of applying a
                                      ' percentage.
                                      v.btnDtoForzar.PerformClick()
                                      v.btnDto.PerformClick()
                                      v.CurrencyTextBox_11.Text = "50"
                                      ' Applies 50% to every line, so prices become 10.50 → 5.25,
                                      ' 18.00 → 9.00 and 4.00 → 2.00.
                                      v.btnDtoTodos.PerformClick()
                                      v.btnCobroEfectivo.PerformClick()
                                      v.btnNoTicket.PerformClick()
                                  End Sub))
        Assert.Empty(Mensajes)
        ' 3 × 5.25 + 9.00 + 2.00 = 26.75.
        Assert.Equal(26.75, CDbl(Valor("SELECT Total FROM tpv_tickets")))
        ' PrecioVenta holds the unit price after all discounts and Descuento only the last
        ' percentage applied, 50 on each line.
        Assert.Equal("3.00x5.250-50.00|1.00x9.000-50.00|1.00x2.000-50.00",
                     Valor("SELECT GROUP_CONCAT(CONCAT(Cantidad, 'x', PrecioVenta, '-', Descuento) ORDER BY Linea SEPARATOR '|') FROM tpv_tickets_lineas"))
        Assert.Equal("7,9,9", Valor("SELECT GROUP_CONCAT(cantidad ORDER BY id) FROM tpv_productos_tienda"))
    End Sub

    <Fact>
    Public Sub SeEligenVendedorYClienteYElClienteAcumulaLosPuntosDeLaVenta()
        Preparar()
        Valor("INSERT INTO tpv_vendedores (Codigo, Descripcion, Tienda) VALUES ('02', 'Luis', 'TIENDA1'), ('03', 'Eva', 'TIENDA1')")
        Valor("INSERT INTO tpv_clientes (Codigo, Nombre, Nif, Puntos) VALUES (7, 'Marta', '12345678Z', 100)")
        Dim fijo As String = ""
        EnInterfaz(Sub() EnVentas(Sub(v)
                                      v.btnV2.PerformClick()
                                      ' The test expects the quick button btnV2 to set vendor 03
                                      ' Eva; the searcher then replaces her with 02.
                                      fijo = v.lblCodVendedor.Text & " " & v.lblVendedor.Text
                                      v.btnVendedores.PerformClick()
                                      Elegir(v, "02")
                                      v.btnClientes.PerformClick()
                                      Elegir(v, "Mar")
                                      Intro(v.TextBoxExt_00, Eans(0))
                                      Intro(v.TextBoxExt_00, Eans(1))
                                      v.btnCobroEfectivo.PerformClick()
                                      v.btnNoTicket.PerformClick()
                                  End Sub))
        Assert.Empty(Mensajes)
        Assert.Equal("03 Eva", fijo)
        Assert.Equal("02/7", Valor("SELECT CONCAT(Vendedor, '/', Cliente) FROM tpv_tickets"))
        ' The client had 100 points and each of the two products gives 5, so 110.
        Assert.Equal(110, CInt(Valor("SELECT Puntos FROM tpv_clientes WHERE Codigo=7")))
    End Sub

    <Fact>
    Public Sub ElClienteCambiaPuntosPorEurosEnLaVenta()
        Preparar()
        Valor("INSERT INTO tpv_clientes (Codigo, Nombre, Nif, Puntos, EurosPuntos) VALUES (7, 'Marta', '12345678Z', 100, 0.10)")
        EnInterfaz(Sub() EnVentas(Sub(v)
                                      ' Entering the NIF in this box selects the client, with no
                                      ' searcher.
                                      Intro(v.TextBoxExt_03, "12345678Z")
                                      Intro(v.TextBoxExt_00, Eans(0))
                                      ' Más puntos de los que tiene no se cambian.
                                      Responder(DialogResult.Yes, CType(Sub(f) Teclear(f, "150"), Action(Of Form)))
                                      v.btnPuntosEuros.PerformClick()
                                      Responder(DialogResult.Yes, CType(Sub(f) Teclear(f, "50"), Action(Of Form)))
                                      v.btnPuntosEuros.PerformClick()
                                      v.btnCobroEfectivo.PerformClick()
                                      v.btnNoTicket.PerformClick()
                                  End Sub))
        ' The question is asked once per button press with the same balance, showing that the
        ' first request left the points untouched.
        Assert.Equal({"Marta dispone de 100 puntos. ¿Desea cambiar puntos por Euros?", "Marta dispone de 100 puntos. ¿Desea cambiar puntos por Euros?"}, Mensajes)
        ' 50 points at 0.10 each are 5.00 off Camiseta's 10.50, so the total is 5.50.
        Assert.Equal("5.50/7", Valor("SELECT CONCAT(Total, '/', Cliente) FROM tpv_tickets"))
        Assert.Equal(-5.0, CDbl(Valor("SELECT PrecioVenta FROM tpv_tickets_lineas WHERE Descripcion='Puntos por Euros de Marta'")))
        ' 100 − 50 spent + 5 earned for Camiseta = 55.
        Assert.Equal(55, CInt(Valor("SELECT Puntos FROM tpv_clientes WHERE Codigo=7")))
    End Sub

    <Fact>
    Public Sub SeCobraConTarjetaConAmexYEntreEfectivoYTarjeta()
        Preparar()
        Dim inicio = Date.Now
        EnInterfaz(Sub() EnVentas(Sub(v)
                                      Intro(v.TextBoxExt_00, Eans(0))
                                      v.btnCobroVISA.PerformClick()
                                      v.btnTicketNormal.PerformClick()
                                      Intro(v.TextBoxExt_00, Eans(1))
                                      v.btnCobroAMEX.PerformClick()
                                      v.btnTicketRegalo.PerformClick()
                                      Intro(v.TextBoxExt_00, Eans(2))
                                      v.btnCobrar.PerformClick()
                                      v.CurrencyTextBox_02.Text = "2"
                                      ' The cash of 2 and the card amount of 3,25 together make up
                                      ' Gorra's 5.25; the amount is typed with a comma, as the
                                      ' form expects.
                                      v.CurrencyTextBox_03.Text = "3,25"
                                      v.btnNoTicket.PerformClick()
                                  End Sub))
        Assert.Empty(Mensajes)
        ' The VISA and AMEX tickets are paid fully by card, and the mixed one splits 2.00 cash and
        ' 3.25 card.
        Assert.Equal("10.50/0.00/10.50|20.00/0.00/20.00|5.25/2.00/3.25",
                     Valor("SELECT GROUP_CONCAT(CONCAT(Total, '/', Efectivo, '/', Tarjeta) ORDER BY Ticket SEPARATOR '|') FROM tpv_tickets"))
        Dim regalo = Impresos(CStr(Valor("SELECT CodigoBarras FROM tpv_tickets WHERE Ticket=2")), inicio).Single()
        Assert.Contains("Pantalón", regalo)
        ' The gift ticket names the product but must not show its 20,00 price.
        Assert.DoesNotContain("20,00", regalo)
    End Sub

    <Fact>
    Public Sub UnaDevolucionReponeElStockYDaUnValeQueSePagaEnOtraVenta()
        Preparar()
        EnInterfaz(Sub() EnVentas(Sub(v)
                                      v.btnDevolucion.PerformClick()
                                      Intro(v.TextBoxExt_00, Eans(0))
                                      v.btnCobrar.PerformClick()
                                      v.CurrencyTextBox_02.Text = "0"
                                      ' Answers the vale question that the return with nothing
                                      ' handed over raises, which is the first message checked
                                      ' below.
                                      Responder(DialogResult.Yes)
                                      v.btnTicketNormal.PerformClick()
                                      Intro(v.TextBoxExt_00, Eans(1))
                                      ' Two answers for the two questions that the vale payment
                                      ' raises, the pending-payment one and the cancel one, in the
                                      ' order of the messages checked below.
                                      Responder(DialogResult.No, DialogResult.Yes)
                                      v.btnCobroVale.PerformClick()
                                      v.btnValesBuscar.PerformClick()
                                      Elegir(v, Nothing)
                                      v.btnTicketNormal.PerformClick()
                                  End Sub))
        Assert.Equal({"¿Desea generar un vale?", "El importe entregado es menor que el total de la compra." & vbCrLf & "¿Desea introducir en PENDIENTES DE PAGO?",
                      "¿Desea CANCELAR el proceso de venta?"}, Mensajes)
        ' The return is saved as −10.50 with 10.50 given back; the next sale of 20.00 is paid with
        ' the 10.50 vale plus 9.50 cash.
        Assert.Equal("-10.50/0.00/0.00/10.50|20.00/9.50/10.50/0.00",
                     Valor("SELECT GROUP_CONCAT(CONCAT(Total, '/', Efectivo, '/', Vale, '/', Devolucion) ORDER BY Ticket SEPARATOR '|') FROM tpv_tickets"))
        ' The return puts Camiseta back to 11, the sale takes Pantalón to 9, and Gorra is
        ' untouched at 10.
        Assert.Equal("11,9,10", Valor("SELECT GROUP_CONCAT(cantidad ORDER BY id) FROM tpv_productos_tienda"))
        ' The vale made by the return is used up by the second sale, so none remain.
        Assert.Equal(0, CInt(Valor("SELECT COUNT(*) FROM tpv_vales")))
    End Sub

    <Fact>
    Public Sub LoQueQuedaPorPagarPasaAPendientesSoloConCliente()
        Preparar()
        Valor("INSERT INTO tpv_clientes (Codigo, Nombre, Nif) VALUES (7, 'Marta', '12345678Z')")
        EnInterfaz(Sub() EnVentas(Sub(v)
                                      Intro(v.TextBoxExt_00, Eans(1))
                                      v.btnCobrar.PerformClick()
                                      v.CurrencyTextBox_02.Text = "15"
                                      Responder(DialogResult.Yes)
                                      ' The first attempt has no client, so the pending payment is
                                      ' refused with the message checked below as Mensajes(1).
                                      v.btnTicketNormal.PerformClick()
                                      Intro(v.TextBoxExt_03, "12345678Z")
                                      Responder(DialogResult.Yes)
                                      v.btnTicketNormal.PerformClick()
                                  End Sub))
        Assert.Equal(3, Mensajes.Count)
        Assert.Equal("Debe seleccionar el cliente que desea introducir en pendientes de pago", Mensajes(1))
        ' The join picks the ticket paid with 15, so the pending row shows 20.00 owed and 5.00
        ' left.
        Assert.Equal("7/Marta/20.00/5.00", Valor("SELECT CONCAT(P.id_cliente, '/', P.cliente, '/', P.importe, '/', P.pendiente) FROM tpv_pendientes P JOIN tpv_tickets T ON P.cod_barras = T.CodigoBarras AND T.Efectivo = 15"))
    End Sub

    <Fact>
    Public Sub ElCajonSeAbreConLaOrdenEnLaColaDeLaImpresoraYSeAnota()
        Preparar()
        ' Job numbers from before the click, so the Except below leaves only the jobs the drawer
        ' button queued.
        Dim antes = Trabajos()
        EnInterfaz(Sub() EnVentas(Sub(v) v.btnAbrirCajon.PerformClick()))
        Assert.Empty(Mensajes)
        ' Each opening is also counted in the database, per shop and per day.
        Assert.Equal(1, CInt(Valor("SELECT COUNT(*) FROM tpv_contador_aperturas_cajon WHERE Tienda='TIENDA1' AND Fecha=CURDATE()")))
        Dim orden As Byte() = {27, AscW("p"), 0, 40, 40}
        ' CUPS keeps a job's data in its spool folder as d plus the five-digit job number and
        ' -001; one of the new jobs must hold exactly these bytes.
        Assert.Contains(Trabajos().Except(antes), Function(n) IO.File.ReadAllBytes("/var/spool/cups/d" & n.ToString("00000") & "-001").SequenceEqual(orden))
    End Sub

    <Fact>
    Public Sub UnaVentaDePruebaSeImprimeYNoQuedaGuardada()
        Preparar()
        Dim inicio = Date.Now
        EnInterfaz(Sub() EnVentas(Sub(v)
                                      v.btnVentaTest.PerformClick()
                                      Intro(v.TextBoxExt_00, Eans(2))
                                      v.btnCobroEfectivo.PerformClick()
                                      v.btnTicketNormal.PerformClick()
                                  End Sub))
        Assert.Empty(Mensajes)
        ' A test sale must leave neither a ticket nor its lines in the database.
        Assert.Equal(0, CInt(Valor("SELECT (SELECT COUNT(*) FROM tpv_tickets) + (SELECT COUNT(*) FROM tpv_tickets_lineas)")))
        ' The counter stays at 1, so a test sale does not use a ticket number.
        Assert.Equal(1, CInt(Valor("SELECT NumeroTicket FROM tpv_tiendas")))
        ' Two prints containing Gorra are expected for the one test sale.
        Assert.Equal(2, Impresos("Gorra", inicio, 2).Count)
    End Sub

    <Fact>
    Public Sub LasEntradasVaciasOErroneasDanElMensajeDelPrograma()
        Preparar()
        ' With no vendors the first charge attempt must ask for one; a vendor is added back later
        ' in the same run.
        Valor("DELETE FROM tpv_vendedores")
        Dim lineas As Integer
        EnInterfaz(Sub() EnVentas(Sub(v)
                                      Intro(v.TextBoxExt_00, "")
                                      ' Both the empty code and 999 give the product-not-found
                                      ' message.
                                      Intro(v.TextBoxExt_00, "999")
                                      Intro(v.TextBoxExt_01, "NOREF")
                                      Intro(v.TextBoxExt_03, "000")
                                      ' Quantity 0 triggers the question, and the No answer keeps
                                      ' the next product out of the grid, which is why the row,
                                      ' quantity and discount buttons find no line to act on.
                                      v.CurrencyTextBox_01.Text = "0"
                                      Responder(DialogResult.No)
                                      Intro(v.TextBoxExt_00, Eans(0))
                                      v.btnBorrarLinea.PerformClick()
                                      v.btnUnidades.PerformClick()
                                      v.btnDto.PerformClick()
                                      v.btnDtoA1.PerformClick()
                                      v.btnCobroEfectivo.PerformClick()
                                      Valor("INSERT INTO tpv_vendedores (Codigo, Descripcion, Tienda) VALUES ('01', 'Ana', 'TIENDA1')")
                                      v.btnVendedores.PerformClick()
                                      Elegir(v, "01")
                                      ' The vendor is set now but the grid is empty, so the last
                                      ' message is that there is nothing to charge.
                                      v.btnCobroEfectivo.PerformClick()
                                      lineas = v.GridControl1.RowCount
                                  End Sub))
        ' One message per invalid step above, in the same order, which shows that each input was
        ' rejected separately.
        Assert.Equal({"Producto inexistente en tienda", "Producto inexistente en tienda", "No se encuentran estos datos asociados a ningún cliente",
                      "¿Desea añadir un producto con cantidad 0 ?", "Seleccione línea a borrar", "Seleccione línea para cambiar la cantidad",
                      "Seleccione línea para realizar el descuento", "Seleccione vendedor", "No hay artículos para cobrar"}, Mensajes)
        Assert.Equal(0, lineas)
    End Sub

End Class
