Partial Class frmCaratula
    Inherits System.Windows.Forms.Form

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents m_Tablas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnSalir As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents EmpresasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TipologíasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AyudaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AcercaDeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClientesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProveedoresToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FormasDePagoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ParámetrosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ArtículosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FamiliasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuVentas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VendedoresToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MovimientosStockToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EntradaDeStockToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ComposiciónDeArtículosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MetalesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GrabadosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AcabadosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ElaboracionesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SuperficiesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TallasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AtributosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RegistrarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UsuariosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PanelGeneral As System.Windows.Forms.Panel
    Friend WithEvents EstadísticasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UtilidadesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EtiquetasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CambiosEAN13ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PonerPrecioALosAtributosCon000ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BorrarResiduosDeProductosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrestashopToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SincronizarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TraspasoDeStockToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConfiguraciónDeLaBDAToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InventarioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaciónDeDatosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
