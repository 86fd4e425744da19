Imports CButtonLib
Imports Syncfusion.Windows.Forms.Tools
Imports Syncfusion.Windows.Forms.Grid

Partial Class Ventas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Crea los controles que usa el código de Ventas y los coloca. Los paneles ocultos se crean
    ''' primero para que queden por encima de la rejilla cuando el código los hace visibles.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.SuspendLayout()

        'Paneles emergentes
        panelTipoTarjeta = Nuevo(Of GradientPanel)("panelTipoTarjeta")
        btnVisaSabadell = Nuevo(Of CButton)("btnVisaSabadell", "Visa Sabadell")
        btn_VisaAmex = Nuevo(Of CButton)("btn_VisaAmex", "Visa Amex")
        btnVisaCaixabank = Nuevo(Of CButton)("btnVisaCaixabank", "Visa Caixabank")
        btnSabadellAmex = Nuevo(Of CButton)("btnSabadellAmex", "Sabadell Amex")

        PanelDto = Nuevo(Of GradientPanel)("PanelDto")
        CurrencyTextBox_11 = Nuevo(Of CurrencyTextBox)("CurrencyTextBox_11")
        btnDtoA1 = Nuevo(Of CButton)("btnDtoA1", "% a la línea")
        btnDtoTodos = Nuevo(Of CButton)("btnDtoTodos", "% a todas")
        btnDtoForzar = Nuevo(Of CButton)("btnDtoForzar", "Forzar PVP")
        btnCerrarDto = Nuevo(Of CButton)("btnCerrarDto", "Cerrar")

        PanelUnidades = Nuevo(Of GradientPanel)("PanelUnidades")
        CurrencyTextBox_12 = Nuevo(Of CurrencyTextBox)("CurrencyTextBox_12")
        btnModificarUnidades = Nuevo(Of CButton)("btnModificarUnidades", "Modificar")
        btnCerrarPanelUnidades = Nuevo(Of CButton)("btnCerrarPanelUnidades", "Cerrar")

        PanelMultipleRef = Nuevo(Of GradientPanel)("PanelMultipleRef")
        lblRef = Nuevo(Of AutoLabel)("lblRef")
        ListProds = NuevaLista("ListProds", 100, "Id", "Producto", "Precio")
        btnAceptarReferencia = Nuevo(Of CButton)("btnAceptarReferencia", "Aceptar")
        btnVolverRefs = Nuevo(Of CButton)("btnVolverRefs", "Volver")

        PanelAtributos = Nuevo(Of GradientPanel)("PanelAtributos")
        lblIdProducto = Nuevo(Of AutoLabel)("lblIdProducto")
        ListaAtributos = NuevaLista("ListaAtributos", 170, "Id", "Combinación", "EAN13")
        btnSeleccionarAtributos = Nuevo(Of CButton)("btnSeleccionarAtributos", "Seleccionar")
        btnCerrarPanelAtributos = Nuevo(Of CButton)("btnCerrarPanelAtributos", "Cerrar")

        PanelCobro = Nuevo(Of GradientPanel)("PanelCobro")
        CurrencyTextBox_02 = Nuevo(Of CurrencyTextBox)("CurrencyTextBox_02")
        CurrencyTextBox_03 = Nuevo(Of CurrencyTextBox)("CurrencyTextBox_03")
        CurrencyTextBox_04 = Nuevo(Of CurrencyTextBox)("CurrencyTextBox_04")
        CurrencyTextBox_05 = Nuevo(Of CurrencyTextBox)("CurrencyTextBox_05")
        CurrencyTextBox_06 = Nuevo(Of CurrencyTextBox)("CurrencyTextBox_06")
        CurrencyTextBox_07 = Nuevo(Of CurrencyTextBox)("CurrencyTextBox_07")
        btnValesBuscar = Nuevo(Of CButton)("btnValesBuscar", "Buscar vale")
        lblnVale = Nuevo(Of AutoLabel)("lblnVale")
        btnTicketNormal = Nuevo(Of CButton)("btnTicketNormal", "Ticket")
        btnTicketRegalo = Nuevo(Of CButton)("btnTicketRegalo", "Ticket regalo")
        btnTicketAmbos = Nuevo(Of CButton)("btnTicketAmbos", "Ticket y regalo")
        btnNoTicket = Nuevo(Of CButton)("btnNoTicket", "Sin ticket")
        btnAnularCobro = Nuevo(Of CButton)("btnAnularCobro", "Anular")

        PanelPantallas = Nuevo(Of GradientPanel)("PanelPantallas")
        lvPantallas = NuevaLista("lvPantallas", 500, "Pantalla")
        btnGuardarPantalla = Nuevo(Of CButton)("btnGuardarPantalla", "Guardar")
        btnCargarPantalla = Nuevo(Of CButton)("btnCargarPantalla", "Cargar")
        btnCerrarPanelPantallas = Nuevo(Of CButton)("btnCerrarPanelPantallas", "Cerrar")

        PanelPrestamos = Nuevo(Of GradientPanel)("PanelPrestamos")
        lvPrestamos = NuevaLista("lvPrestamos", 500, "Préstamo")
        btnGuardarPrestamo = Nuevo(Of CButton)("btnGuardarPrestamo", "Guardar")
        btnCargarPrestamo = Nuevo(Of CButton)("btnCargarPrestamo", "Cargar")
        btnCerrarPanelPrestamos = Nuevo(Of CButton)("btnCerrarPanelPrestamos", "Cerrar")

        PanelListaReserva = Nuevo(Of GradientPanel)("PanelListaReserva")
        lvListaReservas = NuevaLista("lvListaReservas", 220, "Lista")
        lvListaContenido = NuevaLista("lvListaContenido", 95, "Código", "Descripción", "PVP")
        btnGuardarListaReserva = Nuevo(Of CButton)("btnGuardarListaReserva", "Guardar")
        btnCargarLista = Nuevo(Of CButton)("btnCargarLista", "Cargar")
        btnVerContenidoLista = Nuevo(Of CButton)("btnVerContenidoLista", "Ver contenido")
        btnExportarLista = Nuevo(Of CButton)("btnExportarLista", "Exportar")
        btnCerrarPanelListaReserva = Nuevo(Of CButton)("btnCerrarPanelListaReserva", "Cerrar")

        'Cabecera: lectura de códigos, cliente y vendedor
        TextBoxExt_00 = Nuevo(Of TextBoxExt)("TextBoxExt_00")
        TextBoxExt_01 = Nuevo(Of TextBoxExt)("TextBoxExt_01")
        CurrencyTextBox_01 = Nuevo(Of CurrencyTextBox)("CurrencyTextBox_01")
        btnDevolucion = Nuevo(Of CButton)("btnDevolucion", "Devolución")
        lblConexionTemporal = Nuevo(Of Label)("lblConexionTemporal", "CONEXIÓN TEMPORAL")
        TextBoxExt_03 = Nuevo(Of TextBoxExt)("TextBoxExt_03")
        lblCodCliente = Nuevo(Of AutoLabel)("lblCodCliente", "000000")
        lblCliente = Nuevo(Of AutoLabel)("lblCliente", "Venta mostrador")
        lblPuntos = Nuevo(Of AutoLabel)("lblPuntos", "0 puntos acumulados")
        lblCodVendedor = Nuevo(Of AutoLabel)("lblCodVendedor")
        lblVendedor = Nuevo(Of AutoLabel)("lblVendedor")
        btnV1 = Nuevo(Of CButton)("btnV1")
        btnV2 = Nuevo(Of CButton)("btnV2")
        btnV3 = Nuevo(Of CButton)("btnV3")

        'Rejilla de venta y totales
        GridControl1 = Nuevo(Of GridControl)("GridControl1")
        lblStockRemoto = Nuevo(Of AutoLabel)("lblStockRemoto")
        lblTemporada = Nuevo(Of AutoLabel)("lblTemporada")
        lblNproductos = Nuevo(Of AutoLabel)("lblNproductos", "0 productos")
        CurrencyTextBox_00 = Nuevo(Of CurrencyTextBox)("CurrencyTextBox_00")
        lblPuntosGratis = Nuevo(Of AutoLabel)("lblPuntosGratis")
        lblPedidosPendientes = Nuevo(Of AutoLabel)("lblPedidosPendientes", "Pedidos pendientes")
        ckAcumular = Nuevo(Of CheckBox)("ckAcumular", "Acumular puntos")

        'Botones de función
        btnCobrar = Nuevo(Of CButton)("btnCobrar", "Cobrar")
        btnCobroEfectivo = Nuevo(Of CButton)("btnCobroEfectivo", "Efectivo")
        btnCobroVISA = Nuevo(Of CButton)("btnCobroVISA", "VISA")
        btnCobroAMEX = Nuevo(Of CButton)("btnCobroAMEX", "AMEX")
        btnCobroVale = Nuevo(Of CButton)("btnCobroVale", "Vale")
        btnBorrarLinea = Nuevo(Of CButton)("btnBorrarLinea", "Borrar línea")
        btnUnidades = Nuevo(Of CButton)("btnUnidades", "Unidades")
        btnDto = Nuevo(Of CButton)("btnDto", "Descuento")
        btnUsarPuntos = Nuevo(Of CButton)("btnUsarPuntos", "Usar puntos")
        btnPuntosEuros = Nuevo(Of CButton)("btnPuntosEuros", "Puntos a euros")
        btnVendedores = Nuevo(Of CButton)("btnVendedores", "Vendedores")
        btnClientes = Nuevo(Of CButton)("btnClientes", "Clientes")
        btnArticulos = Nuevo(Of CButton)("btnArticulos", "Artículos")
        btnTickets = Nuevo(Of CButton)("btnTickets", "Tickets")
        btnDevolucionTicket = Nuevo(Of CButton)("btnDevolucionTicket", "Devolución ticket")
        btnVales = Nuevo(Of CButton)("btnVales", "Vales")
        btnPendientesPago = Nuevo(Of CButton)("btnPendientesPago", "Pendientes pago")
        btnPantallas = Nuevo(Of CButton)("btnPantallas", "Pantallas")
        btnPrestamos = Nuevo(Of CButton)("btnPrestamos", "Préstamos")
        btnListaReservas = Nuevo(Of CButton)("btnListaReservas", "Listas reserva")
        btnAlquileres = Nuevo(Of CButton)("btnAlquileres", "Alquileres")
        btnAlquilerSel = Nuevo(Of CButton)("btnAlquilerSel", "Alquiler")
        btnVentaSel = Nuevo(Of CButton)("btnVentaSel", "Venta")
        btn_Tarj_Regalo = Nuevo(Of CButton)("btn_Tarj_Regalo", "Tarjetas regalo")
        btnStocks = Nuevo(Of CButton)("btnStocks", "Stocks")
        btnAbrirCajon = Nuevo(Of CButton)("btnAbrirCajon", "Abrir cajón")
        btnVentaTest = Nuevo(Of CButton)("btnVentaTest", "Venta test")

        'Categorías (o marcas) y artículos; sus textos los pone el código
        lblCategoria = Nuevo(Of Label)("lblCategoria")
        btnCategoriasMenos = Nuevo(Of CButton)("btnCategoriasMenos", "<<")
        btnCategoriasMas = Nuevo(Of CButton)("btnCategoriasMas", ">>")
        btnCategoria1 = Nuevo(Of CButton)("btnCategoria1")
        btnCategoria2 = Nuevo(Of CButton)("btnCategoria2")
        btnCategoria3 = Nuevo(Of CButton)("btnCategoria3")
        btnCategoria4 = Nuevo(Of CButton)("btnCategoria4")
        btnCategoria5 = Nuevo(Of CButton)("btnCategoria5")
        btnCategoria6 = Nuevo(Of CButton)("btnCategoria6")
        btnCategoria7 = Nuevo(Of CButton)("btnCategoria7")
        btnCategoria8 = Nuevo(Of CButton)("btnCategoria8")
        btnArticulosMenos = Nuevo(Of CButton)("btnArticulosMenos", "<<")
        btnArticulosMas = Nuevo(Of CButton)("btnArticulosMas", ">>")
        btnArticulo1 = Nuevo(Of CButton)("btnArticulo1")
        btnArticulo2 = Nuevo(Of CButton)("btnArticulo2")
        btnArticulo3 = Nuevo(Of CButton)("btnArticulo3")
        btnArticulo4 = Nuevo(Of CButton)("btnArticulo4")
        btnArticulo5 = Nuevo(Of CButton)("btnArticulo5")
        btnArticulo6 = Nuevo(Of CButton)("btnArticulo6")
        btnArticulo7 = Nuevo(Of CButton)("btnArticulo7")
        btnArticulo8 = Nuevo(Of CButton)("btnArticulo8")
        btnArticulo9 = Nuevo(Of CButton)("btnArticulo9")
        btnArticulo10 = Nuevo(Of CButton)("btnArticulo10")
        btnArticulo11 = Nuevo(Of CButton)("btnArticulo11")
        btnArticulo12 = Nuevo(Of CButton)("btnArticulo12")
        btnArticulo13 = Nuevo(Of CButton)("btnArticulo13")
        btnArticulo14 = Nuevo(Of CButton)("btnArticulo14")
        btnArticulo15 = Nuevo(Of CButton)("btnArticulo15")
        btnArticulo16 = Nuevo(Of CButton)("btnArticulo16")
        Foto_articulo = Nuevo(Of PictureBox)("Foto_articulo")

        'Teclado numérico: los números envían su texto, las teclas especiales su Tag
        btn0 = Nuevo(Of CButton)("btn0", "0")
        btn1 = Nuevo(Of CButton)("btn1", "1")
        btn2 = Nuevo(Of CButton)("btn2", "2")
        btn3 = Nuevo(Of CButton)("btn3", "3")
        btn4 = Nuevo(Of CButton)("btn4", "4")
        btn5 = Nuevo(Of CButton)("btn5", "5")
        btn6 = Nuevo(Of CButton)("btn6", "6")
        btn7 = Nuevo(Of CButton)("btn7", "7")
        btn8 = Nuevo(Of CButton)("btn8", "8")
        btn9 = Nuevo(Of CButton)("btn9", "9")
        btnPunto = Nuevo(Of CButton)("btnPunto", ".")
        btnRetroceso = Nuevo(Of CButton)("btnRetroceso", "Retroceso")
        btnSuprimir = Nuevo(Of CButton)("btnSuprimir", "Suprimir")
        btnENTER = Nuevo(Of CButton)("btnENTER", "Enter")
        btnRetroceso.Tag = "RETROCESO"
        btnSuprimir.Tag = "SUPRIMIR"
        btnENTER.Tag = "ENTER"

        'Sin uso en pantalla: índices de paginación y cajas que ArrayControles necesita para numerar
        IndiceCategorias = Nuevo(Of IntegerTextBox)("IndiceCategorias")
        IndiceArticulos = Nuevo(Of IntegerTextBox)("IndiceArticulos")
        TextBoxExt_02 = Nuevo(Of TextBoxExt)("TextBoxExt_02")
        CurrencyTextBox_08 = Nuevo(Of CurrencyTextBox)("CurrencyTextBox_08")
        CurrencyTextBox_09 = Nuevo(Of CurrencyTextBox)("CurrencyTextBox_09")
        CurrencyTextBox_10 = Nuevo(Of CurrencyTextBox)("CurrencyTextBox_10")

        Timer1 = New System.Windows.Forms.Timer(Me.components)
        Timer1.Interval = 60000

        CurrencyTextBox_01.DecimalValue = 1
        ckAcumular.Checked = True
        Foto_articulo.SizeMode = PictureBoxSizeMode.Zoom

        'Colocación. Ventas_Load vuelve a situar los paneles emergentes
        Colocar(Me, 200, 160, 200, 180, 1, panelTipoTarjeta)
        Colocar(panelTipoTarjeta, 10, 10, 180, 36, 1, btnVisaSabadell, btn_VisaAmex, btnVisaCaixabank, btnSabadellAmex)
        Colocar(Me, 467, 433, 300, 130, 1, PanelDto)
        Colocar(PanelDto, 10, 10, 120, 28, 1, CurrencyTextBox_11)
        Colocar(PanelDto, 10, 46, 136, 32, 2, btnDtoA1, btnDtoTodos, btnDtoForzar, btnCerrarDto)
        Colocar(Me, 244, 200, 300, 90, 1, PanelUnidades)
        Colocar(PanelUnidades, 10, 10, 120, 28, 1, CurrencyTextBox_12)
        Colocar(PanelUnidades, 10, 46, 136, 32, 2, btnModificarUnidades, btnCerrarPanelUnidades)
        Colocar(Me, 244, 162, 330, 260, 1, PanelMultipleRef)
        Colocar(PanelMultipleRef, 10, 10, 310, 22, 1, lblRef)
        Colocar(PanelMultipleRef, 10, 36, 310, 170, 1, ListProds)
        Colocar(PanelMultipleRef, 10, 212, 153, 36, 2, btnAceptarReferencia, btnVolverRefs)
        Colocar(Me, 12, 118, 560, 320, 1, PanelAtributos)
        Colocar(PanelAtributos, 10, 10, 540, 250, 1, ListaAtributos)
        Colocar(PanelAtributos, 10, 270, 268, 40, 2, btnSeleccionarAtributos, btnCerrarPanelAtributos, lblIdProducto)
        Colocar(Me, 12, 124, 560, 300, 1, PanelCobro)
        Colocar(PanelCobro, 20, 20, 150, 30, 1, CurrencyTextBox_02, CurrencyTextBox_03, CurrencyTextBox_04, CurrencyTextBox_05, CurrencyTextBox_06, CurrencyTextBox_07)
        Colocar(PanelCobro, 180, 88, 100, 30, 2, btnValesBuscar, lblnVale)
        Colocar(PanelCobro, 380, 20, 160, 50, 1, btnTicketNormal, btnTicketRegalo, btnTicketAmbos, btnNoTicket, btnAnularCobro)
        Colocar(Me, 12, 118, 560, 320, 1, PanelPantallas)
        Colocar(PanelPantallas, 10, 10, 540, 250, 1, lvPantallas)
        Colocar(PanelPantallas, 10, 270, 176, 40, 3, btnGuardarPantalla, btnCargarPantalla, btnCerrarPanelPantallas)
        Colocar(Me, 12, 118, 560, 320, 1, PanelPrestamos)
        Colocar(PanelPrestamos, 10, 10, 540, 250, 1, lvPrestamos)
        Colocar(PanelPrestamos, 10, 270, 176, 40, 3, btnGuardarPrestamo, btnCargarPrestamo, btnCerrarPanelPrestamos)
        Colocar(Me, 12, 118, 560, 320, 1, PanelListaReserva)
        Colocar(PanelListaReserva, 10, 10, 240, 250, 1, lvListaReservas)
        Colocar(PanelListaReserva, 259, 82, 290, 178, 1, lvListaContenido)
        Colocar(PanelListaReserva, 10, 270, 104, 40, 5, btnGuardarListaReserva, btnCargarLista, btnVerContenidoLista, btnExportarLista, btnCerrarPanelListaReserva)

        Colocar(Me, 12, 8, 190, 28, 1, TextBoxExt_00)
        Colocar(Me, 206, 8, 130, 28, 1, TextBoxExt_01)
        Colocar(Me, 340, 8, 60, 28, 1, CurrencyTextBox_01)
        Colocar(Me, 404, 6, 80, 32, 1, btnDevolucion)
        Colocar(Me, 488, 10, 84, 24, 1, lblConexionTemporal)
        Colocar(Me, 12, 44, 130, 28, 1, TextBoxExt_03)
        Colocar(Me, 146, 48, 60, 22, 1, lblCodCliente)
        Colocar(Me, 210, 48, 200, 22, 1, lblCliente)
        Colocar(Me, 414, 48, 158, 22, 1, lblPuntos)
        Colocar(Me, 12, 84, 60, 22, 1, lblCodVendedor)
        Colocar(Me, 76, 84, 152, 22, 1, lblVendedor)
        Colocar(Me, 232, 78, 110, 34, 3, btnV1, btnV2, btnV3)
        Colocar(Me, 12, 118, 560, 320, 1, GridControl1)
        Colocar(Me, 12, 444, 140, 22, 1, lblStockRemoto)
        Colocar(Me, 156, 444, 170, 22, 1, lblTemporada)
        Colocar(Me, 330, 444, 96, 22, 1, lblNproductos)
        Colocar(Me, 430, 442, 142, 30, 1, CurrencyTextBox_00)
        Colocar(Me, 12, 470, 200, 22, 1, lblPuntosGratis)
        Colocar(Me, 216, 470, 210, 22, 1, lblPedidosPendientes)
        Colocar(Me, 430, 474, 142, 22, 1, ckAcumular)
        Colocar(Me, 12, 500, 108, 44, 5, btnCobrar, btnCobroEfectivo, btnCobroVISA, btnCobroAMEX, btnCobroVale,
                btnBorrarLinea, btnUnidades, btnDto, btnUsarPuntos, btnPuntosEuros,
                btnVendedores, btnClientes, btnArticulos, btnTickets, btnDevolucionTicket,
                btnVales, btnPendientesPago, btnPantallas, btnPrestamos, btnListaReservas,
                btnAlquileres, btnAlquilerSel, btnVentaSel, btn_Tarj_Regalo, btnStocks)

        Colocar(Me, 584, 8, 432, 22, 1, lblCategoria)
        Colocar(Me, 584, 34, 82, 40, 5, btnCategoriasMenos, btnCategoria1, btnCategoria2, btnCategoria3, btnCategoria4,
                btnCategoria5, btnCategoria6, btnCategoria7, btnCategoria8, btnCategoriasMas)
        Colocar(Me, 584, 124, 104, 80, 4, btnArticulo1, btnArticulo2, btnArticulo3, btnArticulo4, btnArticulo5, btnArticulo6, btnArticulo7, btnArticulo8,
                btnArticulo9, btnArticulo10, btnArticulo11, btnArticulo12, btnArticulo13, btnArticulo14, btnArticulo15, btnArticulo16)
        Colocar(Me, 584, 462, 104, 36, 2, btnArticulosMenos, btnArticulosMas)
        Colocar(Me, 584, 504, 64, 54, 4, btn7, btn8, btn9, btnRetroceso, btn4, btn5, btn6, btnSuprimir, btn1, btn2, btn3, btnENTER, btn0, btnPunto)
        Colocar(Me, 860, 462, 156, 156, 1, Foto_articulo)
        Colocar(Me, 860, 624, 156, 52, 1, btnAbrirCajon, btnVentaTest)
        Colocar(Me, 0, 0, 10, 10, 6, IndiceCategorias, IndiceArticulos, TextBoxExt_02, CurrencyTextBox_08, CurrencyTextBox_09, CurrencyTextBox_10)

        For Each Marco As Panel In New Panel() {panelTipoTarjeta, PanelDto, PanelUnidades, PanelMultipleRef, PanelAtributos, PanelCobro, PanelPantallas, PanelPrestamos, PanelListaReserva}
            Marco.BorderStyle = BorderStyle.FixedSingle
        Next
        For Each Oculto As Control In New Control() {panelTipoTarjeta, PanelDto, PanelUnidades, PanelMultipleRef, PanelAtributos, PanelCobro, PanelPantallas, PanelPrestamos, PanelListaReserva,
                                                    lvListaContenido, lblIdProducto, lblConexionTemporal, lblStockRemoto, lblTemporada, lblPuntosGratis, lblPedidosPendientes,
                                                    IndiceCategorias, IndiceArticulos, TextBoxExt_02, CurrencyTextBox_08, CurrencyTextBox_09, CurrencyTextBox_10}
            Oculto.Visible = False
        Next

        Me.ClientSize = New System.Drawing.Size(1024, 740)
        Me.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Name = "Ventas"
        Me.Text = "Ventas"
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Crea un control con su nombre. El Tag lleva también el nombre: TextBoxExt_Enter y
    ''' CTextBoxExt_Enter guardan el Tag en FocoActivo, que el teclado numérico compara con él.
    ''' </summary>
    Private Function Nuevo(Of T As {Control, New})(ByVal Nombre As String, Optional ByVal Texto As String = Nothing) As T
        Nuevo = New T
        Nuevo.Name = Nombre
        Nuevo.Tag = Nombre
        If Texto IsNot Nothing Then Nuevo.Text = Texto
    End Function

    ''' <summary>
    ''' Lista en vista de detalle, de una sola selección, con sus columnas del mismo ancho.
    ''' </summary>
    Private Function NuevaLista(ByVal Nombre As String, ByVal AnchoColumna As Integer, ByVal ParamArray Columnas() As String) As ListView
        NuevaLista = Nuevo(Of ListView)(Nombre)
        NuevaLista.View = System.Windows.Forms.View.Details
        NuevaLista.FullRowSelect = True
        NuevaLista.MultiSelect = False
        NuevaLista.HideSelection = False
        For Each Columna As String In Columnas
            NuevaLista.Columns.Add(Columna, AnchoColumna)
        Next
    End Function

    ''' <summary>
    ''' Mete los controles en el contenedor en una cuadrícula de Columnas columnas que empieza en
    ''' (X, Y), todos de Ancho x Alto y separados 4 puntos.
    ''' </summary>
    Private Sub Colocar(ByVal Contenedor As Control, ByVal X As Integer, ByVal Y As Integer, ByVal Ancho As Integer, ByVal Alto As Integer, ByVal Columnas As Integer, ByVal ParamArray Controles() As Control)
        For i As Integer = 0 To Controles.Length - 1
            Controles(i).SetBounds(X + (i Mod Columnas) * (Ancho + 4), Y + (i \ Columnas) * (Alto + 4), Ancho, Alto)
            Contenedor.Controls.Add(Controles(i))
        Next
    End Sub

End Class
