Partial Class frmCaratula
    Inherits System.Windows.Forms.Form

    Friend WithEvents CrearArchivosCSVDeProductosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PedidosDePrestashopToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BorrarBaseDeDatosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CrearTablasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ComprobarTablasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaciónDesdeTPVNetToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaciónDeAlbaránDeMayoralToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GestiónDeTiendasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportarFakeNamesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CambioClientesAFakesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelecciónDeProductosParaPrestashopToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaciónDeClientesDesdeArchivoAccesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PonerPuntosQueAcumulaUnProductoIgualASuPrecioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SincronizarActualizacionesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RenombrarFotosDeReferenciaACódigoDeBarrasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaciónDeClientesYTarjetasDesdeTPVNetToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents InventarioporSelecciónToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RenombrarFotosDeMayoralToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClientesSumar900000AlCódigoDeClienteusuariosPrestashopToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RenombrarFotosDeReferenciaACódigoDeBarrasToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RegularizarStockToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RenombrarFotosDePepeJeansToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CambioDeCategoríasDeProductosToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProductosEnDesusoYDuplicidadesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DescuentosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AtributosEnDesusoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblAviso As System.Windows.Forms.Label
    Friend WithEvents ConexiónRemotaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RenombrarFotosDeTuttoPiccoloToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RellenarColoresDeTucTucToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RenombrarFotosDeTucTucToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
