''' <summary>
''' Holds one row of tpv_tickets_cancelados, identified by its bar code string. With Nuevo False the
''' constructor loads that row at once through Leer_Ticket, and TicketExistente records whether the
''' row was found; with Nuevo True nothing is read and the caller fills the properties. Grabar
''' rewrites an existing row from the fields. GrabarNuevo first inserts a row holding only the bar
''' code, then fills it with one UPDATE, all inside one transaction. Every statement is built by
''' concatenation (text through SqlTexto, dates through FechaMySQL, amounts through MySqlNumero) and
''' runs on the shared dbConnection, dbCommand and dbTrans variables, which both ticket classes
''' reuse, so two saves must not run at the same time.
''' </summary>
Public Class clsTicketsCancelados

#Region "Declaraciones"

    Private m_Ticket As Integer
    Private m_Fecha As Date, m_Hora As String, m_Vendedor As String, m_Cliente As String
    Private m_Total As Double, m_Efectivo As Double, m_Tarjeta As Double, m_Vale As Double, m_Paypal As Double, m_TarjetaTienda As Double, m_Devolucion As Double
    Private m_CodigoBarras As String
    ''' <summary>
    ''' EsAMEX is kept as an Integer and written unquoted, straight from Integer to text.
    ''' </summary>
    Private m_Tienda As String, m_Caja As String, m_EsAMEX As Integer

    ''' <summary>
    ''' Only Leer_Ticket sets this flag. An object built with Nuevo True keeps the Boolean default
    ''' False.
    ''' </summary>
    Private m_TicketExistente As Boolean

#End Region

    ''' <summary>
    ''' The bar code is the key of every query this object runs. Nuevo False reads immediately and
    ''' can throw the ArgumentException raised by Leer_Ticket. A bar code with no row is not an
    ''' error; it only leaves TicketExistente False.
    ''' </summary>
    Public Sub New(ByVal vCodigoBarras As String, ByVal Nuevo As Boolean)


        m_CodigoBarras = vCodigoBarras


        If Nuevo = True Then

        Else
            Leer_Ticket()
        End If
    End Sub

