Imports MySql.Data.MySqlClient
''' <summary>
''' Holds one payment method keyed by Clave: a description plus twelve numbered percentage and
''' day-count pairs. The class loads, inserts, updates and deletes that record in tpv_formaspago.
''' </summary>
Public Class clsFormasPago
    ' Tablas(FormasPago)
    Private m_Clave As String
    ''' <summary>
    ''' Descripcion has no validation and may stay Nothing; both writing methods store Nothing as an
    ''' empty string.
    ''' </summary>
    Private m_Descripcion As String
    ''' <summary>
    ''' Twelve percentage slots, read from columns 2 to 13 and written as Plazo1 to Plazo12.
    ''' </summary>
    Private m_Plazo1 As Double
    Private m_Plazo2 As Double
    Private m_Plazo3 As Double
    Private m_Plazo4 As Double
    Private m_Plazo5 As Double
    Private m_Plazo6 As Double
    Private m_Plazo7 As Double
    Private m_Plazo8 As Double
    Private m_Plazo9 As Double
    Private m_Plazo10 As Double
    Private m_Plazo11 As Double
    Private m_Plazo12 As Double
    ''' <summary>
    ''' Twelve day counts paired by number with the Plazo fields, read from columns 14 to 25 and
    ''' written as Dias1 to Dias12.
    ''' </summary>
    Private m_Dias1 As Integer
    Private m_Dias2 As Integer
    Private m_Dias3 As Integer
    Private m_Dias4 As Integer
    Private m_Dias5 As Integer
    Private m_Dias6 As Integer
    Private m_Dias7 As Integer
    Private m_Dias8 As Integer
    Private m_Dias9 As Integer
    Private m_Dias10 As Integer
    Private m_Dias11 As Integer
    Private m_Dias12 As Integer

    ''' <summary>
    ''' Nuevo True leaves every Plazo and Dias at 0 and Descripcion at Nothing, ready for the
    ''' setters and GrabarNuevo. False loads the row immediately, so read errors come out of the
    ''' constructor.
    ''' </summary>
    Sub New(ByVal vClave As String, ByVal Nuevo As Boolean)
        ' Going through the Clave setter means an empty key throws before any database access. The
        ' message then shows m_Clave, which is still Nothing at that moment.
        Me.Clave = vClave 'para que compruebe que ha pasado el código
        If Nuevo Then

        Else
            Leer_FormaPago()
        End If
    End Sub

    Public Property Clave() As String
        Get
            Return m_Clave
        End Get
        Set(ByVal Value As String)
            ' Only the empty string is rejected, and whitespace such as " " passes. A Nothing
            ' value fails on .Length with a NullReferenceException instead. After a rejection the
            ' previous key is kept.
            If Value.Length = 0 Then
                Throw New ArgumentException("Identifique código de la forma de pago : " & m_Clave)
            End If
            m_Clave = Value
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

    ''' <summary>
    ''' The check is an upper bound only: 100 is accepted, 100.5 throws, and negatives such as -5
    ''' pass unchanged. Plazo2 to Plazo12 repeat this rule, each naming its own number in the
    ''' message.
    ''' </summary>
    Public Property Plazo1() As Double
        Get
            Return m_Plazo1
        End Get
        Set(ByVal Value As Double)
            If Value > 100 Then
                Throw New ArgumentException("porcentaje 1 erróneo : " & m_Clave)
            End If
            m_Plazo1 = Value
        End Set
    End Property

    Public Property Plazo2() As Double
        Get
            Return m_Plazo2
        End Get
        Set(ByVal Value As Double)
            If Value > 100 Then
                Throw New ArgumentException("porcentaje 2 erróneo : " & m_Clave)
            End If
            m_Plazo2 = Value
        End Set
    End Property

    Public Property Plazo3() As Double
        Get
            Return m_Plazo3
        End Get
        Set(ByVal Value As Double)
            If Value > 100 Then
                Throw New ArgumentException("porcentaje 3 erróneo : " & m_Clave)
            End If
            m_Plazo3 = Value
        End Set
    End Property

    Public Property Plazo4() As Double
        Get
            Return m_Plazo4
        End Get
        Set(ByVal Value As Double)
            If Value > 100 Then
                Throw New ArgumentException("porcentaje 4 erróneo : " & m_Clave)
            End If
            m_Plazo4 = Value
        End Set
    End Property

    Public Property Plazo5() As Double
        Get
            Return m_Plazo5
        End Get
        Set(ByVal Value As Double)
            If Value > 100 Then
                Throw New ArgumentException("porcentaje 5 erróneo : " & m_Clave)
            End If
            m_Plazo5 = Value
        End Set
    End Property

    Public Property Plazo6() As Double
        Get
            Return m_Plazo6
        End Get
        Set(ByVal Value As Double)
            If Value > 100 Then
                Throw New ArgumentException("porcentaje 6 erróneo : " & m_Clave)
            End If
            m_Plazo6 = Value
        End Set
    End Property
    Public Property Plazo7() As Double
        Get
            Return m_Plazo7
        End Get
        Set(ByVal Value As Double)
            If Value > 100 Then
                Throw New ArgumentException("porcentaje 7 erróneo : " & m_Clave)
            End If
            m_Plazo7 = Value
        End Set
    End Property
    Public Property Plazo8() As Double
        Get
            Return m_Plazo8
        End Get
        Set(ByVal Value As Double)
            If Value > 100 Then
                Throw New ArgumentException("porcentaje 8 erróneo : " & m_Clave)
            End If
            m_Plazo8 = Value
        End Set
    End Property
    Public Property Plazo9() As Double
        Get
            Return m_Plazo9
        End Get
        Set(ByVal Value As Double)
            If Value > 100 Then
                Throw New ArgumentException("porcentaje 9  erróneo : " & m_Clave)
            End If
            m_Plazo9 = Value
        End Set
    End Property
    Public Property Plazo10() As Double
        Get
            Return m_Plazo10
        End Get
        Set(ByVal Value As Double)
            If Value > 100 Then
                Throw New ArgumentException("porcentaje 10 erróneo : " & m_Clave)
            End If
            m_Plazo10 = Value
        End Set
    End Property
    Public Property Plazo11() As Double
        Get
            Return m_Plazo11
        End Get
        Set(ByVal Value As Double)
            If Value > 100 Then
                Throw New ArgumentException("porcentaje 11 erróneo : " & m_Clave)
            End If
            m_Plazo11 = Value
        End Set
    End Property
    Public Property Plazo12() As Double
        Get
            Return m_Plazo12
        End Get
        Set(ByVal Value As Double)
            If Value > 100 Then
                Throw New ArgumentException("porcentaje 12 erróneos : " & m_Clave)
            End If
            m_Plazo12 = Value
        End Set
    End Property
    ''' <summary>
    ''' The check is a lower bound only: 0 and any positive count pass, -1 throws, and there is no
    ''' upper limit. Dias2 to Dias12 repeat this check with their own numbers.
    ''' </summary>
    Public Property Dias1() As Integer
        Get
            Return m_Dias1
        End Get
        Set(ByVal Value As Integer)
            If Value < 0 Then
                Throw New ArgumentException("días 1 erróneos : " & m_Clave)
            End If
            m_Dias1 = Value
        End Set
    End Property

    Public Property Dias2() As Integer
        Get
            Return m_Dias2
        End Get
        Set(ByVal Value As Integer)
            If Value < 0 Then
                Throw New ArgumentException("días 2 erróneos : " & m_Clave)
            End If
            m_Dias2 = Value
        End Set
    End Property
    Public Property Dias3() As Integer
        Get
            Return m_Dias3
        End Get
        Set(ByVal Value As Integer)
            If Value < 0 Then
                Throw New ArgumentException("días 3 erróneos : " & m_Clave)
            End If
            m_Dias3 = Value
        End Set
    End Property
    Public Property Dias4() As Integer
        Get
            Return m_Dias4
        End Get
        Set(ByVal Value As Integer)
            If Value < 0 Then
                Throw New ArgumentException("días 4 erróneos : " & m_Clave)
            End If
            m_Dias4 = Value
        End Set
    End Property
    Public Property Dias5() As Integer
        Get
            Return m_Dias5
        End Get
        Set(ByVal Value As Integer)
            If Value < 0 Then
                Throw New ArgumentException("días 5 erróneos : " & m_Clave)
            End If
            m_Dias5 = Value
        End Set
    End Property
    Public Property Dias6() As Integer
        Get
            Return m_Dias6
        End Get
        Set(ByVal Value As Integer)
            If Value < 0 Then
                Throw New ArgumentException("días 6 erróneos : " & m_Clave)
            End If
            m_Dias6 = Value
        End Set
    End Property
    Public Property Dias7() As Integer
        Get
            Return m_Dias7
        End Get
        Set(ByVal Value As Integer)
            If Value < 0 Then
                Throw New ArgumentException("días 7 erróneos : " & m_Clave)
            End If
            m_Dias7 = Value
        End Set
    End Property
    Public Property Dias8() As Integer
        Get
            Return m_Dias8
        End Get
        Set(ByVal Value As Integer)
            If Value < 0 Then
                Throw New ArgumentException("días 8 erróneos : " & m_Clave)
            End If
            m_Dias8 = Value
        End Set
    End Property
    Public Property Dias9() As Integer
        Get
            Return m_Dias9
        End Get
        Set(ByVal Value As Integer)
            If Value < 0 Then
                Throw New ArgumentException("días 9  erróneos : " & m_Clave)
            End If
            m_Dias9 = Value
        End Set
    End Property
    Public Property Dias10() As Integer
        Get
            Return m_Dias10
        End Get
        Set(ByVal Value As Integer)
            If Value < 0 Then
                Throw New ArgumentException("días 10 erróneos : " & m_Clave)
            End If
            m_Dias10 = Value
        End Set
    End Property
    Public Property Dias11() As Integer
        Get
            Return m_Dias11
        End Get
        Set(ByVal Value As Integer)
            If Value < 0 Then
                Throw New ArgumentException("días 11 erróneos : " & m_Clave)
            End If
            m_Dias11 = Value
        End Set
    End Property
    Public Property Dias12() As Integer
        Get
            Return m_Dias12
        End Get
        Set(ByVal Value As Integer)
            If Value < 0 Then
                Throw New ArgumentException("días 12 erróneos : " & m_Clave)
            End If
            m_Dias12 = Value
        End Set
    End Property

    ''' <summary>
    ''' Columns are read strictly by position, so the table must keep Descripcion at 1, the twelve
    ''' Plazo values at 2 to 13 and the twelve Dias values at 14 to 25.
    ''' </summary>
    Private Sub Leer_FormaPago()
        Dim ObjetoFila As DataRow

        Try

            ' The key is escaped because it is concatenated into the SQL text.
            losDATOS = DATOS_TABLA("SELECT * FROM tpv_formaspago WHERE Clave = '" & MySqlHelper.EscapeString(m_Clave) & "'")
            ' If no row matches, every field keeps its default (0 or Nothing) and no error is
            ' raised.
            If losDATOS.Tables(0).Rows.Count > 0 Then
                ObjetoFila = losDATOS.Tables(0).Rows(0)
                ' Column 0 is not read back, so m_Clave keeps the value passed to the constructor.
                m_Descripcion = ObjetoFila(1).ToString
                ' Each value goes through ToString and then Parse. A NULL column becomes an empty
                ' string and Parse throws FormatException. Both steps use the current culture, so
                ' a stored 2.5 round-trips whatever the decimal separator.
                m_Plazo1 = Double.Parse(ObjetoFila(2).ToString)
                m_Plazo2 = Double.Parse(ObjetoFila(3).ToString)
                m_Plazo3 = Double.Parse(ObjetoFila(4).ToString)
                m_Plazo4 = Double.Parse(ObjetoFila(5).ToString)
                m_Plazo5 = Double.Parse(ObjetoFila(6).ToString)
                m_Plazo6 = Double.Parse(ObjetoFila(7).ToString)
                m_Plazo7 = Double.Parse(ObjetoFila(8).ToString)
                m_Plazo8 = Double.Parse(ObjetoFila(9).ToString)
                m_Plazo9 = Double.Parse(ObjetoFila(10).ToString)
                m_Plazo10 = Double.Parse(ObjetoFila(11).ToString)
                m_Plazo11 = Double.Parse(ObjetoFila(12).ToString)
                m_Plazo12 = Double.Parse(ObjetoFila(13).ToString)
                ' Loading assigns the fields directly and bypasses the setters, so stored
                ' negatives or percentages above 100 are accepted as they are.
                m_Dias1 = Integer.Parse(ObjetoFila(14).ToString)
                m_Dias2 = Integer.Parse(ObjetoFila(15).ToString)
                m_Dias3 = Integer.Parse(ObjetoFila(16).ToString)
                m_Dias4 = Integer.Parse(ObjetoFila(17).ToString)
                m_Dias5 = Integer.Parse(ObjetoFila(18).ToString)
                m_Dias6 = Integer.Parse(ObjetoFila(19).ToString)
                m_Dias7 = Integer.Parse(ObjetoFila(20).ToString)
                m_Dias8 = Integer.Parse(ObjetoFila(21).ToString)
                m_Dias9 = Integer.Parse(ObjetoFila(22).ToString)
                m_Dias10 = Integer.Parse(ObjetoFila(23).ToString)
                m_Dias11 = Integer.Parse(ObjetoFila(24).ToString)
                m_Dias12 = Integer.Parse(ObjetoFila(25).ToString)
            End If


        Catch ex As Exception
            ' The inner exception is kept, so the query or parse error stays available to the
            ' caller.
            Throw New ArgumentException("Error de lectura formas de pago : " & m_Clave, ex)
        Finally
        End Try
    End Sub

    ' Graba un nuevo registro
    Public Sub GrabarNuevo()
        ' Creates the row in two statements inside one transaction: an INSERT of the key alone,
        ' then an UPDATE of every other column. It commits only when both succeed.
        COMPROBAR_CONEXION()

        Try
            ' Clearing dbTrans first lets the catch below tell whether BeginTransaction succeeded.
            ' Otherwise a transaction object left by an earlier call could be rolled back instead.
            dbTrans = Nothing
            dbTrans = dbConnection.BeginTransaction
            ' This command is bound to dbTrans and reused by the UPDATE below, so both statements
            ' run in the same transaction.
            dbCommand = dbConnection.CreateCommand

            dbCommand.Transaction = dbTrans
            dbCommand.CommandType = CommandType.Text

            ' The key is escaped and quoted into the text rather than passed as a parameter.
            dbCommand.CommandText = "INSERT INTO tpv_formaspago SET " & _
                                    "Clave='" & MySqlHelper.EscapeString(m_Clave) & "'"
            dbCommand.ExecuteNonQuery()
        Catch ex As Exception
            If dbTrans IsNot Nothing Then dbTrans.Rollback()
            ' Both outcomes are thrown as ArgumentException with the cause attached;
            ' EsClaveDuplicada only picks the message. For example, inserting an existing key
            ' gives the "Registro duplicado" text.
            If EsClaveDuplicada(ex) Then
                Throw New ArgumentException("Registro duplicado formas de pago : " & m_Clave, ex)
            Else
                Throw New ArgumentException("Error de nuevo registro formas de pago : " & m_Clave, ex)
            End If
        End Try
        Try
            ' If(m_Descripcion, "") writes an empty description when none was set. Each number is
            ' turned to text with ToString and passed through MySqlNumero before being
            ' concatenated into the statement.
            sqlCadena = "UPDATE tpv_formaspago" & _
                       " FIELDS SET Descripcion ='" & MySqlHelper.EscapeString(If(m_Descripcion, "")) & "'" & _
                       ",Plazo1 =" & MySqlNumero(m_Plazo1.ToString) & _
                       ",Plazo2 =" & MySqlNumero(m_Plazo2.ToString) & _
                       ",Plazo3 =" & MySqlNumero(m_Plazo3.ToString) & _
                       ",Plazo4 =" & MySqlNumero(m_Plazo4.ToString) & _
                       ",Plazo5 =" & MySqlNumero(m_Plazo5.ToString) & _
                       ",Plazo6 =" & MySqlNumero(m_Plazo6.ToString) & _
                       ",Plazo7 =" & MySqlNumero(m_Plazo7.ToString) & _
                       ",Plazo8 =" & MySqlNumero(m_Plazo8.ToString) & _
                       ",Plazo9 =" & MySqlNumero(m_Plazo9.ToString) & _
                       ",Plazo10 =" & MySqlNumero(m_Plazo10.ToString) & _
                       ",Plazo11 =" & MySqlNumero(m_Plazo11.ToString) & _
                       ",Plazo12 =" & MySqlNumero(m_Plazo12.ToString) & _
                       ",Dias1 =" & MySqlNumero(m_Dias1.ToString) & _
                       ",Dias2 =" & MySqlNumero(m_Dias2.ToString) & _
                       ",Dias3 =" & MySqlNumero(m_Dias3.ToString) & _
                       ",Dias4 =" & MySqlNumero(m_Dias4.ToString) & _
                       ",Dias5 =" & MySqlNumero(m_Dias5.ToString) & _
                       ",Dias6 =" & MySqlNumero(m_Dias6.ToString) & _
                       ",Dias7 =" & MySqlNumero(m_Dias7.ToString) & _
                       ",Dias8 =" & MySqlNumero(m_Dias8.ToString) & _
                       ",Dias9 =" & MySqlNumero(m_Dias9.ToString) & _
                       ",Dias10 =" & MySqlNumero(m_Dias10.ToString) & _
                       ",Dias11 =" & MySqlNumero(m_Dias11.ToString) & _
                       ",Dias12 =" & MySqlNumero(m_Dias12.ToString) & _
                       " WHERE Clave='" & MySqlHelper.EscapeString(m_Clave) & "'"
            dbCommand.CommandText = sqlCadena
            dbCommand.ExecuteNonQuery()
            ' Commit happens only after the UPDATE, so a failure here leaves no half-filled row
            ' with just a key.
            dbTrans.Commit()
        Catch ex As Exception
            ' dbTrans is always set here, because any failure in the first block ends by throwing
            ' and never reaches this block.
            dbTrans.Rollback()
            Throw New ArgumentException("Error de grabación nuevo registro formas de pago : " & m_Clave, ex)
        Finally
        End Try
    End Sub

    ' Actualiza el registro de la bd
    Public Sub Grabar()
        ' Rewrites every column of the existing row in one UPDATE, without a transaction. The
        ' statement text matches the one in GrabarNuevo, so a column added to one must be added to
        ' the other.
        COMPROBAR_CONEXION()

        Try
            sqlCadena = "UPDATE tpv_formaspago" & _
                       " FIELDS SET Descripcion ='" & MySqlHelper.EscapeString(If(m_Descripcion, "")) & "'" & _
                       ",Plazo1 =" & MySqlNumero(m_Plazo1.ToString) & _
                       ",Plazo2 =" & MySqlNumero(m_Plazo2.ToString) & _
                       ",Plazo3 =" & MySqlNumero(m_Plazo3.ToString) & _
                       ",Plazo4 =" & MySqlNumero(m_Plazo4.ToString) & _
                       ",Plazo5 =" & MySqlNumero(m_Plazo5.ToString) & _
                       ",Plazo6 =" & MySqlNumero(m_Plazo6.ToString) & _
                       ",Plazo7 =" & MySqlNumero(m_Plazo7.ToString) & _
                       ",Plazo8 =" & MySqlNumero(m_Plazo8.ToString) & _
                       ",Plazo9 =" & MySqlNumero(m_Plazo9.ToString) & _
                       ",Plazo10 =" & MySqlNumero(m_Plazo10.ToString) & _
                       ",Plazo11 =" & MySqlNumero(m_Plazo11.ToString) & _
                       ",Plazo12 =" & MySqlNumero(m_Plazo12.ToString) & _
                       ",Dias1 =" & MySqlNumero(m_Dias1.ToString) & _
                       ",Dias2 =" & MySqlNumero(m_Dias2.ToString) & _
                       ",Dias3 =" & MySqlNumero(m_Dias3.ToString) & _
                       ",Dias4 =" & MySqlNumero(m_Dias4.ToString) & _
                       ",Dias5 =" & MySqlNumero(m_Dias5.ToString) & _
                       ",Dias6 =" & MySqlNumero(m_Dias6.ToString) & _
                       ",Dias7 =" & MySqlNumero(m_Dias7.ToString) & _
                       ",Dias8 =" & MySqlNumero(m_Dias8.ToString) & _
                       ",Dias9 =" & MySqlNumero(m_Dias9.ToString) & _
                       ",Dias10 =" & MySqlNumero(m_Dias10.ToString) & _
                       ",Dias11 =" & MySqlNumero(m_Dias11.ToString) & _
                       ",Dias12 =" & MySqlNumero(m_Dias12.ToString) & _
                       " WHERE Clave='" & MySqlHelper.EscapeString(m_Clave) & "'"
            ' A fresh command is created, so it carries no transaction or parameters left on
            ' dbCommand by an earlier call.
            dbCommand = dbConnection.CreateCommand
            dbCommand.CommandText = sqlCadena
            ' The affected-row count is ignored: a key with no row updates nothing and raises no
            ' error.
            dbCommand.ExecuteNonQuery()
        Catch ex As Exception
            Throw New ArgumentException("Error de actualización formas de pago : " & m_Clave, ex)
        End Try
    End Sub

    ' Borra un registro de la bd
    Public Sub Eliminar()
        ' Deletes by key only, escaped into the text. A missing key deletes nothing and is not
        ' reported. Errors come back wrapped with the original exception.
        COMPROBAR_CONEXION()

        Try
            dbCommand = dbConnection.CreateCommand
            dbCommand.CommandType = CommandType.Text
            dbCommand.CommandText = "DELETE FROM tpv_formaspago WHERE Clave='" & MySqlHelper.EscapeString(m_Clave) & "'"
            dbCommand.ExecuteNonQuery()
        Catch ex As Exception
            Throw New ArgumentException("Error de eliminación de registro de formas de pago : " & m_Clave, ex)
        End Try
    End Sub
End Class
