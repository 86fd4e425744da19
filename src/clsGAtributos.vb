''' <summary>
''' Maps one row of tpv_atributos_grupos to an object. The constructor keeps the given id and name
''' for a new group, or loads the stored row and sets GrupoExistente when it exists. Grabar updates
''' the name by id, GrabarNuevo inserts the id and name, and Eliminar deletes by id. All of them go
''' through the shared dbCommand, so the command Eliminar creates is the one Grabar and GrabarNuevo
''' later reuse.
''' </summary>
Public Class clsGAtributos


    'Variables del objeto
    Private m_Id As Integer
    Private m_Nombre As String
    ''' <summary>
    ''' Stays False unless Leer_Gatributo finds a row; a group built with Nuevo = True never sets
    ''' it.
    ''' </summary>
    Private m_GrupoExistente As Boolean

    Sub New(ByVal vId As Integer, ByVal vNombre As String, ByVal Nuevo As Boolean)
        m_Id = vId
        m_Nombre = vNombre
        If Nuevo Then
            'no inicializar
        Else
            ' A stored group is looked up by id, or by name when vId is 0; on a match both fields
            ' are overwritten with the database values.
            Leer_Gatributo()
        End If
    End Sub
    Public Property Id() As Integer
        Get
            Return m_Id
        End Get
        Set(vNewValue As Integer)
            m_Id = vNewValue
        End Set
    End Property
    Public Property Nombre() As String
        Get
            Return m_Nombre
        End Get
        Set(vNewValue As String)
            m_Nombre = vNewValue
        End Set
    End Property

    Public ReadOnly Property GrupoExistente As Boolean
        Get
            Return m_GrupoExistente
        End Get
    End Property

    ' -------------------------------------------------------
    ' Procedimiento de lectura de la tabla gatributos ;
    Private Sub Leer_Gatributo()
        Dim rw As DataRow
        Try
            ' An id of 0 switches to a name lookup with backslashes and single quotes doubled, so
            ' the name O'Ro is sent as the literal 'O''Ro'.
            If m_Id = 0 Then
                losDATOS = DATOS_TABLA("SELECT * FROM tpv_atributos_grupos WHERE nombre = '" & Replace(Replace(m_Nombre, "\", "\\"), "'", "''") & "'")
            Else
                losDATOS = DATOS_TABLA("SELECT * FROM tpv_atributos_grupos WHERE id= " & m_Id)
            End If
            If losDATOS.Tables(0).Rows.Count > 0 Then
                ' Only the first matching row is used; with no rows the constructor values stay
                ' and GrupoExistente remains False.
                rw = losDATOS.Tables(0).Rows(0)
                With rw
                    m_Id = .Item("id")
                    m_Nombre = .Item("nombre")
                End With
                m_GrupoExistente = True
            End If
        Catch ex As Exception
            ' The original exception is replaced, and after a failed name lookup the message shows
            ' id 0.
            Throw New ArgumentException("Error de lectura grupo : " & m_Id)
        Finally
        End Try
    End Sub
    ' -------------------------------------------------------
    Public Sub Grabar()
        COMPROBAR_CONEXION()
        Try
            sqlCadena = "UPDATE tpv_atributos_grupos FIELDS SET " &
            "nombre = ? " &
            "WHERE id=" & m_Id

            ' Clearing first drops any parameter left on the shared command, for example by a
            ' failed GrabarNuevo, so only @nombre fills the ? mark; a null name is sent as an
            ' empty string.
            dbCommand.Parameters.Clear()
            dbCommand.CommandText = sqlCadena
            dbCommand.Parameters.AddWithValue("@nombre", If(m_Nombre, ""))
            dbCommand.ExecuteNonQuery()
            dbCommand.Parameters.Clear()
        Catch ex As Exception
            Throw New ArgumentException("Error de actualización grupo : " & m_Id)
        End Try
    End Sub

    Public Sub Eliminar()
        COMPROBAR_CONEXION()
        Try
            dbCommand = dbConnection.CreateCommand()
            dbCommand.CommandType = CommandType.Text
            ' delete
            dbCommand.CommandText = "DELETE FROM tpv_atributos_grupos WHERE id=" & m_Id
            dbCommand.ExecuteNonQuery()
        Catch ex As Exception
            Throw New ArgumentException("Error de eliminación de registro: " & m_Id)
        End Try
    End Sub

    Public Sub GrabarNuevo()
        COMPROBAR_CONEXION()
        Try
            ' Clears leftover parameters as Grabar does; the id is written into the SQL as it
            ' stands and is not generated here.
            dbCommand.Parameters.Clear()
            dbCommand.CommandText = "INSERT INTO tpv_atributos_grupos SET id=" & m_Id & ",nombre=?"
            dbCommand.Parameters.AddWithValue("@nombre", If(m_Nombre, ""))
            dbCommand.ExecuteNonQuery()
            dbCommand.Parameters.Clear()
        Catch ex As Exception
            ' Errors show a message box and are then passed on to the caller.
            If EsClaveDuplicada(ex) Then 'registro duplicado
                MessageBox.Show("Registro duplicado. No se guardarán los datos", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Error grabando. No se guardarán los datos", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Throw
        End Try

    End Sub
End Class
