''' <summary>
''' Creado 07/2014
''' Gestiona las líneas de los tickets
''' Incluyendo todas las funciones de lectura, actualización y borrado
''' </summary>
Public Class clsTicketsLinea


#Region "Declaraciones"

    ''' <summary>
    ''' Together with m_BarrasTicket, m_Linea identifies the row in every query. m_Ticket is only
    ''' written as a column and is never used as a filter.
    ''' </summary>
    Private m_Ticket As Integer, m_Linea As Integer
    Private m_Fecha As Date
    Private m_Cliente As String
    Private m_CodigoBarras As String
    Private m_CodigoArticulo As String
    Private m_Referencia As String
    Private m_Descripcion As String
    Private m_Familia As String
    Private m_Proveedor As String
    Private m_Coste As Double
    Private m_TipoIva As Integer
    Private m_PVP As Double
    Private m_Cantidad As Double
    Private m_PrecioVenta As Double
    Private m_Descuento As Double

    ''' <summary>
    ''' Every WHERE clause and the insert use this value together with m_Linea.
    ''' </summary>
    Private m_BarrasTicket As String 'Sustituye a la clave principal Ticket

    ''' <summary>
    ''' m_IdCombinacion is read from and written to the column Id_combinacion.
    ''' </summary>
    Private m_Id As Integer, m_IdCombinacion As Integer

    ''' <summary>
    ''' Leer_Linea fills both fields, but Grabar never writes them. GrabarNuevo writes nTienda and
    ''' nCaja instead.
    ''' </summary>
    Private m_Tienda As String, m_Caja As String

#End Region

    ''' <summary>
    ''' Nuevo False loads the line at once. If no row matches, the fields keep their defaults and no
    ''' flag records this. clsTicketsCancelados, by contrast, exposes TicketExistente.
    ''' </summary>
    Public Sub New(ByVal vBarrasTicket As String, ByVal vLinea As Integer, ByVal Nuevo As Boolean)


        m_BarrasTicket = vBarrasTicket
        m_Linea = vLinea

        If Nuevo = True Then

        Else
            Leer_Linea()
        End If
    End Sub

#Region "Propiedades"

    ''' <summary>
    ''' Sustituye a la clave principal Ticket
    ''' </summary>
    Public Property BarrasTicket As String
        Get
            Return m_BarrasTicket
        End Get
        Set(value As String)
            m_BarrasTicket = value
        End Set
    End Property

    Public Property Ticket As Integer
        Get
            Return m_Ticket
        End Get
        Set(value As Integer)
            m_Ticket = value
        End Set
    End Property

    Public Property Linea As Integer
        Get
            Return m_Linea
        End Get
        Set(value As Integer)
            m_Linea = value
        End Set
    End Property

    Public Property Fecha As Date
        Get
            Return m_Fecha
        End Get
        Set(value As Date)
            m_Fecha = value
        End Set
    End Property

    Public Property Cliente As String
        Get
            Return m_Cliente
        End Get
        Set(value As String)
            m_Cliente = value
        End Set
    End Property


    Public Property CodigoBarras As String
        Get
            Return m_CodigoBarras
        End Get
        Set(value As String)
            m_CodigoBarras = value
        End Set
    End Property

    Public Property CodigoArticulo As String
        Get
            Return m_CodigoArticulo
        End Get
        Set(value As String)
            m_CodigoArticulo = value
        End Set
    End Property

    Public Property Referencia As String
        Get
            Return m_Referencia
        End Get
        Set(value As String)
            m_Referencia = value
        End Set
    End Property

    Public Property Descripcion As String
        Get
            Return m_Descripcion
        End Get
        Set(value As String)
            m_Descripcion = value
        End Set
    End Property

    Public Property Familia As String
        Get
            Return m_Familia
        End Get
        Set(value As String)
            m_Familia = value
        End Set
    End Property

    Public Property Proveedor As String
        Get
            Return m_Proveedor
        End Get
        Set(value As String)
            m_Proveedor = value
        End Set
    End Property

    Public Property Coste As Double
        Get
            Return m_Coste
        End Get
        Set(value As Double)
            m_Coste = value
        End Set
    End Property

    Public Property TipoIVA As Integer
        Get
            Return m_TipoIva
        End Get
        Set(value As Integer)
            m_TipoIva = value
        End Set
    End Property

    Public Property PVP As Double
        Get
            Return m_PVP
        End Get
        Set(value As Double)
            m_PVP = value
        End Set
    End Property

    Public Property Cantidad As Double
        Get
            Return m_Cantidad
        End Get
        Set(value As Double)
            m_Cantidad = value
        End Set
    End Property

    Public Property PrecioVenta As Double
        Get
            Return m_PrecioVenta
        End Get
        Set(value As Double)
            m_PrecioVenta = value
        End Set
    End Property

    Public Property Descuento As Double
        Get
            Return m_Descuento
        End Get
        Set(value As Double)
            m_Descuento = value
        End Set
    End Property

    Public Property Id As Integer
        Get
            Return m_Id
        End Get
        Set(value As Integer)
            m_Id = value
        End Set
    End Property

    Public Property IdCombinacion As Integer
        Get
            Return m_IdCombinacion
        End Get
        Set(value As Integer)
            m_IdCombinacion = value
        End Set
    End Property

    Public Property Tienda As String
        Get
            Return m_Tienda
        End Get
        Set(value As String)
            m_Tienda = value
        End Set
    End Property

    Public Property Caja As String
        Get
            Return m_Caja
        End Get
        Set(value As String)
            m_Caja = value
        End Set
    End Property

