Partial Class Ventas
    Inherits System.Windows.Forms.Form

    Friend WithEvents GradientPanel1 As Syncfusion.Windows.Forms.Tools.GradientPanel
    Friend WithEvents btnPlantilla As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents GridControl1 As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents CurrencyTextBox_00 As Syncfusion.Windows.Forms.Tools.CurrencyTextBox
    Friend WithEvents CurrencyTextBox_01 As Syncfusion.Windows.Forms.Tools.CurrencyTextBox
    Friend WithEvents AutoLabel2 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents TextBoxExt_01 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents AutoLabel1 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents TextBoxExt_00 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents btnCategoria1 As CButtonLib.CButton
    Friend WithEvents btnArticulo1 As CButtonLib.CButton
    Friend WithEvents btnCategoria8 As CButtonLib.CButton
    Friend WithEvents btnCategoria7 As CButtonLib.CButton
    Friend WithEvents btnCategoria6 As CButtonLib.CButton
    Friend WithEvents btnCategoria5 As CButtonLib.CButton
    Friend WithEvents btnCategoria4 As CButtonLib.CButton
    Friend WithEvents btnCategoria3 As CButtonLib.CButton
    Friend WithEvents btnCategoria2 As CButtonLib.CButton
    Friend WithEvents btnArticulo16 As CButtonLib.CButton
    Friend WithEvents btnArticulo15 As CButtonLib.CButton
    Friend WithEvents btnArticulo14 As CButtonLib.CButton
    Friend WithEvents btnArticulo13 As CButtonLib.CButton
    Friend WithEvents btnArticulo12 As CButtonLib.CButton
    Friend WithEvents btnArticulo11 As CButtonLib.CButton
    Friend WithEvents btnArticulo10 As CButtonLib.CButton
    Friend WithEvents btnArticulo9 As CButtonLib.CButton
    Friend WithEvents btnArticulo8 As CButtonLib.CButton
    Friend WithEvents btnArticulo7 As CButtonLib.CButton
    Friend WithEvents btnArticulo6 As CButtonLib.CButton
    Friend WithEvents btnArticulo5 As CButtonLib.CButton
    Friend WithEvents btnArticulo4 As CButtonLib.CButton
    Friend WithEvents btnArticulo3 As CButtonLib.CButton
    Friend WithEvents btnArticulo2 As CButtonLib.CButton
    Friend WithEvents btnCategoriasMenos As CButtonLib.CButton
    Friend WithEvents btnArticulosMas As CButtonLib.CButton
    Friend WithEvents btnArticulosMenos As CButtonLib.CButton
    Friend WithEvents btnCategoriasMas As CButtonLib.CButton
    Friend WithEvents btn7 As CButtonLib.CButton
    Friend WithEvents btnPunto As CButtonLib.CButton
    Friend WithEvents btn0 As CButtonLib.CButton
End Class
