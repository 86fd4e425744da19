Partial Class EntradaAlbaranes
    Inherits System.Windows.Forms.Form

    Friend WithEvents ImportaciónCóndorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaciónNikeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaciónIpanemaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaciónConverseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaciónAsicsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaciónJomaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ckPrestashop As Syncfusion.Windows.Forms.Tools.CheckBoxAdv
    Friend WithEvents ImportaciónBoboliToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ckIntroducirEnTienda As Syncfusion.Windows.Forms.Tools.CheckBoxAdv
    Friend WithEvents titulo As System.Windows.Forms.ColumnHeader
    Friend WithEvents descrip_corta As System.Windows.Forms.ColumnHeader
    Friend WithEvents descripcion As System.Windows.Forms.ColumnHeader
    Friend WithEvents etiquetas As System.Windows.Forms.ColumnHeader
    Friend WithEvents meta_titulo As System.Windows.Forms.ColumnHeader
    Friend WithEvents meta_descripcion As System.Windows.Forms.ColumnHeader
    Friend WithEvents fotos As System.Windows.Forms.ColumnHeader
    Friend WithEvents ImportaciónNafNafToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaciónCreniToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaciónMdMToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaciónSpagnoloToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaciónJuanaLaLocaAndTheVictoriansToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ckActualizar As Syncfusion.Windows.Forms.Tools.CheckBoxAdv
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ImportaciónDolcePetitconPVPToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaciónSeibeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GradoNicotina As System.Windows.Forms.ColumnHeader
    Friend WithEvents PGVG As System.Windows.Forms.ColumnHeader
    Friend WithEvents Tamanyo As System.Windows.Forms.ColumnHeader
    Friend WithEvents Sabor As System.Windows.Forms.ColumnHeader
    Friend WithEvents ActualizarPVPYCosteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActualizarProveedoresToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Marca As System.Windows.Forms.ColumnHeader
    Friend WithEvents ActualizarDatosDeProductoDesdeEAN13ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActualizaciónDenierToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActualizarStockDesdeReferenciaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonAdv1 As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents ImportaciónTuModaKidsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnOtroIgual As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ArchivoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NuevoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AbrirToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GuardarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GuardarcomoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ImprimirToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VistapreviadeimpresiónToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
