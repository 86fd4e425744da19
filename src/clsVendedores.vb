' Holds one row of tpv_vendedores keyed by Codigo. Unless it is marked new, it loads the row when
' constructed, and it saves, inserts or deletes the row with string-built SQL on the module's
' shared ODBC connection. Each write first calls COMPROBAR_CONEXION and then builds a fresh
' command. GrabarNuevo inserts the bare code and fills the other columns within one transaction
' held in the shared dbTrans. Reads go through DATOS_TABLA into the shared losDATOS, and most
' failures surface as an ArgumentException that carries the code.
Imports System.Data.OleDb

Public Class clsVendedores
    Private m_Codigo As String
    Private m_Descripcion As String
    ''' <summary>
    ''' Written through MySqlNumero with no range check, so any Double is stored as given.
    ''' </summary>
    Private m_Variable As Double '%

    Public Property Codigo() As String
        Get
            Codigo = m_Codigo
        End Get
        Set(ByVal Value As String)
            m_Codigo = Value
        End Set
    End Property
    Public Property Descripcion() As String
        Get
            Descripcion = m_Descripcion
        End Get
        Set(ByVal Value As String)
            m_Descripcion = Value
        End Set
    End Property
    Public Property Variable() As Double
        Get
            Variable = m_Variable
        End Get
        Set(ByVal Value As Double)
            m_Variable = Value
        End Set
    End Property

    ''' <summary>
    ''' With Nuevo = True only the code is kept, for a later GrabarNuevo. Otherwise Leer_Familia
    ''' loads the row, and a missing row leaves the other fields at their defaults.
    ''' </summary>
    Public Sub New(ByVal vClave As String, ByVal Nuevo As Boolean)
        m_Codigo = vClave
        If Nuevo = True Then Exit Sub
        Leer_Familia()
    End Sub
    Private Sub Leer_Familia()
        Try
            Dim misRegistros As DataRow

            losDATOS = DATOS_TABLA("SELECT * FROM tpv_vendedores WHERE Codigo = '" & TextoSQL(m_Codigo) & "'")
            If losDATOS.Tables(0).Rows.Count > 0 Then
                misRegistros = losDATOS.Tables(0).Rows(0)
                ' Columns are taken by position, not by name: 0, 1 and 3 feed the code,
                ' description and Variable, and column 2 is skipped. A change in the table's
                ' column order therefore changes what lands in each field.
                m_Codigo = misRegistros(0)
                m_Descripcion = misRegistros(1)
                m_Variable = misRegistros(3)
            End If
        Catch Excepcion As Exception
            ' Any failure is replaced by this exception naming the code, including a Nothing data
            ' set from a failed DATOS_TABLA call or a DBNull value.
            Throw New ArgumentException("Error de lectura vendedor : " & m_Codigo)
        Finally
        End Try

    End Sub
    Public Sub Grabar()
        COMPROBAR_CONEXION()    'Actualizamos la conexión
        Try
            ' Each save also overwrites the row's Tienda with the shared nTienda value, whatever
            ' it held before.
            sqlCadena = "UPDATE tpv_vendedores FIELDS SET " & "Descripcion ='" & TextoSQL(m_Descripcion) & "'," & "Tienda='" & nTienda & "'," & "Variable=" & MySqlNumero(m_Variable) & " WHERE " & "Codigo='" & TextoSQL(m_Codigo) & "'"
            dbCommand = dbConnection.CreateCommand()
            dbCommand.CommandText = sqlCadena
            dbCommand.ExecuteNonQuery()
        Catch Excepcion As Exception
            Throw New ArgumentException("Error de actualización vendedor : " & m_Codigo)
        End Try
    End Sub
    Public Sub Eliminar()
        COMPROBAR_CONEXION()    'Actualizamos la conexión
        Try
            dbCommand = dbConnection.CreateCommand()
            dbCommand.CommandType = CommandType.Text
            dbCommand.CommandText = "DELETE FROM tpv_vendedores WHERE " & "Codigo='" & TextoSQL(m_Codigo) & "'"
            dbCommand.ExecuteNonQuery()
        Catch Excepcion As Exception
            Throw New ArgumentException("Error de eliminación de registro de vendedor : " & m_Codigo)
        End Try
    End Sub

    Public Sub GrabarNuevo()
        COMPROBAR_CONEXION()    'Actualizamos la conexión
        Try
            dbTrans = dbConnection.BeginTransaction()
            dbCommand = dbConnection.CreateCommand()
            dbCommand.Transaction = dbTrans
            dbCommand.CommandType = CommandType.Text
            dbCommand.CommandText = "INSERT INTO tpv_vendedores SET " & "Codigo='" & TextoSQL(m_Codigo) & "'"
            dbCommand.ExecuteNonQuery()
        Catch Excepcio As Exception
            ' A duplicate key (SQL state 23000) gets the duplicate message, and anything else gets
            ' the generic one. In both cases the error is then passed on, so the caller knows that
            ' nothing was saved.
            If EsClaveDuplicada(Excepcio) Then
                MessageBox.Show("Registro duplicado. No se guardarán los datos", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Error grabando. No se guardarán los datos", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            dbTrans.Rollback()
            Throw
        Finally
        End Try

        ' This second step runs inside the same transaction and writes every column except Codigo;
        ' if it fails, the rollback also removes the row inserted above.
        Try
            sqlCadena = "UPDATE tpv_vendedores FIELDS SET " _
       & "Descripcion ='" & TextoSQL(m_Descripcion) & "'," _
        & "Tienda='" & nTienda & "'," _
       & "Variable= " & MySqlNumero(m_Variable) _
       & " WHERE " _
       & "Codigo='" & TextoSQL(m_Codigo) & "'"

            dbCommand.CommandText = sqlCadena
            dbCommand.ExecuteNonQuery()
            ' The commit runs only after both the insert and this update have succeeded.
            dbTrans.Commit()
        Catch Excepcion As Exception
            dbTrans.Rollback()
            Throw New ArgumentException("Error de grabación nuevo registro vendedor : " & m_Codigo)
        Finally
        End Try

    End Sub
End Class
