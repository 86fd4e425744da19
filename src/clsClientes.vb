''' <summary>
''' Represents one row of tpv_clientes. The constructor either starts an empty record or, through
''' Leer_Cliente, loads the row for the given code together with the payment-method description from
''' tpv_formaspago and the VAT and surcharge rates from tpv_parametros. The properties hold the
''' fields in memory, and only Codigo, Nif, FormaPago and TipoIva check their input. Grabar updates
''' an existing row, GrabarNuevo inserts the code and then updates the rest inside one transaction,
''' Eliminar deletes by code, and Acumular_Puntos adds points directly in the database. Every write
''' goes through the shared dbCommand and Agregar_Parametro, which turns each named parameter into a
''' positional '?', so parameters must be added in the same order they appear in the SQL text. Read
''' and write failures are rethrown as ArgumentException carrying the client code, while failures in
''' the two lookups are shown in a message box.
''' </summary>
Public Class clsClientes

    ''' <summary>
    ''' Backing fields for the table columns; Leer_Cliente fills the first 28 of them by column
    ''' position, so the order here mirrors the column order of tpv_clientes.
    ''' </summary>
    Private m_Codigo As String
    Private m_Nif As String
    Private m_Nombre As String
    Private m_Direccion As String
    Private m_Direccion2 As String
    Private m_CPostal As String
    Private m_Poblacion As String
    Private m_Provincia As String
    Private m_Mail As String
    Private m_Telefono1 As String
    Private m_Telefono2 As String
    Private m_Fax As String
    Private m_FormaPago As String
    ''' <summary>
    ''' Holds an index from 1 to 5 that Leer_Nombre_TipoIva uses to pick one of the TipoIva1..5 and
    ''' TipoRE1..5 columns; it is not a percentage itself.
    ''' </summary>
    Private m_TipoIva As Integer
    Private m_DiaPago1 As Integer
    Private m_DiaPago2 As Integer
    Private m_DiaPago3 As Integer
    Private m_VtosAgosto As String
    Private m_Entidad As String
    Private m_Agencia As String
    Private m_Digito As String
    Private m_Cuenta As String
    Private m_FacturaMail As String
    Private m_NombreContacto As String
    Private m_MailContacto As String
    Private m_Telefono1Contacto As String
    Private m_Telefono2Contacto As String
    Private m_FaxContacto1 As String
    Private m_CuentaContable As String
    ''' <summary>
    ''' Grabar does not write this value, so the stored total changes only through GrabarNuevo or
    ''' Acumular_Puntos in this class.
    ''' </summary>
    Private m_Puntos As Integer
    Private m_EurosPuntos As Double

    ''' <summary>
    ''' With Nuevo True no database access happens and ClienteExistente stays False; otherwise the
    ''' row is read at once. The key is assigned straight to the field, so the six-character check
    ''' in the Codigo setter does not apply here.
    ''' </summary>
    Public Sub New(ByVal vClave As String, ByVal Nuevo As Boolean)
        m_Codigo = vClave
        If Nuevo = True Then
            'Nada
        Else
            ' If no row matches vClave the fields stay Nothing or zero and ClienteExistente stays
            ' False, which lets callers tell a missing client from a loaded one without an
            ' exception.
            Leer_Cliente()
        End If

    End Sub

    Public Property Codigo As String
        Get
            Codigo = m_Codigo
        End Get
        Set(ByVal value As String)
            ' Accepts only codes of exactly six characters; for example "C00012" passes and "C12"
            ' throws. A Nothing value fails on .Length before the check runs.
            If value.Length <> 6 Then Throw New ArgumentException("Código cliente erróneo : " & m_Codigo)
            m_Codigo = value
        End Set
    End Property

    Public Property Nif As String
        Get
            Nif = m_Nif
        End Get
        Set(ByVal value As String)
            ' Rejects an empty string, so a saved record from this setter always has some NIF
            ' text; no format is checked.
            If value.Length = 0 Then Throw New ArgumentException("Nif erróneo : " & m_Codigo)
            m_Nif = value
        End Set
    End Property

    Public Property Nombre As String
        Get
            Nombre = m_Nombre
        End Get
        Set(ByVal value As String)
            m_Nombre = value
        End Set
    End Property

    Public Property Direccion As String
        Get
            Direccion = m_Direccion
        End Get
        Set(ByVal value As String)
            m_Direccion = value
        End Set
    End Property

    Public Property Direccion2 As String
        Get
            Direccion2 = m_Direccion2
        End Get
        Set(ByVal value As String)
            m_Direccion2 = value
        End Set
    End Property

    Public Property CPostal As String
        Get
            CPostal = m_CPostal
        End Get
        Set(ByVal value As String)
            m_CPostal = value
        End Set
    End Property

    Public Property Poblacion As String
        Get
            Poblacion = m_Poblacion
        End Get
        Set(ByVal value As String)
            m_Poblacion = value
        End Set
    End Property

    Public Property Provincia As String
        Get
            Provincia = m_Provincia
        End Get
        Set(ByVal value As String)
            m_Provincia = value
        End Set
    End Property

    Public Property Mail As String
        Get
            Mail = m_Mail
        End Get
        Set(ByVal value As String)
            m_Mail = value
        End Set
    End Property

    Public Property Telefono1 As String
        Get
            Telefono1 = m_Telefono1
        End Get
        Set(ByVal value As String)
            m_Telefono1 = value
        End Set
    End Property

    Public Property Telefono2 As String
        Get
            Telefono2 = m_Telefono2
        End Get
        Set(ByVal value As String)
            m_Telefono2 = value
        End Set
    End Property

    Public Property Fax As String
        Get
            Fax = m_Fax
        End Get
        Set(ByVal value As String)
            m_Fax = value
        End Set
    End Property

    Public Property FormaPago As String
        Get
            FormaPago = m_FormaPago
        End Get
        Set(ByVal value As String)
            ' An empty value means no payment method was chosen in the caller, so the setter
            ' refuses it.
            If value.Length = 0 Then Throw New ArgumentException("Falta seleccionar la forma de pago : " & m_Codigo)
            m_FormaPago = value
        End Set
    End Property

    Public Property TipoIva As Integer
        Get
            TipoIva = m_TipoIva
        End Get
        Set(ByVal value As Integer)
            ' The range 1 to 5 matches the five cases handled in Leer_Nombre_TipoIva; a value such
            ' as 0 or 6 throws here.
            If value < 1 OrElse value > 5 Then Throw New ArgumentException("Falta seleccionar el tipo de I.V.A. : " & m_Codigo)
            m_TipoIva = value
        End Set
    End Property

    Public Property DiaPago1 As Integer
        Get
            DiaPago1 = m_DiaPago1
        End Get
        Set(ByVal value As Integer)
            m_DiaPago1 = value
        End Set
    End Property

    Public Property DiaPago2 As Integer
        Get
            DiaPago2 = m_DiaPago2
        End Get
        Set(ByVal value As Integer)
            m_DiaPago2 = value
        End Set
    End Property

    Public Property DiaPago3 As Integer
        Get
            DiaPago3 = m_DiaPago3
        End Get
        Set(ByVal value As Integer)
            m_DiaPago3 = value
        End Set
    End Property

    Public Property VtosAgosto As String
        Get
            VtosAgosto = m_VtosAgosto
        End Get
        Set(ByVal value As String)
            m_VtosAgosto = value
        End Set
    End Property

    Public Property Entidad As String
        Get
            Entidad = m_Entidad
        End Get
        Set(ByVal value As String)
            m_Entidad = value
        End Set
    End Property

    Public Property Agencia As String
        Get
            Agencia = m_Agencia
        End Get
        Set(ByVal value As String)
            m_Agencia = value
        End Set
    End Property

    Public Property Digito As String
        Get
            Digito = m_Digito
        End Get
        Set(ByVal value As String)
            m_Digito = value
        End Set
    End Property

    Public Property Cuenta As String
        Get
            Cuenta = m_Cuenta
        End Get
        Set(ByVal value As String)
            m_Cuenta = value
        End Set
    End Property

    Public Property FacturaMail As String
        Get
            FacturaMail = m_FacturaMail
        End Get
        Set(ByVal value As String)
            m_FacturaMail = value
        End Set
    End Property

    Public Property NombreContacto As String
        Get
            NombreContacto = m_NombreContacto
        End Get
        Set(ByVal value As String)
            m_NombreContacto = value
        End Set
    End Property

    Public Property MailContacto As String
        Get
            MailContacto = m_MailContacto
        End Get
        Set(ByVal value As String)
            m_MailContacto = value
        End Set
    End Property

    Public Property Telefono1Contacto As String
        Get
            Telefono1Contacto = m_Telefono1Contacto
        End Get
        Set(ByVal value As String)
            m_Telefono1Contacto = value
        End Set
    End Property

    Public Property Telefono2Contacto As String
        Get
            Telefono2Contacto = m_Telefono2Contacto
        End Get
        Set(ByVal value As String)
            m_Telefono2Contacto = value
        End Set
    End Property

    Public Property FaxContacto1 As String
        Get
            FaxContacto1 = m_FaxContacto1
        End Get
        Set(ByVal value As String)
            m_FaxContacto1 = value
        End Set
    End Property

    Public Property CuentaContable As String
        Get
            CuentaContable = m_CuentaContable
        End Get
        Set(ByVal value As String)
            m_CuentaContable = value
        End Set
    End Property

    Public Property Puntos As Integer
        Get
            Puntos = m_Puntos
        End Get
        Set(ByVal value As Integer)
            m_Puntos = value
        End Set
    End Property

    Public Property EurosPuntos As Double
        Get
            EurosPuntos = m_EurosPuntos
        End Get
        Set(ByVal value As Double)
            m_EurosPuntos = value
        End Set
    End Property

    ''' <summary>
    ''' Loads the row for m_Codigo and then the two derived descriptions. Any failure, including a
    ''' parse error or a lookup problem that escapes, is replaced by one ArgumentException naming
    ''' the code.
    ''' </summary>
    Private Sub Leer_Cliente()
        Try
            ' The SQL uses a named placeholder that Leer_Tabla rewrites to '?', so the provider
            ' sees a positional parameter.
            Dim TablaCliente As DataTable = Leer_Tabla("SELECT * FROM tpv_clientes WHERE Codigo = @Codigo", "@Codigo", m_Codigo)
            If TablaCliente.Rows.Count > 0 Then
                Dim FilaX As DataRow = TablaCliente.Rows(0)
                ' Columns 0 to 27 are read by position, so adding or reordering columns in
                ' tpv_clientes would shift every field below.
                m_Codigo = FilaX(0).ToString
                m_Nif = FilaX(1).ToString
                m_Nombre = FilaX(2).ToString
                m_Direccion = FilaX(3).ToString
                m_Direccion2 = FilaX(4).ToString
                m_CPostal = FilaX(5).ToString
                m_Poblacion = FilaX(6).ToString
                m_Provincia = FilaX(7).ToString
                m_Mail = FilaX(8).ToString
                m_Telefono1 = FilaX(9).ToString
                m_Telefono2 = FilaX(10).ToString
                m_Fax = FilaX(11).ToString
                m_FormaPago = FilaX(12).ToString
                ' A null column gives "" from ToString, and Integer.Parse("") throws, which the
                ' catch turns into the read error; these four integer columns must therefore hold
                ' numbers.
                m_TipoIva = Integer.Parse(FilaX(13).ToString)
                m_DiaPago1 = Integer.Parse(FilaX(14).ToString)
                m_DiaPago2 = Integer.Parse(FilaX(15).ToString)
                m_DiaPago3 = Integer.Parse(FilaX(16).ToString)
                m_VtosAgosto = FilaX(17).ToString
                m_Entidad = FilaX(18).ToString
                m_Agencia = FilaX(19).ToString
                m_Digito = FilaX(20).ToString
                m_Cuenta = FilaX(21).ToString
                m_FacturaMail = FilaX(22).ToString
                m_NombreContacto = FilaX(23).ToString
                m_MailContacto = FilaX(24).ToString
                m_Telefono1Contacto = FilaX(25).ToString
                m_Telefono2Contacto = FilaX(26).ToString
                m_FaxContacto1 = FilaX(27).ToString
                ' These three are read by name and rely on implicit conversion from Object, so a
                ' database null in them also ends in the read error.
                m_CuentaContable = FilaX.Item("CuentaContable")
                m_Puntos = FilaX.Item("Puntos")
                m_EurosPuntos = FilaX.Item("EurosPuntos")

                ' Set only after every column has been read, so a partially read row never reports
                ' itself as existing.
                m_ClienteExistente = True
                'leer nombre de forma de pago
                Leer_Nombre_FormaPago()
                'Leer nombre de tipo iva
                Leer_Nombre_TipoIva()
            End If
        Catch ex As Exception
            Throw New ArgumentException("Error de lectura cliente : " & m_Codigo)
        End Try
    End Sub

    ''' <summary>
    ''' Runs a single-parameter query on its own command, so it does not disturb the shared
    ''' dbCommand used by the write methods. A Nothing value is sent as "" so the parameter is never
    ''' null. The whole result is loaded into a new DataTable and the reader and command are
    ''' disposed on exit.
    ''' </summary>
    Private Function Leer_Tabla(ByVal vSql As String, ByVal vNombre As String, ByVal vValor As String) As DataTable
        COMPROBAR_CONEXION()
        Dim Tabla As New DataTable
        Using Comando As IDbCommand = dbConnection.CreateCommand()
            Comando.CommandType = CommandType.Text
            Comando.CommandText = vSql
            Dim Parametro As IDbDataParameter = Comando.CreateParameter()
            Parametro.ParameterName = vNombre
            If vValor Is Nothing Then vValor = ""
            Parametro.Value = vValor
            Comando.Parameters.Add(Parametro)
            ' Replaces the named placeholder with '?', matching only where a word boundary
            ' follows, so "@Clave" in the text becomes "?" while a longer name sharing the prefix
            ' would be left as it is.
            Comando.CommandText = System.Text.RegularExpressions.Regex.Replace(Comando.CommandText, vNombre & "\b", "?")
            Using Lector As IDataReader = Comando.ExecuteReader()
                Tabla.Load(Lector)
            End Using
        End Using
        Return Tabla
    End Function

    ''' <summary>
    ''' Adds one parameter to the shared dbCommand and rewrites its placeholder in the current
    ''' CommandText to '?'. Positional parameters are bound in the order they are added, so each
    ''' call must follow the order of placeholders in the SQL. A Nothing value is stored as "".
    ''' </summary>
    Private Sub Agregar_Parametro(ByVal vNombre As String, ByVal vValor As String)
        Dim Parametro As IDbDataParameter = dbCommand.CreateParameter()
        Parametro.ParameterName = vNombre
        If vValor Is Nothing Then vValor = ""
        Parametro.Value = vValor
        dbCommand.Parameters.Add(Parametro)
        ' The trailing \b keeps prefixes apart: "@Telefono1" does not match inside
        ' "@Telefono1Contacto" because "C" is a word character, and "@Direccion" does not match
        ' inside "@Direccion2".
        dbCommand.CommandText = System.Text.RegularExpressions.Regex.Replace(dbCommand.CommandText, vNombre & "\b", "?")
    End Sub

    Private Sub Agregar_Parametros_Cliente()
        Agregar_Parametro("@Nif", m_Nif)
        Agregar_Parametro("@Nombre", m_Nombre)
        ' Apostrophes in the address and town are replaced by an acute accent before saving; a
        ' Nothing field still reaches Agregar_Parametro, which stores it as "".
        Agregar_Parametro("@Direccion", Replace(m_Direccion, "'", "´"))
        Agregar_Parametro("@Direccion2", Replace(m_Direccion2, "'", "´"))
        Agregar_Parametro("@CPostal", m_CPostal)
        Agregar_Parametro("@Poblacion", Replace(m_Poblacion, "'", "´"))
        Agregar_Parametro("@Provincia", m_Provincia)
        Agregar_Parametro("@Mail", m_Mail)
        Agregar_Parametro("@Telefono1", m_Telefono1)
        Agregar_Parametro("@Telefono2", m_Telefono2)
        Agregar_Parametro("@Fax", m_Fax)
        Agregar_Parametro("@FormaPago", m_FormaPago)
        Agregar_Parametro("@VtosAgosto", m_VtosAgosto)
        Agregar_Parametro("@Entidad", m_Entidad)
        Agregar_Parametro("@Agencia", m_Agencia)
        Agregar_Parametro("@Digito", m_Digito)
        Agregar_Parametro("@Cuenta", m_Cuenta)
        Agregar_Parametro("@FacturaMail", m_FacturaMail)
        Agregar_Parametro("@NombreContacto", m_NombreContacto)
        Agregar_Parametro("@MailContacto", m_MailContacto)
        Agregar_Parametro("@Telefono1Contacto", m_Telefono1Contacto)
        Agregar_Parametro("@Telefono2Contacto", m_Telefono2Contacto)
        Agregar_Parametro("@FaxContacto1", m_FaxContacto1)
        Agregar_Parametro("@CuentaContable", m_CuentaContable)
        Agregar_Parametro("@Codigo", m_Codigo)
    End Sub

    ''' <summary>
    ''' Overwrites every column except Codigo and Puntos for the row whose code matches m_Codigo. If
    ''' the code does not exist, no row is changed and no error is raised.
    ''' </summary>
    Public Sub Grabar()
        COMPROBAR_CONEXION()
        Try
            ' TipoIva, the three payment days and EurosPuntos are concatenated into the text
            ' through MySqlNumero instead of being parameters, so they take no '?' slot and do not
            ' affect the parameter order.
            sqlCadena = "UPDATE tpv_clientes FIELDS SET Nif =@Nif" & _
                        ",Nombre =@Nombre" & _
                        ",Direccion=@Direccion" & _
                        ",Direccion2=@Direccion2" & _
                        ",CPostal=@CPostal" & _
                        ",Poblacion=@Poblacion" & _
                        ",Provincia=@Provincia" & _
                        ",Mail=@Mail" & _
                        ",Telefono1=@Telefono1" & _
                        ",Telefono2=@Telefono2" & _
                        ",Fax=@Fax" & _
                        ",FormaPago=@FormaPago" & _
                        ",TipoIva=" & MySqlNumero(m_TipoIva.ToString) & _
                        ",DiaPago1=" & MySqlNumero(m_DiaPago1.ToString) & _
                        ",DiaPago2=" & MySqlNumero(m_DiaPago2.ToString) & _
                        ",DiaPago3=" & MySqlNumero(m_DiaPago3.ToString) & _
                        ",VtosAgosto=@VtosAgosto" & _
                        ",Entidad=@Entidad" & _
                        ",Agencia=@Agencia" & _
                        ",Digito=@Digito" & _
                        ",Cuenta=@Cuenta" & _
                        ",FacturaMail=@FacturaMail" & _
                        ",NombreContacto=@NombreContacto" & _
                        ",MailContacto=@MailContacto" & _
                        ",Telefono1Contacto=@Telefono1Contacto" & _
                        ",Telefono2Contacto=@Telefono2Contacto" & _
                        ",FaxContacto1=@FaxContacto1" & _
                        ",CuentaContable=@CuentaContable" & _
                        ",EurosPuntos= " & MySqlNumero(m_EurosPuntos) & _
                        " WHERE Codigo=@Codigo"
            ' A fresh command replaces the shared one, so parameters or a transaction left from an
            ' earlier call are not carried into this update.
            dbCommand = dbConnection.CreateCommand
            dbCommand.CommandText = sqlCadena
            Agregar_Parametros_Cliente()
            dbCommand.ExecuteNonQuery()
            ' Clears the parameters so a later call that reuses dbCommand, such as
            ' Acumular_Puntos, starts with an empty list.
            dbCommand.Parameters.Clear()
        Catch ex As Exception
            Throw New ArgumentException("Error de actualización clientes : " & m_Codigo)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the row by code; a code with no matching row simply affects no rows and raises
    ''' nothing.
    ''' </summary>
    Public Sub Eliminar()
        COMPROBAR_CONEXION()
        Try
            dbCommand = dbConnection.CreateCommand()
            dbCommand.CommandType = CommandType.Text
            dbCommand.CommandText = "DELETE FROM tpv_clientes WHERE Codigo=@Codigo"
            Agregar_Parametro("@Codigo", m_Codigo)
            dbCommand.ExecuteNonQuery()
            dbCommand.Parameters.Clear()
        Catch ex As Exception
            Throw New ArgumentException("Error de eliminación de registro cliente : " & m_Codigo)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a client in two steps inside one transaction: first an INSERT with only the code,
    ''' then an UPDATE of every other field, then a commit. A failure in either step rolls back, so
    ''' no half-filled row is left behind.
    ''' </summary>
    Public Sub GrabarNuevo()
        COMPROBAR_CONEXION()
        ' Records whether BeginTransaction succeeded, so the first catch only calls Rollback on a
        ' transaction that was actually started.
        Dim TransaccionIniciada As Boolean = False
        Try
            dbTrans = dbConnection.BeginTransaction
            TransaccionIniciada = True
            dbCommand = dbConnection.CreateCommand()
            dbCommand.Transaction = dbTrans
            dbCommand.CommandType = CommandType.Text
            'Texto de inserción de nuevo registro
            dbCommand.CommandText = "INSERT INTO tpv_clientes SET Codigo=@Codigo"
            Agregar_Parametro("@Codigo", m_Codigo)
            dbCommand.ExecuteNonQuery()
        Catch ex As Exception
            If TransaccionIniciada Then
                ' Errors from Rollback are swallowed so that the original failure decides which
                ' exception is thrown next.
                Try
                    dbTrans.Rollback()
                Catch
                End Try
            End If
            ' A duplicate key, meaning the code already exists, gets its own message so the caller
            ' can tell it apart from other insert errors.
            If EsClaveDuplicada(ex) Then
                Throw New ArgumentException("Registro duplicado cliente : " & m_Codigo)
            Else
                Throw New ArgumentException("Error de nuevo registro cliente : " & m_Codigo)
            End If

        End Try
        ' Runs only if the insert succeeded, because the first catch always throws. It reuses the
        ' same dbCommand, which is still bound to dbTrans.
        Try
            'No queda más remedio que update los registros campo a campo, debido
            'a que clases que modifican registros concretos.
            'Clientes
            sqlCadena = "UPDATE tpv_clientes FIELDS SET Nif =@Nif" & _
                        ",Nombre =@Nombre" & _
                        ",Direccion=@Direccion" & _
                        ",Direccion2=@Direccion2" & _
                        ",CPostal=@CPostal" & _
                        ",Poblacion=@Poblacion" & _
                        ",Provincia=@Provincia" & _
                        ",Mail=@Mail" & _
                        ",Telefono1=@Telefono1" & _
                        ",Telefono2=@Telefono2" & _
                        ",Fax=@Fax" & _
                        ",FormaPago=@FormaPago" & _
                        ",TipoIva=" & MySqlNumero(m_TipoIva.ToString) & _
                        ",DiaPago1=" & MySqlNumero(m_DiaPago1.ToString) & _
                        ",DiaPago2=" & MySqlNumero(m_DiaPago2.ToString) & _
                        ",DiaPago3=" & MySqlNumero(m_DiaPago3.ToString) & _
                        ",VtosAgosto=@VtosAgosto" & _
                        ",Entidad=@Entidad" & _
                        ",Agencia=@Agencia" & _
                        ",Digito=@Digito" & _
                        ",Cuenta=@Cuenta" & _
                        ",FacturaMail=@FacturaMail" & _
                        ",NombreContacto=@NombreContacto" & _
                        ",MailContacto=@MailContacto" & _
                        ",Telefono1Contacto=@Telefono1Contacto" & _
                        ",telefono2Contacto=@Telefono2Contacto" & _
                        ",FaxContacto1=@FaxContacto1" & _
                        ",CuentaContable=@CuentaContable" & _
                        ",Puntos=" & m_Puntos & _
                        ",EurosPuntos= " & MySqlNumero(m_EurosPuntos) & _
                        " WHERE Codigo=@Codigo"
            dbCommand.CommandText = sqlCadena
            ' Removes the @Codigo parameter left by the INSERT; otherwise it would sit first in
            ' the positional list and shift every value one column.
            dbCommand.Parameters.Clear()
            Agregar_Parametros_Cliente()
            dbCommand.ExecuteNonQuery()
            dbCommand.Parameters.Clear()
            'Efectuar commit
            dbTrans.Commit()
        Catch ex As Exception
            ' Rolls back the insert as well, since both statements share dbTrans; errors from
            ' Rollback are ignored so the thrown message stays the same.
            Try
                dbTrans.Rollback()
            Catch
            End Try
            Throw New ArgumentException("Error de grabación nuevo registro cliente : " & m_Codigo)
        End Try
    End Sub


    Private m_ClienteExistente As Boolean
    Public ReadOnly Property ClienteExistente As Boolean
        Get
            ClienteExistente = m_ClienteExistente
        End Get
    End Property

    Private m_NombreFormaPago As String
    Public ReadOnly Property NombreFormaPago As String
        Get
            NombreFormaPago = m_NombreFormaPago
        End Get
    End Property
    ''' <summary>
    ''' Looks up the description of m_FormaPago. With several matching rows the last one wins; with
    ''' none, NombreFormaPago keeps its previous value, Nothing for a fresh object. Errors are shown
    ''' to the user and not rethrown, so Leer_Cliente still completes.
    ''' </summary>
    Private Sub Leer_Nombre_FormaPago()
        Try
            Dim TablaFormaPago As DataTable = Leer_Tabla("SELECT Descripcion FROM tpv_formaspago WHERE Clave = @Clave", _
                                      "@Clave", m_FormaPago)
            For Each FilaX As DataRow In TablaFormaPago.Rows
                m_NombreFormaPago = FilaX(0).ToString
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private m_NombreTipoIva As String
    Public ReadOnly Property NombreTipoIva As String
        Get
            NombreTipoIva = m_NombreTipoIva
        End Get
    End Property

    Private m_TxcIva As Double
    Public ReadOnly Property TxcIva() As Double
        Get
            TxcIva = m_TxcIva
        End Get
    End Property
    Private m_TxcRE As Double
    Public ReadOnly Property TxcRE As Double
        Get
            TxcRE = m_TxcRE
        End Get
    End Property
    ''' <summary>
    ''' Reads tpv_parametros and picks the VAT and surcharge rates chosen by m_TipoIva. Each row
    ''' overwrites the results, so with several rows the last one counts. A TipoIva outside 1 to 5
    ''' matches no case, and the previous rates stay in place but are still formatted into the text.
    ''' </summary>
    Private Sub Leer_Nombre_TipoIva()
        Try
            Dim TpIva1, TpIva2, TpIva3, TpIva4, TpIva5 As Double
            Dim TpRE1, TpRE2, TpRE3, TpRE4, TpRE5 As Double
            Dim CadenaX As String
            ' Uses DATOS_TABLA and the shared losDATOS instead of Leer_Tabla, so the result
            ' replaces whatever losDATOS held before.
            losDATOS = DATOS_TABLA("SELECT * FROM tpv_parametros")
            For Each FilaX In losDATOS.Tables(0).Rows
                ' All ten columns are read from every row even though only one pair is used, so a
                ' missing or null column in any of them raises an error here.
                TpIva1 = FilaX.Item("TipoIva1")
                TpIva2 = FilaX.Item("TipoIva2")
                TpIva3 = FilaX.Item("TipoIva3")
                TpIva4 = FilaX.Item("TipoIva4")
                TpIva5 = FilaX.Item("TipoIva5")

                TpRE1 = FilaX.Item("TipoRE1")
                TpRE2 = FilaX.Item("TipoRE2")
                TpRE3 = FilaX.Item("TipoRE3")
                TpRE4 = FilaX.Item("TipoRE4")
                TpRE5 = FilaX.Item("TipoRE5")

                Select Case m_TipoIva
                    Case 1
                        m_TxcIva = TpIva1
                        m_TxcRE = TpRE1
                    Case 2
                        m_TxcIva = TpIva2
                        m_TxcRE = TpRE2
                    Case 3
                        m_TxcIva = TpIva3
                        m_TxcRE = TpRE3
                    Case 4
                        m_TxcIva = TpIva4
                        m_TxcRE = TpRE4
                    Case 5
                        m_TxcIva = TpIva5
                        m_TxcRE = TpRE5
                End Select

                ' Builds the display text from the chosen pair; for example, with TipoIva 2,
                ' TipoIva2 = 21 and TipoRE2 = 5.2 it gives "% Iva : 21.00 - % R.E. : 5.20 ", with
                ' separators following the current culture.
                CadenaX = "% Iva : " & m_TxcIva.ToString("N") & " - " & _
                          "% R.E. : " & m_TxcRE.ToString("N") & " "

                m_NombreTipoIva = CadenaX
            Next
        Catch ex As Exception
            ' Shown to the user and swallowed, so a failed rate lookup leaves NombreTipoIva,
            ' TxcIva and TxcRE unset without stopping the load.
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Adds nPuntos to the stored total in one UPDATE, so concurrent additions do not overwrite
    ''' each other; m_Puntos in memory is not changed. It reuses the shared dbCommand without
    ''' creating one, so that command must already exist from an earlier call.
    ''' </summary>
    Public Sub Acumular_Puntos(ByVal nPuntos As Integer)
        Try
            ' The count is concatenated as text; for nPuntos = 10 the statement becomes "...SET
            ' Puntos=Puntos+10 WHERE Codigo=?", and a negative value such as -3 gives "Puntos+-3",
            ' which subtracts.
            sqlCadena = "UPDATE tpv_clientes FIELDS SET Puntos=Puntos+" & nPuntos & _
                        " WHERE Codigo=@Codigo"
            dbCommand.CommandText = sqlCadena
            ' Clears parameters left on the reused command, so @Codigo is the only positional
            ' value bound to the single '?'.
            dbCommand.Parameters.Clear()
            Agregar_Parametro("@Codigo", m_Codigo)
            dbCommand.ExecuteNonQuery()
            dbCommand.Parameters.Clear()

        Catch ex As Exception
            Throw New ArgumentException("Error acumulando puntos al cliente : " & m_Codigo)
        End Try
    End Sub

End Class
