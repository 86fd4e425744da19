''' <summary>
''' Holds one point-of-sale ticket header, keyed by its barcode, and moves it to and from the
''' tpv_tickets table through the shared connection and command helpers. The constructor either
''' leaves a blank ticket to be filled through the properties and written with GrabarNuevo, or loads
''' the stored row through Leer_Ticket so it can be changed and saved with Grabar. Every database
''' method first calls COMPROBAR_CONEXION and builds its SQL as text, passing string values through
''' TextoSQL. CancelarTicket copies the ticket and its lines into cancelled records and then deletes
''' the originals with Eliminar, so it expects a loaded ticket.
''' </summary>
Public Class clsTickets
#Region "campos"
    Private m_Ticket As Integer
    Private m_Fecha As Date
    Private m_Hora As String
    Private m_Vendedor As String
    Private m_Cliente As String
    Private m_Total As Double
    Private m_Efectivo As Double
    Private m_Tarjeta As Double
    Private m_Vale As Double
    Private m_Paypal As Double
    Private m_TarjetaTienda As Double
    Private m_Devolucion As Double
    Private m_CodigoBarras As String
    Private m_Tienda As String
    Private m_Caja As String
    ''' <summary>
    ''' Kept as an integer and copied to and from the EsAMEX column unchanged.
    ''' </summary>
    Private m_EsAMEX As Integer
    ''' <summary>
    ''' Set only by Leer_Ticket: True when a row with the barcode was found, False when none was. A
    ''' ticket built as new keeps the default False.
    ''' </summary>
    Private m_TicketExistente As Boolean
#End Region
#Region "métodos GET Y SET"
    ReadOnly Property TicketExistente() As Boolean
        Get
            Return m_TicketExistente
        End Get
    End Property

    Property Ticket() As Integer
        Set(ByVal Value As Integer)
            m_Ticket = Value
        End Set
        Get
            Return m_Ticket
        End Get
    End Property
    Property Fecha() As Date
        Set(ByVal Value As Date)
            m_Fecha = Value
        End Set
        Get
            Return m_Fecha
        End Get
    End Property
    Property Hora() As String
        Set(ByVal Value As String)
            m_Hora = Value
        End Set
        Get
            Return m_Hora
        End Get
    End Property
    Property Vendedor() As String
        Set(ByVal Value As String)
            m_Vendedor = Value
        End Set
        Get
            Return m_Vendedor
        End Get
    End Property
    Property Cliente() As String
        Set(ByVal Value As String)
            m_Cliente = Value
        End Set
        Get
            Return m_Cliente
        End Get
    End Property
    Property Total() As Double
        Set(ByVal Value As Double)
            m_Total = Value
        End Set
        Get
            Return m_Total
        End Get
    End Property
    Property Efectivo() As Double
        Set(ByVal Value As Double)
            m_Efectivo = Value
        End Set
        Get
            Return m_Efectivo
        End Get
    End Property
    Property Tarjeta() As Double
        Set(ByVal Value As Double)
            m_Tarjeta = Value
        End Set
        Get
            Return m_Tarjeta
        End Get
    End Property
    Property Vale() As Double
        Set(ByVal Value As Double)
            m_Vale = Value
        End Set
        Get
            Return m_Vale
        End Get
    End Property
    Property Paypal() As Double
        Set(ByVal Value As Double)
            m_Paypal = Value
        End Set
        Get
            Return m_Paypal
        End Get
    End Property
    Property TarjetaTienda() As Double
        Set(ByVal Value As Double)
            m_TarjetaTienda = Value
        End Set
        Get
            Return m_TarjetaTienda
        End Get
    End Property
    Property Devolucion() As Double
        Set(ByVal Value As Double)
            m_Devolucion = Value
        End Set
        Get
            Return m_Devolucion
        End Get
    End Property
    Property CodigoBarras() As String
        Set(ByVal Value As String)
            m_CodigoBarras = Value
        End Set
        Get
            Return m_CodigoBarras
        End Get
    End Property
    Property Tienda() As String
        Set(ByVal Value As String)
            m_Tienda = Value
        End Set
        Get
            Return m_Tienda
        End Get
    End Property
    Property Caja() As String
        Set(ByVal Value As String)
            m_Caja = Value
        End Set
        Get
            Return m_Caja
        End Get
    End Property
    Property EsAMEX() As Integer
        Set(ByVal Value As Integer)
            m_EsAMEX = Value
        End Set
        Get
            Return m_EsAMEX
        End Get
    End Property
