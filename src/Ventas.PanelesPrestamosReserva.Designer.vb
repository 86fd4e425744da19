Partial Class Ventas
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnCerrarPanelUnidades As CButtonLib.CButton
    Friend WithEvents AutoLabel16 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents btnUnidades As CButtonLib.CButton
    Friend WithEvents btnModificarUnidades As CButtonLib.CButton
    Friend WithEvents lblPedidosPendientes As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents btnPuntosEuros As CButtonLib.CButton
    Friend WithEvents PanelMultipleRef As Syncfusion.Windows.Forms.Tools.GradientPanel
    Friend WithEvents ListProds As System.Windows.Forms.ListView
    Friend WithEvents _id As System.Windows.Forms.ColumnHeader
    Friend WithEvents _nombre As System.Windows.Forms.ColumnHeader
    Friend WithEvents _precio As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblRef As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents btnVolverRefs As CButtonLib.CButton
    Friend WithEvents AutoLabel4 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents btnAceptarReferencia As CButtonLib.CButton
    Friend WithEvents btnAlquilerSel As CButtonLib.CButton
    Friend WithEvents btnVentaSel As CButtonLib.CButton
    Friend WithEvents btn_Tarj_Regalo As CButtonLib.CButton
    Friend WithEvents btnVentaTest As CButtonLib.CButton
    Friend WithEvents ckAcumular As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PanelPrestamos As Syncfusion.Windows.Forms.Tools.GradientPanel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lvPrestamos As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnGuardarPrestamo As CButtonLib.CButton
    Friend WithEvents btnCargarPrestamo As CButtonLib.CButton
    Friend WithEvents btnCerrarPanelPrestamos As CButtonLib.CButton
    Friend WithEvents btnPrestamos As CButtonLib.CButton
    Friend WithEvents lblConexionTemporal As System.Windows.Forms.Label
    Friend WithEvents btnStocks As CButtonLib.CButton
    Friend WithEvents lblNproductos As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents AutoLabel17 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents lblTemporada As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents btnAbrirCajon As CButtonLib.CButton
    Friend WithEvents btnCobroEfectivo As CButtonLib.CButton
    Friend WithEvents btnCobroAMEX As CButtonLib.CButton
    Friend WithEvents btnCobroVISA As CButtonLib.CButton
    Friend WithEvents btnCobroVale As CButtonLib.CButton
    Friend WithEvents btnListaReservas As CButtonLib.CButton
    Friend WithEvents PanelListaReserva As Syncfusion.Windows.Forms.Tools.GradientPanel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lvListaReservas As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
End Class
