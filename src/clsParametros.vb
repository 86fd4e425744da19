' Loads the point-of-sale settings into one object and writes them back. Shop-wide values (tax and
' surcharge rates, counters, paths, flags) come from the first row of tpv_parametros, and store
' values (ticket number, receipt header and footer lines, printer, copies, language) come from the
' tpv_tiendas row whose nombre equals nTienda. Construction reads everything once through
' Leer_Parametros, after which the properties only change memory until Grabar or one of the
' counter methods sends an UPDATE. Those methods share the global sqlCadena, dbCommand and
' dbConnection, and all store statements filter on nTienda.
Imports System.Data.odbc

Public Class clsParametros

    ''' <summary>
    ''' The five IVA rates pair by index with the five RE rates below, and Porcentajes_Iva returns a
    ''' pair for a tax type 1 to 5; Grabar writes all ten back.
    ''' </summary>
    Private m_TipoIva1 As Double
    Private m_TipoIva2 As Double
    Private m_TipoIva3 As Double
    Private m_TipoIva4 As Double
    Private m_TipoIva5 As Double

    Private m_TipoRE1 As Double
    Private m_TipoRE2 As Double
    Private m_TipoRE3 As Double
    Private m_TipoRE4 As Double
    Private m_TipoRE5 As Double

    ''' <summary>
    ''' NumeroTicket is loaded from the store row, while NumeroCaja, NumeroCliente and
    ''' NumeroProveedor are loaded from the shared tpv_parametros row.
    ''' </summary>
    Private m_NumeroTicket As Integer
    Private m_NumeroCaja As Integer
    Private m_NumeroCliente As Integer
    Private m_NumeroProveedor As Integer
    ''' <summary>
    ''' Holds the path after Leer_Parametros turns each stored "*" into "\"; Grabar does not write
    ''' it back.
    ''' </summary>
    Private m_RutaBDA As String
    Private m_LogoTicket As String

    ''' <summary>
    ''' Header and footer lines come from the store row and are written back by Grabar as quoted,
    ''' escaped text.
    ''' </summary>
    Private m_Cabecera1 As String
    Private m_Cabecera2 As String
    Private m_Cabecera3 As String
    Private m_Cabecera4 As String
    Private m_Cabecera5 As String
    Private m_Pie1 As String
    Private m_Pie2 As String
    Private m_Pie3 As String
    Private m_Pie4 As String
    Private m_Pie5 As String
    Private m_Pie6 As String
    Private m_Pie7 As String
    Private m_Pie8 As String
    Private m_Pie9 As String
    Private m_Pie10 As String
    Private m_Pie11 As String
    Private m_Pie12 As String
    Private m_Pie13 As String
    Private m_Pie14 As String
    Private m_Pie15 As String
    Private m_Pie16 As String
    ''' <summary>
    ''' Dominio, Puerto, NombreBDA, UsuarioBDA and PasswordBDA are loaded but not included in
    ''' Grabar, so setting them changes only this object.
    ''' </summary>
    Private m_Dominio As String
    Private m_Puerto As Integer
    Private m_NombreBDA As String
    Private m_UsuarioBDA As String
    Private m_PasswordBDA As String
    Private m_Impresora As String
    Private m_CopiasVale As Integer
    Private m_CopiasConTarjeta As Integer
    Private m_EurosPuntos As Double
    ''' <summary>
    ''' Loaded from fecha_sincronizacion and never saved by Grabar; stays at the Date default when
    ''' reading stops before it.
    ''' </summary>
    Private m_FechaSincronizacion As Date
    Private m_NombreFotoPrestashop As String
    Private m_SoloAlquiler As Integer
    Private m_ReferenciaEnVentas As Integer
    ''' <summary>
    ''' Exposed read-only; the stored counter changes only through Aumentar_ContadorArqueos, which
    ''' does not update this field.
    ''' </summary>
    Private m_ContadorArqueos As Integer
    Private m_DobleTicket As Integer ' para saber si queremos imprimir el ticket original y la copia
    Private m_Temporada As String
    Private m_Idioma As String
    Private m_Marcas As Integer
    Private m_RedondeoDTO As Integer

    ''' <summary>
    ''' Every new instance queries the database, and because Leer_Parametros catches its own errors,
    ''' the constructor returns even when nothing could be loaded, leaving numbers at 0, strings at
    ''' Nothing and the date at its default.
    ''' </summary>
    Public Sub New()
        Call Leer_Parametros()
    End Sub
    Public Property TipoIva1() As Double
        Get
            TipoIva1 = m_TipoIva1
        End Get
        Set(ByVal value As Double)
            m_TipoIva1 = value
        End Set
    End Property
    Public Property TipoIva2() As Double
        Get
            TipoIva2 = m_TipoIva2
        End Get
        Set(ByVal value As Double)
            m_TipoIva2 = value
        End Set
    End Property
    Public Property TipoIva3() As Double
        Get
            TipoIva3 = m_TipoIva3
        End Get
        Set(ByVal value As Double)
            m_TipoIva3 = value
        End Set
    End Property
    Public Property TipoIva4() As Double
        Get
            TipoIva4 = m_TipoIva4
        End Get
        Set(ByVal value As Double)
            m_TipoIva4 = value
        End Set
    End Property
    Public Property TipoIva5() As Double
        Get
            TipoIva5 = m_TipoIva5
        End Get
        Set(ByVal value As Double)
            m_TipoIva5 = value
        End Set
    End Property

    Public Property TipoRE1() As Double
        Get
            TipoRE1 = m_TipoRE1
        End Get
        Set(ByVal value As Double)
            m_TipoRE1 = value
        End Set
    End Property
    Public Property TipoRE2() As Double
        Get
            TipoRE2 = m_TipoRE2
        End Get
        Set(ByVal value As Double)
            m_TipoRE2 = value
        End Set
    End Property
    Public Property TipoRE3() As Double
        Get
            TipoRE3 = m_TipoRE3
        End Get
        Set(ByVal value As Double)
            m_TipoRE3 = value
        End Set
    End Property
    Public Property TipoRE4() As Double
        Get
            TipoRE4 = m_TipoRE4
        End Get
        Set(ByVal value As Double)
            m_TipoRE4 = value
        End Set
    End Property
    Public Property TipoRE5() As Double
        Get
            TipoRE5 = m_TipoRE5
        End Get
        Set(ByVal value As Double)
            m_TipoRE5 = value
        End Set
    End Property
    Public Property NumeroTicket() As Integer
        Get
            NumeroTicket = m_NumeroTicket
        End Get
        Set(ByVal value As Integer)
            m_NumeroTicket = value
        End Set
    End Property
    Public Property NumeroCaja() As Integer
        Get
            NumeroCaja = m_NumeroCaja
        End Get
        Set(ByVal value As Integer)
            m_NumeroCaja = value
        End Set
    End Property
    Public Property NumeroCliente() As Integer
        Get
            NumeroCliente = m_NumeroCliente
        End Get
        Set(ByVal value As Integer)
            m_NumeroCliente = value
        End Set
    End Property
    Public Property NumeroProveedor() As Integer
        Get
            NumeroProveedor = m_NumeroProveedor
        End Get
        Set(ByVal value As Integer)
            m_NumeroProveedor = value
        End Set
    End Property
    ''' <summary>
    ''' Returns the path with backslashes already restored, such as "C:\datos" for a stored
    ''' "C:*datos".
    ''' </summary>
    Public Property RutaBDA() As String
        Get
            RutaBDA = m_RutaBDA
        End Get
        Set(ByVal value As String)
            m_RutaBDA = value
        End Set
    End Property
    ''' <summary>
    ''' Visual Basic names are case-insensitive, so the assignment to logotIcket in the getter sets
    ''' this property's return value.
    ''' </summary>
    Public Property logoTicket() As String
        Get
            logotIcket = m_LogoTicket
        End Get
        Set(ByVal value As String)
            m_LogoTicket = value
        End Set
    End Property
    Public Property Cabecera1() As String
        Get
            Cabecera1 = m_Cabecera1
        End Get
        Set(ByVal value As String)
            m_Cabecera1 = value
        End Set
    End Property
    Public Property Cabecera2() As String
        Get
            Cabecera2 = m_Cabecera2
        End Get
        Set(ByVal value As String)
            m_Cabecera2 = value
        End Set
    End Property
    Public Property Cabecera3() As String
        Get
            Cabecera3 = m_Cabecera3
        End Get
        Set(ByVal value As String)
            m_Cabecera3 = value
        End Set
    End Property
    Public Property Cabecera4() As String
        Get
            Cabecera4 = m_Cabecera4
        End Get
        Set(ByVal value As String)
            m_Cabecera4 = value
        End Set
    End Property
    Public Property Cabecera5() As String
        Get
            Cabecera5 = m_Cabecera5
        End Get
        Set(ByVal value As String)
            m_Cabecera5 = value
        End Set
    End Property
    Public Property Pie1() As String
        Get
            Pie1 = m_Pie1
        End Get
        Set(ByVal value As String)
            m_Pie1 = value
        End Set
    End Property
    Public Property Pie2() As String
        Get
            Pie2 = m_Pie2
        End Get
        Set(ByVal value As String)
            m_Pie2 = value
        End Set
    End Property
    Public Property Pie3() As String
        Get
            Pie3 = m_Pie3
        End Get
        Set(ByVal value As String)
            m_Pie3 = value
        End Set
    End Property
    Public Property Pie4() As String
        Get
            Pie4 = m_Pie4
        End Get
        Set(ByVal value As String)
            m_Pie4 = value
        End Set
    End Property
    Public Property Pie5() As String
        Get
            Pie5 = m_Pie5
        End Get
        Set(ByVal value As String)
            m_Pie5 = value
        End Set
    End Property
    Public Property Pie6() As String
        Get
            Pie6 = m_Pie6
        End Get
        Set(ByVal value As String)
            m_Pie6 = value
        End Set
    End Property
    Public Property Pie7() As String
        Get
            Pie7 = m_Pie7
        End Get
        Set(ByVal value As String)
            m_Pie7 = value
        End Set
    End Property
    Public Property Pie8() As String
        Get
            Pie8 = m_Pie8
        End Get
        Set(ByVal value As String)
            m_Pie8 = value
        End Set
    End Property
    Public Property Pie9() As String
        Get
            Pie9 = m_Pie9
        End Get
        Set(ByVal value As String)
            m_Pie9 = value
        End Set
    End Property
    Public Property Pie10() As String
        Get
            Pie10 = m_Pie10
        End Get
        Set(ByVal value As String)
            m_Pie10 = value
        End Set
    End Property
    Public Property Pie11() As String
        Get
            Pie11 = m_Pie11
        End Get
        Set(ByVal value As String)
            m_Pie11 = value
        End Set
    End Property
    Public Property Pie12() As String
        Get
            Pie12 = m_Pie12
        End Get
        Set(ByVal value As String)
            m_Pie12 = value
        End Set
    End Property
    Public Property Pie13() As String
        Get
            Pie13 = m_Pie13
        End Get
        Set(ByVal value As String)
            m_Pie13 = value
        End Set
    End Property
    Public Property Pie14() As String
        Get
            Pie14 = m_Pie14
        End Get
        Set(ByVal value As String)
            m_Pie14 = value
        End Set
    End Property
    Public Property Pie15() As String
        Get
            Pie15 = m_Pie15
        End Get
        Set(ByVal value As String)
            m_Pie15 = value
        End Set
    End Property
    Public Property Pie16() As String
        Get
            Pie16 = m_Pie16
        End Get
        Set(ByVal value As String)
            m_Pie16 = value
        End Set
    End Property
    Public Property Dominio() As String
        Get
            Dominio = m_Dominio
        End Get
        Set(ByVal value As String)
            m_Dominio = value
        End Set
    End Property
    Public Property Puerto() As Integer
        Get
            Puerto = m_Puerto
        End Get
        Set(ByVal value As Integer)
            m_Puerto = value
        End Set
    End Property
    Public Property NombreBDA() As String
        Get
            NombreBDA = m_NombreBDA
        End Get
        Set(ByVal value As String)
            m_NombreBDA = value
        End Set
    End Property
    Public Property UsuarioBDA() As String
        Get
            UsuarioBDA = m_UsuarioBDA
        End Get
        Set(ByVal value As String)
            m_UsuarioBDA = value
        End Set
    End Property
    Public Property PasswordBDA() As String
        Get
            PasswordBDA = m_PasswordBDA
        End Get
        Set(ByVal value As String)
            m_PasswordBDA = value
        End Set
    End Property
    Public Property Impresora() As String
        Get
            Impresora = m_Impresora
        End Get
        Set(ByVal value As String)
            m_Impresora = value
        End Set
    End Property
    Public Property CopiasVale() As Integer
        Get
            CopiasVale = m_CopiasVale
        End Get
        Set(ByVal value As Integer)
            m_CopiasVale = value
        End Set
    End Property
    Public Property CopiasConTarjeta() As Integer
        Get
            CopiasConTarjeta = m_CopiasConTarjeta
        End Get
        Set(ByVal value As Integer)
            m_CopiasConTarjeta = value
        End Set
    End Property
    Public Property EurosPuntos() As Double 'euros de venta que generan un punto de cliente
        Get
            EurosPuntos = m_EurosPuntos
        End Get
        Set(ByVal value As Double)
            m_EurosPuntos = value
        End Set
    End Property
    Public Property FechaSincronizacion() As Date
        Get
            FechaSincronizacion = m_FechaSincronizacion
        End Get
        Set(ByVal value As Date)
            m_FechaSincronizacion = value
        End Set
    End Property
    Public Property NombreFotoPrestashop() As String
        Get
            NombreFotoPrestashop = m_NombreFotoPrestashop
        End Get
        Set(ByVal value As String)
            m_NombreFotoPrestashop = value
        End Set
    End Property
    Public Property SoloAlquiler() As Integer
        Get
            SoloAlquiler = m_SoloAlquiler
        End Get
        Set(ByVal value As Integer)
            m_SoloAlquiler = value
        End Set
    End Property
    Public Property ReferenciaEnVentas() As Integer
        Get
            ReferenciaEnVentas = m_ReferenciaEnVentas
        End Get
        Set(ByVal value As Integer)
            m_ReferenciaEnVentas = value
        End Set
    End Property
    ''' <summary>
    ''' No setter, so the value can only come from the store row read at construction.
    ''' </summary>
    Public ReadOnly Property ContadorArqueos() As Integer
        Get
            ContadorArqueos = m_ContadorArqueos
        End Get
    End Property
    Public Property DobleTicket() As Integer
        Get
            DobleTicket = m_DobleTicket
        End Get
        Set(ByVal value As Integer)
            m_DobleTicket = value
        End Set
    End Property
    Public Property Temporada() As String
        Get
            Temporada = m_Temporada
        End Get
        Set(ByVal value As String)
            m_Temporada = value
        End Set
    End Property
    Public Property Idioma() As String
        Get
            Idioma = m_Idioma
        End Get
        Set(ByVal value As String)
            m_Idioma = value
        End Set
    End Property
    Public Property Marcas() As Integer
        Get
            Marcas = m_Marcas
        End Get
        Set(ByVal value As Integer)
            m_Marcas = value
        End Set
    End Property
    Public Property RedondeoDTO() As Integer 'PARA LA GESTION CON 0 1 o 2 decimales
        Get
            RedondeoDTO = m_RedondeoDTO
        End Get
        Set(ByVal value As Integer)
            m_RedondeoDTO = value
        End Set
    End Property

    ' Escapa un texto para incluirlo entre comillas en una sentencia SQL
    Private Function Texto_Sql(ByVal valor As String) As String
        ' Nothing is returned unchanged; the callers concatenate it with &, which treats Nothing
        ' as an empty string, so it becomes '' in the SQL.
        If valor Is Nothing Then Return valor
        ' Doubles each backslash and each single quote so the text stays inside its quotes; for
        ' example Bar O'Neil\1 becomes Bar O''Neil\\1.
        Return valor.Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub Leer_Parametros()
        Dim reg1 As DataRow
        Dim reg2 As DataRow
        ' Any exception while reading, including a failed query or a NULL column that cannot
        ' convert to Double, Integer, Date or String, stops the reading at that column. Fields
        ' already set keep their values and the rest keep their defaults. The error is shown and
        ' does not reach the caller of New.
        Try
            ' Only the first row of tpv_parametros is used and further rows are ignored; with no
            ' rows, every field in this block keeps its default and reading continues with the
            ' store query.
            losDATOS = DATOS_TABLA("SELECT * FROM tpv_parametros")
            If losDATOS.Tables(0).Rows.Count > 0 Then
                reg1 = losDATOS.Tables(0).Rows(0)
                ' Item returns Object, and each assignment converts it implicitly to the field's
                ' type; a value that cannot convert raises an exception that ends the reading
                ' here.
                m_TipoIva1 = reg1.Item("TipoIva1")
                m_TipoIva2 = reg1.Item("TipoIva2")
                m_TipoIva3 = reg1.Item("TipoIva3")
                m_TipoIva4 = reg1.Item("TipoIva4")
                m_TipoIva5 = reg1.Item("TipoIva5")

                m_TipoRE1 = reg1.Item("TipoRE1")
                m_TipoRE2 = reg1.Item("TipoRE2")
                m_TipoRE3 = reg1.Item("TipoRE3")
                m_TipoRE4 = reg1.Item("TipoRE4")
                m_TipoRE5 = reg1.Item("TipoRE5")

                m_NumeroCaja = reg1.Item("NumeroCaja")
                m_NumeroCliente = reg1.Item("NumeroCliente")
                m_NumeroProveedor = reg1.Item("NumeroProveedor")
                ' The stored path uses "*" where a backslash belongs, so "C:*datos*tpv" is read as
                ' "C:\datos\tpv".
                m_RutaBDA = Replace(reg1.Item("RutaBDA"), "*", "\")
                m_LogoTicket = reg1.Item("LogoTicket")
                m_Dominio = reg1.Item("Dominio")
                m_Puerto = reg1.Item("Puerto")
                m_NombreBDA = reg1.Item("NombreBDA")
                m_UsuarioBDA = reg1.Item("UsuarioBDA")
                m_PasswordBDA = reg1.Item("PasswordBDA")
                m_EurosPuntos = reg1.Item("EurosPuntos")
                ' The column is converted to a Date; the field is not written back anywhere in
                ' this class.
                m_FechaSincronizacion = reg1.Item("fecha_sincronizacion")
                m_NombreFotoPrestashop = reg1.Item("foto_prestashop")
                m_SoloAlquiler = reg1.Item("solo_alquiler")
                m_ReferenciaEnVentas = reg1.Item("referencia_ventas")
                m_DobleTicket = reg1.Item("DobleTicket")
                m_Temporada = reg1.Item("temporada")
                m_Marcas = reg1.Item("marcas")
                m_RedondeoDTO = reg1.Item("redondeodto")
            End If

            ' losDATOS is shared and reused, so the parameters result is dropped before the store
            ' query fills it again.
            losDATOS = Nothing
            ' Selects the store by nTienda with escaped text; when no row matches, every store
            ' field keeps its default.
            losDATOS = DATOS_TABLA("SELECT * FROM tpv_tiendas WHERE nombre= '" & Texto_Sql(nTienda) & "'")

            If losDATOS.Tables(0).Rows.Count > 0 Then
                ' Only the first matching store row is read, even if several share the same
                ' nombre.
                reg2 = losDATOS.Tables(0).Rows(0)
                m_NumeroTicket = reg2.Item("NumeroTicket")
                m_Cabecera1 = reg2.Item("Cabecera1")
                m_Cabecera2 = reg2.Item("Cabecera2")
                m_Cabecera3 = reg2.Item("Cabecera3")
                m_Cabecera4 = reg2.Item("Cabecera4")
                m_Cabecera5 = reg2.Item("Cabecera5")
                m_Pie1 = reg2.Item("Pie1")
                m_Pie2 = reg2.Item("Pie2")
                m_Pie3 = reg2.Item("Pie3")
                m_Pie4 = reg2.Item("Pie4")
                m_Pie5 = reg2.Item("Pie5")
                m_Pie6 = reg2.Item("Pie6")
                m_Pie7 = reg2.Item("Pie7")
                m_Pie8 = reg2.Item("Pie8")
                m_Pie9 = reg2.Item("Pie9")
                m_Pie10 = reg2.Item("Pie10")
                m_Pie11 = reg2.Item("Pie11")
                m_Pie12 = reg2.Item("Pie12")
                m_Pie13 = reg2.Item("Pie13")
                m_Pie14 = reg2.Item("Pie14")
                m_Pie15 = reg2.Item("Pie15")
                m_Pie16 = reg2.Item("Pie16")
                m_Impresora = reg2.Item("Impresora")
                ' The column is named CopiasVales while the field and property use CopiasVale;
                ' Grabar writes the same column back.
                m_CopiasVale = reg2.Item("CopiasVales")
                m_CopiasConTarjeta = reg2.Item("CopiasConTarjeta")
                m_ContadorArqueos = reg2.Item("ContadorArqueos")
                m_Idioma = reg2.Item("Idioma")
            End If
        Catch ex As Exception
            ' The error is shown but not thrown, so construction always completes.
            MessageBox.Show("Error de lectura parámetros de gestión " & ex.Message, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sends two UPDATE statements, the shared parameters first and the current store second. No
    ''' transaction is opened, so if the second statement fails the first stays applied. Errors are
    ''' shown in a message box and not raised to the caller.
    ''' </summary>
    Public Sub Grabar()

        ' Any error from here on jumps to L0, skipping the remaining statements.
        On Error GoTo L0
        ' Para grabar los cambios de los parámetros del fichero
        COMPROBAR_CONEXION()
        ' This UPDATE has no WHERE clause, so it sets these columns on every row of
        ' tpv_parametros, while reading uses only the first row. Double values pass through
        ' MySqlNumero and integer flags are concatenated directly.
        sqlCadena = "UPDATE tpv_parametros FIELDS SET " _
                & "TipoIva1=" & MySqlNumero(m_TipoIva1) _
                    & ",TipoIva2=" & MySqlNumero(m_TipoIva2) _
                    & ",TipoIva3=" & MySqlNumero(m_TipoIva3) _
                    & ",TipoIva4=" & MySqlNumero(m_TipoIva4) _
                    & ",TipoIva5=" & MySqlNumero(m_TipoIva5) _
                    & ",TipoRE1=" & MySqlNumero(m_TipoRE1) _
                    & ",TipoRE2=" & MySqlNumero(m_TipoRE2) _
                    & ",TipoRE3=" & MySqlNumero(m_TipoRE3) _
                    & ",TipoRE4=" & MySqlNumero(m_TipoRE4) _
                    & ",TipoRE5=" & MySqlNumero(m_TipoRE5) _
                    & ",NumeroCliente=" & MySqlNumero(m_NumeroCliente) _
                    & ",NumeroProveedor=" & MySqlNumero(m_NumeroProveedor) _
                    & ",LogoTicket='" & Texto_Sql(Replace(m_LogoTicket, "\", "/")) _
                    & "',EurosPuntos=" & MySqlNumero(m_EurosPuntos) _
                    & ",foto_prestashop='" & Texto_Sql(m_NombreFotoPrestashop) _
                    & "',solo_alquiler=" & m_SoloAlquiler _
                    & ",referencia_ventas=" & m_ReferenciaEnVentas _
                    & ",DobleTicket=" & m_DobleTicket _
                    & ",marcas=" & m_Marcas _
                    & ",temporada='" & Texto_Sql(m_Temporada) _
                    & "',redondeodto=" & m_RedondeoDTO
        ' A new command is created from dbConnection here and reused for the store statement; the
        ' counter methods below reuse whatever dbCommand already holds.
        dbCommand = dbConnection.CreateCommand
        dbCommand.CommandText = sqlCadena
        dbCommand.ExecuteNonQuery()
        ' Unlike the first statement, this one is limited to the row whose nombre equals nTienda.
        sqlCadena = "UPDATE tpv_tiendas FIELDS SET " _
            & "NumeroTicket=" & m_NumeroTicket _
            & ",Cabecera1='" & Texto_Sql(m_Cabecera1) _
            & "',Cabecera2='" & Texto_Sql(m_Cabecera2) _
            & "',Cabecera3='" & Texto_Sql(m_Cabecera3) _
            & "',Cabecera4='" & Texto_Sql(m_Cabecera4) _
            & "',Cabecera5='" & Texto_Sql(m_Cabecera5) _
            & "',Pie1='" & Texto_Sql(m_Pie1) _
            & "',Pie2='" & Texto_Sql(m_Pie2) _
            & "',Pie3='" & Texto_Sql(m_Pie3) _
            & "',Pie4='" & Texto_Sql(m_Pie4) _
            & "',Pie5='" & Texto_Sql(m_Pie5) _
            & "',Pie6='" & Texto_Sql(m_Pie6) _
            & "',Pie7='" & Texto_Sql(m_Pie7) _
            & "',Pie8='" & Texto_Sql(m_Pie8) _
            & "',Pie9='" & Texto_Sql(m_Pie9) _
            & "',Pie10='" & Texto_Sql(m_Pie10) _
            & "',Pie11='" & Texto_Sql(m_Pie11) _
            & "',Pie12='" & Texto_Sql(m_Pie12) _
            & "',Pie13='" & Texto_Sql(m_Pie13) _
            & "',Pie14='" & Texto_Sql(m_Pie14) _
            & "',Pie15='" & Texto_Sql(m_Pie15) _
            & "',Pie16='" & Texto_Sql(m_Pie16) _
            & "',Impresora= '" & Texto_Sql(m_Impresora) _
            & "',CopiasVales=" & CopiasVale _
            & ",CopiasConTarjeta=" & CopiasConTarjeta _
            & ",Idioma='" & Texto_Sql(m_Idioma) & "' WHERE nombre= '" & Texto_Sql(nTienda) & "'"

        ' Runs only if the first statement succeeded, since any earlier error has already jumped
        ' to L0.
        dbCommand.CommandText = sqlCadena
        dbCommand.ExecuteNonQuery()
        ' Leaves before the handler so a successful save shows no message.
        Exit Sub
L0:
        ' Shows the error description and number; the caller gets no sign of failure.
        MsgBox(Err.Description & " " & Err.Number)

    End Sub

    ''' <summary>
    ''' Writes the loaded ticket number plus one to the store row but leaves m_NumeroTicket
    ''' unchanged, so with 41 loaded it stores 42 and NumeroTicket still returns 41. A second call
    ''' on the same object writes 42 again.
    ''' </summary>
    Public Sub Aumentar_NumeroTicket()
        ' Para activar el siguiente numeroTicket en la tabla
        COMPROBAR_CONEXION()
        Try
            ' The new value is calculated from the field loaded at construction, not from the
            ' number currently in the table.
            sqlCadena = "UPDATE tpv_tiendas FIELDS SET NumeroTicket = " & m_NumeroTicket + 1 _
                & " WHERE nombre= '" & Texto_Sql(nTienda) & "'"
            ' Por el momento los tickets los numero independientemente de cada tienda
            dbCommand.CommandText = sqlCadena
            dbCommand.ExecuteNonQuery()
        Catch ex As Exception
            ' The original exception is replaced, so its message and type do not reach the caller.
            Throw New ArgumentException("Error de actualización del número de ticket : ")
        End Try
    End Sub

    ''' <summary>
    ''' Writes the loaded ticket number minus one, again without changing the field; with 41 loaded
    ''' it stores 40, even if Aumentar_NumeroTicket has just stored 42.
    ''' </summary>
    Public Sub Disminuir_NumeroTicket()
        ' Runs before dbCommand is used, as in the other counter methods, but dbCommand itself is
        ' not created here.
        COMPROBAR_CONEXION()
        Try
            sqlCadena = "UPDATE tpv_tiendas FIELDS SET NumeroTicket = " & m_NumeroTicket - 1 & " WHERE nombre= '" & Texto_Sql(nTienda) & "'"
            ' Por el momento los tickets los numero independientemente de cada tienda
            dbCommand.CommandText = sqlCadena
            dbCommand.ExecuteNonQuery()
        Catch ex As Exception
            Throw New ArgumentException("Error de actualización del número de ticket : ")
        End Try
    End Sub

    ''' <summary>
    ''' Stores NumeroCliente exactly as it is, with no increment, so the stored number is whatever
    ''' the property holds at the call; with NumeroCliente set to 17 it stores 17.
    ''' </summary>
    Public Sub Aumentar_NumeroCliente()
        ' Para activar el siguiente numero de cliente en la tabla
        COMPROBAR_CONEXION()
        Try
            ' No WHERE clause, so every row of tpv_parametros receives the value.
            sqlCadena = "UPDATE tpv_parametros FIELDS SET NumeroCliente = " _
                & MySqlNumero(m_NumeroCliente)
            dbCommand.CommandText = sqlCadena
            dbCommand.ExecuteNonQuery()
        Catch ex As Exception
            ' The original exception is replaced by an ArgumentException without its details.
            Throw New ArgumentException("Error de actualización del número de cliente : ")
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the client counter: the current NumeroProveedor value is stored as is on
    ''' every row of tpv_parametros.
    ''' </summary>
    Public Sub Aumentar_NumeroProveedor()
        ' Para activar el siguiente numero de proveedor en la tabla
        COMPROBAR_CONEXION()
        Try
            sqlCadena = "UPDATE tpv_parametros FIELDS SET NumeroProveedor = " _
                & MySqlNumero(m_NumeroProveedor)
            dbCommand.CommandText = sqlCadena
            dbCommand.ExecuteNonQuery()
        Catch ex As Exception
            Throw New ArgumentException("Error de actualización del número de proveedor : ")
        End Try
    End Sub

    ''' <summary>
    ''' Calls no COMPROBAR_CONEXION, so it depends on dbCommand already existing and being connected
    ''' from an earlier call such as Grabar.
    ''' </summary>
    Public Sub Aumentar_ContadorArqueos()
        Try
            ' Stores the loaded counter plus one for the current store without changing
            ' m_ContadorArqueos; with 7 loaded it stores 8 and ContadorArqueos still returns 7.
            dbCommand.CommandText = "UPDATE tpv_tiendas FIELDS SET ContadorArqueos = " & m_ContadorArqueos + 1 & " WHERE nombre= '" & Texto_Sql(nTienda) & "'"
            dbCommand.ExecuteNonQuery()
        Catch ex As Exception
            Throw New ArgumentException("Error de actualización del número de proveedor : ")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the IVA and RE rates for a tax type through the two ByRef arguments; for vTipoIva =
    ''' 3 it sets vIva to TipoIva3 and vRe to TipoRE3.
    ''' </summary>
    Public Sub Porcentajes_Iva(ByRef vIva As Double, ByRef vRe As Double, ByVal vTipoIva As Integer)

        ' Values outside 1 to 5, such as 0 or 6, match no case, so vIva and vRe keep whatever the
        ' caller passed in.
        Select Case vTipoIva
            Case 1
                vIva = m_TipoIva1
                vRe = m_TipoRE1
            Case 2
                vIva = m_TipoIva2
                vRe = m_TipoRE2
            Case 3
                vIva = m_TipoIva3
                vRe = m_TipoRE3
            Case 4
                vIva = m_TipoIva4
                vRe = m_TipoRE4
            Case 5
                vIva = m_TipoIva5
                vRe = m_TipoRE5
        End Select
    End Sub

End Class