#End Region
    ''' <summary>
    ''' With Nuevo True only the barcode is kept and every other field stays at its default. With
    ''' Nuevo False the stored row is read at once, so a read failure comes out of the constructor
    ''' as an ArgumentException.
    ''' </summary>
    Sub New(ByVal vCodigoBarras As String, ByVal Nuevo As Boolean)
        m_CodigoBarras = vCodigoBarras
        If Nuevo Then
        Else
            Leer_Ticket()
        End If
    End Sub

    Private Sub Leer_Ticket()
        Mod_ADO_Utilidades.COMPROBAR_CONEXION()
        Try
            ' The result goes into the shared losDATOS. If the barcode matches several rows, only
            ' the first is used.
            losDATOS = Mod_ADO_Utilidades.DATOS_TABLA("SELECT * FROM tpv_tickets WHERE CodigoBarras = '" & TextoSQL(m_CodigoBarras) & "'")
            If losDATOS.Tables(0).Rows.Count > 0 Then
                Dim row As DataRow = losDATOS.Tables(0).Rows(0)
                ' Each CType throws on a NULL column, so a row whose Cliente is NULL, for example,
                ' makes the whole read fail through the Catch below.
                m_Ticket = CType(row("Ticket"), Integer)
                m_Fecha = CType(row("Fecha"), Date)
                m_Hora = CType(row("Hora"), String)
                m_Vendedor = CType(row("Vendedor"), String)
                m_Cliente = CType(row("Cliente"), String)
                m_Total = CType(row("Total"), Double)
                m_Efectivo = CType(row("Efectivo"), Double)
                m_Tarjeta = CType(row("Tarjeta"), Double)
                m_Vale = CType(row("Vale"), Double)
                m_Paypal = CType(row("Paypal"), Double)
                m_TarjetaTienda = CType(row("TarjetaTienda"), Double)
                m_Devolucion = CType(row("Devolucion"), Double)
                m_CodigoBarras = CType(row("CodigoBarras"), String)
                m_Tienda = CType(row("Tienda"), String)
                m_Caja = CType(row("Caja"), String)
                m_EsAMEX = CType(row("EsAMEX"), Integer)
                m_TicketExistente = True
            Else
                m_TicketExistente = False
            End If
            Exit Sub
        Catch ex As Exception
            ' Any failure, such as a missing column or a failed cast, keeps whatever fields were
            ' already assigned and reaches the caller only as this ArgumentException with a fixed
            ' message.
            Dim ex2 As New ArgumentException("Error de lectura : ")
            Throw ex2
        Finally

        End Try
    End Sub
    Public Sub Grabar()
        Mod_ADO_Utilidades.COMPROBAR_CONEXION()
        Try
            ' Rewrites every stored column except CodigoBarras, Tienda and Caja for the row with
            ' this barcode. Numbers go in unquoted through MySqlNumero and the date goes through
            ' FechaMySQL. If no row matches, the statement changes nothing and raises no error.
            sqlCadena = "UPDATE tpv_tickets FIELDS SET Ticket='" & m_Ticket & "',Fecha='" & Mod_Inicial.FechaMySQL(m_Fecha) & "',Hora='" & TextoSQL(m_Hora) & "',Vendedor='" & TextoSQL(m_Vendedor) & "',Cliente='" & TextoSQL(m_Cliente) & "',Total=" & MySqlNumero(m_Total) & ",Efectivo=" & MySqlNumero(m_Efectivo) & ",Tarjeta=" & MySqlNumero(m_Tarjeta) & ",Vale=" & MySqlNumero(m_Vale) & ",Paypal=" & MySqlNumero(m_Paypal) & ",TarjetaTienda=" & MySqlNumero(m_TarjetaTienda) & ",Devolucion=" & MySqlNumero(m_Devolucion) & ",EsAmex=" & m_EsAMEX & " WHERE CodigoBarras='" & TextoSQL(m_CodigoBarras) & "'"
            ' A new command on the shared connection is stored in the shared dbCommand, which
            ' Eliminar later reuses as it is.
            dbCommand = dbConnection.CreateCommand
            dbCommand.CommandText = sqlCadena
            dbCommand.ExecuteNonQuery()

        Catch ex As Exception
            Dim ex2 As New ArgumentException("Error de actualización : ")
            Throw ex2
        End Try
    End Sub
    Public Sub Eliminar()
        COMPROBAR_CONEXION()
        Try
            ' Reuses the shared dbCommand without creating one, so a command must already exist
            ' from an earlier call such as Grabar or GrabarNuevo. Lines are deleted first, then
            ' the header, and both deletes filter by the global nTienda rather than this ticket's
            ' m_Tienda. The two deletes run without a transaction, so a failure on the second
            ' leaves the header with its lines already gone.
            dbCommand.CommandText = "DELETE FROM tpv_tickets_lineas WHERE BarrasTicket= '" & TextoSQL(m_CodigoBarras) & "' AND Tienda= '" & TextoSQL(nTienda) & "'"
            dbCommand.ExecuteNonQuery()

            ' Lets the window process pending messages between the two deletes.
            Application.DoEvents()

            dbCommand.CommandText = "DELETE FROM tpv_tickets WHERE CodigoBarras= '" & TextoSQL(m_CodigoBarras) & "' AND Tienda= '" & TextoSQL(nTienda) & "'"
            dbCommand.ExecuteNonQuery()

        Catch ex As Exception
            Dim ex2 As New ArgumentException("Error de eliminación de registro : ")
            Throw ex2
        End Try
    End Sub
    Public Sub GrabarNuevo()
        Mod_ADO_Utilidades.COMPROBAR_CONEXION()
        Try
            ' The insert and the update share one transaction, so the row appears only with all
            ' its fields, and a failure in either step rolls both back.
            dbTrans = dbConnection.BeginTransaction()
            dbCommand = dbConnection.CreateCommand()
            dbCommand.Transaction = dbTrans
            dbCommand.CommandType = CommandType.Text
            ' Only the barcode is set here. The UPDATE below fills the other columns of this new
            ' row inside the same transaction.
            dbCommand.CommandText = "INSERT INTO tpv_tickets SET Codigobarras='" & TextoSQL(m_CodigoBarras) & "'"
            dbCommand.ExecuteNonQuery()
        Catch ex As Exception
            ' A duplicate key (SQL state 23000) is treated as a duplicate barcode. Any failure here
            ' rolls back the transaction and returns without throwing, so the caller gets no
            ' exception and no ticket is written.
            If EsClaveDuplicada(ex) Then
                MessageBox.Show("Ticket duplicado. No se guardarán los datos", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error) 'duplicado
            Else
                MessageBox.Show("Error grabando. No se guardarán los datos", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error) 'ojo al error
            End If
            dbTrans.Rollback()
            Exit Sub
        End Try

        Try
            ' Unlike Grabar, this also writes Tienda and Caja, taken from the global nTienda and
            ' nCaja rather than the m_Tienda and m_Caja fields.
            sqlCadena = "UPDATE tpv_tickets FIELDS SET Ticket='" & m_Ticket & "',Fecha='" & Mod_Inicial.FechaMySQL(m_Fecha) & "',Hora='" & TextoSQL(m_Hora) & "',Vendedor='" & TextoSQL(m_Vendedor) & "',Cliente='" & TextoSQL(m_Cliente) & "',Total=" & MySqlNumero(m_Total) & ",Efectivo=" & MySqlNumero(m_Efectivo) & ",Tarjeta=" & MySqlNumero(m_Tarjeta) & ",Vale=" & MySqlNumero(m_Vale) & ",Paypal=" & MySqlNumero(m_Paypal) & ",TarjetaTienda=" & MySqlNumero(m_TarjetaTienda) & ",Devolucion=" & MySqlNumero(m_Devolucion) & ",Tienda='" & TextoSQL(nTienda) & "',Caja='" & TextoSQL(nCaja) & "',EsAmex=" & m_EsAMEX & " WHERE CodigoBarras='" & TextoSQL(m_CodigoBarras) & "'"
            dbCommand.CommandText = sqlCadena
            dbCommand.ExecuteNonQuery()
            ' Commits only after both statements have succeeded.
            dbTrans.Commit()

        Catch ex As Exception
            ' Unlike the insert step, a failure here is passed to the caller as an exception after
            ' the rollback.
            dbTrans.Rollback()
            Dim ex2 As New ArgumentException("Error de grabación nuevo registro : ")
            Throw ex2
        Finally
        End Try
    End Sub
    Public Sub CancelarTicket()
        Dim nCantidad As Integer
        Dim miLineaCancelada As clsTicketsLineaCancelados
        Dim miTicketCancelado As clsTicketsCancelados
        Dim lDatos2 As DataSet

        ' Lines are matched by the ticket barcode and the global nTienda, and are copied in Linea
        ' order.
        lDatos2 = DATOS_TABLA("SELECT * FROM tpv_tickets_lineas WHERE BarrasTicket= '" & TextoSQL(m_CodigoBarras) & "' AND Tienda= '" & TextoSQL(nTienda) & "' ORDER BY Linea")
        If lDatos2.Tables(0).Rows.Count > 0 Then
            For Each row In lDatos2.Tables(0).Rows
                ' row is late-bound, so each column value is converted to the type of the target
                ' property when it is assigned.
                miLineaCancelada = New clsTicketsLineaCancelados(m_CodigoBarras, row("Linea"), True)
                miLineaCancelada.BarrasTicket = row("BarrasTicket")
                miLineaCancelada.Ticket = row("Ticket")
                miLineaCancelada.Linea = row("Linea")
                miLineaCancelada.Fecha = row("Fecha")
                miLineaCancelada.Cliente = row("Cliente")
                miLineaCancelada.CodigoBarras = row("CodigoBarras")
                miLineaCancelada.CodigoArticulo = row("CodigoArticulo")
                miLineaCancelada.Referencia = row("Referencia")
                miLineaCancelada.Descripcion = row("Descripcion")
                miLineaCancelada.Familia = row("Familia")
                miLineaCancelada.Proveedor = row("Proveedor")
                miLineaCancelada.Coste = row("Coste")
                miLineaCancelada.TipoIVA = row("TipoIVA")
                miLineaCancelada.PVP = row("PVP")
                miLineaCancelada.Cantidad = row("Cantidad")
                miLineaCancelada.PrecioVenta = row("PrecioVenta")
                miLineaCancelada.Descuento = row("Descuento")

                'NUEVO CAMPO ID Y COMBINACION PARA CONTROL DEL STOCK
                miLineaCancelada.Id = row("Id")
                miLineaCancelada.IdCombinacion = row("Id_combinacion")

                'Añadido Tienda/Caja 28-10-2014
                miLineaCancelada.Tienda = row("Tienda")
                miLineaCancelada.Caja = row("Caja")

                miLineaCancelada.GrabarNuevo()

                ' Each line is saved as cancelled before this call. ACTUALIZAR_STOCK receives the
                ' negated quantity, so a line with Cantidad 3 passes -3 for its barcode in store
                ' nTienda.
                ACTUALIZAR_STOCK(row("CodigoBarras"), -row("Cantidad"), False, nTienda)
                miLineaCancelada = Nothing
            Next
        End If
        lDatos2 = Nothing

        ' Header values come from this object's fields, so the ticket should have been loaded with
        ' Nuevo False. A ticket built as new would copy default values.
        miTicketCancelado = New clsTicketsCancelados(m_CodigoBarras, True)
        miTicketCancelado.CodigoBarras = m_CodigoBarras
        miTicketCancelado.Ticket = m_Ticket
        miTicketCancelado.Fecha = m_Fecha
        miTicketCancelado.Hora = m_Hora
        miTicketCancelado.Vendedor = m_Vendedor
        miTicketCancelado.Cliente = m_Cliente
        miTicketCancelado.Total = m_Total
        miTicketCancelado.Efectivo = m_Efectivo
        miTicketCancelado.Tarjeta = m_Tarjeta
        miTicketCancelado.Vale = m_Vale
        miTicketCancelado.Paypal = m_Paypal
        miTicketCancelado.TarjetaTienda = m_TarjetaTienda
        miTicketCancelado.Devolucion = m_Devolucion
        ' Tienda and Caja here come from the loaded fields, not from the global nTienda and nCaja
        ' used for the lines.
        miTicketCancelado.Tienda = m_Tienda
        miTicketCancelado.Caja = m_Caja
        miTicketCancelado.EsAMEX = m_EsAMEX
        miTicketCancelado.GrabarNuevo()

        miTicketCancelado = Nothing

        ' The originals are deleted last, so an exception from any earlier copy or stock call
        ' leaves the ticket and its lines in place.
        Eliminar()

    End Sub

    'Escapa un texto para usarlo entre comillas en una sentencia MySQL
    Private Shared Function TextoSQL(ByVal valor As String) As String
        ' Nothing is returned unchanged, and concatenating it in VB gives an empty string in the
        ' SQL.
        If valor Is Nothing Then Return valor
        ' Backslashes are doubled, then single quotes are doubled: O'Brien\A becomes O''Brien\\A.
        Return valor.Replace("\", "\\").Replace("'", "''")
    End Function

End Class
