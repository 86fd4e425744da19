Partial Class frmCaratula
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCaratula))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.m_Tablas = New System.Windows.Forms.ToolStripMenuItem
        Me.ArtículosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ComposiciónDeArtículosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MetalesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GrabadosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AcabadosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ElaboracionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SuperficiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TallasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FamiliasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AtributosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MarcasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ClientesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ProveedoresToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.VendedoresToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FormasDePagoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UsuariosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ParámetrosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuVentas = New System.Windows.Forms.ToolStripMenuItem
        Me.EntradasSalidasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MovimientosStockToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EntradaDeStockToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TraspasoDeStockToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CambioDeCategoríasDeProductosToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.CambioDeMarcasDeProductosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ProductosEnDesusoYDuplicidadesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AtributosEnDesusoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BorrarProductosQueNoEsténEnLasTiendasToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.BorrarCompletamenteProductosConStockA0ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ListadoPorProveedoresToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DescuentosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TarasYDevolucionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InventarioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InventarioporSelecciónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GestiónEconómicaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MovimientosDeEfectivoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PrevisiónMensualDeVentasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PonerPuntosQueAcumulaUnProductoIgualASuPrecioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PonerPrecioALosAtributosCon000ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ColocarTodosLosPreciosConXx99ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RedondearPreciosQueTerminanConXx99ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GestiónDeFotografíasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RenombrarFotosDeReferenciaACódigoDeBarrasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RenombrarFotosDeReferenciaColorACódigoDeBarrasEj1234AzulToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RenombrarFotosDeReferenciaACódigoDeBarrasToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.RenombrarFotosDeReferenciaACódigoDeBarrasSINFILTROToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RenombrarFotsoDeAbelLulaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RenombrarFotosDeChiccoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RenombrarFotosDeIpanemaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RenombrarFotosDeMayoralToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RenombrarFotosDePepeJeansToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RenombrarFotosDeTiffosiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RenombrarFotosTommyHilfigerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RenombrarFotosDeTucTucToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RenombrarFotosDeTuttoPiccoloToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BorrarFotografíasDeProductosInexistentesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BorrarFotografíasInexistentesEnEstaTiendaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CrearFotosParaDatosGeneralesDelProductoparaProductosConFotosEnAtributosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EstadísticasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PrestashopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CrearArchivosCSVDeProductosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.VariasFotosDeProductoEnPrestashopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ActualizarLasCategoríasEnPrestashopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ActualizarDescuentosEnPrestashopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RegularizarStockToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SincronizarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SincronizarActualizacionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SincronizarMETASDesdePrestashopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DescargarLasFotografíasDePrestashopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DescargasFotosDePrestashopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RellenarPalabrasClaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PedidosDePrestashopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SelecciónDeProductosParaPrestashopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ActualizarNombreYMetasEnPrestashopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ListadoDeProductosEnPrestashopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LimpiarCacheDeProductosEnPrestashopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UtilidadesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EtiquetasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EnvíoDeSMSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RellenarColoresDeTucTucToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PonerReferenciaEnLíneasDeTicketsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BorrarEspaciosDelanteYDetrásEnLaReferenciaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RellenarCampoTemporadaDeProductosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ReconstrucciónDeAtributosDeProductosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ReconstrucciónDeCombinacionesEnTicketsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RepararCombinacionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RepararCombinacionesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.BorrarAtributosHuérfanosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ClientesSumar900000AlCódigoDeClienteusuariosPrestashopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImportaciónDeDatosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImportaciónDesdeTPVNetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImportaciónDeClientesYTarjetasDesdeTPVNetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImportaciónDeAlbaránDeMayoralToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImportaciónDeClientesDesdeArchivoAccesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImportaciónDeClientesDesdeArchivoExcelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImportaciónDeProveedoresDesdeArchivoExcelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GestiónDeTiendasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CrearTablasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ComprobarTablasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BorrarBaseDeDatosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ConfiguraciónDeLaBDAToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CambiosEAN13ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BorrarResiduosDeProductosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImportarFakeNamesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CambioClientesAFakesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImportaciónMelybeaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.QuitarEspaciosEANToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RealizarCopiaDeSeguridadDeLaBDAToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RestaurarCopiaDeSeguridadDeLaBDAToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RealizarCopiaLOCALútilSiNoHayConexiónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ActualizarLasCategoríasEnTiendaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RestablecerCarpetasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AyudaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AcercaDeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RegistrarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ConexiónRemotaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.btnSalir = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.PanelGeneral = New System.Windows.Forms.Panel
        Me.lblVersion = New System.Windows.Forms.Label
        Me.lblAviso = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.EmpresasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TipologíasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.PanelGeneral.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.m_Tablas, Me.mnuVentas, Me.EntradasSalidasToolStripMenuItem, Me.MovimientosStockToolStripMenuItem, Me.GestiónEconómicaToolStripMenuItem, Me.GestiónDeFotografíasToolStripMenuItem, Me.EstadísticasToolStripMenuItem, Me.PrestashopToolStripMenuItem, Me.UtilidadesToolStripMenuItem, Me.AyudaToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(900, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'm_Tablas
        '
        Me.m_Tablas.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ArtículosToolStripMenuItem, Me.ComposiciónDeArtículosToolStripMenuItem, Me.FamiliasToolStripMenuItem, Me.AtributosToolStripMenuItem, Me.MarcasToolStripMenuItem, Me.ClientesToolStripMenuItem, Me.ProveedoresToolStripMenuItem, Me.VendedoresToolStripMenuItem, Me.FormasDePagoToolStripMenuItem, Me.UsuariosToolStripMenuItem, Me.ParámetrosToolStripMenuItem})
        Me.m_Tablas.Name = "m_Tablas"
        Me.m_Tablas.Size = New System.Drawing.Size(63, 20)
        Me.m_Tablas.Text = "Ficheros"
        '
        'ArtículosToolStripMenuItem
        '
        Me.ArtículosToolStripMenuItem.Image = CType(resources.GetObject("ArtículosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ArtículosToolStripMenuItem.Name = "ArtículosToolStripMenuItem"
        Me.ArtículosToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.ArtículosToolStripMenuItem.Text = "Productos"
        '
        'ComposiciónDeArtículosToolStripMenuItem
        '
        Me.ComposiciónDeArtículosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MetalesToolStripMenuItem, Me.GrabadosToolStripMenuItem, Me.AcabadosToolStripMenuItem, Me.ElaboracionesToolStripMenuItem, Me.SuperficiesToolStripMenuItem, Me.TallasToolStripMenuItem})
        Me.ComposiciónDeArtículosToolStripMenuItem.Image = CType(resources.GetObject("ComposiciónDeArtículosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ComposiciónDeArtículosToolStripMenuItem.Name = "ComposiciónDeArtículosToolStripMenuItem"
        Me.ComposiciónDeArtículosToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.ComposiciónDeArtículosToolStripMenuItem.Text = "Composición de Artículos"
        Me.ComposiciónDeArtículosToolStripMenuItem.Visible = False
        '
        'MetalesToolStripMenuItem
        '
        Me.MetalesToolStripMenuItem.Image = CType(resources.GetObject("MetalesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MetalesToolStripMenuItem.Name = "MetalesToolStripMenuItem"
        Me.MetalesToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.MetalesToolStripMenuItem.Text = "Metales"
        '
        'GrabadosToolStripMenuItem
        '
        Me.GrabadosToolStripMenuItem.Image = CType(resources.GetObject("GrabadosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.GrabadosToolStripMenuItem.Name = "GrabadosToolStripMenuItem"
        Me.GrabadosToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.GrabadosToolStripMenuItem.Text = "Grabados"
        '
        'AcabadosToolStripMenuItem
        '
        Me.AcabadosToolStripMenuItem.Image = CType(resources.GetObject("AcabadosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AcabadosToolStripMenuItem.Name = "AcabadosToolStripMenuItem"
        Me.AcabadosToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.AcabadosToolStripMenuItem.Text = "Acabados"
        '
        'ElaboracionesToolStripMenuItem
        '
        Me.ElaboracionesToolStripMenuItem.Image = CType(resources.GetObject("ElaboracionesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ElaboracionesToolStripMenuItem.Name = "ElaboracionesToolStripMenuItem"
        Me.ElaboracionesToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.ElaboracionesToolStripMenuItem.Text = "Elaboraciones"
        '
        'SuperficiesToolStripMenuItem
        '
        Me.SuperficiesToolStripMenuItem.Image = CType(resources.GetObject("SuperficiesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SuperficiesToolStripMenuItem.Name = "SuperficiesToolStripMenuItem"
        Me.SuperficiesToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.SuperficiesToolStripMenuItem.Text = "Superficies"
        '
        'TallasToolStripMenuItem
        '
        Me.TallasToolStripMenuItem.Image = CType(resources.GetObject("TallasToolStripMenuItem.Image"), System.Drawing.Image)
        Me.TallasToolStripMenuItem.Name = "TallasToolStripMenuItem"
        Me.TallasToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.TallasToolStripMenuItem.Text = "Tallas"
        '
        'FamiliasToolStripMenuItem
        '
        Me.FamiliasToolStripMenuItem.Image = CType(resources.GetObject("FamiliasToolStripMenuItem.Image"), System.Drawing.Image)
        Me.FamiliasToolStripMenuItem.Name = "FamiliasToolStripMenuItem"
        Me.FamiliasToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.FamiliasToolStripMenuItem.Text = "Categorías"
        '
        'AtributosToolStripMenuItem
        '
        Me.AtributosToolStripMenuItem.Image = CType(resources.GetObject("AtributosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AtributosToolStripMenuItem.Name = "AtributosToolStripMenuItem"
        Me.AtributosToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.AtributosToolStripMenuItem.Text = "Atributos"
        '
        'MarcasToolStripMenuItem
        '
        Me.MarcasToolStripMenuItem.Image = CType(resources.GetObject("MarcasToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MarcasToolStripMenuItem.Name = "MarcasToolStripMenuItem"
        Me.MarcasToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.MarcasToolStripMenuItem.Text = "Marcas"
        '
        'ClientesToolStripMenuItem
        '
        Me.ClientesToolStripMenuItem.Image = CType(resources.GetObject("ClientesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ClientesToolStripMenuItem.Name = "ClientesToolStripMenuItem"
        Me.ClientesToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.ClientesToolStripMenuItem.Text = "Clientes"
        '
        'ProveedoresToolStripMenuItem
        '
        Me.ProveedoresToolStripMenuItem.Image = CType(resources.GetObject("ProveedoresToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ProveedoresToolStripMenuItem.Name = "ProveedoresToolStripMenuItem"
        Me.ProveedoresToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.ProveedoresToolStripMenuItem.Text = "Proveedores"
        '
        'VendedoresToolStripMenuItem
        '
        Me.VendedoresToolStripMenuItem.Image = CType(resources.GetObject("VendedoresToolStripMenuItem.Image"), System.Drawing.Image)
        Me.VendedoresToolStripMenuItem.Name = "VendedoresToolStripMenuItem"
        Me.VendedoresToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.VendedoresToolStripMenuItem.Text = "Vendedores"
        '
        'FormasDePagoToolStripMenuItem
        '
        Me.FormasDePagoToolStripMenuItem.Image = CType(resources.GetObject("FormasDePagoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.FormasDePagoToolStripMenuItem.Name = "FormasDePagoToolStripMenuItem"
        Me.FormasDePagoToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.FormasDePagoToolStripMenuItem.Text = "Formas de pago"
        Me.FormasDePagoToolStripMenuItem.Visible = False
        '
        'UsuariosToolStripMenuItem
        '
        Me.UsuariosToolStripMenuItem.Image = CType(resources.GetObject("UsuariosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.UsuariosToolStripMenuItem.Name = "UsuariosToolStripMenuItem"
        Me.UsuariosToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.UsuariosToolStripMenuItem.Text = "Usuarios"
        '
        'ParámetrosToolStripMenuItem
        '
        Me.ParámetrosToolStripMenuItem.Image = CType(resources.GetObject("ParámetrosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ParámetrosToolStripMenuItem.Name = "ParámetrosToolStripMenuItem"
        Me.ParámetrosToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.ParámetrosToolStripMenuItem.Text = "Parámetros"
        '
        'mnuVentas
        '
        Me.mnuVentas.Name = "mnuVentas"
        Me.mnuVentas.Size = New System.Drawing.Size(53, 20)
        Me.mnuVentas.Text = "Ventas"
        '
        'EntradasSalidasToolStripMenuItem
        '
        Me.EntradasSalidasToolStripMenuItem.Name = "EntradasSalidasToolStripMenuItem"
        Me.EntradasSalidasToolStripMenuItem.Size = New System.Drawing.Size(105, 20)
        Me.EntradasSalidasToolStripMenuItem.Text = "Entradas/Salidas"
        '
        'MovimientosStockToolStripMenuItem
        '
        Me.MovimientosStockToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EntradaDeStockToolStripMenuItem, Me.TraspasoDeStockToolStripMenuItem, Me.CambioDeCategoríasDeProductosToolStripMenuItem1, Me.CambioDeMarcasDeProductosToolStripMenuItem, Me.ProductosEnDesusoYDuplicidadesToolStripMenuItem, Me.AtributosEnDesusoToolStripMenuItem, Me.BorrarProductosQueNoEsténEnLasTiendasToolStripMenuItem1, Me.BorrarCompletamenteProductosConStockA0ToolStripMenuItem, Me.ListadoPorProveedoresToolStripMenuItem, Me.DescuentosToolStripMenuItem, Me.TarasYDevolucionesToolStripMenuItem, Me.InventarioToolStripMenuItem, Me.InventarioporSelecciónToolStripMenuItem})
        Me.MovimientosStockToolStripMenuItem.Name = "MovimientosStockToolStripMenuItem"
        Me.MovimientosStockToolStripMenuItem.Size = New System.Drawing.Size(91, 20)
        Me.MovimientosStockToolStripMenuItem.Text = "Gestión Stock"
        '
        'EntradaDeStockToolStripMenuItem
        '
        Me.EntradaDeStockToolStripMenuItem.Image = CType(resources.GetObject("EntradaDeStockToolStripMenuItem.Image"), System.Drawing.Image)
        Me.EntradaDeStockToolStripMenuItem.Name = "EntradaDeStockToolStripMenuItem"
        Me.EntradaDeStockToolStripMenuItem.Size = New System.Drawing.Size(322, 22)
        Me.EntradaDeStockToolStripMenuItem.Text = "Entrada de albaranes"
        '
        'TraspasoDeStockToolStripMenuItem
        '
        Me.TraspasoDeStockToolStripMenuItem.Image = CType(resources.GetObject("TraspasoDeStockToolStripMenuItem.Image"), System.Drawing.Image)
        Me.TraspasoDeStockToolStripMenuItem.Name = "TraspasoDeStockToolStripMenuItem"
        Me.TraspasoDeStockToolStripMenuItem.Size = New System.Drawing.Size(322, 22)
        Me.TraspasoDeStockToolStripMenuItem.Text = "Gestión de stock de tiendas"
        '
        'CambioDeCategoríasDeProductosToolStripMenuItem1
        '
        Me.CambioDeCategoríasDeProductosToolStripMenuItem1.Image = CType(resources.GetObject("CambioDeCategoríasDeProductosToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.CambioDeCategoríasDeProductosToolStripMenuItem1.Name = "CambioDeCategoríasDeProductosToolStripMenuItem1"
        Me.CambioDeCategoríasDeProductosToolStripMenuItem1.Size = New System.Drawing.Size(322, 22)
        Me.CambioDeCategoríasDeProductosToolStripMenuItem1.Text = "Cambio de categorías de productos"
        '
        'CambioDeMarcasDeProductosToolStripMenuItem
        '
        Me.CambioDeMarcasDeProductosToolStripMenuItem.Image = CType(resources.GetObject("CambioDeMarcasDeProductosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CambioDeMarcasDeProductosToolStripMenuItem.Name = "CambioDeMarcasDeProductosToolStripMenuItem"
        Me.CambioDeMarcasDeProductosToolStripMenuItem.Size = New System.Drawing.Size(322, 22)
        Me.CambioDeMarcasDeProductosToolStripMenuItem.Text = "Cambio de marcas de productos"
        '
        'ProductosEnDesusoYDuplicidadesToolStripMenuItem
        '
        Me.ProductosEnDesusoYDuplicidadesToolStripMenuItem.Image = CType(resources.GetObject("ProductosEnDesusoYDuplicidadesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ProductosEnDesusoYDuplicidadesToolStripMenuItem.Name = "ProductosEnDesusoYDuplicidadesToolStripMenuItem"
        Me.ProductosEnDesusoYDuplicidadesToolStripMenuItem.Size = New System.Drawing.Size(322, 22)
        Me.ProductosEnDesusoYDuplicidadesToolStripMenuItem.Text = "Productos en desuso y duplicidades"
        '
        'AtributosEnDesusoToolStripMenuItem
        '
        Me.AtributosEnDesusoToolStripMenuItem.Image = CType(resources.GetObject("AtributosEnDesusoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AtributosEnDesusoToolStripMenuItem.Name = "AtributosEnDesusoToolStripMenuItem"
        Me.AtributosEnDesusoToolStripMenuItem.Size = New System.Drawing.Size(322, 22)
        Me.AtributosEnDesusoToolStripMenuItem.Text = "Atributos en desuso"
        '
        'BorrarProductosQueNoEsténEnLasTiendasToolStripMenuItem1
        '
        Me.BorrarProductosQueNoEsténEnLasTiendasToolStripMenuItem1.Image = CType(resources.GetObject("BorrarProductosQueNoEsténEnLasTiendasToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.BorrarProductosQueNoEsténEnLasTiendasToolStripMenuItem1.Name = "BorrarProductosQueNoEsténEnLasTiendasToolStripMenuItem1"
        Me.BorrarProductosQueNoEsténEnLasTiendasToolStripMenuItem1.Size = New System.Drawing.Size(322, 22)
        Me.BorrarProductosQueNoEsténEnLasTiendasToolStripMenuItem1.Text = "Borrar productos que no estén en las tiendas"
        '
        'BorrarCompletamenteProductosConStockA0ToolStripMenuItem
        '
        Me.BorrarCompletamenteProductosConStockA0ToolStripMenuItem.Image = CType(resources.GetObject("BorrarCompletamenteProductosConStockA0ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BorrarCompletamenteProductosConStockA0ToolStripMenuItem.Name = "BorrarCompletamenteProductosConStockA0ToolStripMenuItem"
        Me.BorrarCompletamenteProductosConStockA0ToolStripMenuItem.Size = New System.Drawing.Size(322, 22)
        Me.BorrarCompletamenteProductosConStockA0ToolStripMenuItem.Text = "Borrar completamente productos con stock a 0"
        '
        'ListadoPorProveedoresToolStripMenuItem
        '
        Me.ListadoPorProveedoresToolStripMenuItem.Image = CType(resources.GetObject("ListadoPorProveedoresToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ListadoPorProveedoresToolStripMenuItem.Name = "ListadoPorProveedoresToolStripMenuItem"
        Me.ListadoPorProveedoresToolStripMenuItem.Size = New System.Drawing.Size(322, 22)
        Me.ListadoPorProveedoresToolStripMenuItem.Text = "Listado por proveedores"
        '
        'DescuentosToolStripMenuItem
        '
        Me.DescuentosToolStripMenuItem.Image = CType(resources.GetObject("DescuentosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DescuentosToolStripMenuItem.Name = "DescuentosToolStripMenuItem"
        Me.DescuentosToolStripMenuItem.Size = New System.Drawing.Size(322, 22)
        Me.DescuentosToolStripMenuItem.Text = "Descuentos"
        '
        'TarasYDevolucionesToolStripMenuItem
        '
        Me.TarasYDevolucionesToolStripMenuItem.Image = CType(resources.GetObject("TarasYDevolucionesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.TarasYDevolucionesToolStripMenuItem.Name = "TarasYDevolucionesToolStripMenuItem"
        Me.TarasYDevolucionesToolStripMenuItem.Size = New System.Drawing.Size(322, 22)
        Me.TarasYDevolucionesToolStripMenuItem.Text = "Taras y devoluciones"
        '
        'InventarioToolStripMenuItem
        '
        Me.InventarioToolStripMenuItem.Image = CType(resources.GetObject("InventarioToolStripMenuItem.Image"), System.Drawing.Image)
        Me.InventarioToolStripMenuItem.Name = "InventarioToolStripMenuItem"
        Me.InventarioToolStripMenuItem.Size = New System.Drawing.Size(322, 22)
        Me.InventarioToolStripMenuItem.Text = "Inventario"
        '
        'InventarioporSelecciónToolStripMenuItem
        '
        Me.InventarioporSelecciónToolStripMenuItem.Image = CType(resources.GetObject("InventarioporSelecciónToolStripMenuItem.Image"), System.Drawing.Image)
        Me.InventarioporSelecciónToolStripMenuItem.Name = "InventarioporSelecciónToolStripMenuItem"
        Me.InventarioporSelecciónToolStripMenuItem.Size = New System.Drawing.Size(322, 22)
        Me.InventarioporSelecciónToolStripMenuItem.Text = "Inventario (por selección)"
        '
        'GestiónEconómicaToolStripMenuItem
        '
        Me.GestiónEconómicaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MovimientosDeEfectivoToolStripMenuItem, Me.PrevisiónMensualDeVentasToolStripMenuItem, Me.PonerPuntosQueAcumulaUnProductoIgualASuPrecioToolStripMenuItem, Me.PonerPrecioALosAtributosCon000ToolStripMenuItem, Me.ColocarTodosLosPreciosConXx99ToolStripMenuItem, Me.RedondearPreciosQueTerminanConXx99ToolStripMenuItem})
        Me.GestiónEconómicaToolStripMenuItem.Name = "GestiónEconómicaToolStripMenuItem"
        Me.GestiónEconómicaToolStripMenuItem.Size = New System.Drawing.Size(121, 20)
        Me.GestiónEconómicaToolStripMenuItem.Text = "Gestión Económica"
        '
        'MovimientosDeEfectivoToolStripMenuItem
        '
        Me.MovimientosDeEfectivoToolStripMenuItem.Image = CType(resources.GetObject("MovimientosDeEfectivoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MovimientosDeEfectivoToolStripMenuItem.Name = "MovimientosDeEfectivoToolStripMenuItem"
        Me.MovimientosDeEfectivoToolStripMenuItem.Size = New System.Drawing.Size(375, 22)
        Me.MovimientosDeEfectivoToolStripMenuItem.Text = "Movimientos de efectivo"
        '
        'PrevisiónMensualDeVentasToolStripMenuItem
        '
        Me.PrevisiónMensualDeVentasToolStripMenuItem.Image = CType(resources.GetObject("PrevisiónMensualDeVentasToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PrevisiónMensualDeVentasToolStripMenuItem.Name = "PrevisiónMensualDeVentasToolStripMenuItem"
        Me.PrevisiónMensualDeVentasToolStripMenuItem.Size = New System.Drawing.Size(375, 22)
        Me.PrevisiónMensualDeVentasToolStripMenuItem.Text = "Previsión mensual de ventas"
        '
        'PonerPuntosQueAcumulaUnProductoIgualASuPrecioToolStripMenuItem
        '
        Me.PonerPuntosQueAcumulaUnProductoIgualASuPrecioToolStripMenuItem.Image = CType(resources.GetObject("PonerPuntosQueAcumulaUnProductoIgualASuPrecioToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PonerPuntosQueAcumulaUnProductoIgualASuPrecioToolStripMenuItem.Name = "PonerPuntosQueAcumulaUnProductoIgualASuPrecioToolStripMenuItem"
        Me.PonerPuntosQueAcumulaUnProductoIgualASuPrecioToolStripMenuItem.Size = New System.Drawing.Size(375, 22)
        Me.PonerPuntosQueAcumulaUnProductoIgualASuPrecioToolStripMenuItem.Text = "Poner puntos que acumula un producto igual a su precio"
        '
        'PonerPrecioALosAtributosCon000ToolStripMenuItem
        '
        Me.PonerPrecioALosAtributosCon000ToolStripMenuItem.Image = CType(resources.GetObject("PonerPrecioALosAtributosCon000ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PonerPrecioALosAtributosCon000ToolStripMenuItem.Name = "PonerPrecioALosAtributosCon000ToolStripMenuItem"
        Me.PonerPrecioALosAtributosCon000ToolStripMenuItem.Size = New System.Drawing.Size(375, 22)
        Me.PonerPrecioALosAtributosCon000ToolStripMenuItem.Text = "Poner precio a los atributos de producto con 0,00 €"
        '
        'ColocarTodosLosPreciosConXx99ToolStripMenuItem
        '
        Me.ColocarTodosLosPreciosConXx99ToolStripMenuItem.Image = CType(resources.GetObject("ColocarTodosLosPreciosConXx99ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ColocarTodosLosPreciosConXx99ToolStripMenuItem.Name = "ColocarTodosLosPreciosConXx99ToolStripMenuItem"
        Me.ColocarTodosLosPreciosConXx99ToolStripMenuItem.Size = New System.Drawing.Size(375, 22)
        Me.ColocarTodosLosPreciosConXx99ToolStripMenuItem.Text = "Colocar todos los precios con xx,99 €"
        '
        'RedondearPreciosQueTerminanConXx99ToolStripMenuItem
        '
        Me.RedondearPreciosQueTerminanConXx99ToolStripMenuItem.Image = CType(resources.GetObject("RedondearPreciosQueTerminanConXx99ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RedondearPreciosQueTerminanConXx99ToolStripMenuItem.Name = "RedondearPreciosQueTerminanConXx99ToolStripMenuItem"
        Me.RedondearPreciosQueTerminanConXx99ToolStripMenuItem.Size = New System.Drawing.Size(375, 22)
        Me.RedondearPreciosQueTerminanConXx99ToolStripMenuItem.Text = "Redondear precios que terminan con xx,99 €"
        '
        'GestiónDeFotografíasToolStripMenuItem
        '
        Me.GestiónDeFotografíasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RenombrarFotosDeReferenciaACódigoDeBarrasToolStripMenuItem, Me.RenombrarFotosDeReferenciaColorACódigoDeBarrasEj1234AzulToolStripMenuItem, Me.RenombrarFotosDeReferenciaACódigoDeBarrasToolStripMenuItem1, Me.RenombrarFotosDeReferenciaACódigoDeBarrasSINFILTROToolStripMenuItem, Me.RenombrarFotsoDeAbelLulaToolStripMenuItem, Me.RenombrarFotosDeChiccoToolStripMenuItem, Me.RenombrarFotosDeIpanemaToolStripMenuItem, Me.RenombrarFotosDeMayoralToolStripMenuItem, Me.RenombrarFotosDePepeJeansToolStripMenuItem, Me.RenombrarFotosDeTiffosiToolStripMenuItem, Me.RenombrarFotosTommyHilfigerToolStripMenuItem, Me.RenombrarFotosDeTucTucToolStripMenuItem, Me.RenombrarFotosDeTuttoPiccoloToolStripMenuItem, Me.BorrarFotografíasDeProductosInexistentesToolStripMenuItem, Me.BorrarFotografíasInexistentesEnEstaTiendaToolStripMenuItem, Me.CrearFotosParaDatosGeneralesDelProductoparaProductosConFotosEnAtributosToolStripMenuItem})
        Me.GestiónDeFotografíasToolStripMenuItem.Name = "GestiónDeFotografíasToolStripMenuItem"
        Me.GestiónDeFotografíasToolStripMenuItem.Size = New System.Drawing.Size(121, 20)
        Me.GestiónDeFotografíasToolStripMenuItem.Text = "Gestión Fotografías"
        '
        'RenombrarFotosDeReferenciaACódigoDeBarrasToolStripMenuItem
        '
        Me.RenombrarFotosDeReferenciaACódigoDeBarrasToolStripMenuItem.Image = CType(resources.GetObject("RenombrarFotosDeReferenciaACódigoDeBarrasToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RenombrarFotosDeReferenciaACódigoDeBarrasToolStripMenuItem.Name = "RenombrarFotosDeReferenciaACódigoDeBarrasToolStripMenuItem"
        Me.RenombrarFotosDeReferenciaACódigoDeBarrasToolStripMenuItem.Size = New System.Drawing.Size(595, 22)
        Me.RenombrarFotosDeReferenciaACódigoDeBarrasToolStripMenuItem.Text = "Renombrar fotos de Referencia a Código de Barras"
        '
        'RenombrarFotosDeReferenciaColorACódigoDeBarrasEj1234AzulToolStripMenuItem
        '
        Me.RenombrarFotosDeReferenciaColorACódigoDeBarrasEj1234AzulToolStripMenuItem.Image = CType(resources.GetObject("RenombrarFotosDeReferenciaColorACódigoDeBarrasEj1234AzulToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RenombrarFotosDeReferenciaColorACódigoDeBarrasEj1234AzulToolStripMenuItem.Name = "RenombrarFotosDeReferenciaColorACódigoDeBarrasEj1234AzulToolStripMenuItem"
        Me.RenombrarFotosDeReferenciaColorACódigoDeBarrasEj1234AzulToolStripMenuItem.Size = New System.Drawing.Size(595, 22)
        Me.RenombrarFotosDeReferenciaColorACódigoDeBarrasEj1234AzulToolStripMenuItem.Text = "Renombrar fotos de Referencia_Color a Código de Barras. Ej.: 1234_Azul  (  -1, -2 " & _
            ".. para varias fotos)"
        '
        'RenombrarFotosDeReferenciaACódigoDeBarrasToolStripMenuItem1
        '
        Me.RenombrarFotosDeReferenciaACódigoDeBarrasToolStripMenuItem1.Image = CType(resources.GetObject("RenombrarFotosDeReferenciaACódigoDeBarrasToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.RenombrarFotosDeReferenciaACódigoDeBarrasToolStripMenuItem1.Name = "RenombrarFotosDeReferenciaACódigoDeBarrasToolStripMenuItem1"
        Me.RenombrarFotosDeReferenciaACódigoDeBarrasToolStripMenuItem1.Size = New System.Drawing.Size(595, 22)
        Me.RenombrarFotosDeReferenciaACódigoDeBarrasToolStripMenuItem1.Text = "Renombrar fotos de Referencia a Código de Barras (con espacios en la referencia)"
        '
        'RenombrarFotosDeReferenciaACódigoDeBarrasSINFILTROToolStripMenuItem
        '
        Me.RenombrarFotosDeReferenciaACódigoDeBarrasSINFILTROToolStripMenuItem.Image = CType(resources.GetObject("RenombrarFotosDeReferenciaACódigoDeBarrasSINFILTROToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RenombrarFotosDeReferenciaACódigoDeBarrasSINFILTROToolStripMenuItem.Name = "RenombrarFotosDeReferenciaACódigoDeBarrasSINFILTROToolStripMenuItem"
        Me.RenombrarFotosDeReferenciaACódigoDeBarrasSINFILTROToolStripMenuItem.Size = New System.Drawing.Size(595, 22)
        Me.RenombrarFotosDeReferenciaACódigoDeBarrasSINFILTROToolStripMenuItem.Text = "Renombrar fotos de Referencia a Código de Barras (SIN FILTRO)"
        '
        'RenombrarFotsoDeAbelLulaToolStripMenuItem
        '
        Me.RenombrarFotsoDeAbelLulaToolStripMenuItem.Image = CType(resources.GetObject("RenombrarFotsoDeAbelLulaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RenombrarFotsoDeAbelLulaToolStripMenuItem.Name = "RenombrarFotsoDeAbelLulaToolStripMenuItem"
        Me.RenombrarFotsoDeAbelLulaToolStripMenuItem.Size = New System.Drawing.Size(595, 22)
        Me.RenombrarFotsoDeAbelLulaToolStripMenuItem.Text = "Renombrar fotos de Abel&Lula"
        '
        'RenombrarFotosDeChiccoToolStripMenuItem
        '
        Me.RenombrarFotosDeChiccoToolStripMenuItem.Image = CType(resources.GetObject("RenombrarFotosDeChiccoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RenombrarFotosDeChiccoToolStripMenuItem.Name = "RenombrarFotosDeChiccoToolStripMenuItem"
        Me.RenombrarFotosDeChiccoToolStripMenuItem.Size = New System.Drawing.Size(595, 22)
        Me.RenombrarFotosDeChiccoToolStripMenuItem.Text = "Renombrar fotos de Chicco"
        '
        'RenombrarFotosDeIpanemaToolStripMenuItem
        '
        Me.RenombrarFotosDeIpanemaToolStripMenuItem.Image = CType(resources.GetObject("RenombrarFotosDeIpanemaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RenombrarFotosDeIpanemaToolStripMenuItem.Name = "RenombrarFotosDeIpanemaToolStripMenuItem"
        Me.RenombrarFotosDeIpanemaToolStripMenuItem.Size = New System.Drawing.Size(595, 22)
        Me.RenombrarFotosDeIpanemaToolStripMenuItem.Text = "Renombrar fotos de Ipanema"
        '
        'RenombrarFotosDeMayoralToolStripMenuItem
        '
        Me.RenombrarFotosDeMayoralToolStripMenuItem.Image = CType(resources.GetObject("RenombrarFotosDeMayoralToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RenombrarFotosDeMayoralToolStripMenuItem.Name = "RenombrarFotosDeMayoralToolStripMenuItem"
        Me.RenombrarFotosDeMayoralToolStripMenuItem.Size = New System.Drawing.Size(595, 22)
        Me.RenombrarFotosDeMayoralToolStripMenuItem.Text = "Renombrar fotos de Mayoral"
        '
        'RenombrarFotosDePepeJeansToolStripMenuItem
        '
        Me.RenombrarFotosDePepeJeansToolStripMenuItem.Image = CType(resources.GetObject("RenombrarFotosDePepeJeansToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RenombrarFotosDePepeJeansToolStripMenuItem.Name = "RenombrarFotosDePepeJeansToolStripMenuItem"
        Me.RenombrarFotosDePepeJeansToolStripMenuItem.Size = New System.Drawing.Size(595, 22)
        Me.RenombrarFotosDePepeJeansToolStripMenuItem.Text = "Renombrar fotos de Pepe Jeans"
        '
        'RenombrarFotosDeTiffosiToolStripMenuItem
        '
        Me.RenombrarFotosDeTiffosiToolStripMenuItem.Image = CType(resources.GetObject("RenombrarFotosDeTiffosiToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RenombrarFotosDeTiffosiToolStripMenuItem.Name = "RenombrarFotosDeTiffosiToolStripMenuItem"
        Me.RenombrarFotosDeTiffosiToolStripMenuItem.Size = New System.Drawing.Size(595, 22)
        Me.RenombrarFotosDeTiffosiToolStripMenuItem.Text = "Renombrar fotos de Tiffosi"
        '
        'RenombrarFotosTommyHilfigerToolStripMenuItem
        '
        Me.RenombrarFotosTommyHilfigerToolStripMenuItem.Image = CType(resources.GetObject("RenombrarFotosTommyHilfigerToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RenombrarFotosTommyHilfigerToolStripMenuItem.Name = "RenombrarFotosTommyHilfigerToolStripMenuItem"
        Me.RenombrarFotosTommyHilfigerToolStripMenuItem.Size = New System.Drawing.Size(595, 22)
        Me.RenombrarFotosTommyHilfigerToolStripMenuItem.Text = "Renombrar fotos de Tommy Hilfiger"
        '
        'RenombrarFotosDeTucTucToolStripMenuItem
        '
        Me.RenombrarFotosDeTucTucToolStripMenuItem.Image = CType(resources.GetObject("RenombrarFotosDeTucTucToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RenombrarFotosDeTucTucToolStripMenuItem.Name = "RenombrarFotosDeTucTucToolStripMenuItem"
        Me.RenombrarFotosDeTucTucToolStripMenuItem.Size = New System.Drawing.Size(595, 22)
        Me.RenombrarFotosDeTucTucToolStripMenuItem.Text = "Renombrar fotos de Tuc Tuc"
        '
        'RenombrarFotosDeTuttoPiccoloToolStripMenuItem
        '
        Me.RenombrarFotosDeTuttoPiccoloToolStripMenuItem.Image = CType(resources.GetObject("RenombrarFotosDeTuttoPiccoloToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RenombrarFotosDeTuttoPiccoloToolStripMenuItem.Name = "RenombrarFotosDeTuttoPiccoloToolStripMenuItem"
        Me.RenombrarFotosDeTuttoPiccoloToolStripMenuItem.Size = New System.Drawing.Size(595, 22)
        Me.RenombrarFotosDeTuttoPiccoloToolStripMenuItem.Text = "Renombrar fotos de Tutto Piccolo"
        '
        'BorrarFotografíasDeProductosInexistentesToolStripMenuItem
        '
        Me.BorrarFotografíasDeProductosInexistentesToolStripMenuItem.Image = CType(resources.GetObject("BorrarFotografíasDeProductosInexistentesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BorrarFotografíasDeProductosInexistentesToolStripMenuItem.Name = "BorrarFotografíasDeProductosInexistentesToolStripMenuItem"
        Me.BorrarFotografíasDeProductosInexistentesToolStripMenuItem.Size = New System.Drawing.Size(595, 22)
        Me.BorrarFotografíasDeProductosInexistentesToolStripMenuItem.Text = "Borrar fotografías de productos inexistentes"
        '
        'BorrarFotografíasInexistentesEnEstaTiendaToolStripMenuItem
        '
        Me.BorrarFotografíasInexistentesEnEstaTiendaToolStripMenuItem.Image = CType(resources.GetObject("BorrarFotografíasInexistentesEnEstaTiendaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BorrarFotografíasInexistentesEnEstaTiendaToolStripMenuItem.Name = "BorrarFotografíasInexistentesEnEstaTiendaToolStripMenuItem"
        Me.BorrarFotografíasInexistentesEnEstaTiendaToolStripMenuItem.Size = New System.Drawing.Size(595, 22)
        Me.BorrarFotografíasInexistentesEnEstaTiendaToolStripMenuItem.Text = "Borrar fotografías inexistentes en esta tienda"
        Me.BorrarFotografíasInexistentesEnEstaTiendaToolStripMenuItem.Visible = False
        '
        'CrearFotosParaDatosGeneralesDelProductoparaProductosConFotosEnAtributosToolStripMenuItem
        '
        Me.CrearFotosParaDatosGeneralesDelProductoparaProductosConFotosEnAtributosToolStripMenuItem.Image = CType(resources.GetObject("CrearFotosParaDatosGeneralesDelProductoparaProductosConFotosEnAtributosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CrearFotosParaDatosGeneralesDelProductoparaProductosConFotosEnAtributosToolStripMenuItem.Name = "CrearFotosParaDatosGeneralesDelProductoparaProductosConFotosEnAtributosToolStripMenuItem"
        Me.CrearFotosParaDatosGeneralesDelProductoparaProductosConFotosEnAtributosToolStripMenuItem.Size = New System.Drawing.Size(595, 22)
        Me.CrearFotosParaDatosGeneralesDelProductoparaProductosConFotosEnAtributosToolStripMenuItem.Text = "Crear fotos para datos generales del producto (para productos con fotos en atribut" & _
            "os)"
        '
        'EstadísticasToolStripMenuItem
        '
        Me.EstadísticasToolStripMenuItem.Name = "EstadísticasToolStripMenuItem"
        Me.EstadísticasToolStripMenuItem.Size = New System.Drawing.Size(79, 20)
        Me.EstadísticasToolStripMenuItem.Text = "Estadísticas"
        '
        'PrestashopToolStripMenuItem
        '
        Me.PrestashopToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CrearArchivosCSVDeProductosToolStripMenuItem, Me.VariasFotosDeProductoEnPrestashopToolStripMenuItem, Me.ActualizarLasCategoríasEnPrestashopToolStripMenuItem, Me.ActualizarDescuentosEnPrestashopToolStripMenuItem, Me.RegularizarStockToolStripMenuItem, Me.SincronizarToolStripMenuItem, Me.SincronizarActualizacionesToolStripMenuItem, Me.SincronizarMETASDesdePrestashopToolStripMenuItem, Me.DescargarLasFotografíasDePrestashopToolStripMenuItem, Me.DescargasFotosDePrestashopToolStripMenuItem, Me.RellenarPalabrasClaveToolStripMenuItem, Me.PedidosDePrestashopToolStripMenuItem, Me.SelecciónDeProductosParaPrestashopToolStripMenuItem, Me.ActualizarNombreYMetasEnPrestashopToolStripMenuItem, Me.ListadoDeProductosEnPrestashopToolStripMenuItem, Me.LimpiarCacheDeProductosEnPrestashopToolStripMenuItem})
        Me.PrestashopToolStripMenuItem.Name = "PrestashopToolStripMenuItem"
        Me.PrestashopToolStripMenuItem.Size = New System.Drawing.Size(77, 20)
        Me.PrestashopToolStripMenuItem.Text = "Prestashop"
        '
        'CrearArchivosCSVDeProductosToolStripMenuItem
        '
        Me.CrearArchivosCSVDeProductosToolStripMenuItem.Image = CType(resources.GetObject("CrearArchivosCSVDeProductosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CrearArchivosCSVDeProductosToolStripMenuItem.Name = "CrearArchivosCSVDeProductosToolStripMenuItem"
        Me.CrearArchivosCSVDeProductosToolStripMenuItem.Size = New System.Drawing.Size(346, 22)
        Me.CrearArchivosCSVDeProductosToolStripMenuItem.Text = "Crear archivos CSV de productos"
        '
        'VariasFotosDeProductoEnPrestashopToolStripMenuItem
        '
        Me.VariasFotosDeProductoEnPrestashopToolStripMenuItem.Image = CType(resources.GetObject("VariasFotosDeProductoEnPrestashopToolStripMenuItem.Image"), System.Drawing.Image)
        Me.VariasFotosDeProductoEnPrestashopToolStripMenuItem.Name = "VariasFotosDeProductoEnPrestashopToolStripMenuItem"
        Me.VariasFotosDeProductoEnPrestashopToolStripMenuItem.Size = New System.Drawing.Size(346, 22)
        Me.VariasFotosDeProductoEnPrestashopToolStripMenuItem.Text = "Varias fotos de producto en Prestashop"
        '
        'ActualizarLasCategoríasEnPrestashopToolStripMenuItem
        '
        Me.ActualizarLasCategoríasEnPrestashopToolStripMenuItem.Image = CType(resources.GetObject("ActualizarLasCategoríasEnPrestashopToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ActualizarLasCategoríasEnPrestashopToolStripMenuItem.Name = "ActualizarLasCategoríasEnPrestashopToolStripMenuItem"
        Me.ActualizarLasCategoríasEnPrestashopToolStripMenuItem.Size = New System.Drawing.Size(346, 22)
        Me.ActualizarLasCategoríasEnPrestashopToolStripMenuItem.Text = "Actualizar las categorías en Prestashop"
        '
        'ActualizarDescuentosEnPrestashopToolStripMenuItem
        '
        Me.ActualizarDescuentosEnPrestashopToolStripMenuItem.Image = CType(resources.GetObject("ActualizarDescuentosEnPrestashopToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ActualizarDescuentosEnPrestashopToolStripMenuItem.Name = "ActualizarDescuentosEnPrestashopToolStripMenuItem"
        Me.ActualizarDescuentosEnPrestashopToolStripMenuItem.Size = New System.Drawing.Size(346, 22)
        Me.ActualizarDescuentosEnPrestashopToolStripMenuItem.Text = "Actualizar descuentos en Prestashop"
        '
        'RegularizarStockToolStripMenuItem
        '
        Me.RegularizarStockToolStripMenuItem.Image = CType(resources.GetObject("RegularizarStockToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RegularizarStockToolStripMenuItem.Name = "RegularizarStockToolStripMenuItem"
        Me.RegularizarStockToolStripMenuItem.Size = New System.Drawing.Size(346, 22)
        Me.RegularizarStockToolStripMenuItem.Text = "Regularizar stock"
        '
        'SincronizarToolStripMenuItem
        '
        Me.SincronizarToolStripMenuItem.Image = CType(resources.GetObject("SincronizarToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SincronizarToolStripMenuItem.Name = "SincronizarToolStripMenuItem"
        Me.SincronizarToolStripMenuItem.Size = New System.Drawing.Size(346, 22)
        Me.SincronizarToolStripMenuItem.Text = "Sincronizar"
        '
        'SincronizarActualizacionesToolStripMenuItem
        '
        Me.SincronizarActualizacionesToolStripMenuItem.Image = CType(resources.GetObject("SincronizarActualizacionesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SincronizarActualizacionesToolStripMenuItem.Name = "SincronizarActualizacionesToolStripMenuItem"
        Me.SincronizarActualizacionesToolStripMenuItem.Size = New System.Drawing.Size(346, 22)
        Me.SincronizarActualizacionesToolStripMenuItem.Text = "Sincronizar (Actualizaciones)"
        Me.SincronizarActualizacionesToolStripMenuItem.Visible = False
        '
        'SincronizarMETASDesdePrestashopToolStripMenuItem
        '
        Me.SincronizarMETASDesdePrestashopToolStripMenuItem.Image = CType(resources.GetObject("SincronizarMETASDesdePrestashopToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SincronizarMETASDesdePrestashopToolStripMenuItem.Name = "SincronizarMETASDesdePrestashopToolStripMenuItem"
        Me.SincronizarMETASDesdePrestashopToolStripMenuItem.Size = New System.Drawing.Size(346, 22)
        Me.SincronizarMETASDesdePrestashopToolStripMenuItem.Text = "Sincronizar METAS desde Prestashop"
        '
        'DescargarLasFotografíasDePrestashopToolStripMenuItem
        '
        Me.DescargarLasFotografíasDePrestashopToolStripMenuItem.Image = CType(resources.GetObject("DescargarLasFotografíasDePrestashopToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DescargarLasFotografíasDePrestashopToolStripMenuItem.Name = "DescargarLasFotografíasDePrestashopToolStripMenuItem"
        Me.DescargarLasFotografíasDePrestashopToolStripMenuItem.Size = New System.Drawing.Size(346, 22)
        Me.DescargarLasFotografíasDePrestashopToolStripMenuItem.Text = "Descargar las fotografías de Prestashop"
        '
        'DescargasFotosDePrestashopToolStripMenuItem
        '
        Me.DescargasFotosDePrestashopToolStripMenuItem.Image = CType(resources.GetObject("DescargasFotosDePrestashopToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DescargasFotosDePrestashopToolStripMenuItem.Name = "DescargasFotosDePrestashopToolStripMenuItem"
        Me.DescargasFotosDePrestashopToolStripMenuItem.Size = New System.Drawing.Size(346, 22)
        Me.DescargasFotosDePrestashopToolStripMenuItem.Text = "Descargas fotos de Prestashop"
        Me.DescargasFotosDePrestashopToolStripMenuItem.Visible = False
        '
        'RellenarPalabrasClaveToolStripMenuItem
        '
        Me.RellenarPalabrasClaveToolStripMenuItem.Image = CType(resources.GetObject("RellenarPalabrasClaveToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RellenarPalabrasClaveToolStripMenuItem.Name = "RellenarPalabrasClaveToolStripMenuItem"
        Me.RellenarPalabrasClaveToolStripMenuItem.Size = New System.Drawing.Size(346, 22)
        Me.RellenarPalabrasClaveToolStripMenuItem.Text = "Rellenar palabras clave"
        '
        'PedidosDePrestashopToolStripMenuItem
        '
        Me.PedidosDePrestashopToolStripMenuItem.Image = My.Resources.Resources.LABEL01G
        Me.PedidosDePrestashopToolStripMenuItem.Name = "PedidosDePrestashopToolStripMenuItem"
        Me.PedidosDePrestashopToolStripMenuItem.Size = New System.Drawing.Size(346, 22)
        Me.PedidosDePrestashopToolStripMenuItem.Text = "Pedidos de Prestashop"
        '
        'SelecciónDeProductosParaPrestashopToolStripMenuItem
        '
        Me.SelecciónDeProductosParaPrestashopToolStripMenuItem.Image = CType(resources.GetObject("SelecciónDeProductosParaPrestashopToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SelecciónDeProductosParaPrestashopToolStripMenuItem.Name = "SelecciónDeProductosParaPrestashopToolStripMenuItem"
        Me.SelecciónDeProductosParaPrestashopToolStripMenuItem.Size = New System.Drawing.Size(346, 22)
        Me.SelecciónDeProductosParaPrestashopToolStripMenuItem.Text = "Selección de productos para Prestashop"
        '
        'ActualizarNombreYMetasEnPrestashopToolStripMenuItem
        '
        Me.ActualizarNombreYMetasEnPrestashopToolStripMenuItem.Image = CType(resources.GetObject("ActualizarNombreYMetasEnPrestashopToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ActualizarNombreYMetasEnPrestashopToolStripMenuItem.Name = "ActualizarNombreYMetasEnPrestashopToolStripMenuItem"
        Me.ActualizarNombreYMetasEnPrestashopToolStripMenuItem.Size = New System.Drawing.Size(346, 22)
        Me.ActualizarNombreYMetasEnPrestashopToolStripMenuItem.Text = "Actualizar nombre, etiquetas y metas en Prestashop"
        '
        'ListadoDeProductosEnPrestashopToolStripMenuItem
        '
        Me.ListadoDeProductosEnPrestashopToolStripMenuItem.Image = CType(resources.GetObject("ListadoDeProductosEnPrestashopToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ListadoDeProductosEnPrestashopToolStripMenuItem.Name = "ListadoDeProductosEnPrestashopToolStripMenuItem"
        Me.ListadoDeProductosEnPrestashopToolStripMenuItem.Size = New System.Drawing.Size(346, 22)
        Me.ListadoDeProductosEnPrestashopToolStripMenuItem.Text = "Listado de productos en Prestashop"
        '
        'LimpiarCacheDeProductosEnPrestashopToolStripMenuItem
        '
        Me.LimpiarCacheDeProductosEnPrestashopToolStripMenuItem.Image = CType(resources.GetObject("LimpiarCacheDeProductosEnPrestashopToolStripMenuItem.Image"), System.Drawing.Image)
        Me.LimpiarCacheDeProductosEnPrestashopToolStripMenuItem.Name = "LimpiarCacheDeProductosEnPrestashopToolStripMenuItem"
        Me.LimpiarCacheDeProductosEnPrestashopToolStripMenuItem.Size = New System.Drawing.Size(346, 22)
        Me.LimpiarCacheDeProductosEnPrestashopToolStripMenuItem.Text = "Limpiar cache de productos en Prestashop"
        '
        'UtilidadesToolStripMenuItem
        '
        Me.UtilidadesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EtiquetasToolStripMenuItem, Me.EnvíoDeSMSToolStripMenuItem, Me.RellenarColoresDeTucTucToolStripMenuItem, Me.PonerReferenciaEnLíneasDeTicketsToolStripMenuItem, Me.BorrarEspaciosDelanteYDetrásEnLaReferenciaToolStripMenuItem, Me.RellenarCampoTemporadaDeProductosToolStripMenuItem, Me.ReconstrucciónDeAtributosDeProductosToolStripMenuItem, Me.ReconstrucciónDeCombinacionesEnTicketsToolStripMenuItem, Me.RepararCombinacionesToolStripMenuItem, Me.RepararCombinacionesToolStripMenuItem1, Me.BorrarAtributosHuérfanosToolStripMenuItem, Me.ClientesSumar900000AlCódigoDeClienteusuariosPrestashopToolStripMenuItem, Me.ImportaciónDeDatosToolStripMenuItem, Me.GestiónDeTiendasToolStripMenuItem, Me.CrearTablasToolStripMenuItem, Me.ComprobarTablasToolStripMenuItem, Me.BorrarBaseDeDatosToolStripMenuItem, Me.ConfiguraciónDeLaBDAToolStripMenuItem, Me.CambiosEAN13ToolStripMenuItem, Me.BorrarResiduosDeProductosToolStripMenuItem, Me.ImportarFakeNamesToolStripMenuItem, Me.CambioClientesAFakesToolStripMenuItem, Me.ImportaciónMelybeaToolStripMenuItem, Me.QuitarEspaciosEANToolStripMenuItem, Me.RealizarCopiaDeSeguridadDeLaBDAToolStripMenuItem, Me.RestaurarCopiaDeSeguridadDeLaBDAToolStripMenuItem, Me.RealizarCopiaLOCALútilSiNoHayConexiónToolStripMenuItem, Me.ActualizarLasCategoríasEnTiendaToolStripMenuItem, Me.RestablecerCarpetasToolStripMenuItem})
        Me.UtilidadesToolStripMenuItem.Name = "UtilidadesToolStripMenuItem"
        Me.UtilidadesToolStripMenuItem.Size = New System.Drawing.Size(71, 20)
        Me.UtilidadesToolStripMenuItem.Text = "Utilidades"
        '
        'EtiquetasToolStripMenuItem
        '
        Me.EtiquetasToolStripMenuItem.Image = CType(resources.GetObject("EtiquetasToolStripMenuItem.Image"), System.Drawing.Image)
        Me.EtiquetasToolStripMenuItem.Name = "EtiquetasToolStripMenuItem"
        Me.EtiquetasToolStripMenuItem.Size = New System.Drawing.Size(372, 22)
        Me.EtiquetasToolStripMenuItem.Text = "Etiquetas"
        '
        'EnvíoDeSMSToolStripMenuItem
        '
        Me.EnvíoDeSMSToolStripMenuItem.Image = CType(resources.GetObject("EnvíoDeSMSToolStripMenuItem.Image"), System.Drawing.Image)
        Me.EnvíoDeSMSToolStripMenuItem.Name = "EnvíoDeSMSToolStripMenuItem"
        Me.EnvíoDeSMSToolStripMenuItem.Size = New System.Drawing.Size(372, 22)
        Me.EnvíoDeSMSToolStripMenuItem.Text = "Envío de SMS"
        '
        'RellenarColoresDeTucTucToolStripMenuItem
        '
        Me.RellenarColoresDeTucTucToolStripMenuItem.Image = CType(resources.GetObject("RellenarColoresDeTucTucToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RellenarColoresDeTucTucToolStripMenuItem.Name = "RellenarColoresDeTucTucToolStripMenuItem"
        Me.RellenarColoresDeTucTucToolStripMenuItem.Size = New System.Drawing.Size(372, 22)
        Me.RellenarColoresDeTucTucToolStripMenuItem.Text = "Rellenar colores de Tuc Tuc"
        '
        'PonerReferenciaEnLíneasDeTicketsToolStripMenuItem
        '
        Me.PonerReferenciaEnLíneasDeTicketsToolStripMenuItem.Image = CType(resources.GetObject("PonerReferenciaEnLíneasDeTicketsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PonerReferenciaEnLíneasDeTicketsToolStripMenuItem.Name = "PonerReferenciaEnLíneasDeTicketsToolStripMenuItem"
        Me.PonerReferenciaEnLíneasDeTicketsToolStripMenuItem.Size = New System.Drawing.Size(372, 22)
        Me.PonerReferenciaEnLíneasDeTicketsToolStripMenuItem.Text = "Poner referencia en líneas de tickets"
        '
        'BorrarEspaciosDelanteYDetrásEnLaReferenciaToolStripMenuItem
        '
        Me.BorrarEspaciosDelanteYDetrásEnLaReferenciaToolStripMenuItem.Image = CType(resources.GetObject("BorrarEspaciosDelanteYDetrásEnLaReferenciaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BorrarEspaciosDelanteYDetrásEnLaReferenciaToolStripMenuItem.Name = "BorrarEspaciosDelanteYDetrásEnLaReferenciaToolStripMenuItem"
        Me.BorrarEspaciosDelanteYDetrásEnLaReferenciaToolStripMenuItem.Size = New System.Drawing.Size(372, 22)
        Me.BorrarEspaciosDelanteYDetrásEnLaReferenciaToolStripMenuItem.Text = "Borrar espacios delante y detrás en la Referencia"
        '
        'RellenarCampoTemporadaDeProductosToolStripMenuItem
        '
        Me.RellenarCampoTemporadaDeProductosToolStripMenuItem.Image = CType(resources.GetObject("RellenarCampoTemporadaDeProductosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RellenarCampoTemporadaDeProductosToolStripMenuItem.Name = "RellenarCampoTemporadaDeProductosToolStripMenuItem"
        Me.RellenarCampoTemporadaDeProductosToolStripMenuItem.Size = New System.Drawing.Size(372, 22)
        Me.RellenarCampoTemporadaDeProductosToolStripMenuItem.Text = "Rellenar campo Temporada de productos"
        '
        'ReconstrucciónDeAtributosDeProductosToolStripMenuItem
        '
        Me.ReconstrucciónDeAtributosDeProductosToolStripMenuItem.Image = CType(resources.GetObject("ReconstrucciónDeAtributosDeProductosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ReconstrucciónDeAtributosDeProductosToolStripMenuItem.Name = "ReconstrucciónDeAtributosDeProductosToolStripMenuItem"
        Me.ReconstrucciónDeAtributosDeProductosToolStripMenuItem.Size = New System.Drawing.Size(372, 22)
        Me.ReconstrucciónDeAtributosDeProductosToolStripMenuItem.Text = "Reconstrucción de atributos de productos"
        '
        'ReconstrucciónDeCombinacionesEnTicketsToolStripMenuItem
        '
        Me.ReconstrucciónDeCombinacionesEnTicketsToolStripMenuItem.Image = CType(resources.GetObject("ReconstrucciónDeCombinacionesEnTicketsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ReconstrucciónDeCombinacionesEnTicketsToolStripMenuItem.Name = "ReconstrucciónDeCombinacionesEnTicketsToolStripMenuItem"
        Me.ReconstrucciónDeCombinacionesEnTicketsToolStripMenuItem.Size = New System.Drawing.Size(372, 22)
        Me.ReconstrucciónDeCombinacionesEnTicketsToolStripMenuItem.Text = "Reconstrucción de combinaciones en tickets"
        '
        'RepararCombinacionesToolStripMenuItem
        '
        Me.RepararCombinacionesToolStripMenuItem.Name = "RepararCombinacionesToolStripMenuItem"
        Me.RepararCombinacionesToolStripMenuItem.Size = New System.Drawing.Size(372, 22)
        Me.RepararCombinacionesToolStripMenuItem.Text = "Reparar combinaciones"
        Me.RepararCombinacionesToolStripMenuItem.Visible = False
        '
        'RepararCombinacionesToolStripMenuItem1
        '
        Me.RepararCombinacionesToolStripMenuItem1.Image = CType(resources.GetObject("RepararCombinacionesToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.RepararCombinacionesToolStripMenuItem1.Name = "RepararCombinacionesToolStripMenuItem1"
        Me.RepararCombinacionesToolStripMenuItem1.Size = New System.Drawing.Size(372, 22)
        Me.RepararCombinacionesToolStripMenuItem1.Text = "Reparar combinaciones"
        '
        'BorrarAtributosHuérfanosToolStripMenuItem
        '
        Me.BorrarAtributosHuérfanosToolStripMenuItem.Image = CType(resources.GetObject("BorrarAtributosHuérfanosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BorrarAtributosHuérfanosToolStripMenuItem.Name = "BorrarAtributosHuérfanosToolStripMenuItem"
        Me.BorrarAtributosHuérfanosToolStripMenuItem.Size = New System.Drawing.Size(372, 22)
        Me.BorrarAtributosHuérfanosToolStripMenuItem.Text = "Borrar atributos huérfanos"
        '
        'ClientesSumar900000AlCódigoDeClienteusuariosPrestashopToolStripMenuItem
        '
        Me.ClientesSumar900000AlCódigoDeClienteusuariosPrestashopToolStripMenuItem.Image = CType(resources.GetObject("ClientesSumar900000AlCódigoDeClienteusuariosPrestashopToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ClientesSumar900000AlCódigoDeClienteusuariosPrestashopToolStripMenuItem.Name = "ClientesSumar900000AlCódigoDeClienteusuariosPrestashopToolStripMenuItem"
        Me.ClientesSumar900000AlCódigoDeClienteusuariosPrestashopToolStripMenuItem.Size = New System.Drawing.Size(372, 22)
        Me.ClientesSumar900000AlCódigoDeClienteusuariosPrestashopToolStripMenuItem.Text = "Sumar 900.000 al código de cliente (usuarios Prestashop)"
        '
        'ImportaciónDeDatosToolStripMenuItem
        '
        Me.ImportaciónDeDatosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImportaciónDesdeTPVNetToolStripMenuItem, Me.ImportaciónDeClientesYTarjetasDesdeTPVNetToolStripMenuItem, Me.ImportaciónDeAlbaránDeMayoralToolStripMenuItem, Me.ImportaciónDeClientesDesdeArchivoAccesToolStripMenuItem, Me.ImportaciónDeClientesDesdeArchivoExcelToolStripMenuItem, Me.ImportaciónDeProveedoresDesdeArchivoExcelToolStripMenuItem})
        Me.ImportaciónDeDatosToolStripMenuItem.Image = CType(resources.GetObject("ImportaciónDeDatosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportaciónDeDatosToolStripMenuItem.Name = "ImportaciónDeDatosToolStripMenuItem"
        Me.ImportaciónDeDatosToolStripMenuItem.Size = New System.Drawing.Size(372, 22)
        Me.ImportaciónDeDatosToolStripMenuItem.Text = "Importación"
        '
        'ImportaciónDesdeTPVNetToolStripMenuItem
        '
        Me.ImportaciónDesdeTPVNetToolStripMenuItem.Image = CType(resources.GetObject("ImportaciónDesdeTPVNetToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportaciónDesdeTPVNetToolStripMenuItem.Name = "ImportaciónDesdeTPVNetToolStripMenuItem"
        Me.ImportaciónDesdeTPVNetToolStripMenuItem.Size = New System.Drawing.Size(329, 22)
        Me.ImportaciónDesdeTPVNetToolStripMenuItem.Text = "Importación desde TPVNet"
        '
        'ImportaciónDeClientesYTarjetasDesdeTPVNetToolStripMenuItem
        '
        Me.ImportaciónDeClientesYTarjetasDesdeTPVNetToolStripMenuItem.Image = CType(resources.GetObject("ImportaciónDeClientesYTarjetasDesdeTPVNetToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportaciónDeClientesYTarjetasDesdeTPVNetToolStripMenuItem.Name = "ImportaciónDeClientesYTarjetasDesdeTPVNetToolStripMenuItem"
        Me.ImportaciónDeClientesYTarjetasDesdeTPVNetToolStripMenuItem.Size = New System.Drawing.Size(329, 22)
        Me.ImportaciónDeClientesYTarjetasDesdeTPVNetToolStripMenuItem.Text = "Importación de clientes y tarjetas desde TPVNet"
        Me.ImportaciónDeClientesYTarjetasDesdeTPVNetToolStripMenuItem.Visible = False
        '
        'ImportaciónDeAlbaránDeMayoralToolStripMenuItem
        '
        Me.ImportaciónDeAlbaránDeMayoralToolStripMenuItem.Image = CType(resources.GetObject("ImportaciónDeAlbaránDeMayoralToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportaciónDeAlbaránDeMayoralToolStripMenuItem.Name = "ImportaciónDeAlbaránDeMayoralToolStripMenuItem"
        Me.ImportaciónDeAlbaránDeMayoralToolStripMenuItem.Size = New System.Drawing.Size(329, 22)
        Me.ImportaciónDeAlbaránDeMayoralToolStripMenuItem.Text = "Importación de albarán de Mayoral"
        Me.ImportaciónDeAlbaránDeMayoralToolStripMenuItem.Visible = False
        '
        'ImportaciónDeClientesDesdeArchivoAccesToolStripMenuItem
        '
        Me.ImportaciónDeClientesDesdeArchivoAccesToolStripMenuItem.Image = CType(resources.GetObject("ImportaciónDeClientesDesdeArchivoAccesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportaciónDeClientesDesdeArchivoAccesToolStripMenuItem.Name = "ImportaciónDeClientesDesdeArchivoAccesToolStripMenuItem"
        Me.ImportaciónDeClientesDesdeArchivoAccesToolStripMenuItem.Size = New System.Drawing.Size(329, 22)
        Me.ImportaciónDeClientesDesdeArchivoAccesToolStripMenuItem.Text = "Importación de clientes desde archivo Access"
        '
        'ImportaciónDeClientesDesdeArchivoExcelToolStripMenuItem
        '
        Me.ImportaciónDeClientesDesdeArchivoExcelToolStripMenuItem.Image = CType(resources.GetObject("ImportaciónDeClientesDesdeArchivoExcelToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportaciónDeClientesDesdeArchivoExcelToolStripMenuItem.Name = "ImportaciónDeClientesDesdeArchivoExcelToolStripMenuItem"
        Me.ImportaciónDeClientesDesdeArchivoExcelToolStripMenuItem.Size = New System.Drawing.Size(329, 22)
        Me.ImportaciónDeClientesDesdeArchivoExcelToolStripMenuItem.Text = "Importación de clientes desde archivo Excel"
        '
        'ImportaciónDeProveedoresDesdeArchivoExcelToolStripMenuItem
        '
        Me.ImportaciónDeProveedoresDesdeArchivoExcelToolStripMenuItem.Image = CType(resources.GetObject("ImportaciónDeProveedoresDesdeArchivoExcelToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportaciónDeProveedoresDesdeArchivoExcelToolStripMenuItem.Name = "ImportaciónDeProveedoresDesdeArchivoExcelToolStripMenuItem"
        Me.ImportaciónDeProveedoresDesdeArchivoExcelToolStripMenuItem.Size = New System.Drawing.Size(329, 22)
        Me.ImportaciónDeProveedoresDesdeArchivoExcelToolStripMenuItem.Text = "Importación de proveedores desde archivo Excel"
        '
        'GestiónDeTiendasToolStripMenuItem
        '
        Me.GestiónDeTiendasToolStripMenuItem.Image = CType(resources.GetObject("GestiónDeTiendasToolStripMenuItem.Image"), System.Drawing.Image)
        Me.GestiónDeTiendasToolStripMenuItem.Name = "GestiónDeTiendasToolStripMenuItem"
        Me.GestiónDeTiendasToolStripMenuItem.Size = New System.Drawing.Size(372, 22)
        Me.GestiónDeTiendasToolStripMenuItem.Text = "Gestión de tiendas"
        '
        'CrearTablasToolStripMenuItem
        '
        Me.CrearTablasToolStripMenuItem.Image = CType(resources.GetObject("CrearTablasToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CrearTablasToolStripMenuItem.Name = "CrearTablasToolStripMenuItem"
        Me.CrearTablasToolStripMenuItem.Size = New System.Drawing.Size(372, 22)
        Me.CrearTablasToolStripMenuItem.Text = "Crear tablas"
        '
        'ComprobarTablasToolStripMenuItem
        '
        Me.ComprobarTablasToolStripMenuItem.Image = CType(resources.GetObject("ComprobarTablasToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ComprobarTablasToolStripMenuItem.Name = "ComprobarTablasToolStripMenuItem"
        Me.ComprobarTablasToolStripMenuItem.Size = New System.Drawing.Size(372, 22)
        Me.ComprobarTablasToolStripMenuItem.Text = "Comprobar tablas"
        '
        'BorrarBaseDeDatosToolStripMenuItem
        '
        Me.BorrarBaseDeDatosToolStripMenuItem.Image = CType(resources.GetObject("BorrarBaseDeDatosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BorrarBaseDeDatosToolStripMenuItem.Name = "BorrarBaseDeDatosToolStripMenuItem"
        Me.BorrarBaseDeDatosToolStripMenuItem.Size = New System.Drawing.Size(372, 22)
        Me.BorrarBaseDeDatosToolStripMenuItem.Text = "Borrar Base de Datos"
        '
        'ConfiguraciónDeLaBDAToolStripMenuItem
        '
        Me.ConfiguraciónDeLaBDAToolStripMenuItem.Image = CType(resources.GetObject("ConfiguraciónDeLaBDAToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ConfiguraciónDeLaBDAToolStripMenuItem.Name = "ConfiguraciónDeLaBDAToolStripMenuItem"
        Me.ConfiguraciónDeLaBDAToolStripMenuItem.Size = New System.Drawing.Size(372, 22)
        Me.ConfiguraciónDeLaBDAToolStripMenuItem.Text = "Configuración de la BDA"
        Me.ConfiguraciónDeLaBDAToolStripMenuItem.Visible = False
        '
        'CambiosEAN13ToolStripMenuItem
        '
        Me.CambiosEAN13ToolStripMenuItem.Name = "CambiosEAN13ToolStripMenuItem"
        Me.CambiosEAN13ToolStripMenuItem.Size = New System.Drawing.Size(372, 22)
        Me.CambiosEAN13ToolStripMenuItem.Text = "Etiquetas"
        Me.CambiosEAN13ToolStripMenuItem.Visible = False
        '
        'BorrarResiduosDeProductosToolStripMenuItem
        '
        Me.BorrarResiduosDeProductosToolStripMenuItem.Image = CType(resources.GetObject("BorrarResiduosDeProductosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BorrarResiduosDeProductosToolStripMenuItem.Name = "BorrarResiduosDeProductosToolStripMenuItem"
        Me.BorrarResiduosDeProductosToolStripMenuItem.Size = New System.Drawing.Size(372, 22)
        Me.BorrarResiduosDeProductosToolStripMenuItem.Text = "Borrar residuos de productos"
        Me.BorrarResiduosDeProductosToolStripMenuItem.Visible = False
        '
        'ImportarFakeNamesToolStripMenuItem
        '
        Me.ImportarFakeNamesToolStripMenuItem.Name = "ImportarFakeNamesToolStripMenuItem"
        Me.ImportarFakeNamesToolStripMenuItem.Size = New System.Drawing.Size(372, 22)
        Me.ImportarFakeNamesToolStripMenuItem.Text = "Importar fake names"
        Me.ImportarFakeNamesToolStripMenuItem.Visible = False
        '
        'CambioClientesAFakesToolStripMenuItem
        '
        Me.CambioClientesAFakesToolStripMenuItem.Name = "CambioClientesAFakesToolStripMenuItem"
        Me.CambioClientesAFakesToolStripMenuItem.Size = New System.Drawing.Size(372, 22)
        Me.CambioClientesAFakesToolStripMenuItem.Text = "Cambio clientes a fakes"
        Me.CambioClientesAFakesToolStripMenuItem.Visible = False
        '
        'ImportaciónMelybeaToolStripMenuItem
        '
        Me.ImportaciónMelybeaToolStripMenuItem.Name = "ImportaciónMelybeaToolStripMenuItem"
        Me.ImportaciónMelybeaToolStripMenuItem.Size = New System.Drawing.Size(372, 22)
        Me.ImportaciónMelybeaToolStripMenuItem.Text = "Importación Melybea"
        Me.ImportaciónMelybeaToolStripMenuItem.Visible = False
        '
        'QuitarEspaciosEANToolStripMenuItem
        '
        Me.QuitarEspaciosEANToolStripMenuItem.Name = "QuitarEspaciosEANToolStripMenuItem"
        Me.QuitarEspaciosEANToolStripMenuItem.Size = New System.Drawing.Size(372, 22)
        Me.QuitarEspaciosEANToolStripMenuItem.Text = "Quitar espacios EAN"
        Me.QuitarEspaciosEANToolStripMenuItem.Visible = False
        '
        'RealizarCopiaDeSeguridadDeLaBDAToolStripMenuItem
        '
        Me.RealizarCopiaDeSeguridadDeLaBDAToolStripMenuItem.Image = CType(resources.GetObject("RealizarCopiaDeSeguridadDeLaBDAToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RealizarCopiaDeSeguridadDeLaBDAToolStripMenuItem.Name = "RealizarCopiaDeSeguridadDeLaBDAToolStripMenuItem"
        Me.RealizarCopiaDeSeguridadDeLaBDAToolStripMenuItem.Size = New System.Drawing.Size(372, 22)
        Me.RealizarCopiaDeSeguridadDeLaBDAToolStripMenuItem.Text = "Realizar copia de seguridad de la BDA"
        Me.RealizarCopiaDeSeguridadDeLaBDAToolStripMenuItem.Visible = False
        '
        'RestaurarCopiaDeSeguridadDeLaBDAToolStripMenuItem
        '
        Me.RestaurarCopiaDeSeguridadDeLaBDAToolStripMenuItem.Image = CType(resources.GetObject("RestaurarCopiaDeSeguridadDeLaBDAToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RestaurarCopiaDeSeguridadDeLaBDAToolStripMenuItem.Name = "RestaurarCopiaDeSeguridadDeLaBDAToolStripMenuItem"
        Me.RestaurarCopiaDeSeguridadDeLaBDAToolStripMenuItem.Size = New System.Drawing.Size(372, 22)
        Me.RestaurarCopiaDeSeguridadDeLaBDAToolStripMenuItem.Text = "Restaurar copia de seguridad de la BDA"
        Me.RestaurarCopiaDeSeguridadDeLaBDAToolStripMenuItem.Visible = False
        '
        'RealizarCopiaLOCALútilSiNoHayConexiónToolStripMenuItem
        '
        Me.RealizarCopiaLOCALútilSiNoHayConexiónToolStripMenuItem.Image = CType(resources.GetObject("RealizarCopiaLOCALútilSiNoHayConexiónToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RealizarCopiaLOCALútilSiNoHayConexiónToolStripMenuItem.Name = "RealizarCopiaLOCALútilSiNoHayConexiónToolStripMenuItem"
        Me.RealizarCopiaLOCALútilSiNoHayConexiónToolStripMenuItem.Size = New System.Drawing.Size(372, 22)
        Me.RealizarCopiaLOCALútilSiNoHayConexiónToolStripMenuItem.Text = "Realizar copia LOCAL temporal (útil si no hay conexión)"
        Me.RealizarCopiaLOCALútilSiNoHayConexiónToolStripMenuItem.Visible = False
        '
        'ActualizarLasCategoríasEnTiendaToolStripMenuItem
        '
        Me.ActualizarLasCategoríasEnTiendaToolStripMenuItem.Image = CType(resources.GetObject("ActualizarLasCategoríasEnTiendaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ActualizarLasCategoríasEnTiendaToolStripMenuItem.Name = "ActualizarLasCategoríasEnTiendaToolStripMenuItem"
        Me.ActualizarLasCategoríasEnTiendaToolStripMenuItem.Size = New System.Drawing.Size(372, 22)
        Me.ActualizarLasCategoríasEnTiendaToolStripMenuItem.Text = "Actualizar las categorías en tienda"
        '
        'RestablecerCarpetasToolStripMenuItem
        '
        Me.RestablecerCarpetasToolStripMenuItem.Name = "RestablecerCarpetasToolStripMenuItem"
        Me.RestablecerCarpetasToolStripMenuItem.Size = New System.Drawing.Size(372, 22)
        Me.RestablecerCarpetasToolStripMenuItem.Text = "Restablecer carpetas"
        Me.RestablecerCarpetasToolStripMenuItem.Visible = False
        '
        'AyudaToolStripMenuItem
        '
        Me.AyudaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AcercaDeToolStripMenuItem, Me.RegistrarToolStripMenuItem, Me.ConexiónRemotaToolStripMenuItem})
        Me.AyudaToolStripMenuItem.Name = "AyudaToolStripMenuItem"
        Me.AyudaToolStripMenuItem.Size = New System.Drawing.Size(53, 20)
        Me.AyudaToolStripMenuItem.Text = "Ayuda"
        '
        'AcercaDeToolStripMenuItem
        '
        Me.AcercaDeToolStripMenuItem.Image = CType(resources.GetObject("AcercaDeToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AcercaDeToolStripMenuItem.Name = "AcercaDeToolStripMenuItem"
        Me.AcercaDeToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.AcercaDeToolStripMenuItem.Text = "Acerca de ..."
        '
        'RegistrarToolStripMenuItem
        '
        Me.RegistrarToolStripMenuItem.Image = CType(resources.GetObject("RegistrarToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RegistrarToolStripMenuItem.Name = "RegistrarToolStripMenuItem"
        Me.RegistrarToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.RegistrarToolStripMenuItem.Text = "Registrar"
        Me.RegistrarToolStripMenuItem.Visible = False
        '
        'ConexiónRemotaToolStripMenuItem
        '
        Me.ConexiónRemotaToolStripMenuItem.Image = CType(resources.GetObject("ConexiónRemotaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ConexiónRemotaToolStripMenuItem.Name = "ConexiónRemotaToolStripMenuItem"
        Me.ConexiónRemotaToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.ConexiónRemotaToolStripMenuItem.Text = "Conexión remota"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator10, Me.btnSalir, Me.ToolStripSeparator8})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(900, 25)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 25)
        '
        'btnSalir
        '
        Me.btnSalir.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSalir.Image = CType(resources.GetObject("btnSalir.Image"), System.Drawing.Image)
        Me.btnSalir.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(23, 22)
        Me.btnSalir.Text = "ToolStripButton5"
        Me.btnSalir.ToolTipText = "Cerrar aplicación"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 25)
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'Timer2
        '
        Me.Timer2.Interval = 120000
        '
        'PanelGeneral
        '
        Me.PanelGeneral.BackColor = System.Drawing.Color.White
        Me.PanelGeneral.BackgroundImage = CType(resources.GetObject("PanelGeneral.BackgroundImage"), System.Drawing.Image)
        Me.PanelGeneral.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PanelGeneral.Controls.Add(Me.lblVersion)
        Me.PanelGeneral.Controls.Add(Me.lblAviso)
        Me.PanelGeneral.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelGeneral.Location = New System.Drawing.Point(0, 49)
        Me.PanelGeneral.Name = "PanelGeneral"
        Me.PanelGeneral.Size = New System.Drawing.Size(900, 652)
        Me.PanelGeneral.TabIndex = 8
        '
        'lblVersion
        '
        Me.lblVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblVersion.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblVersion.Location = New System.Drawing.Point(52, 31)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(837, 16)
        Me.lblVersion.TabIndex = 9
        Me.lblVersion.Text = "..."
        '
        'lblAviso
        '
        Me.lblAviso.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAviso.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblAviso.Location = New System.Drawing.Point(50, 10)
        Me.lblAviso.Name = "lblAviso"
        Me.lblAviso.Size = New System.Drawing.Size(1142, 16)
        Me.lblAviso.TabIndex = 8
        Me.lblAviso.Text = "..."
        '
        'PictureBox1
        '
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.InitialImage = Nothing
        Me.PictureBox1.Location = New System.Drawing.Point(0, 49)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(900, 652)
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        '
        'EmpresasToolStripMenuItem
        '
        Me.EmpresasToolStripMenuItem.Image = CType(resources.GetObject("EmpresasToolStripMenuItem.Image"), System.Drawing.Image)
        Me.EmpresasToolStripMenuItem.Name = "EmpresasToolStripMenuItem"
        Me.EmpresasToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.EmpresasToolStripMenuItem.Text = "Empresas"
        '
        'TipologíasToolStripMenuItem
        '
        Me.TipologíasToolStripMenuItem.Image = CType(resources.GetObject("TipologíasToolStripMenuItem.Image"), System.Drawing.Image)
        Me.TipologíasToolStripMenuItem.Name = "TipologíasToolStripMenuItem"
        Me.TipologíasToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.TipologíasToolStripMenuItem.Text = "Empresas"
        '
        'frmCaratula
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.AutoSize = False
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(900, 701)
        Me.Controls.Add(Me.PanelGeneral)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.ForeColor = System.Drawing.Color.Teal
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmCaratula"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LorroRex"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.PanelGeneral.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
