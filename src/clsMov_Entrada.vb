''' <summary>
''' Records one incoming stock movement in tpv_mov_entrada: supplier, delivery note, date, article,
''' cost, quantity and new sale price. The object is filled through its properties and written once
''' by GrabarNuevo. The class has no read, update or delete of its own.
''' </summary>
Public Class clsMov_Entrada

    'Variables del objeto
    Private m_Proveedor As String
    Private m_Albaran As String
    Private m_Fecha As Date
    Private m_Articulo As String
    Private m_Coste As Double
    Private m_Cantidad As Double
    Private m_NuevoPVP As Double

    Public Property Proveedor() As String
        Get
            Return m_Proveedor
        End Get
        Set(vNewValue As String)
            m_Proveedor = vNewValue
        End Set
    End Property
    Public Property Albaran() As String
        Get
            Return m_Albaran
        End Get
        Set(vNewValue As String)
            m_Albaran = vNewValue
        End Set
    End Property
    Public Property Fecha() As Date
        Get
            Return m_Fecha
        End Get
        Set(vNewValue As Date)
            m_Fecha = vNewValue
        End Set
    End Property
    Public Property Articulo() As String
        Get
            Return m_Articulo
        End Get
        Set(vNewValue As String)
            m_Articulo = vNewValue
        End Set
    End Property
    Public Property Coste() As Double
        Get
            Return m_Coste
        End Get
        Set(vNewValue As Double)
            m_Coste = vNewValue
        End Set
    End Property
    Public Property Cantidad() As Double
        Get
            Return m_Cantidad
        End Get
        Set(vNewValue As Double)
            m_Cantidad = vNewValue
        End Set
    End Property

    Public Property NuevoPVP() As Double
        Get
            Return m_NuevoPVP
        End Get
        Set(vNewValue As Double)
            m_NuevoPVP = vNewValue
        End Set
    End Property


    Public Sub GrabarNuevo()
        COMPROBAR_CONEXION()
        Try
            ' A fresh command is taken from dbConnection on every call, so nothing left on the
            ' shared dbCommand carries into this insert.
            dbCommand = dbConnection.CreateCommand()
            dbCommand.CommandType = CommandType.Text
            ' The date and the three numbers are written into the SQL through FechaMySQL and
            ' MySqlNumero, and only the three text fields use ? marks.
            sqlCadena = "INSERT INTO tpv_mov_entrada SET Proveedor=?,Albaran=?,Fecha='" & FechaMySQL(m_Fecha) & "',Articulo=?,Coste=" & MySqlNumero(m_Coste) & ",Cantidad=" & MySqlNumero(m_Cantidad) & ",NuevoPVP=" & MySqlNumero(m_NuevoPVP)
            dbCommand.CommandText = sqlCadena
            ' These adds follow the order of the ? marks (Proveedor, Albaran, Articulo), so keep
            ' the two orders the same; a null text field is stored as an empty string.
            dbCommand.Parameters.AddWithValue("@proveedor", If(m_Proveedor, ""))
            dbCommand.Parameters.AddWithValue("@albaran", If(m_Albaran, ""))
            dbCommand.Parameters.AddWithValue("@articulo", If(m_Articulo, ""))
            dbCommand.ExecuteNonQuery()
            dbCommand.Parameters.Clear()
        Catch ex As Exception
            ' The message names no field, and the original exception is not passed on.
            Throw New ArgumentException("Error de grabación nuevo registro")
        End Try

    End Sub

End Class
