' Holds one supplier record from tpv_proveedores in memory and moves it to and from the database
' through shared connection, command and dataset objects defined outside this class. The
' constructor either starts an empty record or loads an existing one by code, which also resolves
' the payment-method description and the VAT and surcharge rates for its VAT type. Grabar updates
' an existing row, GrabarNuevo inserts the code and then fills the row inside one transaction, and
' Eliminar deletes by code. Every write binds the text fields through AgregarParametro, so
' statement text must be set before parameters are added.
Imports MySql.Data.MySqlClient

Public Class clsProveedores

    ''' <summary>
    ''' Every SELECT, UPDATE and DELETE in this class finds the row by this code alone.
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
    ''' Expected to be 1 to 5, choosing which of the five numbered rate columns in tpv_parametros
    ''' applies.
    ''' </summary>
    Private m_TipoIva As Integer
    Private m_Entidad As String
    Private m_Agencia As String
    Private m_Digito As String
    Private m_Cuenta As String
    Private m_NombreContacto As String
    Private m_MailContacto As String
    Private m_Telefono1Contacto As String
    Private m_Telefono2Contacto As String
    Private m_FaxContacto1 As String
    Private m_CuentaContable As String

    ''' <summary>
    ''' Assigns the code directly to the field, so the six-character check in the Codigo setter is
    ''' not applied here. With Nuevo False the record is read at once, and a missing row leaves
    ''' every other field empty and ProveedorExistente False.
    ''' </summary>
    Public Sub New(ByVal vClave As String, ByVal Nuevo As Boolean)
        m_Codigo = vClave
        If Nuevo = True Then
            ' nada
        Else
            Me.Leer_Proveedor()
        End If
    End Sub
    Public Property Codigo As String
        Get
            Return m_Codigo
        End Get
        Set(value As String)
            ' Only the length is checked; the message shows the code held before this assignment.
            If value.Length <> 6 Then
                Throw New ArgumentException("Código proveedor erróneo : " & m_Codigo)
            End If
            m_Codigo = value
        End Set
    End Property

    Public Property Nif As String
        Get
            Return m_Nif
        End Get
        Set(value As String)
            ' An empty string is refused, but any non-empty text is accepted.
            If value.Length = 0 Then
                Throw New ArgumentException("Nif erróneo : " & m_Codigo)
            End If
            m_Nif = value
        End Set
    End Property
    Public Property Nombre As String
        Get
            Return m_Nombre
        End Get
        Set(value As String)
            m_Nombre = value
        End Set
    End Property
    Public Property Direccion As String
        Get
            Return m_Direccion
        End Get
        Set(value As String)
            m_Direccion = value
        End Set
    End Property
    Public Property Direccion2 As String
        Get
            Return m_Direccion2
        End Get
        Set(value As String)
            m_Direccion2 = value
        End Set
    End Property
    Public Property CPostal As String
        Get
            Return m_CPostal
        End Get
        Set(value As String)
            m_CPostal = value
        End Set
    End Property
    Public Property Poblacion As String
        Get
            Return m_Poblacion
        End Get
        Set(value As String)
            m_Poblacion = value
        End Set
    End Property
    Public Property Provincia As String
        Get
            Return m_Provincia
        End Get
        Set(value As String)
            m_Provincia = value
        End Set
    End Property
    Public Property Mail As String
        Get
            Return m_Mail
        End Get
        Set(value As String)
            m_Mail = value
        End Set
    End Property
    Public Property Telefono1 As String
        Get
            Return m_Telefono1
        End Get
        Set(value As String)
            m_Telefono1 = value
        End Set
    End Property
    Public Property Telefono2 As String
        Get
            Return m_Telefono2
        End Get
        Set(value As String)
            m_Telefono2 = value
        End Set
    End Property
    Public Property Fax As String
        Get
            Return m_Fax
        End Get
        Set(value As String)
            m_Fax = value
        End Set
    End Property
    Public Property FormaPago As String
        Get
            Return m_FormaPago
        End Get
        Set(value As String)
            ' An empty value is treated as no payment method having been chosen.
            If value.Length = 0 Then
                Throw New ArgumentException("Falta seleccionar la forma de pago : " & m_Codigo)
            End If
            m_FormaPago = value
        End Set
    End Property
    Public Property TipoIva As Integer
        Get
            Return m_TipoIva
        End Get
        Set(value As Integer)
            ' Anything outside 1..5 is refused, because Leer_Nombre_TipoIva only knows five rate
            ' slots.
            If value < 1 Or value > 5 Then
                Throw New ArgumentException("Falta seleccionar el tipo de I.V.A. : " & m_Codigo)
            End If
            m_TipoIva = value
        End Set
    End Property
    Public Property Entidad As String
        Get
            Return m_Entidad
        End Get
        Set(value As String)
            m_Entidad = value
        End Set
    End Property
    Public Property Agencia As String
        Get
            Return m_Agencia
        End Get
        Set(value As String)
            m_Agencia = value
        End Set
    End Property
    Public Property Digito As String
        Get
            Return m_Digito
        End Get
        Set(value As String)
            m_Digito = value
        End Set
    End Property
    Public Property Cuenta As String
        Get
            Return m_Cuenta
        End Get
        Set(value As String)
            m_Cuenta = value
        End Set
    End Property
    Public Property NombreContacto As String
        Get
            Return m_NombreContacto
        End Get
        Set(value As String)
            m_NombreContacto = value
        End Set
    End Property
    Public Property MailContacto As String
        Get
            Return m_MailContacto
        End Get
        Set(value As String)
            m_MailContacto = value
        End Set
    End Property
    Public Property Telefono1Contacto As String
        Get
            Return m_Telefono1Contacto
        End Get
        Set(value As String)
            m_Telefono1Contacto = value
        End Set
    End Property
    Public Property Telefono2Contacto As String
        Get
            Return m_Telefono2Contacto
        End Get
        Set(value As String)
            m_Telefono2Contacto = value
        End Set
    End Property
    Public Property FaxContacto1 As String
        Get
            Return m_FaxContacto1
        End Get
        Set(value As String)
            m_FaxContacto1 = value
        End Set
    End Property
    Public Property CuentaContable As String
        Get
            Return m_CuentaContable
        End Get
        Set(value As String)
            m_CuentaContable = value
        End Set
    End Property

    ''' <summary>
    ''' Loads the row whose Codigo equals m_Codigo, escaping the value into the query text, and
    ''' copies its columns into the fields. Only the first row returned is used.
    ''' </summary>
    Private Sub Leer_Proveedor()
        Dim Row As DataRow
        Try
            losDATOS = DATOS_TABLA("SELECT * FROM tpv_proveedores WHERE Codigo = '" & MySqlHelper.EscapeString(If(m_Codigo, "")) & "'")
            If losDATOS.Tables(0).Rows.Count > 0 Then
                Row = losDATOS.Tables(0).Rows(0)
                ' Columns are taken by position, so the table's column order must stay Codigo,
                ' Nif, Nombre and so on up to FaxContacto1 for these assignments to land
                ' correctly.
                m_Codigo = Row(0).ToString
                m_Nif = Row(1).ToString
                m_Nombre = Row(2).ToString
                m_Direccion = Row(3).ToString
                m_Direccion2 = Row(4).ToString
                m_CPostal = Row(5).ToString
                m_Poblacion = Row(6).ToString
                m_Provincia = Row(7).ToString
                m_Mail = Row(8).ToString
                m_Telefono1 = Row(9).ToString
                m_Telefono2 = Row(10).ToString
                m_Fax = Row(11).ToString
                m_FormaPago = Row(12).ToString
                ' The TipoIva column must hold integer text; an empty or non-numeric value makes
                ' Parse throw, and the whole read then fails through the Catch below.
                m_TipoIva = Integer.Parse(Row(13).ToString)
                m_Entidad = Row(14).ToString
                m_Agencia = Row(15).ToString
                m_Digito = Row(16).ToString
                m_Cuenta = Row(17).ToString
                m_NombreContacto = Row(18).ToString
                m_MailContacto = Row(19).ToString
                m_Telefono1Contacto = Row(20).ToString
                m_Telefono2Contacto = Row(21).ToString
                m_FaxContacto1 = Row(22).ToString
                ' Unlike the columns above, this one is read by name, so its position in the table
                ' does not matter.
                m_CuentaContable = Row("CuentaContable")
                ' Set only when a row was found; a new record or an unknown code keeps the default
                ' False.
                m_ProveedorExistente = True
                ' Both lookups depend on m_FormaPago and m_TipoIva, so they must run after those
                ' fields are filled. Both also replace the shared losDATOS.
                Leer_Nombre_FormaPago()
                Leer_Nombre_TipoIva()
            End If
        Catch ex As Exception
            ' Any failure, including a parse or cast error, is rethrown as ArgumentException
            ' carrying only the code, so the original exception is not passed on.
            Throw New ArgumentException("Error de lectura proveedor : " & m_Codigo)
        End Try
    End Sub

    ''' <summary>
    ''' Adds one parameter to the shared dbCommand, turning Nothing into an empty string, and then
    ''' replaces the named marker in the current CommandText with "?". The command text must
    ''' therefore already be assigned before this is called.
    ''' </summary>
    Private Sub AgregarParametro(ByVal Nombre As String, ByVal Valor As String)
        Dim Parametro As IDbDataParameter = dbCommand.CreateParameter()
        Parametro.ParameterName = Nombre
        Parametro.Value = If(Valor, "")
        dbCommand.Parameters.Add(Parametro)
        ' The \b keeps longer names intact: replacing "@Telefono1" leaves "@Telefono1Contacto"
        ' alone, because "1" is followed by the word character "C" there and no boundary matches.
        dbCommand.CommandText = System.Text.RegularExpressions.Regex.Replace(dbCommand.CommandText, Nombre & "\b", "?")
    End Sub

    Private Sub AgregarParametrosProveedor()
        AgregarParametro("@Nif", m_Nif)
        AgregarParametro("@Nombre", m_Nombre)
        ' Apostrophes in the address and town fields are stored as the "´" accent character
        ' instead.
        AgregarParametro("@Direccion", Replace(m_Direccion, "'", "´"))
        AgregarParametro("@Direccion2", Replace(m_Direccion2, "'", "´"))
        AgregarParametro("@CPostal", m_CPostal)
        AgregarParametro("@Poblacion", Replace(m_Poblacion, "'", "´"))
        AgregarParametro("@Provincia", m_Provincia)
        AgregarParametro("@Mail", m_Mail)
        AgregarParametro("@Telefono1", m_Telefono1)
        AgregarParametro("@Telefono2", m_Telefono2)
        AgregarParametro("@Fax", m_Fax)
        AgregarParametro("@FormaPago", m_FormaPago)
        AgregarParametro("@Entidad", m_Entidad)
        AgregarParametro("@Agencia", m_Agencia)
        AgregarParametro("@Digito", m_Digito)
        AgregarParametro("@Cuenta", m_Cuenta)
        AgregarParametro("@NombreContacto", m_NombreContacto)
        AgregarParametro("@MailContacto", m_MailContacto)
        AgregarParametro("@Telefono1Contacto", m_Telefono1Contacto)
        AgregarParametro("@Telefono2Contacto", m_Telefono2Contacto)
        AgregarParametro("@FaxContacto1", m_FaxContacto1)
        AgregarParametro("@CuentaContable", m_CuentaContable)
        AgregarParametro("@Codigo", m_Codigo)
    End Sub

    ''' <summary>
    ''' Writes every field back to the row with the current code. The value returned by
    ''' ExecuteNonQuery is ignored, so a code with no matching row updates nothing and raises no
    ''' error.
    ''' </summary>
    Public Sub Grabar()
        Dim Sql As String
        COMPROBAR_CONEXION()
        Try


            ' TipoIva is joined into the text through MySqlNumero instead of being bound, which is
            ' why AgregarParametrosProveedor has no entry for it.
            Sql = "UPDATE tpv_proveedores FIELDS SET Nif =@Nif,Nombre =@Nombre" _
                  & ",Direccion=@Direccion,Direccion2=@Direccion2" _
                  & ",CPostal=@CPostal,Poblacion=@Poblacion" _
                  & ",Provincia=@Provincia,Mail=@Mail" _
                  & ",Telefono1=@Telefono1,Telefono2=@Telefono2" _
                  & ",Fax=@Fax,FormaPago=@FormaPago,TipoIva=" & MySqlNumero(m_TipoIva.ToString) _
                  & ",Entidad=@Entidad,Agencia=@Agencia" _
                  & ",Digito=@Digito,Cuenta=@Cuenta" _
                  & ",NombreContacto=@NombreContacto" _
                  & ",MailContacto=@MailContacto" _
                  & ",Telefono1Contacto=@Telefono1Contacto" _
                  & ",Telefono2Contacto=@Telefono2Contacto" _
                  & ",FaxContacto1=@FaxContacto1" _
                  & ",CuentaContable=@CuentaContable" _
                  & " WHERE Codigo=@Codigo"

            sqlCadena = Sql

            dbCommand = dbConnection.CreateCommand
            ' The text is assigned before AgregarParametrosProveedor, because each
            ' AgregarParametro call rewrites this text.
            dbCommand.CommandText = sqlCadena
            AgregarParametrosProveedor()
            dbCommand.ExecuteNonQuery()
            ' Clearing the parameters keeps them from carrying over on the shared command.
            dbCommand.Parameters.Clear()
        Catch ex As Exception
            Throw New ArgumentException("Error de actualización proveedor : " & m_Codigo)
        End Try

    End Sub
    ''' <summary>
    ''' Deletes by code only. A code that matches no row deletes nothing and does not fail.
    ''' </summary>
    Public Sub Eliminar()
        COMPROBAR_CONEXION()
        Try
            dbCommand = dbConnection.CreateCommand
            dbCommand.CommandType = CommandType.Text
            dbCommand.CommandText = "DELETE FROM tpv_proveedores WHERE Codigo=@Codigo"
            AgregarParametro("@Codigo", m_Codigo)
            dbCommand.ExecuteNonQuery()
            dbCommand.Parameters.Clear()

        Catch ex As Exception
            Throw New ArgumentException("Error de eliminación de registro proveedor : " & m_Codigo)
        End Try
    End Sub
    ''' <summary>
    ''' Creates the row in two steps on one transaction: an INSERT holding only the code, then the
    ''' same UPDATE as Grabar to fill the other columns. A failure in either step rolls back, so no
    ''' bare row with only a code is left behind.
    ''' </summary>
    Public Sub GrabarNuevo()
        Dim Sql As String
        COMPROBAR_CONEXION()
        Try

            ' The transaction is held in the shared dbTrans, and the second Try block below uses
            ' it, so both steps run on this connection and command.
            dbTrans = dbConnection.BeginTransaction
            dbCommand = dbConnection.CreateCommand
            dbCommand.Transaction = dbTrans
            dbCommand.CommandType = CommandType.Text
            ' Only the key is inserted here, so a duplicate code fails at this point before any
            ' other field is sent.
            dbCommand.CommandText = "INSERT INTO tpv_proveedores SET Codigo=@Codigo"
            AgregarParametro("@Codigo", m_Codigo)
            dbCommand.ExecuteNonQuery()


        Catch ex As Exception
            ' SQL state 23000 is reported as a duplicate code. Any other failure is reported as
            ' a general insert error. Either throw exits before the second step.
            dbTrans.Rollback()
            If EsClaveDuplicada(ex) Then
                Throw New ArgumentException("Registro duplicado proveedor : " & m_Codigo)
            Else
                Throw New ArgumentException("Error de nuevo registro proveedor : " & m_Codigo)
            End If
        Finally


        End Try

        Try
            ' Same text as in Grabar; the lower-case telefono2Contacto column name does not affect
            ' the marker, which still matches "@Telefono2Contacto".
            Sql = "UPDATE tpv_proveedores FIELDS SET Nif =@Nif,Nombre =@Nombre" _
                  & ",Direccion=@Direccion,Direccion2=@Direccion2" _
                  & ",CPostal=@CPostal,Poblacion=@Poblacion" _
                  & ",Provincia=@Provincia,Mail=@Mail" _
                  & ",Telefono1=@Telefono1,Telefono2=@Telefono2" _
                  & ",Fax=@Fax,FormaPago=@FormaPago,TipoIva=" & MySqlNumero(m_TipoIva.ToString) _
                  & ",Entidad=@Entidad,Agencia=@Agencia" _
                  & ",Digito=@Digito,Cuenta=@Cuenta" _
                  & ",NombreContacto=@NombreContacto" _
                  & ",MailContacto=@MailContacto" _
                  & ",Telefono1Contacto=@Telefono1Contacto" _
                  & ",telefono2Contacto=@Telefono2Contacto" _
                  & ",FaxContacto1=@FaxContacto1" _
                  & ",CuentaContable=@CuentaContable" _
                  & " WHERE Codigo=@Codigo"
            sqlCadena = Sql
            ' The command is reused with its transaction, and the text is replaced before the
            ' parameters are rebuilt.
            dbCommand.CommandText = sqlCadena
            ' Removes the @Codigo parameter left from the INSERT; otherwise it would sit first in
            ' the list and shift every positional value by one.
            dbCommand.Parameters.Clear()
            AgregarParametrosProveedor()
            dbCommand.ExecuteNonQuery()
            dbCommand.Parameters.Clear()
            ' The inserted code and its field values become visible together only at this commit.
            dbTrans.Commit()
        Catch ex As Exception
            ' Undoes the INSERT from the first step as well as this UPDATE.
            dbTrans.Rollback()
            Throw New ArgumentException("Error de grabación nuevo registro proveedor : " & m_Codigo)
        End Try


    End Sub
    ''' <summary>
    ''' True only after Leer_Proveedor found a row; GrabarNuevo does not change it.
    ''' </summary>
    Private m_ProveedorExistente As Boolean
    Public ReadOnly Property ProveedorExistente As Boolean
        Get
            Return m_ProveedorExistente
        End Get
    End Property

    Private m_NombreFormaPago As String
    Public ReadOnly Property NombreFormaPago As String
        Get
            Return m_NombreFormaPago
        End Get
    End Property

    ''' <summary>
    ''' Looks up the payment-method description whose Clave equals m_FormaPago.
    ''' </summary>
    Private Sub Leer_Nombre_FormaPago()
        Dim Fila As Object
        Try
            losDATOS = DATOS_TABLA("SELECT Descripcion FROM tpv_formaspago WHERE Clave = '" & MySqlHelper.EscapeString(If(m_FormaPago, "")) & "'")
            ' If several rows match, the last one wins; with no match the description keeps its
            ' earlier value, which is Nothing on a freshly loaded record.
            For Each Fila In losDATOS.Tables(0).Rows
                m_NombreFormaPago = Fila(0).ToString
            Next
        Catch ex As Exception
            ' Errors are shown to the user rather than thrown, so a failed lookup does not stop
            ' Leer_Proveedor from completing.
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private m_NombreTipoIva As String
    Public ReadOnly Property NombreTipoIva As String
        Get
            Return m_NombreTipoIva
        End Get
    End Property

    ''' <summary>
    ''' VAT percentage picked from tpv_parametros for the current TipoIva; it stays 0 until
    ''' Leer_Nombre_TipoIva assigns it.
    ''' </summary>
    Private m_TxcIva As Double
    Public ReadOnly Property TxcIva As Double
        Get
            Return m_TxcIva
        End Get
    End Property

    Private m_TxcRE As Double
    Public ReadOnly Property TxcRE As Double
        Get
            Return m_TxcRE
        End Get
    End Property


    ''' <summary>
    ''' Reads tpv_parametros, which holds five VAT columns and five matching surcharge columns, and
    ''' keeps the pair selected by m_TipoIva together with a display string built from them.
    ''' </summary>
    Private Sub Leer_Nombre_TipoIva()
        Dim P1, p2, p3, p4, p5 As Double
        Dim p1RE, p2RE, p3RE, p4RE, p5RE As Double
        Dim Cadena As String
        Dim Fila As Object

        Try
            losDATOS = DATOS_TABLA("SELECT * FROM tpv_parametros")
            ' Every row is processed in turn, so when the table has more than one row the last row
            ' decides the result.
            For Each Fila In losDATOS.Tables(0).Rows
                P1 = Fila("TipoIva1")
                p2 = Fila("TipoIva2")
                p3 = Fila("TipoIva3")
                p4 = Fila("TipoIva4")
                p5 = Fila("TipoIva5")
                p1RE = Fila("TipoRE1")
                p2RE = Fila("TipoRE2")
                p3RE = Fila("TipoRE3")
                p4RE = Fila("TipoRE4")
                p5RE = Fila("TipoRE5")
                ' A TipoIva outside 1..5 matches no Case, so the rates keep their earlier values
                ' (0 on first use) and the text below is built from those.
                Select Case m_TipoIva
                    Case 1
                        m_TxcIva = P1
                        m_TxcRE = p1RE
                    Case 2
                        m_TxcIva = p2
                        m_TxcRE = p2RE
                    Case 3
                        m_TxcIva = p3
                        m_TxcRE = p3RE
                    Case 4
                        m_TxcIva = p4
                        m_TxcRE = p4RE
                    Case 5
                        m_TxcIva = p5
                        m_TxcRE = p5RE
                End Select
                ' Uses the current culture's "N" format, for example TipoIva 3 with TipoIva3 = 21
                ' and TipoRE3 = 5.2 gives "% Iva : 21,00 - % R.E. : 5,20 " under a Spanish
                ' culture.
                Cadena = "% Iva : " & m_TxcIva.ToString("N") & " - % R.E. : " & m_TxcRE.ToString("N") & " "
                m_NombreTipoIva = Cadena
            Next
        Catch ex As Exception
            ' As in Leer_Nombre_FormaPago, errors such as a missing column or a null rate are
            ' shown rather than thrown.
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
