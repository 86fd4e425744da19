Imports System.Data
Imports System.Data.Odbc
Imports MySql.Data.MySqlClient.MySqlConnection
Imports MySql.Data.MySqlClient
''' <summary>
''' Holds one row of tpv_usuarios. The object is matched to its row by id for Grabar and Eliminar,
''' and by id or name when it is loaded.
''' </summary>
Public Class clsUsuarios
    Private m_Id As Integer
    Private m_Nombre As String
    Private m_Password As String
    Private m_Tipo As Integer
    Private m_UsuarioExistente As Boolean

    ''' <summary>
    ''' With Nuevo False the row is read right away. Passing vId 0 makes the lookup use vNombre
    ''' instead.
    ''' </summary>
    Sub New(ByVal vId As Integer, ByVal vNombre As String, ByVal Nuevo As Boolean)
        m_Id = vId
        m_Nombre = vNombre

        If Nuevo Then
        Else
            'clase existente
            Leer_Usuario()
        End If
    End Sub

    Public Property Id() As Integer
        Get
            Return m_Id
        End Get
        Set(ByVal value As Integer)
            m_Id = value
        End Set
    End Property
    Public Property Nombre() As String
        Get
            Return m_Nombre
        End Get
        Set(ByVal value As String)
            m_Nombre = value
        End Set
    End Property
    Public Property Password() As String
        Get
            Return m_Password
        End Get
        Set(ByVal value As String)
            m_Password = value
        End Set
    End Property
    Public Property Tipo() As Integer
        Get
            Return m_Tipo
        End Get
        Set(ByVal value As Integer)
            m_Tipo = value
        End Set
    End Property
    ''' <summary>
    ''' True only after Leer_Usuario has found a row. It stays False for new objects and for lookups
    ''' with no match, which lets callers check whether a name or id exists.
    ''' </summary>
    Public ReadOnly Property UsuarioExistente() As Boolean
        Get
            Return m_UsuarioExistente
        End Get
    End Property

    Private Sub Leer_Usuario()
        'en m_id viene la clave o en el nombre
        Try
            ' New(0, "admin", False) searches by nombre, using the same doubling of backslashes
            ' and quotes seen elsewhere. New(7, "", False) searches by id 7 and ignores the name.
            If m_Id = 0 Then
                losDATOS = DATOS_TABLA("SELECT * FROM tpv_usuarios WHERE nombre = '" & Replace(Replace(m_Nombre, "\", "\\"), "'", "''") & "'")
            Else
                losDATOS = DATOS_TABLA("SELECT * FROM tpv_usuarios WHERE id= " & m_Id)
            End If
            If losDATOS.Tables(0).Rows.Count > 0 Then
                Dim Row As DataRow
                'tenemos los datos en la MTable
                Row = losDATOS.Tables(0).Rows(0)
                m_Id = Row("id")
                m_Nombre = Row("nombre")
                m_Password = Row("password")
                m_Tipo = Row("tipo")
                m_UsuarioExistente = True
            End If
        Catch ex As Exception
            ' The error text carries m_Id, which is still 0 when the lookup was by name.
            Throw New ArgumentException("Error de lectura  : " & m_Id)
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' Uses the shared dbCommand as it stands, so a command must already exist from an earlier
    ''' call. The row is chosen by m_Id, and nombre and password fill the two ? marks in that order.
    ''' </summary>
    Public Sub Grabar()
        COMPROBAR_CONEXION()
        Try
            'grabamos usuario existente
            sqlCadena = "UPDATE tpv_usuarios FIELDS SET nombre =?,password =?,tipo=" & m_Tipo & " WHERE id=" & m_Id
            dbCommand.CommandText = sqlCadena
            dbCommand.Parameters.Clear()
            dbCommand.Parameters.AddWithValue("@nombre", If(m_Nombre, ""))
            dbCommand.Parameters.AddWithValue("@password", If(m_Password, ""))
            dbCommand.ExecuteNonQuery()
            dbCommand.Parameters.Clear()
        Catch ex As Exception
            Throw New ArgumentException("Error de actualización  : " & m_Id)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes by m_Id. When no row has that id, nothing is removed and no error is raised.
    ''' </summary>
    Public Sub Eliminar()
        COMPROBAR_CONEXION()
        Try
            dbCommand = dbConnection.CreateCommand
            dbCommand.CommandType = CommandType.Text
            dbCommand.CommandText = "DELETE FROM tpv_usuarios WHERE id=" & m_Id
            dbCommand.ExecuteNonQuery()
        Catch ex As Exception
            Throw New ArgumentException("Error de eliminación de registro: " & m_Id)
        End Try
    End Sub

    ''' <summary>
    ''' m_Id is not read back after the insert, so this object keeps the id it was constructed with.
    ''' </summary>
    Public Sub GrabarNuevo()
        COMPROBAR_CONEXION()
        Try
            'grabamos nuevo usuario
            dbCommand.CommandText = "INSERT INTO tpv_usuarios SET nombre=?,password=?,tipo=" & m_Tipo
            dbCommand.Parameters.Clear()
            dbCommand.Parameters.AddWithValue("@nombre", If(m_Nombre, ""))
            dbCommand.Parameters.AddWithValue("@password", If(m_Password, ""))
            dbCommand.ExecuteNonQuery()
            dbCommand.Parameters.Clear()
        Catch ex As Exception
            ' A duplicate key gets its own message. In both cases Throw rethrows the original
            ' exception with its stack trace intact.
            If EsClaveDuplicada(ex) Then
                MessageBox.Show("Registro duplicado. No se guardarán los datos", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Error grabando. No se guardarán los datos", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Throw
        End Try
    End Sub

End Class
