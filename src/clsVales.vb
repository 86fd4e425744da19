' Represents one row of the tpv_vales table as an in-memory record keyed by barcode. Unless it is
' marked new, it loads the row when constructed, and it writes the row back through string-built
' SQL on the module's shared ODBC connection. Each write method first calls COMPROBAR_CONEXION to
' reopen a closed or broken connection, then runs its statement through the shared dbCommand.
' GrabarNuevo also uses the shared dbTrans. Reads go through DATOS_TABLA into the shared losDATOS
' data set, and text values pass through TextoSQL before being quoted. Updates and the subtraction
' find the row by CodigoBarras, while Eliminar finds it by Vale.
Imports System.Data.OleDb

Public Class clsVales
    Private m_Vale As Integer   'N
    Private m_CodigoBarras As String
    Private m_Fecha As Date     'F
    Private m_Hora As String    'H
    Private m_Vendedor As String    'C
    Private m_Cliente As Integer    'N
    Private m_Total As Double   'N2
    Private m_Tienda As String  'C
    Private m_Caja As String    'C
    ''' <summary>
    ''' Only GrabarNuevo writes the matching column, storing the current Total there; Leer_Vale does
    ''' not fill this field.
    ''' </summary>
    Private m_TotalOriginal As Double   'N2

    Public Property Vale() As Integer
        Get
            Vale = m_Vale
        End Get
        Set(ByVal Value As Integer)
            m_Vale = Value
        End Set
    End Property
    Public Property CodigoBarras() As String
        Get
            CodigoBarras = m_CodigoBarras
        End Get
        Set(ByVal Value As String)
            m_CodigoBarras = Value
        End Set
    End Property
    Public Property Fecha() As Date
        Get
            Fecha = m_Fecha
        End Get
        Set(ByVal Value As Date)
            m_Fecha = Value
        End Set
    End Property
    Public Property Hora() As String
        Get
            Hora = m_Hora
        End Get
        Set(ByVal Value As String)
            m_Hora = Value
        End Set
    End Property
    Public Property Vendedor() As String
        Get
            Vendedor = m_Vendedor
        End Get
        Set(ByVal Value As String)
            m_Vendedor = Value
        End Set
    End Property
    Public Property Cliente() As Integer
        Get
            Cliente = m_Cliente
        End Get
        Set(ByVal Value As Integer)
            m_Cliente = Value
        End Set
    End Property
    Public Property Total() As Double
        Get
            Total = m_Total
        End Get
        Set(ByVal Value As Double)
            m_Total = Value
        End Set
    End Property
    Public Property Tienda() As String
        Get
            Tienda = m_Tienda
        End Get
        Set(ByVal Value As String)
            m_Tienda = Value
        End Set
    End Property
    Public Property Caja() As String
        Get
            Caja = m_Caja
        End Get
        Set(ByVal Value As String)
            m_Caja = Value
        End Set
    End Property
    Public Property TotalOriginal() As Double
        Get
            TotalOriginal = m_TotalOriginal
        End Get
        Set(ByVal Value As Double)
            m_TotalOriginal = Value
        End Set
    End Property

    ''' <summary>
    ''' Nuevo = True keeps only the two keys passed in, for a record about to be saved with
    ''' GrabarNuevo. Otherwise the row is loaded at once, so a read failure surfaces as an exception
    ''' from the constructor.
    ''' </summary>
    Public Sub New(ByVal vCodigoBarras As String, ByVal nVale As Integer, ByVal Nuevo As Boolean)
        m_CodigoBarras = vCodigoBarras
        m_Vale = nVale
        If Nuevo = True Then Exit Sub
        Leer_Vale()
    End Sub
    Private Sub Leer_Vale()
        Try
            Dim misRegistros As DataRow

            ' A non-empty barcode wins over the number: New("", 12, False) looks up Vale = 12,
            ' while New("A1", 12, False) ignores 12, looks up by barcode, then overwrites m_Vale
            ' from the row found.
            If m_CodigoBarras <> "" Then
                losDATOS = DATOS_TABLA("SELECT * FROM tpv_vales WHERE CodigoBarras = '" & TextoSQL(m_CodigoBarras) & "'")
            Else
                losDATOS = DATOS_TABLA("SELECT * FROM tpv_vales WHERE Vale = " & m_Vale)
            End If
            ' When no row matches, nothing is assigned and the object keeps the constructor's
            ' keys, with default values elsewhere.
            If losDATOS.Tables(0).Rows.Count > 0 Then
                misRegistros = losDATOS.Tables(0).Rows(0)
                m_Vale = misRegistros("Vale")
                m_CodigoBarras = misRegistros("CodigoBarras")
                m_Fecha = misRegistros("Fecha")
                m_Hora = misRegistros("Hora")
                m_Vendedor = misRegistros("Vendedor")
                m_Cliente = misRegistros("Cliente")
                m_Total = misRegistros("Total")
                m_Tienda = misRegistros("Tienda")
                m_Caja = misRegistros("Caja")
            End If
        Catch Excepcion As Exception
            ' Any failure here becomes this same ArgumentException, including a Nothing data set
            ' returned by DATOS_TABLA after a failed query or a DBNull in a column, and the
            ' original message is not kept.
            Throw New ArgumentException("Error de lectura : ")
        Finally
        End Try

    End Sub

    Public Sub Grabar()
        COMPROBAR_CONEXION()    'Actualizamos la conexión
        Try
            ' Rewrites the editable columns of the row with this barcode and leaves Tienda, Caja
            ' and TotalOriginal untouched. Total goes through MySqlNumero and the date through
            ' FechaMySQL.
            sqlCadena = "UPDATE tpv_vales FIELDS SET " _
                & "Vale='" & m_Vale & "'," & "Fecha='" & FechaMySQL(m_Fecha) & "'," _
                & "Hora='" & TextoSQL(m_Hora) & "'," _
                & "Vendedor='" & TextoSQL(m_Vendedor) & "'," _
                 & "Cliente=" & m_Cliente & "," _
                      & "Total=" & MySqlNumero(m_Total) _
                      & " WHERE " _
                      & "CodigoBarras='" & TextoSQL(m_CodigoBarras) & "'"

            ' A fresh command is created from the current connection rather than reusing the
            ' shared one as it was left.
            dbCommand = dbConnection.CreateCommand()
            dbCommand.CommandText = sqlCadena
            dbCommand.ExecuteNonQuery()
        Catch Excepcion As Exception
            Throw New ArgumentException("Error de actualización : ")
        End Try
    End Sub
    Public Sub Eliminar()
        COMPROBAR_CONEXION()    'Actualizamos la conexión
        Try
            ' Reuses the shared dbCommand as left by earlier calls or by COMPROBAR_CONEXION, and
            ' deletes by Vale number rather than by barcode.
            dbCommand.CommandText = "DELETE FROM tpv_vales WHERE " _
            & "Vale=" & m_Vale
            dbCommand.ExecuteNonQuery()
        Catch Excepcion As Exception
            Throw New ArgumentException("Error de eliminación de registro : ")
        End Try
    End Sub

    Public Sub GrabarNuevo()
        COMPROBAR_CONEXION()    'Actualizamos la conexión
        Try
            ' The insert and the following update share one transaction, so a failure in the
            ' second step also rolls back the bare row created by the first.
            dbTrans = dbConnection.BeginTransaction()
            dbCommand = dbConnection.CreateCommand()
            dbCommand.Transaction = dbTrans
            dbCommand.CommandType = CommandType.Text
            ' Step one creates the row with only its barcode; a barcode that already exists fails
            ' here and is reported as a duplicate ticket.
            dbCommand.CommandText = "INSERT INTO tpv_vales SET " & "Codigobarras='" & TextoSQL(m_CodigoBarras) & "'"
            dbCommand.ExecuteNonQuery()
        Catch Excepcio As Exception
            If EsClaveDuplicada(Excepcio) Then
                MessageBox.Show("Ticket duplicado. No se guardarán los datos", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Error grabando. No se guardarán los datos", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            ' On this path the method raises nothing: the user sees a message and the method
            ' returns with nothing saved, so the caller gets no exception.
            dbTrans.Rollback()
            Exit Sub
        Finally
        End Try

        Try
            ' Step two fills the new row. Tienda and Caja come from the shared nTienda and nCaja,
            ' not from this object's fields, and TotalOriginal gets the same amount as Total, so a
            ' voucher saved with Total 50 starts with TotalOriginal 50.
            sqlCadena = "UPDATE tpv_vales FIELDS SET " _
             & "Vale='" & m_Vale & "'," _
             & "Fecha='" & FechaMySQL(m_Fecha) & "'," _
            & "Hora='" & TextoSQL(m_Hora) & "'," _
            & "Vendedor='" & TextoSQL(m_Vendedor) & "'," _
                  & "Cliente=" & m_Cliente & "," _
                       & "Total=" & MySqlNumero(m_Total) & "," _
                       & "Tienda='" & nTienda & "'," _
                       & "Caja='" & nCaja & "'," _
                       & "TotalOriginal=" & MySqlNumero(m_Total) _
             & " WHERE " _
             & "CodigoBarras='" & TextoSQL(m_CodigoBarras) & "'"

            dbCommand.CommandText = sqlCadena
            dbCommand.ExecuteNonQuery()
            ' The commit runs only after both the insert and this update have succeeded.
            dbTrans.Commit()
        Catch Excepcion As Exception
            dbTrans.Rollback()
            Throw New ArgumentException("Error de grabación nuevo registro : ")
        Finally
        End Try

    End Sub

    Public Sub RestarImporte(ByVal ImporteARestar As Double)
        COMPROBAR_CONEXION()    'Actualizamos la conexión
        Try
            ' Writes the remaining balance computed from the in-memory Total. With m_Total 50 and
            ' ImporteARestar 20 the row gets Total=30, but m_Total itself stays 50, so a second
            ' call with 20 would again write 30 unless the object is reloaded.
            sqlCadena = "UPDATE tpv_vales FIELDS SET " _
                & "Total=" & MySqlNumero(m_Total - ImporteARestar) _
                      & " WHERE " _
                      & "CodigoBarras='" & TextoSQL(m_CodigoBarras) & "'"

            dbCommand.CommandText = sqlCadena
            dbCommand.ExecuteNonQuery()
        Catch Excepcion As Exception
            Throw New ArgumentException("Error de actualización : ")
        End Try
    End Sub
End Class