#End Region

#Region "Lectura, Actualización y Eliminación"

    ''' <summary>
    ''' This is a private copy of the same helper in clsTicketsCancelados. Nothing becomes an empty
    ''' string; any other value is escaped by MySqlHelper.EscapeString before being placed between
    ''' quotes.
    ''' </summary>
    Private Shared Function SqlTexto(ByVal valor As String) As String
        If valor Is Nothing Then Return ""
        Return MySql.Data.MySqlClient.MySqlHelper.EscapeString(valor)
    End Function

    ''' <summary>
    ''' Lee los datos de una línea de ticket
    ''' </summary>
    Private Sub Leer_Linea()
        Try
            'Busca la línea de ese ticket

            losDATOS = DATOS_TABLA("SELECT * FROM tpv_tickets_lineas WHERE BarrasTicket = '" & SqlTexto(m_BarrasTicket) & "' AND Linea= " & m_Linea)
            ' Only the first row is used. When no row matches, nothing is changed and no exception
            ' is raised.
            If losDATOS.Tables(0).Rows.Count > 0 Then
                Dim datarow As DataRow
                datarow = losDATOS.Tables(0).Rows(0)

                ' The key fields are overwritten with the stored values, so the object reflects
                ' the row that was actually found.
                m_BarrasTicket = datarow("BarrasTicket")

                m_Ticket = datarow("Ticket")
                m_Linea = datarow("Linea")
                m_Fecha = datarow("Fecha")
                m_Cliente = datarow("Cliente")
                m_CodigoBarras = datarow("CodigoBarras")
                m_CodigoArticulo = datarow("CodigoArticulo")
                m_Referencia = datarow("Referencia")
                m_Descripcion = datarow("Descripcion")
                m_Familia = datarow("Familia")
                m_Proveedor = datarow("Proveedor")
                m_Coste = datarow("Coste")
                ' If the stored value has a fraction, VB's implicit conversion to Integer rounds
                ' it to the nearest even number on .5: 10.5 gives 10 and 11.5 gives 12.
                m_TipoIva = datarow("TipoIVA")
                m_PVP = datarow("PVP")
                m_Cantidad = datarow("Cantidad")
                m_PrecioVenta = datarow("PrecioVenta")
                m_Descuento = datarow("Descuento")

                m_Id = datarow("Id")
                m_IdCombinacion = datarow("Id_combinacion")

                m_Tienda = datarow("Tienda")
                m_Caja = datarow("Caja")

            End If

        Catch ex As Exception
            ' Any read or cast failure, such as DBNull in a column, is replaced by this
            ' ArgumentException without the original exception.
            Dim ae As New ArgumentException("Error de lectura : ")
            Throw ae
        Finally


        End Try

    End Sub 'LEER

    ''' <summary>
    ''' This updates the row matching BarrasTicket and Linea. If no row matches, nothing changes and
    ''' no error is raised. Tienda and Caja are not written. No transaction is used, so the
    ''' statement takes effect on its own.
    ''' </summary>
    Public Sub Grabar()
        COMPROBAR_CONEXION()
        Try


            ' Crear el comando.
            sqlCadena = "UPDATE tpv_tickets_lineas FIELDS SET " & _
            "Ticket='" & m_Ticket & _
            "',Fecha='" & FechaMySQL(m_Fecha) & _
            "',Cliente='" & SqlTexto(m_Cliente) & _
            "',CodigoBarras='" & SqlTexto(m_CodigoBarras) & _
            "',CodigoArticulo='" & SqlTexto(m_CodigoArticulo) & _
            "',Referencia='" & SqlTexto(m_Referencia) & _
            "',Descripcion='" & SqlTexto(m_Descripcion) & _
            "',Familia='" & SqlTexto(m_Familia) & _
            "',Proveedor='" & SqlTexto(m_Proveedor) & _
            "',Coste=" & MySqlNumero(m_Coste) & _
            ",TipoIVA=" & m_TipoIva & _
            ",PVP=" & MySqlNumero(m_PVP) & _
            ",Cantidad=" & MySqlNumero(m_Cantidad) & _
            ",PrecioVenta=" & MySqlNumero(m_PrecioVenta) & _
            ",Descuento=" & MySqlNumero(m_Descuento) & _
            ",Id=" & m_Id & _
            ",Id_combinacion=" & m_IdCombinacion & _
            " WHERE BarrasTicket='" & SqlTexto(m_BarrasTicket) & "' AND Linea=" & m_Linea

            ' The new command has no Transaction, so it does not join any transaction a
            ' GrabarNuevo call may have left open.
            dbCommand = dbConnection.CreateCommand()
            dbCommand.CommandText = sqlCadena
            dbCommand.ExecuteNonQuery()

        Catch ex As Exception
            Dim ae As New ArgumentException("Error de actualización : ")
            Throw ae

        Finally


        End Try

    End Sub


    Public Sub Eliminar()

        MsgBox("función no programada")

    End Sub

    ''' <summary>
    ''' The save runs in two steps inside one transaction. The key pair is inserted first, then the
    ''' remaining columns are written by UPDATE. Unlike clsTicketsCancelados, an insert failure
    ''' gives the same generic message whether or not it is a duplicate line. That failure does not
    ''' raise an exception, so the caller carries on as if the save had worked.
    ''' </summary>
    Public Sub GrabarNuevo()
        COMPROBAR_CONEXION()

        Try
            ' Inicializar transacción.
            dbTrans = dbConnection.BeginTransaction()

            dbCommand = dbConnection.CreateCommand()
            dbCommand.Transaction = dbTrans
            dbCommand.CommandType = CommandType.Text
            dbCommand.CommandText = "INSERT INTO tpv_tickets_lineas SET BarrasTicket='" & SqlTexto(BarrasTicket) & "',Linea=" & m_Linea

            dbCommand.ExecuteNonQuery()

        Catch ex As Exception
            ' The user sees the message, but no exception reaches the caller.
            MessageBox.Show("Error grabando. No se guardarán los datos", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' This rollback runs only after the modal message is closed.
            dbTrans.Rollback()
            Exit Sub
        End Try

        Try
            ' Crear el comando de actualización
            sqlCadena = "UPDATE tpv_tickets_lineas FIELDS SET " & _
            "Ticket='" & m_Ticket & _
            "',Fecha='" & FechaMySQL(m_Fecha) & _
            "',Cliente='" & SqlTexto(m_Cliente) & _
            "',CodigoBarras='" & SqlTexto(m_CodigoBarras) & _
            "',CodigoArticulo='" & SqlTexto(m_CodigoArticulo) & _
            "',Referencia='" & SqlTexto(m_Referencia) & _
            "',Descripcion='" & SqlTexto(m_Descripcion) & _
            "',Familia='" & SqlTexto(m_Familia) & _
            "',Proveedor='" & SqlTexto(m_Proveedor) & _
            "',Coste=" & MySqlNumero(m_Coste) & _
            ",TipoIVA=" & m_TipoIva & _
            ",PVP=" & MySqlNumero(m_PVP) & _
            ",Cantidad=" & MySqlNumero(m_Cantidad) & _
            ",PrecioVenta=" & MySqlNumero(m_PrecioVenta) & _
            ",Descuento=" & MySqlNumero(m_Descuento) & _
            ",Id=" & m_Id & _
            ",Id_combinacion=" & m_IdCombinacion & _
            ",Tienda='" & SqlTexto(nTienda) & _
            "',Caja='" & SqlTexto(nCaja) & _
            "' WHERE BarrasTicket='" & SqlTexto(m_BarrasTicket) & "' AND Linea=" & m_Linea


            ' The command object from the insert step is reused, so this UPDATE runs inside the
            ' same transaction.
            dbCommand.CommandText = sqlCadena
            dbCommand.ExecuteNonQuery()

            ' Commit.
            dbTrans.Commit()

        Catch ex As Exception

            ' The rollback also discards the key row inserted in the first step, so no line is
            ' left holding only its key.
            dbTrans.Rollback()
            Dim ae As New ArgumentException("Error de grabación nuevo registro : ")
            Throw ae

        Finally


        End Try
    End Sub
#End Region


End Class
