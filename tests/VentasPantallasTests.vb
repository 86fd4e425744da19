' Pantallas que se abren desde Ventas: tickets del día, cancelados, devoluciones, vales, pendientes
' de pago, alquileres, tarjetas regalo, stocks por tienda y el buscador de vendedores, clientes,
' productos y vales. Cada una se abre con su botón de Ventas, y Ventas desde el menú principal.

Public Class VentasPantallasTests

    ''' <summary>
    ''' The camiseta EAN, used by every test in this class to build and check ticket lines and
    ''' stock.
    ''' </summary>
    Private Const Camiseta As String = "8400000000011"
    Private Const Pantalon As String = "8400000000028"

    ''' <summary>Base limpia con una categoría, un vendedor, un cliente y dos productos con stock en dos tiendas.</summary>
    Private Sub Preparar()
        BaseLimpia()
        ' Stock is 5 camisetas in TIENDA1 and 3 in TIENDA2, and 4 pantalones in TIENDA1 only. The
        ' stock-per-shop and returned-stock checks depend on these numbers. Only the camiseta has
        ' puntos_gratuito set, with 2.
        Valor("INSERT INTO tpv_categorias (id, nombre) VALUES (1, 'GENERAL');" &
              "INSERT INTO tpv_vendedores SET Codigo='1', Descripcion='ANA', Tienda='TIENDA1';" &
              "INSERT INTO tpv_clientes SET Codigo=7, Nombre='LUIS PEREZ';" &
              "INSERT INTO tpv_productos SET id=1, ean13='" & Camiseta & "', nombre='CAMISETA', precio=10, categoria=1, referencia='REF1', puntos_gratuito=2, descripcion='', descripcion_corta='', fotos='';" &
              "INSERT INTO tpv_productos SET id=2, ean13='" & Pantalon & "', nombre='PANTALON', precio=20, categoria=1, referencia='REF2', descripcion='', descripcion_corta='', fotos='';" &
              "INSERT INTO tpv_productos_tienda SET id=1, ean13='" & Camiseta & "', nombre='CAMISETA', cantidad=5, categoria=1, tienda='TIENDA1';" &
              "INSERT INTO tpv_productos_tienda SET id=1, ean13='" & Camiseta & "', nombre='CAMISETA', cantidad=3, categoria=1, tienda='TIENDA2';" &
              "INSERT INTO tpv_productos_tienda SET id=2, ean13='" & Pantalon & "', nombre='PANTALON', cantidad=4, categoria=1, tienda='TIENDA1'")
    End Sub

    ''' <summary>Ticket T1 de hoy (una camiseta y dos pantalones, 50 € en efectivo) y T0 de ayer.</summary>
    Private Sub Tickets()
        ' T1 totals 50 = 1 × 10 + 2 × 20 from its two lines. T0 is dated yesterday and has no
        ' lines, so listing tests can show that only today's tickets appear.
        Valor("INSERT INTO tpv_tickets SET CodigoBarras='T1', Ticket=1, Fecha=CURDATE(), Hora='10:00', Vendedor='1', Total=50, Efectivo=50, Tienda='TIENDA1', Caja='1';" &
              "INSERT INTO tpv_tickets SET CodigoBarras='T0', Ticket=0, Fecha=CURDATE() - INTERVAL 1 DAY, Hora='10:00', Vendedor='1', Total=10, Efectivo=10, Tienda='TIENDA1', Caja='1';" &
              "INSERT INTO tpv_tickets_lineas SET BarrasTicket='T1', Ticket=1, Linea=1, Fecha=CURDATE(), CodigoBarras='" & Camiseta & "', Descripcion='CAMISETA', PVP=10, Cantidad=1, PrecioVenta=10, Id=1, Tienda='TIENDA1', Caja='1';" &
              "INSERT INTO tpv_tickets_lineas SET BarrasTicket='T1', Ticket=1, Linea=2, Fecha=CURDATE(), CodigoBarras='" & Pantalon & "', Descripcion='PANTALON', PVP=20, Cantidad=2, PrecioVenta=20, Id=2, Tienda='TIENDA1', Caja='1'")
    End Sub

    ''' <summary>Ticket 5 de LUIS PEREZ pendiente de pago (50 €).</summary>
    Private Sub Pendiente()
        ' importe and pendiente both start at 50, so a delivery of 20 should leave 30 pending.
        Valor("INSERT INTO tpv_pendientes SET fecha=CURDATE(), hora='10:00', vendedor='ANA', id_cliente=7, cliente='LUIS PEREZ', ticket=5, cod_barras='T5', importe=50, pendiente=50, tienda='TIENDA1'")
    End Sub

    ''' <summary>Camiseta (talla 60) alquilada a LUIS PEREZ en el ticket 6, con el código de barras dado.</summary>
    Private Sub Alquiler(Optional ticket As String = "T6")
        ' Attribute 9, named '60', is linked through combination 3 to the rental row. The optional
        ' barcode lets one test match an existing ticket.
        Valor("INSERT INTO tpv_atributos SET id=9, nombre='60';" &
              "INSERT INTO tpv_productos_combinacion SET id_combinacion=3, id_atributo=9, id_gatributo=1;" &
              "INSERT INTO tpv_productos_alquilados SET BarrasTicket='" & ticket & "', Ticket=6, Fecha=CURDATE(), Hora='10:00', HoraDevolucion='11:01', Cliente=7, CodigoBarras='" & Camiseta & "', Descripcion='CAMISETA', PrecioVenta=10, Id=1, Id_combinacion=3, Tienda='TIENDA1', Caja='1'")
    End Sub

    ''' <summary>La última pantalla abierta del tipo dado.</summary>
    Private Function Abierta(Of T As Form)() As T
        ' DoEvents lets pending window messages run, so a form shown by the previous click is
        ' registered in OpenForms before the lookup.
        Application.DoEvents()
        ' Last returns the newest instance when the same form type has been opened more than once,
        ' as happens with Buscador_G. It throws if none is open.
        Return Application.OpenForms.OfType(Of T)().Last()
    End Function

    ''' <summary>Marca la fila de la lista y hace clic en ella.</summary>
    Private Sub Elegir(lista As ListView, fila As Integer, Optional doble As Boolean = False)
        ' Setting Selected does not clear other selected items and does not raise a click.
        lista.Items(fila).Selected = True
        ' The click handler is invoked by name through Lanzar, with a double-click when requested,
        ' so the screen reacts as if the row had been clicked.
        Lanzar(lista, If(doble, "OnDoubleClick", "OnClick"), EventArgs.Empty)
    End Sub

    ''' <summary>Con las tarjetas regalo TR2 (40 €) y TR3 (5 €), abre su pantalla desde Ventas y, ya cargada, hace lo pedido.</summary>
    Private Sub EnDosTarjetasRegalo(accion As Action(Of LorroRex.TarjetasRegalo))
        ' TR2 is worth 40 and TR3 is worth 5, both created today. The borrar tests rely on two
        ' cards being present.
        Valor("INSERT INTO tpv_tarjetas_regalo SET codigo='TR2', fecha_creacion=CURDATE(), valor=40, importe_inicial=40;" &
              "INSERT INTO tpv_tarjetas_regalo SET codigo='TR3', fecha_creacion=CURDATE(), valor=5, importe_inicial=5")
        EnInterfaz(Sub() EnVentas(Sub(v)
                                      v.btn_Tarj_Regalo.PerformClick()
                                      Dim t = Abierta(Of LorroRex.TarjetasRegalo)()
                                      ' Waiting for Timer1 to switch off makes sure the form has
                                      ' finished its timed loading before the action runs.
                                      Esperar(Function() Not t.Timer1.Enabled)
                                      accion(t)
                                  End Sub))
    End Sub

    Private Function LineasVenta(v As LorroRex.Ventas) As String
        ' Grid rows are read from 1 to RowCount, taking columns 2, 3 and 4 as description,
        ' quantity and price, for example "CAMISETA;1;10". Rows are joined with "|".
        Return String.Join("|", Enumerable.Range(1, v.GridControl1.RowCount).Select(Function(i) v.GridControl1(i, 2).Text & ";" & v.GridControl1(i, 3).Text & ";" & v.GridControl1(i, 4).Text))
    End Function

    <Fact>
    Public Sub LosTicketsDelDiaSeListanYSeVenSusLineas()
        Preparar()
        Tickets()
        Dim lista As String = "", lineas As String = ""
        EnInterfaz(Sub() EnVentas(Sub(v)
                                      v.btnTickets.PerformClick()
                                      Dim t = Abierta(Of LorroRex.Tickets)()
                                      ' Each listed ticket is read from columns 0, 3 and 5, as
                                      ' barcode, seller and total.
                                      lista = String.Join("|", t.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & ";" & i.SubItems(3).Text & ";" & i.SubItems(5).Text))
                                      Elegir(t.ListView1, 0)
                                      t.btnVer.PerformClick()
                                      ' ListView2 shows the chosen ticket's lines, read as
                                      ' description and quantity.
                                      lineas = String.Join("|", t.ListView2.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(2).Text & ";" & i.SubItems(3).Text))
                                  End Sub))
        Assert.Empty(Mensajes)
        ' Only T1 appears because T0 is from yesterday, and its total 50 is shown with comma
        ' decimals.
        Assert.Equal("T1;ANA;50,00", lista)
        Assert.Equal("CAMISETA;1|PANTALON;2", lineas)
    End Sub

    <Fact>
    Public Sub SinTicketElegidoOConFechaMalaLosTicketsAvisan()
        Preparar()
        Tickets()
        EnInterfaz(Sub() EnVentas(Sub(v)
                                      v.btnTickets.PerformClick()
                                      Dim t = Abierta(Of LorroRex.Tickets)()
                                      ' With no row chosen, both Ver and Cancelar warn "Seleccione
                                      ' ticket".
                                      t.btnVer.PerformClick()
                                      t.btnCancelar.PerformClick()
                                      ' 31 February does not exist, so the search rejects this
                                      ' date even though it is in dd/MM/yyyy form.
                                      t.TextBoxExt_00.Text = "31/02/2024"
                                      t.btnBuscar.PerformClick()
                                  End Sub))
        Assert.Equal({"Seleccione ticket", "Seleccione ticket", "No ha introducido una fecha en formato correcto. Ej.: 01/01/2000"}, Mensajes.ToArray())
    End Sub

    <Fact>
    Public Sub CancelarUnTicketLoPasaACanceladosYDevuelveElStock()
        Preparar()
        Tickets()
        Dim cancelados As String = ""
        EnInterfaz(Sub() EnVentas(Sub(v)
                                      v.btnTickets.PerformClick()
                                      Dim t = Abierta(Of LorroRex.Tickets)()
                                      Elegir(t.ListView1, 0)
                                      ' Yes confirms the cancellation. The form handler runs on
                                      ' TicketsCancelados, which btnVerCancelados opens
                                      ' afterwards.
                                      Responder(DialogResult.Yes, CType(Sub(f)
                                                                            Dim tc = CType(f, LorroRex.TicketsCancelados)
                                                                            Elegir(tc.ListView1, 0)
                                                                            tc.btnVer.PerformClick()
                                                                            ' The barcode of the first cancelled ticket is read
                                                                            ' together with its lines, after btnVer loads them.
                                                                            cancelados = tc.ListView1.Items(0).Text & ":" & String.Join("|", tc.ListView2.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(2).Text & ";" & i.SubItems(3).Text))
                                                                            f.Close()
                                                                        End Sub, Action(Of Form)))
                                      t.btnCancelar.PerformClick()
                                      t.btnVerCancelados.PerformClick()
                                  End Sub))
        Assert.Equal({"¿Está seguro que desea cancelar el ticket 1?. Está operación es irreversible."}, Mensajes.ToArray())
        Assert.Equal("T1:CAMISETA;1|PANTALON;2", cancelados)
        ' Only T0 is left in tpv_tickets, which shows that T1 was moved out.
        Assert.Equal("T0", Valor("SELECT GROUP_CONCAT(CodigoBarras) FROM tpv_tickets"))
        ' Only T1 had lines, so an empty line table shows they were all removed.
        Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM tpv_tickets_lineas")))
        Assert.Equal(50.0, CDbl(Valor("SELECT Total FROM tpv_tickets_cancelados WHERE CodigoBarras='T1'")))
        ' Stock returns to TIENDA1: camisetas 5 + 1 = 6, and pantalones 4 + 2 = 6.
        Assert.Equal(6, CInt(Valor("SELECT cantidad FROM tpv_productos_tienda WHERE ean13='" & Camiseta & "' AND tienda='TIENDA1'")))
        Assert.Equal(6, CInt(Valor("SELECT cantidad FROM tpv_productos_tienda WHERE ean13='" & Pantalon & "' AND tienda='TIENDA1'")))
    End Sub

    <Fact>
    Public Sub LaDevolucionPorCodigoDeTicketPasaSusLineasEnNegativoALaVenta()
        Preparar()
        Tickets()
        Dim lineas As String = "", total As Decimal
        EnInterfaz(Sub() EnVentas(Sub(v)
                                      ' The two answers are used in order: the first press gets
                                      ' NOEXISTE, and the second gets $T1$, which opens ticket T1.
                                      Responder(Escribir("NOEXISTE"), Escribir("$T1$"))
                                      v.btnDevolucionTicket.PerformClick()
                                      v.btnDevolucionTicket.PerformClick()
                                      Dim t = Abierta(Of LorroRex.Tickets)()
                                      ' No line is selected yet, which produces "Seleccione linea
                                      ' a devolver".
                                      t.btnDevolverProducto.PerformClick()
                                      ' Item 1 of the ticket lines is the pantalón line.
                                      t.ListView2.Items(1).Selected = True
                                      t.btnDevolverProducto.PerformClick()
                                      ' After one return, the sale holds PANTALON -2 at 20, and
                                      ' the stock label shows the pantalón's TIENDA1 stock of 4.
                                      lineas = LineasVenta(v) & ";" & v.lblStockRemoto.Text & "|"
                                      ' btnDevolverTodos appends every line of the ticket,
                                      ' including the pantalón already returned, so three lines
                                      ' follow.
                                      t.btnDevolverTodos.PerformClick()
                                      lineas &= LineasVenta(v)
                                      total = v.CurrencyTextBox_00.DecimalValue
                                  End Sub))
        Assert.Equal({"Ticket inexistente", "Seleccione linea a devolver"}, Mensajes.ToArray())
        Assert.Equal("PANTALON;-2;20;Stock: 4|PANTALON;-2;20|CAMISETA;-1;10|PANTALON;-2;20", lineas)
        ' The total is -2 × 20 - 1 × 10 - 2 × 20 = -90.
        Assert.Equal(-90D, total)
    End Sub

    <Fact>
    Public Sub CambiarElClienteDeUnTicketLoGrabaEnElTicketSusLineasYSusPuntos()
        Preparar()
        Tickets()
        Dim nombre As String = ""
        EnInterfaz(Sub() EnVentas(Sub(v)
                                      v.btnTickets.PerformClick()
                                      Dim t = Abierta(Of LorroRex.Tickets)()
                                      Elegir(t.ListView1, 0)
                                      ' The Yes answer for the question asked by btnAnyadirCliente
                                      ' is registered before pressing it.
                                      Responder(DialogResult.Yes)
                                      t.btnAnyadirCliente.PerformClick()
                                      Dim b = Abierta(Of LorroRex.Buscador_G)()
                                      ' Row 0 of the search is LUIS PEREZ, the only client in the
                                      ' data.
                                      Elegir(b.ListView1, 0)
                                      ' Column 4 of the ticket row is read after the choice to see
                                      ' the client's name in the list.
                                      nombre = t.ListView1.Items(0).SubItems(4).Text
                                  End Sub))
        Assert.Equal("LUIS PEREZ", nombre)
        Assert.Equal(7, CInt(Valor("SELECT Cliente FROM tpv_tickets WHERE CodigoBarras='T1'")))
        Assert.Equal(2L, CLng(Valor("SELECT COUNT(*) FROM tpv_tickets_lineas WHERE BarrasTicket='T1' AND Cliente=7")))
        ' Only the camiseta in T1 has puntos_gratuito set, and the client is expected to end with
        ' 2 points.
        Assert.Equal(2, CInt(Valor("SELECT Puntos FROM tpv_clientes WHERE Codigo=7")))
    End Sub

    <Fact>
    Public Sub CambiarLaFormaDePagoDeUnTicketExigeQueSumeElTotal()
        Preparar()
        Tickets()
        EnInterfaz(Sub() EnVentas(Sub(v)
                                      v.btnTickets.PerformClick()
                                      Dim t = Abierta(Of LorroRex.Tickets)()
                                      Elegir(t.ListView1, 0)
                                      t.btnVer.PerformClick()
                                      t.btnModificar.PerformClick()
                                      ' Cash of 10 against a total of 50 does not add up, so the
                                      ' save is refused with a message.
                                      t.cEfectivo.DecimalValue = 10
                                      t.btnGuardarCambios.PerformClick()
                                      ' Card 40 plus the cash 10 kept from before equals 50, so
                                      ' this save succeeds.
                                      t.cTarjeta.DecimalValue = 40
                                      t.btnGuardarCambios.PerformClick()
                                  End Sub))
        Assert.Equal({"La suma de las cantidades no coincide con el total"}, Mensajes.ToArray())
        ' MySQL returns the decimals with a dot and two places.
        Assert.Equal("10.00|40.00", Valor("SELECT CONCAT(Efectivo, '|', Tarjeta) FROM tpv_tickets WHERE CodigoBarras='T1'"))
    End Sub

    <Fact>
    Public Sub LosValesDeLaTiendaSeListanYSeBorran()
        Preparar()
        ' V2 belongs to TIENDA2, so it must not be listed in TIENDA1's screen.
        Valor("INSERT INTO tpv_vales SET CodigoBarras='V1', Vale=1, Fecha=CURDATE(), Hora='10:00', Vendedor='1', Cliente=7, Total=15, Tienda='TIENDA1', Caja='1';" &
              "INSERT INTO tpv_vales SET CodigoBarras='V2', Vale=2, Fecha=CURDATE(), Hora='10:00', Vendedor='1', Total=8, Tienda='TIENDA2', Caja='1'")
        Dim lista As String = "", quedan As Integer
        EnInterfaz(Sub() EnVentas(Sub(v)
                                      v.btnVales.PerformClick()
                                      Dim f = Abierta(Of LorroRex.Vales)()
                                      ' Columns 4 and 5 hold the client name, looked up from code
                                      ' 7, and the total with comma decimals.
                                      lista = String.Join("|", f.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & ";" & i.SubItems(4).Text & ";" & i.SubItems(5).Text))
                                      ' Pressing Borrar with nothing chosen gives "Seleccione
                                      ' vale".
                                      f.btnBorrar.PerformClick()
                                      Elegir(f.ListView1, 0)
                                      Responder(DialogResult.Yes)
                                      f.btnBorrar.PerformClick()
                                      ' The list is read after the deletion, and it should be
                                      ' empty.
                                      quedan = f.ListView1.Items.Count
                                  End Sub))
        Assert.Equal("V1;LUIS PEREZ;15,00", lista)
        Assert.Equal({"Seleccione vale", "¿Está seguro que desea eliminar el vale 1?"}, Mensajes.ToArray())
        Assert.Equal(0, quedan)
        Assert.Equal("V2", Valor("SELECT GROUP_CONCAT(CodigoBarras) FROM tpv_vales"))
    End Sub

    <Fact>
    Public Sub UnaEntregaDeUnPendienteSeCobraEnLaVentaYRebajaLoPendiente()
        Preparar()
        Pendiente()
        Dim lineas As String = ""
        EnInterfaz(Sub() EnVentas(Sub(v)
                                      v.btnPendientesPago.PerformClick()
                                      Dim p = Abierta(Of LorroRex.PendientesPago)()
                                      Elegir(p.ListView1, 0)
                                      ' 20 is the delivery amount typed into the prompt that
                                      ' btnEntrega opens.
                                      Responder(Escribir("20"))
                                      p.btnEntrega.PerformClick()
                                      ' The sale line uses the pending ticket's description,
                                      ' quantity 1 and price 20, and the sale total is also 20.
                                      lineas = LineasVenta(v) & ";" & v.CurrencyTextBox_00.DecimalValue
                                  End Sub))
        Assert.Equal("Entrega pendiente del ticket 5;1;20;20", lineas)
        ' The pending amount drops from 50 to 30 after the 20 delivery.
        Assert.Equal(30.0, CDbl(Valor("SELECT pendiente FROM tpv_pendientes WHERE cod_barras='T5'")))
    End Sub

    <Fact>
    Public Sub UnPendienteSinElegirAvisaYElegidoSeBorra()
        Preparar()
        Pendiente()
        EnInterfaz(Sub() EnVentas(Sub(v)
                                      v.btnPendientesPago.PerformClick()
                                      Dim p = Abierta(Of LorroRex.PendientesPago)()
                                      ' With no row chosen, Entrega warns "Seleccione ticket".
                                      p.btnEntrega.PerformClick()
                                      Elegir(p.ListView1, 0)
                                      Responder(DialogResult.Yes)
                                      p.btnEliminar.PerformClick()
                                  End Sub))
        Assert.Equal({"Seleccione ticket", "¿Está seguro que desea eliminar el ticket pendiente 5?. Está operación es irreversible."}, Mensajes.ToArray())
        Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM tpv_pendientes")))
    End Sub

    <Fact>
    Public Sub DevolverUnProductoAlquiladoLoQuitaDeLaListaYDevuelveSuStock()
        Preparar()
        Alquiler()
        Dim fila As String = "", quedan As Integer = -1
        EnInterfaz(Sub() EnVentas(Sub(v)
                                      v.btnAlquileres.PerformClick()
                                      Dim a = Abierta(Of LorroRex.ProductosAlquilados)()
                                      ' Columns 2 and 5 are left out, and the remaining cells are
                                      ' joined in order.
                                      fila = String.Join(";", a.ListView1.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Where(Function(s, i) i <> 2 AndAlso i <> 5).Select(Function(s) s.Text))
                                      ' This first press has no row chosen, which produces the
                                      ' "Seleccione ticket" warning.
                                      a.btnDevolver.PerformClick()
                                      Elegir(a.ListView1, 0)
                                      Responder(DialogResult.Yes)
                                      a.btnDevolver.PerformClick()
                                      quedan = a.ListView1.Items.Count
                                  End Sub))
        Assert.Equal("T6;6;10:00;11:01;CAMISETA;LUIS PEREZ;" & Camiseta, fila)
        Assert.Equal({"Seleccione ticket", "¿Está seguro que desea devolver el producto CAMISETA alquilado por LUIS PEREZ?"}, Mensajes.ToArray())
        Assert.Equal(0, quedan)
        ' The returned camiseta adds 1 to TIENDA1's 5.
        Assert.Equal(6, CInt(Valor("SELECT cantidad FROM tpv_productos_tienda WHERE ean13='" & Camiseta & "' AND tienda='TIENDA1'")))
    End Sub

    <Fact>
    Public Sub SeDevuelveElAlquilerElegidoConElTecladoYNoElPulsadoAntes()
        Preparar()
        Alquiler()
        ' A second rental, T7 for the pantalón, is added. The results below show that T7 lists at
        ' index 0 and T6 at index 1.
        Valor("INSERT INTO tpv_productos_alquilados SET BarrasTicket='T7', Ticket=7, Fecha=CURDATE(), Hora='10:00', HoraDevolucion='11:01', Cliente=7, CodigoBarras='" & Pantalon & "', Descripcion='PANTALON', PrecioVenta=20, Id=2, Id_combinacion=3, Tienda='TIENDA1', Caja='1'")
        EnInterfaz(Sub() EnVentas(Sub(v)
                                      v.btnAlquileres.PerformClick()
                                      Dim a = Abierta(Of LorroRex.ProductosAlquilados)()
                                      ' Row 0 is clicked, then the selection moves to row 1
                                      ' without a click, as a keyboard change would.
                                      Elegir(a.ListView1, 0)
                                      a.ListView1.Items(0).Selected = False
                                      a.ListView1.Items(1).Selected = True
                                      Responder(DialogResult.Yes)
                                      a.btnDevolver.PerformClick()
                                  End Sub))
        ' The confirmation names CAMISETA, the T6 row at index 1 that holds the final selection.
        Assert.Equal({"¿Está seguro que desea devolver el producto CAMISETA alquilado por LUIS PEREZ?"}, Mensajes.ToArray())
        ' Only T7 remains, so the clicked row 0 was not returned.
        Assert.Equal("T7", Valor("SELECT GROUP_CONCAT(BarrasTicket) FROM tpv_productos_alquilados"))
    End Sub

    <Fact>
    Public Sub ElDetalleDeUnAlquilerAbreSuTicket()
        Preparar()
        ' A ticket with this barcode is also inserted, so that btnVer has an existing ticket to
        ' open.
        Const Ticket = "LR151226114540669"
        Alquiler(Ticket)
        Valor("INSERT INTO tpv_tickets SET CodigoBarras='" & Ticket & "', Ticket=6, Fecha=CURDATE(), Hora='10:00', Vendedor='1', Total=10, Efectivo=10, Tienda='TIENDA1', Caja='1';" &
              "INSERT INTO tpv_tickets_lineas SET BarrasTicket='" & Ticket & "', Ticket=6, Linea=1, Fecha=CURDATE(), CodigoBarras='" & Camiseta & "', Descripcion='CAMISETA', PVP=10, Cantidad=1, PrecioVenta=10, Id=1, Tienda='TIENDA1', Caja='1'")
        Dim visto As String = ""
        EnInterfaz(Sub() EnVentas(Sub(v)
                                      v.btnAlquileres.PerformClick()
                                      Dim a = Abierta(Of LorroRex.ProductosAlquilados)()
                                      Elegir(a.ListView1, 0)
                                      a.btnVer.PerformClick()
                                      Dim t = Abierta(Of LorroRex.Tickets)()
                                      ' lblnBarras shows the opened ticket's barcode, and column 2
                                      ' of its first line shows the description.
                                      visto = t.lblnBarras.Text & ";" & t.ListView2.Items(0).SubItems(2).Text
                                  End Sub))
        Assert.Empty(Mensajes)
        Assert.Equal(Ticket & ";CAMISETA", visto)
    End Sub

    <Fact>
    Public Sub ElClienteDeUnPendienteYDeUnAlquilerSeMuestraYSeGuardaConSuFormaDePagoYSuIva()
        Preparar()
        ' The client is given payment method '02' (Transferencia) and IVA type 2, so the form
        ' should show Transferencia and select index 2.
        Valor("UPDATE tpv_parametros SET TipoIva1=21, TipoIva2=10;" &
              "INSERT INTO tpv_formaspago (Clave, Descripcion) VALUES ('02','Transferencia');" &
              "UPDATE tpv_clientes SET FormaPago='02', TipoIva=2 WHERE Codigo=7")
        Pendiente()
        Alquiler()
        Dim vistos As New List(Of String)
        ' The client form is opened through the given button. Its name, payment method and IVA
        ' index are recorded, then it is saved and closed, so both screens are checked the same
        ' way.
        Dim ficha = Sub(boton As Button)
                        boton.PerformClick()
                        Dim c = Abierta(Of LorroRex.Clientes)()
                        vistos.Add(c.TextBoxExt_02.Text & ";" & c.cbFormasPago.Text & ";" & c.cbTiposIva.SelectedIndex)
                        c.btnGuardar.PerformClick()
                        c.Close()
                    End Sub
        EnInterfaz(Sub() EnVentas(Sub(v)
                                      v.btnPendientesPago.PerformClick()
                                      Dim p = Abierta(Of LorroRex.PendientesPago)()
                                      Elegir(p.ListView1, 0)
                                      ficha(p.btnCliente)
                                      v.btnAlquileres.PerformClick()
                                      Dim a = Abierta(Of LorroRex.ProductosAlquilados)()
                                      Elegir(a.ListView1, 0)
                                      ficha(a.btnAnyadirCliente)
                                  End Sub))
        Assert.Equal({"LUIS PEREZ;Transferencia;2", "LUIS PEREZ;Transferencia;2"}, vistos.ToArray())
        ' Saving twice keeps '02' and 2, which shows that the form wrote back what it loaded.
        Assert.Equal("02=2", Valor("SELECT CONCAT(FormaPago, '=', TipoIva) FROM tpv_clientes WHERE Codigo=7"))
    End Sub

    <Fact>
    Public Sub UnaTarjetaRegaloNuevaSeGrabaYSeCobraEnLaVenta()
        Preparar()
        Dim lineas As String = ""
        EnInterfaz(Sub() EnVentas(Sub(v)
                                      v.btn_Tarj_Regalo.PerformClick()
                                      ' The three prompt answers are used in order. The
                                      ' 21-character code is rejected, then TR1 is accepted, then
                                      ' 25.5 is entered as the value.
                                      Responder(Escribir("CODIGO-DE-MAS-DE-20-C"), Escribir("TR1"), Escribir("25.5"))
                                      Abierta(Of LorroRex.TarjetasRegalo)().btnNueva.PerformClick()
                                      lineas = LineasVenta(v)
                                  End Sub))
        Assert.Equal({"Código demasiado largo. Máximo 20 caracteres"}, Mensajes.ToArray())
        ' The new card enters the sale as one line at 25,5.
        Assert.Equal("Tarjeta TR1;1;25,5", lineas)
        ' Both valor and importe_inicial are stored as 25.50.
        Assert.Equal("25.50|25.50", Valor("SELECT CONCAT(valor, '|', importe_inicial) FROM tpv_tarjetas_regalo WHERE codigo='TR1' AND fecha_creacion=CURDATE()"))
    End Sub

    <Fact>
    Public Sub ElSaldoDeUnaTarjetaRegaloSeUsaHastaLoDisponible()
        Preparar()
        Valor("INSERT INTO tpv_tarjetas_regalo SET codigo='TR2', fecha_creacion=CURDATE(), valor=40, importe_inicial=40")
        Dim lineas As String = ""
        EnInterfaz(Sub() EnVentas(Sub(v)
                                      v.btn_Tarj_Regalo.PerformClick()
                                      Dim t = Abierta(Of LorroRex.TarjetasRegalo)()
                                      Esperar(Function() Not t.Timer1.Enabled)
                                      ' Pressing Usar before any code is entered warns "Seleccione
                                      ' tarjeta de regalo".
                                      t.btnUsar.PerformClick()
                                      Intro(t.TextBoxExt_00, "TR2")
                                      ' The answers are tried in order: 50 exceeds the card's 40,
                                      ' 0 is not positive, and 15 is accepted.
                                      Responder(Escribir("50"), Escribir("0"), Escribir("15"))
                                      t.btnUsar.PerformClick()
                                      t.btnUsar.PerformClick()
                                      t.btnUsar.PerformClick()
                                      lineas = LineasVenta(v)
                                  End Sub))
        Assert.Equal({"Seleccione tarjeta de regalo", "No puede usar un valor superior al disponible", "Error. Debe usar una cantidad positiva"}, Mensajes.ToArray())
        ' Using the card adds a negative line, so 15 appears as -15.
        Assert.Equal("T.Regalo TR2;1;-15", lineas)
    End Sub

    <Fact>
    Public Sub UnaTarjetaRegaloElegidaSeBorra()
        Preparar()
        EnDosTarjetasRegalo(Sub(t)
                                ' The TR2 row is found by its text, so the test does not depend on
                                ' the list order.
                                Elegir(t.ListView1, t.ListView1.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "TR2").Index)
                                Responder(DialogResult.Yes)
                                t.btnBorrar.PerformClick()
                            End Sub)
        Assert.Equal({"¿Está seguro que desea eliminar la tarjeta con código TR2?"}, Mensajes.ToArray())
        Assert.Equal("TR3", Valor("SELECT GROUP_CONCAT(codigo) FROM tpv_tarjetas_regalo"))
    End Sub

    <Fact>
    Public Sub SeBorraLaTarjetaRegaloElegidaConElTecladoYNoLaPulsadaAntes()
        Preparar()
        EnDosTarjetasRegalo(Sub(t)
                                Dim tr2 = t.ListView1.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "TR2")
                                Elegir(t.ListView1, tr2.Index)
                                ' The click went to TR2, and the selection is then moved to TR3
                                ' without a click.
                                tr2.Selected = False
                                t.ListView1.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "TR3").Selected = True
                                Responder(DialogResult.Yes)
                                t.btnBorrar.PerformClick()
                            End Sub)
        Assert.Equal({"¿Está seguro que desea eliminar la tarjeta con código TR3?"}, Mensajes.ToArray())
        Assert.Equal("TR2", Valor("SELECT GROUP_CONCAT(codigo) FROM tpv_tarjetas_regalo"))
    End Sub

    <Fact>
    Public Sub ElStockPorTiendaSeBuscaPorCodigoReferenciaYNombreYPasaALaVenta()
        Preparar()
        Dim porCodigo As String = "", porReferencia As String = "", porNombre As String = "", lineas As String = ""
        Dim filas = Function(s As LorroRex.Stocks) String.Join("|", s.lvStocks.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text & ";" & i.SubItems(4).Text & ";" & i.SubItems(5).Text))
        EnInterfaz(Sub() EnVentas(Sub(v)
                                      v.btnStocks.PerformClick()
                                      Dim s = Abierta(Of LorroRex.Stocks)()
                                      ' An EAN absent from the data produces "Producto
                                      ' inexistente", the only message expected.
                                      Intro(s.txtBarras, "8400000000099")
                                      Intro(s.txtBarras, Camiseta)
                                      ' Stock rows are read as reference, quantity and shop.
                                      porCodigo = filas(s)
                                      Intro(s.txtRef, "REF2")
                                      porReferencia = filas(s)
                                      Intro(s.txtDescrip, "CAMI")
                                      porNombre = filas(s)
                                      ' Double-clicking row 0, the camiseta in TIENDA1, passes it
                                      ' to the sale.
                                      Elegir(s.lvStocks, 0, True)
                                      lineas = LineasVenta(v)
                                  End Sub))
        Assert.Equal({"Producto inexistente"}, Mensajes.ToArray())
        ' The camiseta has stock in both shops, 5 and 3, so it gives two rows.
        Assert.Equal("REF1;5;TIENDA1|REF1;3;TIENDA2", porCodigo)
        Assert.Equal("REF2;4;TIENDA1", porReferencia)
        ' "CAMI" matches only the camiseta, giving the same rows as the barcode search.
        Assert.Equal(porCodigo, porNombre)
        ' The description is shown with a trailing space, and the line has quantity 1 at price 10.
        Assert.Equal("CAMISETA ;1;10", lineas)
    End Sub

    <Fact>
    Public Sub ElBuscadorDevuelveALaVentaVendedorClienteProductoYVale()
        Preparar()
        Valor("INSERT INTO tpv_vales SET CodigoBarras='V1', Vale=1, Fecha=CURDATE(), Hora='10:00', Vendedor='1', Cliente=7, Total=15, Tienda='TIENDA1', Caja='1'")
        Dim vendedor As String = "", cliente As String = "", lineas As String = "", vale As String = ""
        EnInterfaz(Sub() EnVentas(Sub(v)
                                      v.btnVendedores.PerformClick()
                                      ' Row 0 is ANA, the only seller in the data.
                                      Elegir(Abierta(Of LorroRex.Buscador_G)().ListView1, 0)
                                      vendedor = v.lblCodVendedor.Text & ";" & v.lblVendedor.Text
                                      v.btnClientes.PerformClick()
                                      Dim b = Abierta(Of LorroRex.Buscador_G)()
                                      ' cbCampo index 0 with "PEREZ" gives LUIS PEREZ at row 0,
                                      ' and index 1 with "PANTA" later gives the pantalón.
                                      b.cbCampo.SelectedIndex = 0
                                      b.TextBoxExt_00.Text = "PEREZ"
                                      Elegir(b.ListView1, 0)
                                      cliente = v.lblCodCliente.Text & ";" & v.lblCliente.Text
                                      v.btnArticulos.PerformClick()
                                      b = Abierta(Of LorroRex.Buscador_G)()
                                      b.cbCampo.SelectedIndex = 1
                                      b.TextBoxExt_00.Text = "PANTA"
                                      Elegir(b.ListView1, 0)
                                      lineas = LineasVenta(v)
                                      ' Cobrar is pressed before the vale search, and the vale
                                      ' then applies to the 20 sale.
                                      v.btnCobrar.PerformClick()
                                      v.btnValesBuscar.PerformClick()
                                      Elegir(Abierta(Of LorroRex.Buscador_G)().ListView1, 0)
                                      ' The result joins the vale number, its 15 and the remaining
                                      ' 5, which is 20 - 15.
                                      vale = v.lblnVale.Text & ";" & v.CurrencyTextBox_04.DecimalValue & ";" & v.CurrencyTextBox_02.DecimalValue
                                  End Sub))
        Assert.Empty(Mensajes)
        Assert.Equal("1;ANA", vendedor)
        Assert.Equal("7;LUIS PEREZ", cliente)
        Assert.Equal("PANTALON;1;20", lineas)
        Assert.Equal("1;15;5", vale)
    End Sub

End Class
