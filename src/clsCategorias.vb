''' <summary>
''' Maps one row of tpv_categorias (id, name and an integer prestashop value) to an object and
''' writes it back with SQL built by string concatenation. The constructor either keeps the given
''' values for a new record or loads the stored row at once, by name when the id is 0 and by id
''' otherwise. GrabarNuevo inserts, Grabar updates and Eliminar deletes by the current Id, all
''' through module-level state shared with other classes, so the command one method leaves in
''' dbCommand is reused by the next.
''' </summary>
Public Class clsCategorias
  Private m_Id As Integer
  Private m_Nombre As String
  Private m_Prestashop As Integer
  ''' <summary>
  ''' True only after Leer_Categoria has found a row; a new object or an unmatched lookup leaves it
  ''' False.
  ''' </summary>
  Private m_CategoriaExistente As Boolean

  Public Sub New(ByVal vId As Integer, vNombre As String, vPrestashop As Integer, Nuevo As Boolean)

    m_Id = vId
    m_Nombre = vNombre
    m_Prestashop = vPrestashop

    If Nuevo = True Then
    Else
      Leer_Categoria()
    End If
  End Sub
  Public Property Id As Integer
    Get
      Id = m_Id
    End Get
    Set(value As Integer)
      m_Id = value
    End Set
  End Property
  Public Property Nombre As String
    Get
      Nombre = m_Nombre
    End Get
    Set(value As String)
      m_Nombre = value
    End Set
  End Property
  Public Property Prestashop As Integer
    Get
      Prestashop = m_Prestashop
    End Get
    Set(value As Integer)
      m_Prestashop = value
    End Set
  End Property

  Public ReadOnly Property CategoriaExistente As Boolean
    Get
      CategoriaExistente = m_CategoriaExistente
    End Get
  End Property
  Private Sub Leer_Categoria()
    'Las variables están declaradas a nivel de módulo
    Try
      'Montar el SQL según criterio de búsqueda
      If m_Id = 0 Then
        losDATOS = DATOS_TABLA("SELECT * FROM tpv_categorias WHERE nombre = '" & Replace(Replace(m_Nombre, "\", "\\"), "'", "''") & "'")
      Else
        losDATOS = DATOS_TABLA("SELECT * FROM tpv_categorias WHERE id= " & CStr(m_Id))
      End If
      ' Only the first row is used, so a name stored more than once loads whichever row comes back
      ' first.
      If losDATOS.Tables(0).Rows.Count > 0 Then
        Dim drCustomers As DataRow
        drCustomers = losDATOS.Tables(0).Rows(0)
        'rellenar las propiedades del objeto
        m_Id = drCustomers("id")
        m_Nombre = drCustomers("nombre")
        ' A null in id, nombre or prestashop makes its conversion fail and surfaces as the read
        ' error below.
        m_Prestashop = drCustomers("prestashop")
        m_CategoriaExistente = True
      End If
    Catch ex As Exception
      ' m_Id here is still the requested id, or 0 for a name lookup, and the underlying exception
      ' is dropped.
      Dim MiError As New System.ArgumentException("Error de lectura categoria : " & CStr(m_Id))
      Throw MiError
    Finally
    End Try
  End Sub

  Public Sub Grabar()

    'Comprobar que la conexión está activa
    COMPROBAR_CONEXION()
    Try
      ' m_Prestashop is written unquoted as a number, e.g. prestashop= 12, while the name is
      ' escaped as in the read.
      sqlCadena = "UPDATE tpv_categorias FIELDS SET nombre ='" & Replace(Replace(m_Nombre, "\", "\\"), "'", "''") & "',prestashop= " & m_Prestashop & " WHERE id=" & CStr(m_Id)
      dbCommand.CommandText = sqlCadena
      dbCommand.ExecuteNonQuery()

    Catch ex As Exception
      Dim MiError As New System.ArgumentException("Error de actualización categoria : " & CStr(m_Id))
      Throw MiError
    End Try

  End Sub
  Public Sub Eliminar()

    'Comprobar que la conexión está activa
    COMPROBAR_CONEXION()
    Try
      ' The new command replaces the shared dbCommand, which Grabar and GrabarNuevo then reuse.
      dbCommand = dbConnection.CreateCommand
      dbCommand.CommandType = CommandType.Text
      dbCommand.CommandText = "DELETE FROM tpv_categorias WHERE id=" & CStr(m_Id)
      dbCommand.ExecuteNonQuery()

    Catch ex As Exception
      Dim MiError As New System.ArgumentException("Error de eliminación de registro: " & CStr(m_Id))
      Throw MiError
    End Try


  End Sub
  Public Sub GrabarNuevo()
    COMPROBAR_CONEXION()
    Try
      ' The id comes from the caller rather than being generated here, so reusing an existing id
      ' is what leads to the duplicate case below.
      dbCommand.CommandText = "INSERT INTO tpv_categorias SET id=" & CStr(m_Id) & ",nombre='" & Replace(Replace(m_Nombre, "\", "\\"), "'", "''") & "',prestashop=" & m_Prestashop

      dbCommand.ExecuteNonQuery()
    Catch ex As Exception
      ' Failures end in a message box, never an exception; a duplicate key (SQL state 23000) is
      ' shown as a duplicate record.
      If EsClaveDuplicada(ex) Then
        MessageBox.Show("Registro duplicado. No se guardarán los datos", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

      Else
        MessageBox.Show("Error grabando. No se guardarán los datos", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

      End If
    End Try
  End Sub
End Class
