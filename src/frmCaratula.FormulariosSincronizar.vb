' As part of the frmCaratula form, declares WithEvents fields that hold instances of other forms,
' so methods of the class can bind to their events with Handles clauses. Several fields share a
' type, such as Sincronizar or ImportarDatos, so each one holds its own instance with its own
' event binding.
Imports MySql.Data.MySqlClient
Imports System.Data.OleDb

Partial Public Class frmCaratula
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each field is Nothing until it is assigned. Because of WithEvents, assigning a new form
    ''' detaches any Handles-bound handlers from the old instance and attaches them to the new one.
    ''' </summary>
    Private WithEvents f23 As frmEtiquetas
    Private WithEvents f24 As Sincronizar
    Private WithEvents f25 As Traspaso_Stock
    ''' <summary>
    ''' This Sincronizar field is separate from f24, so two instances can exist at once, and a
    ''' Handles clause on one field's events fires only for the instance that field holds.
    ''' </summary>
    Private WithEvents f26 As Sincronizar
    Private WithEvents f27 As Inventario
    Private WithEvents f30 As Pedidos
    Private WithEvents f31 As Sincronizar
    Private WithEvents f32 As ImportarDatos
    Private WithEvents f33 As Gestion_Tiendas
    Private WithEvents f34 As ProductosPrestashop
    Private WithEvents f35 As ImportarDatos
    Private WithEvents f36 As EntradaAlbaranes
    Private WithEvents f37 As Sincronizar
    Private WithEvents f38 As Sincronizar
    Private WithEvents f39 As ImportarDatos
    Private WithEvents f40 As Inventario_Sel
    Private WithEvents f41 As ProductosCategorias
    Private WithEvents f42 As ProductosDesuso
    Private WithEvents f43 As Sincronizar
    Private WithEvents f44 As Sincronizar
    Private WithEvents f45 As Sincronizar
    Private WithEvents f46 As Descuentos
    Private WithEvents f47 As AtributosDesuso

    Private WithEvents f48 As Sincronizar

    Private WithEvents f49 As Sincronizar

    Private WithEvents f50 As Sincronizar

    Private WithEvents f51 As Sincronizar

    Private WithEvents f52 As Sincronizar

    Private WithEvents f53 As Taras

    Private WithEvents f54 As ProductosProveedores

    Private WithEvents f55 As Sincronizar

    Private WithEvents f56 As MovimientosEfectivo

    Private WithEvents f57 As Sincronizar

    Private WithEvents f58 As sms











End Class
