' Declares, for one part of a designer-generated partial Windows Form, its menu items, a version
' label, two ImportarDatos fields, a group of Sincronizar fields and a Boolean flag. Every field
' except the flag is declared WithEvents. Any method in the class with a Handles clause naming one
' of these fields is attached to that field's event when an object is assigned to it. It is
' detached again when the field is reassigned or set to Nothing.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCaratula
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These menu items stay Nothing until the designer's setup code creates them, so a click
    ''' handler cannot fire before then.
    ''' </summary>
    Friend WithEvents RepararCombinacionesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RepararCombinacionesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LimpiarCacheDeProductosEnPrestashopToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BorrarCompletamenteProductosConStockA0ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RenombrarFotosDeIpanemaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaciónDeClientesDesdeArchivoExcelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaciónDeProveedoresDesdeArchivoExcelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RenombrarFotosDeReferenciaColorACódigoDeBarrasEj1234AzulToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RedondearPreciosQueTerminanConXx99ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BorrarAtributosHuérfanosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RenombrarFotsoDeAbelLulaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrevisiónMensualDeVentasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RenombrarFotosDeChiccoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EntradasSalidasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents RenombrarFotosDeReferenciaACódigoDeBarrasSINFILTROToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarcasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CambioDeMarcasDeProductosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DescargarLasFotografíasDePrestashopToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VariasFotosDeProductoEnPrestashopToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActualizarLasCategoríasEnTiendaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RestablecerCarpetasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' One WithEvents statement can list several names, and each name gets the ImportarDatos type.
    ''' Each field starts as Nothing, so any handler bound through Handles only runs once an
    ''' instance is assigned.
    ''' </summary>
    Friend WithEvents f28, f29 As ImportarDatos

    ''' <summary>
    ''' Each of these Sincronizar fields is a separate WithEvents field. Assigning one rebinds only
    ''' the handlers that name that field.
    ''' </summary>
    Friend WithEvents f59, f60 As Sincronizar
    Friend WithEvents f61, f62, f63, f64, f65 As Sincronizar
    Friend WithEvents f66, f67, f68, f69, f70, f71 As Sincronizar
    Friend WithEvents f72, f73, f74, f75 As Sincronizar
    Friend WithEvents f76, f77, f78 As Sincronizar
    Friend WithEvents f85, f86 As Sincronizar

    ''' <summary>
    ''' A Dim at class level is Private, so this flag is visible only inside the class. It starts as
    ''' False until code sets it.
    ''' </summary>
    Dim ES_PRIMERA As Boolean

End Class