#Region "Propiedades"

    Public Property Ticket As Integer
        Get
            Return m_Ticket
        End Get
        Set(value As Integer)
            m_Ticket = value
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

    Public Property Hora As String
        Get
            Return m_Hora
        End Get
        Set(value As String)
            m_Hora = value
        End Set
    End Property

    Public Property Vendedor As String
        Get
            Return m_Vendedor
        End Get
        Set(value As String)
            m_Vendedor = value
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

    Public Property Total As Double
        Get
            Return m_Total
        End Get
        Set(value As Double)
            m_Total = value
        End Set
    End Property

    Public Property Efectivo As Double
        Get
            Return m_Efectivo
        End Get
        Set(value As Double)
            m_Efectivo = value
        End Set
    End Property

    Public Property Tarjeta As Double
        Get
            Return m_Tarjeta
        End Get
        Set(value As Double)
            m_Tarjeta = value
        End Set
    End Property

    Public Property Vale As Double
        Get
            Return m_Vale
        End Get
        Set(value As Double)
            m_Vale = value
        End Set
    End Property

    Public Property Paypal As Double
        Get
            Return m_Paypal
        End Get
        Set(value As Double)
            m_Paypal = value
        End Set
    End Property

    Public Property TarjetaTienda As Double
        Get
            Return m_TarjetaTienda
        End Get
        Set(value As Double)
            m_TarjetaTienda = value
        End Set
    End Property

    Public Property Devolucion As Double
        Get
            Return m_Devolucion
        End Get
        Set(value As Double)
            m_Devolucion = value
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

    Public Property EsAMEX As Integer
        Get
            Return m_EsAMEX
        End Get
        Set(value As Integer)
            m_EsAMEX = value
        End Set
    End Property

    ''' <summary>
    ''' It is read-only because only the load decides whether the row exists.
    ''' </summary>
    Public ReadOnly Property TicketExistente As Boolean
        Get
            Return m_TicketExistente
        End Get
    End Property

#End Region

#Region "Lectura, Actualización y Eliminación"

    ''' <summary>
    ''' Nothing becomes an empty string, so the statement gets '' instead of failing on
    ''' concatenation. Other text has its quotes and backslashes escaped by
    ''' MySqlHelper.EscapeString, so d'or is embedded as d\'or and cannot end the quoted literal
    ''' early.
    ''' </summary>
    Private Shared Function SqlTexto(ByVal valor As String) As String
        If valor Is Nothing Then Return ""
        Return MySql.Data.MySqlClient.MySqlHelper.EscapeString(valor)
    End Function

    ''' <summary>
    ''' The query result lands in the shared losDATOS. If several rows share the bar code, only the
    ''' first is used.
    ''' </summary>
    Private Sub Leer_Ticket()
        Try
            'Busca la cabecera con ese código de barras

            losDATOS = DATOS_TABLA("SELECT * FROM tpv_tickets_cancelados WHERE CodigoBarras = '" & SqlTexto(m_CodigoBarras) & "'")
            If losDATOS.Tables(0).Rows.Count > 0 Then
                Dim datarow As DataRow
                datarow = losDATOS.Tables(0).Rows(0)

                ' Each column goes through VB's implicit conversion from Object, so a NULL
                ' (DBNull) in any column throws here and ends up as the ArgumentException below.
                m_Ticket = datarow("Ticket")
                m_Fecha = datarow("Fecha")
                m_Hora = datarow("Hora")
                m_Vendedor = datarow("Vendedor")
                m_Cliente = datarow("Cliente")
                m_Total = datarow("Total")
                m_Efectivo = datarow("Efectivo")
                m_Tarjeta = datarow("Tarjeta")
                m_Vale = datarow("Vale")
                m_Paypal = datarow("Paypal")
                m_TarjetaTienda = datarow("TarjetaTienda")
                m_Devolucion = datarow("Devolucion")
                ' The bar code stored in the row replaces the one passed to the constructor.
                m_CodigoBarras = datarow("CodigoBarras")
                m_Tienda = datarow("Tienda")
                m_Caja = datarow("Caja")
                m_EsAMEX = datarow("EsAMEX")

                m_TicketExistente = True
                Exit Sub

            Else
                'No existe cabecera para este ticket
                m_TicketExistente = False
                Exit Sub
            End If

        Catch ex As Exception
            ' Any failure, whether a query error, a missing column or a failed cast, is replaced
            ' by an ArgumentException with this fixed text. The original exception is not
            ' attached, so callers see only this message.
            Dim ae As New ArgumentException("Error de lectura : ")
            Throw ae
        Finally


        End Try

    End Sub 'LEER

    ''' <summary>
    ''' This assumes the row already exists. An UPDATE that matches no bar code changes nothing and
    ''' raises no error. It writes neither Tienda nor Caja, so those keep the values stored when the
    ''' row was inserted. No transaction is used; the command runs on its own.
    ''' </summary>
    Public Sub Grabar()
        COMPROBAR_CONEXION()
        Try


            ' Crear el comando.
            sqlCadena = "UPDATE tpv_tickets_cancelados FIELDS SET " & _
            "Ticket='" & m_Ticket & _
            "',Fecha='" & FechaMySQL(m_Fecha) & _
            "',Hora='" & SqlTexto(m_Hora) & _
            "',Vendedor='" & SqlTexto(m_Vendedor) & _
            "',Cliente='" & SqlTexto(m_Cliente) & _
            "',Total=" & MySqlNumero(m_Total) & _
            ",Efectivo=" & MySqlNumero(m_Efectivo) & _
            ",Tarjeta=" & MySqlNumero(m_Tarjeta) & _
            ",Vale=" & MySqlNumero(m_Vale) & _
            ",Paypal=" & MySqlNumero(m_Paypal) & _
            ",TarjetaTienda=" & MySqlNumero(m_TarjetaTienda) & _
            ",Devolucion=" & MySqlNumero(m_Devolucion) & _
            ",EsAMEX=" & m_EsAMEX & _
            " WHERE CodigoBarras='" & SqlTexto(m_CodigoBarras) & "'"

            ' A fresh command is created with no Transaction set, so the UPDATE takes effect as
            ' soon as it runs.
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
    ''' The save runs in two steps inside one transaction. Inserting only the bar code first lets a
    ''' duplicate key fail before any other data is written. If the insert fails, the method shows a
    ''' message and returns normally, so the caller cannot tell success from failure. If the UPDATE
    ''' fails, everything is rolled back and an exception is raised.
    ''' </summary>
    Public Sub GrabarNuevo()
        COMPROBAR_CONEXION()

        Try
            ' Inicializar transacción.
            dbTrans = dbConnection.BeginTransaction()

            ' The command is tied to dbTrans. The UPDATE below reuses this same command object, so
            ' both statements belong to the same transaction.
            dbCommand = dbConnection.CreateCommand()
            dbCommand.Transaction = dbTrans
            dbCommand.CommandType = CommandType.Text
            ' This uses MySQL's INSERT ... SET form. Only the key column is given; the other
            ' columns take their table defaults until the UPDATE fills them.
            dbCommand.CommandText = "INSERT INTO tpv_tickets_cancelados SET Codigobarras='" & SqlTexto(m_CodigoBarras) & "'"

            dbCommand.ExecuteNonQuery()

        Catch ex As Exception

            ' Only a duplicate key (SQL state 23000) is reported as a duplicate ticket; any other
            ' insert failure gets the generic message. In both cases the user is shown a message, the
            ' transaction is rolled back and the method returns without raising an exception.
            If EsClaveDuplicada(ex) Then
                MessageBox.Show("Ticket duplicado. No se guardarán los datos", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Error grabando. No se guardarán los datos", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            ' MessageBox.Show is modal, so the transaction stays open until the user closes the
            ' message, and only then is the insert undone.
            dbTrans.Rollback()
            Exit Sub
        End Try

        Try
            ' Crear el comando de actualización
            sqlCadena = "UPDATE tpv_tickets_cancelados FIELDS SET " & _
            "Ticket='" & m_Ticket & _
            "',Fecha='" & FechaMySQL(m_Fecha) & _
            "',Hora='" & SqlTexto(m_Hora) & _
            "',Vendedor='" & SqlTexto(m_Vendedor) & _
            "',Cliente='" & SqlTexto(m_Cliente) & _
            "',Total=" & MySqlNumero(m_Total) & _
            ",Efectivo=" & MySqlNumero(m_Efectivo) & _
            ",Tarjeta=" & MySqlNumero(m_Tarjeta) & _
            ",Vale=" & MySqlNumero(m_Vale) & _
            ",Paypal=" & MySqlNumero(m_Paypal) & _
            ",TarjetaTienda=" & MySqlNumero(m_TarjetaTienda) & _
            ",Devolucion=" & MySqlNumero(m_Devolucion) & _
            ",Tienda='" & SqlTexto(nTienda) & _
            "',Caja='" & SqlTexto(nCaja) & _
            "',EsAMEX=" & m_EsAMEX & _
            " WHERE CodigoBarras='" & SqlTexto(m_CodigoBarras) & "'"


            ' The command object from the insert step is reused and keeps its Transaction.
            dbCommand.CommandText = sqlCadena
            dbCommand.ExecuteNonQuery()

            ' Commit.
            dbTrans.Commit()

        Catch ex As Exception

            ' Rolling back here also removes the row inserted in the first step, so a failed save
            ' leaves no row with only a bar code.
            dbTrans.Rollback()
            Dim ae As New ArgumentException("Error de grabación nuevo registro : ")
            Throw ae

        Finally


        End Try
    End Sub
#End Region


End Class
