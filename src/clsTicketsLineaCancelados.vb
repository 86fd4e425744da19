Imports System.Data
Imports System.Data.Odbc
Imports MySql.Data.MySqlClient.MySqlConnection
Imports MySql.Data.MySqlClient
''' <summary>
''' Holds one line of a cancelled ticket, keyed by the pair BarrasTicket plus Linea. Every query in
''' the class filters on both values, so two objects with the same pair address the same row.
''' </summary>
Public Class clsTicketsLineaCancelados
    Private m_Ticket As Integer
    Private m_Linea As Integer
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
    Private m_BarrasTicket As String
    Private m_Id As Integer
    Private m_IdCombinacion As Integer
    Private m_Tienda As String
    Private m_Caja As String

    ''' <summary>
    ''' With Nuevo True only the two key fields are set, and the rest keep their defaults (strings
    ''' Nothing, numbers 0) until assigned. With Nuevo False the row is loaded at once; if it does
    ''' not exist, the object is left holding just the keys and no error is raised.
    ''' </summary>
    Sub New(ByVal vBarrasTicket As String, ByVal vLinea As Integer, ByVal Nuevo As Boolean)
        m_BarrasTicket = vBarrasTicket
        m_Linea = vLinea

        If Nuevo Then
        Else
            'clase existente
            Leer_Linea()
        End If
    End Sub

    Public Property BarrasTicket() As String
        Get
            Return m_BarrasTicket
        End Get
        Set(ByVal value As String)
            m_BarrasTicket = value
        End Set
    End Property
    Public Property Ticket() As Integer
        Get
            Return m_Ticket
        End Get
        Set(ByVal value As Integer)
            m_Ticket = value
        End Set
    End Property
    Public Property Linea() As Integer
        Get
            Return m_Linea
        End Get
        Set(ByVal value As Integer)
            m_Linea = value
        End Set
    End Property
    Public Property Fecha() As Date
        Get
            Return m_Fecha
        End Get
        Set(ByVal value As Date)
            m_Fecha = value
        End Set
    End Property
    Public Property Cliente() As String
        Get
            Return m_Cliente
        End Get
        Set(ByVal value As String)
            m_Cliente = value
        End Set
    End Property
    Public Property CodigoBarras() As String
        Get
            Return m_CodigoBarras
        End Get
        Set(ByVal value As String)
            m_CodigoBarras = value
        End Set
    End Property
    Public Property CodigoArticulo() As String
        Get
            Return m_CodigoArticulo
        End Get
        Set(ByVal value As String)
            m_CodigoArticulo = value
        End Set
    End Property
    Public Property Referencia() As String
        Get
            Return m_Referencia
        End Get
        Set(ByVal value As String)
            m_Referencia = value
        End Set
    End Property
    Public Property Descripcion() As String
        Get
            Return m_Descripcion
        End Get
        Set(ByVal value As String)
            m_Descripcion = value
        End Set
    End Property
    Public Property Familia() As String
        Get
            Return m_Familia
        End Get
        Set(ByVal value As String)
            m_Familia = value
        End Set
    End Property
    Public Property Proveedor() As String
        Get
            Return m_Proveedor
        End Get
        Set(ByVal value As String)
            m_Proveedor = value
        End Set
    End Property
    Public Property Coste() As Double
        Get
            Return m_Coste
        End Get
        Set(ByVal value As Double)
            m_Coste = value
        End Set
    End Property
    Public Property TipoIVA() As Integer
        Get
            Return m_TipoIva
        End Get
        Set(ByVal value As Integer)
            m_TipoIva = value
        End Set
    End Property
    Public Property PVP() As Double
        Get
            Return m_PVP
        End Get
        Set(ByVal value As Double)
            m_PVP = value
        End Set
    End Property
    Public Property Cantidad() As Double
        Get
            Return m_Cantidad
        End Get
        Set(ByVal value As Double)
            m_Cantidad = value
        End Set
    End Property
    Public Property PrecioVenta() As Double
        Get
            Return m_PrecioVenta
        End Get
        Set(ByVal value As Double)
            m_PrecioVenta = value
        End Set
    End Property
    Public Property Descuento() As Double
        Get
            Return m_Descuento
        End Get
        Set(ByVal value As Double)
            m_Descuento = value
        End Set
    End Property
    Public Property Id() As Integer
        Get
            Return m_Id
        End Get
        Set(ByVal value As Integer)
            m_Id = value
        End Set
    End Property
    Public Property IdCombinacion() As Integer
        Get
            Return m_IdCombinacion
        End Get
        Set(ByVal value As Integer)
            m_IdCombinacion = value
        End Set
    End Property
    Public Property Tienda() As String
        Get
            Return m_Tienda
        End Get
        Set(ByVal value As String)
            m_Tienda = value
        End Set
    End Property
    Public Property Caja() As String
        Get
            Return m_Caja
        End Get
        Set(ByVal value As String)
            m_Caja = value
        End Set
    End Property
    Private Sub Leer_Linea()
        Try
            'vamos a por los datos del artículo
            losDATOS = DATOS_TABLA("SELECT * FROM tpv_tickets_lineas_cancelados WHERE BarrasTicket = '" & Replace(Replace(m_BarrasTicket, "\", "\\"), "'", "''") & "' AND Linea= " & m_Linea)
            ' Only the first matching row is used. An empty result leaves every field as it was,
            ' so callers cannot tell a missing line from a found one.
            If losDATOS.Tables(0).Rows.Count > 0 Then
                Dim Row As DataRow
                'tenemos los datos en la MTable
                Row = losDATOS.Tables(0).Rows(0)

                ' Each column is converted implicitly to the field's type. A NULL column cannot be
                ' converted to these types, so it raises an error that ends up as the generic read
                ' exception below.
                m_BarrasTicket = Row("BarrasTicket")
                m_Ticket = Row("Ticket")
                m_Linea = Row("Linea")
                m_Fecha = Row("Fecha")
                m_Cliente = Row("Cliente")
                m_CodigoBarras = Row("CodigoBarras")
                m_CodigoArticulo = Row("CodigoArticulo")
                m_Referencia = Row("Referencia")
                m_Descripcion = Row("Descripcion")
                m_Familia = Row("Familia")
                m_Proveedor = Row("Proveedor")
                m_Coste = Row("Coste")
                m_TipoIva = Row("TipoIVA")
                m_PVP = Row("PVP")
                m_Cantidad = Row("Cantidad")
                m_PrecioVenta = Row("PrecioVenta")
                m_Descuento = Row("Descuento")
                m_Id = Row("Id")
                m_IdCombinacion = Row("Id_combinacion")
                m_Tienda = Row("Tienda")
                m_Caja = Row("Caja")

            End If
        Catch ex As Exception
            ' The original exception is not passed on, so the caller sees only this message
            ' without the underlying cause.
            Throw New ArgumentException("Error de lectura : ")
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Updates the existing row found by BarrasTicket and Linea. Tienda and Caja are not part of
    ''' this statement, so changes to those properties stay in memory only. If no row matches, the
    ''' UPDATE changes nothing and no error is raised.
    ''' </summary>
    Public Sub Grabar()
        COMPROBAR_CONEXION()
        Try
            ' Text fields go through ? parameters, while numbers and the date are written into the
            ' SQL text. Ticket is wrapped in quotes, doubles are formatted by MySqlNumero and
            ' Fecha by FechaMySQL.
            sqlCadena = "UPDATE tpv_tickets_lineas_cancelados FIELDS SET Ticket='" & m_Ticket & _
                "',Fecha='" & FechaMySQL(m_Fecha) & _
                "',Cliente=?" & _
                ",CodigoBarras=?" & _
                ",CodigoArticulo=?" & _
                ",Referencia=?" & _
                ",Descripcion=?" & _
                ",Familia=?" & _
                ",Proveedor=?" & _
                ",Coste=" & MySqlNumero(m_Coste) & _
                ",TipoIVA=" & m_TipoIva & _
                ",PVP=" & MySqlNumero(m_PVP) & _
                ",Cantidad=" & MySqlNumero(m_Cantidad) & _
                ",PrecioVenta=" & MySqlNumero(m_PrecioVenta) & _
                ",Descuento=" & MySqlNumero(m_Descuento) & _
                ",Id=" & m_Id & _
                ",Id_combinacion=" & m_IdCombinacion & _
                " WHERE BarrasTicket=? AND Linea=" & m_Linea

            ' A new command is created from the shared connection and stored in the shared
            ' dbCommand, replacing whatever command was held there before.
            dbCommand = dbConnection.CreateCommand
            dbCommand.CommandText = sqlCadena
            ' The ? marks are filled by position, so these eight calls must keep the order of the
            ' marks in sqlCadena: seven text fields, then BarrasTicket for the WHERE clause.
            ' Nothing values are sent as empty strings.
            dbCommand.Parameters.AddWithValue("@Cliente", If(m_Cliente, ""))
            dbCommand.Parameters.AddWithValue("@CodigoBarras", If(m_CodigoBarras, ""))
            dbCommand.Parameters.AddWithValue("@CodigoArticulo", If(m_CodigoArticulo, ""))
            dbCommand.Parameters.AddWithValue("@Referencia", If(m_Referencia, ""))
            dbCommand.Parameters.AddWithValue("@Descripcion", If(m_Descripcion, ""))
            dbCommand.Parameters.AddWithValue("@Familia", If(m_Familia, ""))
            dbCommand.Parameters.AddWithValue("@Proveedor", If(m_Proveedor, ""))
            dbCommand.Parameters.AddWithValue("@BarrasTicket", If(m_BarrasTicket, ""))
            dbCommand.ExecuteNonQuery()
            ' Parameters are cleared only after a successful run; if ExecuteNonQuery throws, they
            ' stay attached to the shared command.
            dbCommand.Parameters.Clear()
        Catch ex As Exception
            Throw New ArgumentException("Error de actualización : ")
        End Try
    End Sub

    ''' <summary>
    ''' Does not touch the database; it only shows a message, so the row stays in the table.
    ''' </summary>
    Public Sub Eliminar()
        MsgBox("función no programada")
    End Sub

    ''' <summary>
    ''' Creates the row in two steps inside one transaction: an INSERT with only the key, then the
    ''' same UPDATE used by Grabar plus Tienda and Caja. Commit is called only after both succeed.
    ''' </summary>
    Public Sub GrabarNuevo()
        COMPROBAR_CONEXION()
        'Creamos entrada nueva, vacía
        Try
            dbTrans = dbConnection.BeginTransaction()
            dbCommand = dbConnection.CreateCommand
            dbCommand.Transaction = dbTrans
            dbCommand.CommandType = CommandType.Text
            'usamos la línea para evitar clavé duplicada
            dbCommand.CommandText = "INSERT INTO tpv_tickets_lineas_cancelados SET BarrasTicket=?,Linea=" & m_Linea
            dbCommand.Parameters.AddWithValue("@BarrasTicket", If(BarrasTicket, ""))
            dbCommand.ExecuteNonQuery()
        Catch ex As Exception
            ' A failed INSERT is shown to the user and rolled back. The method then returns
            ' normally without an exception, so the caller receives no signal that nothing was
            ' saved.
            MessageBox.Show("Error grabando. No se guardarán los datos", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            dbTrans.Rollback()
            Exit Sub
        End Try
        Try
            ' Same statement as in Grabar, with Tienda and Caja added before the WHERE clause. The
            ' row it targets is the one just inserted in this transaction.
            sqlCadena = "UPDATE tpv_tickets_lineas_cancelados FIELDS SET Ticket='" & m_Ticket & _
                "',Fecha='" & FechaMySQL(m_Fecha) & _
                "',Cliente=?" & _
                ",CodigoBarras=?" & _
                ",CodigoArticulo=?" & _
                ",Referencia=?" & _
                ",Descripcion=?" & _
                ",Familia=?" & _
                ",Proveedor=?" & _
                ",Coste=" & MySqlNumero(m_Coste) & _
                ",TipoIVA=" & m_TipoIva & _
                ",PVP=" & MySqlNumero(m_PVP) & _
                ",Cantidad=" & MySqlNumero(m_Cantidad) & _
                ",PrecioVenta=" & MySqlNumero(m_PrecioVenta) & _
                ",Descuento=" & MySqlNumero(m_Descuento) & _
                ",Id=" & m_Id & _
                ",Id_combinacion=" & m_IdCombinacion & _
                ",Tienda=?,Caja=?" & _
                " WHERE BarrasTicket=? AND Linea=" & m_Linea
            dbCommand.CommandText = sqlCadena
            ' Clearing first removes the BarrasTicket parameter left over from the INSERT. Without
            ' this, the ten new values would sit behind it and fill the wrong marks.
            dbCommand.Parameters.Clear()
            dbCommand.Parameters.AddWithValue("@Cliente", If(m_Cliente, ""))
            dbCommand.Parameters.AddWithValue("@CodigoBarras", If(m_CodigoBarras, ""))
            dbCommand.Parameters.AddWithValue("@CodigoArticulo", If(m_CodigoArticulo, ""))
            dbCommand.Parameters.AddWithValue("@Referencia", If(m_Referencia, ""))
            dbCommand.Parameters.AddWithValue("@Descripcion", If(m_Descripcion, ""))
            dbCommand.Parameters.AddWithValue("@Familia", If(m_Familia, ""))
            dbCommand.Parameters.AddWithValue("@Proveedor", If(m_Proveedor, ""))
            ' Tienda and Caja come from nTienda and nCaja, not from the m_Tienda and m_Caja fields
            ' of this object.
            dbCommand.Parameters.AddWithValue("@Tienda", If(nTienda, ""))
            dbCommand.Parameters.AddWithValue("@Caja", If(nCaja, ""))
            dbCommand.Parameters.AddWithValue("@BarrasTicket", If(m_BarrasTicket, ""))
            dbCommand.ExecuteNonQuery()
            dbCommand.Parameters.Clear()
            ' Commit happens only here, so a failure in the UPDATE also undoes the INSERT and no
            ' row is left holding only its key.
            dbTrans.Commit()
        Catch ex As Exception
            ' Unlike the INSERT step, this failure reaches the caller as an ArgumentException
            ' after the rollback.
            dbTrans.Rollback()
            Throw New ArgumentException("Error de grabación nuevo registro : ")
        Finally
        End Try
    End Sub

End Class
