' Holds one reference to each secondary form of frmCaratula, declared WithEvents so methods of
' this class can handle those forms' events through Handles clauses.
Partial Public Class frmCaratula
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each field is Nothing until a form is assigned to it; reassigning a field moves any
    ''' Handles-bound handlers from the old form to the new one.
    ''' </summary>
    Private WithEvents f0 As AcercaDe
    Private WithEvents f1 As Clientes
    Private WithEvents f2 As Proveedores
    Private WithEvents f3 As FormasPago
    Private WithEvents f4 As Parametros

    Private WithEvents f6 As Familias
    Private WithEvents f7 As Ventas
    Private WithEvents f8 As Vendedores

    Private WithEvents f16 As Atributos

    Private WithEvents f17 As frmRegistrar
    Private WithEvents f18 As Productos
    Private WithEvents f19 As Login
    Private WithEvents f20 As Usuarios
    Private WithEvents f21 As EntradaStock
    Private WithEvents f22 As frmEstadisticas
End Class
