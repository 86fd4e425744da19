' Maps one row of tpv_atributos to an object holding its id and name, and writes it back with SQL
' built by string concatenation. The constructor either keeps the given values or loads the stored
' row at once; GrabarNuevo inserts, Grabar updates and Eliminar deletes by the current Id. All
' database work goes through module-level members shared with other classes, so the command left
' in dbCommand by one method is reused by the next.
Imports System.Data.Odbc
Public Class clsAtributo
  Private m_Id As Integer
  Private m_Nombre As String
  ''' <summary>
  ''' Set only when Leer_Atributo finds a row; stays False for new objects and lookups that match
  ''' nothing.
  ''' </summary>
  Private m_AtributoExistente As Boolean

  Public Sub New(ByVal vId As Integer, vNombre As String, Nuevo As Boolean)

    m_Id = vId
    m_Nombre = vNombre

    If Nuevo = True Then
    Else
      Leer_Atributo()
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
  Public ReadOnly Property AtributoExistente As Boolean
    Get
      AtributoExistente = m_AtributoExistente
    End Get
  End Property
  Private Sub Leer_Atributo()
    'Las variables están declaradas a nivel de módulo
    Try
      'Montar el SQL según criterio de búsqueda

      If m_Id = 0 Then
        ' An Id of 0 means a lookup by name: O'Neil\x is sent as 'O''Neil\\x', so quotes and
        ' backslashes stay inside the literal.
        losDATOS = DATOS_TABLA("SELECT * FROM tpv_atributos WHERE nombre = '" & Replace(Replace(m_Nombre, "\", "\\"), "'", "''") & "'")
      Else
        losDATOS = DATOS_TABLA("SELECT * FROM tpv_atributos WHERE id= " & CStr(m_Id))
      End If
      ' Only the first matching row is used; with no match the fields keep the constructor values.
      If losDATOS.Tables(0).Rows.Count > 0 Then
        Dim drCustomers As DataRow
        drCustomers = losDATOS.Tables(0).Rows(0)
        'rellenar las propiedades del objeto
        m_Id = drCustomers("id")
        m_Nombre = drCustomers("nombre")
        m_AtributoExistente = True
      End If
    Catch ex As Exception
      ' Any failure, including a null nombre that cannot become a String, ends here without the
      ' original exception attached.
      Dim MiError As New System.ArgumentException("Error de lectura  : " & CStr(m_Id))
      Throw MiError
    Finally
    End Try
  End Sub

  Public Sub Grabar()

    'Comprobar que la conexión está activa
    COMPROBAR_CONEXION()
    Try
      ' The affected-row count is ignored, so an Id matching no row updates nothing and raises no
      ' error.
      sqlCadena = "UPDATE tpv_atributos FIELDS SET nombre ='" & Replace(Replace(m_Nombre, "\", "\\"), "'", "''") & "' WHERE id=" & CStr(m_Id)
      dbCommand.CommandText = sqlCadena
      dbCommand.ExecuteNonQuery()

    Catch ex As Exception
      Dim MiError As New System.ArgumentException("Error de actualización  : " & CStr(m_Id))
      Throw MiError
    End Try


  End Sub
  Public Sub Eliminar()

    'Comprobar que la conexión está activa
    COMPROBAR_CONEXION()
    Try
      ' Unlike Grabar and GrabarNuevo, this creates a fresh command and stores it in the shared
      ' dbCommand for later calls.
      dbCommand = dbConnection.CreateCommand
      dbCommand.CommandType = CommandType.Text
      dbCommand.CommandText = "DELETE FROM tpv_atributos WHERE id=" & CStr(m_Id)
      dbCommand.ExecuteNonQuery()

    Catch ex As Exception
      Dim MiError As New System.ArgumentException("Error de eliminación de registro: " & CStr(m_Id))
      Throw MiError
    End Try


  End Sub
  Public Sub GrabarNuevo()
    COMPROBAR_CONEXION()
    Try
      dbCommand.CommandText = "INSERT INTO tpv_atributos SET id=" & CStr(m_Id) & ",nombre='" & Replace(Replace(m_Nombre, "\", "\\"), "'", "''") & "'"
      dbCommand.ExecuteNonQuery()
    Catch ex As Exception
      ' The error is shown and then rethrown, so the caller knows the insert failed.
      If EsClaveDuplicada(ex) Then
        MessageBox.Show("Registro duplicado. No se guardarán los datos", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

      Else
        MessageBox.Show("Error grabando. No se guardarán los datos", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

      End If
      Throw
    End Try
  End Sub
End Class
