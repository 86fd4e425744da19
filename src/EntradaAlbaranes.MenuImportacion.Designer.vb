Partial Class EntradaAlbaranes
    Inherits System.Windows.Forms.Form

    Friend WithEvents ImportaciónMayoralToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaciónESCollectionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaciónDesigualToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaciónMirandaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaciónDolcePetitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaciónBabyTousToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaciónSpiritToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaciónTucTucToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblRutaProductos As System.Windows.Forms.Label
    Friend WithEvents btnProductos As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents lblRutaPrecios As System.Windows.Forms.Label
    Friend WithEvents btnPrecios As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents PictureLogos As System.Windows.Forms.PictureBox
    Friend WithEvents btnImportar As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents cbAlbaranes As Syncfusion.Windows.Forms.Tools.ComboBoxAdv
    Friend WithEvents BorrarMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NuevoMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BorrarTodosStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaciónPepeJeansToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaciónTuttoPiccoloToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaciónTiffosiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnDetener As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents ImportaciónTommyHilfigerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblTotales As System.Windows.Forms.Label
    Friend WithEvents ImportacionesExcelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaciónExcelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaciónExcelconProveedoresToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaciónExcelWelneLiaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaciónExcelPrestashopToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaciónExcelVeldevikToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaciónProductosMelybeaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VaciarLíneasEnBlancoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaciónAddictedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaciónPumaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaciónLeCoqSportifToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaciónJohnSmithToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaciónAdidasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
