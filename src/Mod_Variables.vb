' Holds the application-wide state shared by all modules: one ODBC connection, command and
' transaction, store and till settings, tax rates, display formats, and the store database
' settings and notices that Comprobar_Licencia fills in.
Imports System
Imports System.Data
Imports System.Data.Odbc
Module Mod_Variables

    Friend dbConnection As OdbcConnection
    ''' <summary>
    ''' Comprobar_Seguridad runs SQL through this command without creating it, so it must be set up
    ''' first.
    ''' </summary>
    Friend dbCommand As OdbcCommand
    Friend dbTrans As OdbcTransaction
    Friend losDATOS As Object = New DataSet
    Friend sqlCadena As String
    Friend IPServidor As String
    Friend cod_LANG As Integer
    Friend nTienda As String
    Friend nCaja As String
    Friend FlagErrorConexion As Boolean
    Friend ImpresoraActiva As String
    Friend IdUsuario As Integer
    Friend TipoUsuario As Integer
    Friend nCopiasVale As Integer
    Friend nCopiasConTarjeta As Integer
    ''' <summary>
    ''' Each array has six entries, indices 0 to 5.
    ''' </summary>
    Friend TxcIVA(5) As Double
    Friend TxcRe(5) As Double
    Friend EurosPuntos As Double
    Friend DominioTienda As String
    Friend BaseDeDatos As String
    Friend IPBDA As String
    Friend PuertoBDA As String
    Friend UsuarioBDA As String
    Friend PasswordBDA As String
    Friend IDMarca As String
    Friend FotoPrestashop As String
    Friend FlagReentrada As Integer
    ''' <summary>
    ''' When True, Comprobar_Licencia uses the registry expiry and a local database instead of the
    ''' control server.
    ''' </summary>
    Friend FlagSeguridadLocal As Boolean
    Friend flagOcultarAlquiler As Boolean
    Friend LineasCSV As Integer
    Friend TicketDePrestashop As Integer
    Friend TextoAviso As String
    Friend VersionDisponible As String
    Friend CabeceraTienda As String
    Friend RefEnVentas As Integer
    Friend ConexionLocalActiva As Boolean
    Friend TicketDoble As Integer
    Friend TemporadaActual As String
    Friend IdiomaTicket As String
    ''' <summary>
    ''' The zero after the decimal point forces two decimal places, so 1.5 shows as 1.50; Formato3
    ''' gives three.
    ''' </summary>
    Friend Formato2 As String = "#0.#0"
    Friend Formato2mil As String = "#,0.#0"
    Friend Formato3 As String = "#0.##0"
    Friend PrefijoBDAPS As String
    Friend NumLicencia As String
    Friend MarcaTienda As String
    Friend MarcasEnVentas As Integer
    Friend RedondearDTO As Boolean
    Friend TipoTarjeta As Integer

End Module
