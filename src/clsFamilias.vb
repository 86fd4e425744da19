Imports MySql.Data.MySqlClient
''' <summary>
''' Holds one family record keyed by Codigo with its description, and reads, updates, inserts and
''' deletes it in tpv_familias.
''' </summary>
Public Class clsFamilias
    ' Tablas(Familias)
    Private m_Codigo As String
    Private m_Descripcion As String

    ''' <summary>
    ''' With Nuevo True, only the code is stored and Descripcion stays Nothing until it is set. With
    ''' False, the row is loaded at once, so a failed read surfaces as an ArgumentException from the
    ''' constructor.
    ''' </summary>
    Sub New(ByVal vClave As String, ByVal Nuevo As Boolean)
        m_Codigo = vClave
        If Nuevo Then

        Else
            Leer_Familia()
        End If
    End Sub

    Public Property Codigo() As String
        Get
            Return m_Codigo
        End Get
        Set(ByVal Value As String)
            m_Codigo = Value
        End Set
    End Property

    Public Property Descripcion() As String
        Get
            Return m_Descripcion
        End Get
        Set(ByVal Value As String)
            m_Descripcion = Value
        End Set
    End Property

    Private Sub Leer_Familia()
        Dim ObjetoFila As DataRow

        Try

            ' The key is escaped with MySqlHelper.EscapeString because it is concatenated into the
            ' SQL text; the result lands in losDATOS.
            losDATOS = DATOS_TABLA("SELECT * FROM tpv_familias WHERE Codigo = '" & MySqlHelper.EscapeString(m_Codigo) & "'")

            ' When no row matches, nothing changes and no error is raised. The object keeps the
            ' code it was built with and a Nothing description, so a missing family looks like a
            ' successful read.
            If losDATOS.Tables(0).Rows.Count > 0 Then
                ObjetoFila = losDATOS.Tables(0).Rows(0)
                ' Columns are read by position: 0 as the code, 1 as the description. A NULL
                ' description fails the implicit String conversion and ends in the catch below.
                m_Codigo = ObjetoFila(0)
                m_Descripcion = ObjetoFila(1)
            End If


        Catch ex As Exception
            ' The original exception is not attached, so only the code reaches the caller.
            Throw New ArgumentException("Error de lectura familia : " & m_Codigo)

        Finally
        End Try
    End Sub

    ' Actualiza el registro de la bd
    Public Sub Grabar()
        COMPROBAR_CONEXION()

        Try
            sqlCadena = "UPDATE tpv_familias" & _
                        " FIELDS SET Descripcion = ?" & _
                        " WHERE Codigo = ?"
            dbCommand = dbConnection.CreateCommand
            ' Parameters are added in the same order as the ? placeholders, description first and
            ' code second. The affected-row count is ignored, so a code with no row changes
            ' nothing and raises no error.
            dbCommand.Parameters.AddWithValue("@Descripcion", m_Descripcion)
            dbCommand.Parameters.AddWithValue("@Codigo", m_Codigo)
            dbCommand.CommandText = sqlCadena
            dbCommand.ExecuteNonQuery()
        Catch ex As Exception
            Throw New ArgumentException("Error de actualización familia : " & m_Codigo)
        End Try
    End Sub

    ' Borra un registro de la bd
    Public Sub Eliminar()
        COMPROBAR_CONEXION()

        Try
            dbCommand = dbConnection.CreateCommand
            dbCommand.CommandType = CommandType.Text
            dbCommand.CommandText = "DELETE FROM tpv_familias WHERE " & _
                                    "Codigo = ?"
            ' Deleting a code that has no row is not reported.
            dbCommand.Parameters.AddWithValue("@Codigo", m_Codigo)
            dbCommand.ExecuteNonQuery()
        Catch ex As Exception
            Throw New ArgumentException("Error de eliminación de registro de familia : " & m_Codigo)
        End Try
    End Sub

    ' Graba un nuevo registro
    Public Sub GrabarNuevo()

        COMPROBAR_CONEXION()

        Try
            ' The INSERT and the later UPDATE share this transaction, so a family is either
            ' created with its description or not at all.
            dbTrans = dbConnection.BeginTransaction
            dbCommand = dbConnection.CreateCommand

            dbCommand.Transaction = dbTrans
            dbCommand.CommandType = CommandType.Text

            dbCommand.CommandText = "INSERT INTO tpv_familias SET " & _
                                    "Codigo = ?"
            dbCommand.Parameters.AddWithValue("@Codigo", m_Codigo)
            dbCommand.ExecuteNonQuery()
        Catch ex As Exception
            ' A failed insert is shown to the user in a message box, rolled back, and the method
            ' then returns normally. The caller receives no exception for a duplicate or any other
            ' insert error.
            If EsClaveDuplicada(ex) Then
                System.Windows.Forms.MessageBox.Show("Registro duplicado. No se guardarán los datos", "Error", Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Error)

            Else
                System.Windows.Forms.MessageBox.Show("Error grabando. No se guardarán los datos", "Error", Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            dbTrans.Rollback()
            Exit Sub
        End Try

        Try
            sqlCadena = "UPDATE tpv_familias" & _
                        " FIELDS SET Descripcion = ?" & _
                        " WHERE Codigo = ?"
            dbCommand.CommandText = sqlCadena
            ' The command still holds the @Codigo parameter from the INSERT; clearing it keeps the
            ' two new parameters in placeholder order.
            dbCommand.Parameters.Clear()
            dbCommand.Parameters.AddWithValue("@Descripcion", m_Descripcion)
            dbCommand.Parameters.AddWithValue("@Codigo", m_Codigo)
            dbCommand.ExecuteNonQuery()
            ' Commit runs only after both statements succeed; any failure here also rolls back the
            ' inserted key.
            dbTrans.Commit()
        Catch ex As Exception
            dbTrans.Rollback()
            Throw New ArgumentException("Error de grabación nuevo registro familia : " & m_Codigo)
        Finally
        End Try

    End Sub
End Class
