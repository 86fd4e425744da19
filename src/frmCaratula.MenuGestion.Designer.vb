Partial Class frmCaratula
    Inherits System.Windows.Forms.Form

    Friend WithEvents ReconstrucciónDeAtributosDeProductosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RenombrarFotosTommyHilfigerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RenombrarFotosDeTiffosiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TarasYDevolucionesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaciónMelybeaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QuitarEspaciosEANToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListadoPorProveedoresToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RealizarCopiaDeSeguridadDeLaBDAToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RestaurarCopiaDeSeguridadDeLaBDAToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PonerReferenciaEnLíneasDeTicketsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColocarTodosLosPreciosConXx99ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GestiónDeFotografíasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GestiónEconómicaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MovimientosDeEfectivoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RealizarCopiaLOCALútilSiNoHayConexiónToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents EnvíoDeSMSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BorrarFotografíasDeProductosInexistentesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BorrarFotografíasInexistentesEnEstaTiendaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BorrarEspaciosDelanteYDetrásEnLaReferenciaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RellenarCampoTemporadaDeProductosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReconstrucciónDeCombinacionesEnTicketsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BorrarProductosQueNoEsténEnLasTiendasToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SincronizarMETASDesdePrestashopToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RellenarPalabrasClaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DescargasFotosDePrestashopToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CrearFotosParaDatosGeneralesDelProductoparaProductosConFotosEnAtributosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActualizarLasCategoríasEnPrestashopToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListadoDeProductosEnPrestashopToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActualizarDescuentosEnPrestashopToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActualizarNombreYMetasEnPrestashopToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
