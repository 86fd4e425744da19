''' <summary>
''' Maps one row of tpv_marcas, a brand with an id and a name, to an object and keeps it in step
''' with the table. Built with Nuevo = False it loads the stored row by id, or by name when the id
''' is 0, and MarcaExistente reports whether a row was found. Grabar rewrites the name of the row
''' with the current id, GrabarNuevo inserts a new row with that id, and Eliminar deletes it. All
''' three share dbCommand and sqlCadena with the rest of the program, and only Eliminar creates a
''' new command.
''' </summary>
Public Class clsMarcas

    'Variables del objeto
    Private m_Id As Integer
    Private m_Nombre As String
    ''' <summary>
    ''' True only after Leer_Marca finds a matching row; it is never reset to False.
    ''' </summary>
    Private m_MarcaExistente As Boolean

    Sub New(ByVal vId As Integer, ByVal vNombre As String, ByVal Nuevo As Boolean)
        m_Id = vId
        m_Nombre = vNombre
        If Nuevo Then
            'no inicializar
        Else
            ' With Nuevo = True nothing is read, so Id and Nombre keep the passed values and
            ' MarcaExistente stays False.
            Leer_Marca()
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

    Public ReadOnly Property MarcaExistente As Boolean
        Get
            Return m_MarcaExistente
        End Get
    End Property

    ' -------------------------------------------------------
    ' Procedimiento de lectura de la tabla marcas ;
    Private Sub Leer_Marca()
        Dim rw As DataRow
        Try
            ' Name lookup when the id is 0: a name such as A\B is sent as 'A\\B', and quotes are
            ' doubled so they stay inside the literal.
            If m_Id = 0 Then
                losDATOS = Mod_ADO_Utilidades.DATOS_TABLA("SELECT * FROM tpv_marcas WHERE nombre = '" & Replace(Replace(m_Nombre, "\", "\\"), "'", "''") & "'")
            Else
                losDATOS = Mod_ADO_Utilidades.DATOS_TABLA("SELECT * FROM tpv_marcas WHERE id= " & m_Id)
            End If
            ' Zero rows is not an error: the fields keep their passed values and the caller checks
            ' MarcaExistente.
            If losDATOS.Tables(0).Rows.Count > 0 Then
                rw = losDATOS.Tables(0).Rows(0)
                With rw
                    m_Id = .Item("id")
                    m_Nombre = .Item("nombre")
                End With
                m_MarcaExistente = True
            End If
        Catch ex As Exception
            ' Any failure, including a missing id or nombre column, surfaces as this
            ' ArgumentException without the original cause.
            Throw New ArgumentException("Error de lectura : " & m_Id)
        Finally
        End Try
    End Sub
    ' -------------------------------------------------------
    Public Sub Grabar()
        Mod_ADO_Utilidades.COMPROBAR_CONEXION()
        Try
            sqlCadena = "UPDATE tpv_marcas FIELDS SET " &
            "nombre = ? " &
            "WHERE id=" & m_Id

            ' The shared command may still hold parameters from an earlier failed call, so they
            ' are cleared before @nombre is bound to the ? mark.
            dbCommand.Parameters.Clear()
            dbCommand.CommandText = sqlCadena
            dbCommand.Parameters.AddWithValue("@nombre", If(m_Nombre, ""))
            dbCommand.ExecuteNonQuery()
            dbCommand.Parameters.Clear()
        Catch ex As Exception
            Throw New ArgumentException("Error de actualización : " & m_Id)
        End Try
    End Sub

    Public Sub Eliminar()
        Mod_ADO_Utilidades.COMPROBAR_CONEXION()
        Try
            ' Builds a fresh command on dbConnection and stores it in the shared dbCommand, which
            ' Grabar and GrabarNuevo reuse afterwards.
            dbCommand = dbConnection.CreateCommand()
            dbCommand.CommandType = CommandType.Text
            ' delete
            dbCommand.CommandText = "DELETE FROM tpv_marcas WHERE id=" & m_Id
            dbCommand.ExecuteNonQuery()
        Catch ex As Exception
            Throw New ArgumentException("Error de eliminación de registro: " & m_Id)
        End Try
    End Sub

    Public Sub GrabarNuevo()
        Mod_ADO_Utilidades.COMPROBAR_CONEXION()
        Try
            dbCommand.Parameters.Clear()
            ' The id is written into the SQL text while the name goes through the parameter; a
            ' null name is stored as an empty string.
            dbCommand.CommandText = "INSERT INTO tpv_marcas SET id=" & m_Id & ",nombre=?"
            dbCommand.Parameters.AddWithValue("@nombre", If(m_Nombre, ""))
            dbCommand.ExecuteNonQuery()
            dbCommand.Parameters.Clear()
        Catch ex As Exception
            ' The user sees a message, and the failure is then rethrown so the caller knows
            ' the row was not inserted.
            If EsClaveDuplicada(ex) Then 'registro duplicado
                MessageBox.Show("Registro duplicado. No se guardarán los datos", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Error grabando. No se guardarán los datos", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Throw
        End Try

    End Sub
End Class
