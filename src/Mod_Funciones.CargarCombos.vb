' Fills Windows Forms combo boxes with lookup values from the database and resolves single values,
' such as a photo or a payment key, from a name or id. Every method queries through DATOS_TABLA,
' which hands back a DataSet, and most store it in the module-level losDATOS, so each call
' overwrites what the previous one left there. Every method catches its own exceptions and shows
' the message in a MessageBox instead of rethrowing, so callers get an empty string or a partly
' filled combo on failure. Text parameters are escaped by doubling backslashes and single quotes
' before being concatenated into SQL.
Imports CButtonLib
Imports System.Data.OleDb
Imports System.Data
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Imports System.Windows.Forms
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices




Partial Module Mod_Funciones
#Region "ESTADISTICAS"

    ''' <summary>
    ''' Combo is typed Object and late-bound, so any control exposing Items.Add works. Items are
    ''' appended without clearing, so calling this twice on the same combo duplicates every entry.
    ''' The leading blank item lets the user pick no user.
    ''' </summary>
    Public Sub CARGAR_USUARIOS(ByVal Combo As Object)
        Try
            Dim fila As Object
            losDATOS = DATOS_TABLA("SELECT nombre FROM tpv_usuarios ORDER BY nombre")
            Combo.Items.Add("")
            For Each fila In losDATOS.Tables(0).Rows
                Combo.Items.Add(fila(0).ToString)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Inserts the store name only when no row in tpv_tiendas already has exactly that name, so
    ''' repeated calls do not create duplicates. The insert runs on the shared dbCommand, which must
    ''' already be tied to an open connection before this is called.
    ''' </summary>
    Public Sub REGISTRAR_TIENDA(ByVal vTienda As String)
        Dim Datos As New DataSet
        ' Escaping example: O'Neil\ becomes O''Neil\\ so the quote and backslash survive inside
        ' the quoted SQL literal.
        Dim tiendaSql As String = Replace(Replace(vTienda, "\", "\\"), "'", "''")
        Try
            Datos = DATOS_TABLA("SELECT id FROM tpv_tiendas WHERE nombre= '" & tiendaSql & "'")
            If Datos.Tables(0).Rows.Count = 0 Then
                dbCommand.CommandText = "INSERT INTO tpv_tiendas SET nombre='" & tiendaSql & "'"
                dbCommand.ExecuteNonQuery()
            End If
            Datos = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' An empty code returns "" without touching the database. If several rows match, the loop
    ''' keeps the last row's Foto. If none match, the result stays "".
    ''' </summary>
    Public Function FOTO_ALUMNO(ByVal CodigoAlumno As String) As String
        Dim fila As Object
        Dim elCodigo As String = ""
        If CodigoAlumno.Length = 0 Then Return ""
        Try
            losDATOS = DATOS_TABLA("SELECT Foto FROM tpv_alumnos WHERE Codigo = '" & Replace(Replace(CodigoAlumno, "\", "\\"), "'", "''") & "'")
            For Each fila In losDATOS.Tables(0).Rows
                elCodigo = fila(0).ToString
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return elCodigo
    End Function

    ''' <summary>
    ''' The integer id is concatenated without quotes. When no product has that id, Rows(0) throws,
    ''' the catch shows the error and "" is returned.
    ''' </summary>
    Public Function FOTO_URL(ByVal idProd As Integer) As String
        Dim elCodigo As String = ""
        Try
            Dim losDatos As DataSet = DATOS_TABLA("SELECT fotos FROM tpv_productos WHERE id = " & idProd)
            Dim row As DataRow = losDatos.Tables(0).Rows(0)
            elCodigo = row(0).ToString

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return elCodigo
    End Function


    ''' <summary>
    ''' Looks up the payment key by its description. It behaves like FOTO_ALUMNO: empty input
    ''' returns "" at once, the last matching row wins, and no match gives "".
    ''' </summary>
    Public Function CLAVE_FORMAPAGO(ByVal Nombre As String) As String
        Dim fila As Object
        Dim elCodigo As String = ""
        If Nombre.Length = 0 Then Return ""
        Try
            losDATOS = DATOS_TABLA("SELECT Clave FROM tpv_formaspago WHERE Descripcion = '" & Replace(Replace(Nombre, "\", "\\"), "'", "''") & "'")
            For Each fila In losDATOS.Tables(0).Rows
                elCodigo = fila(0).ToString
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return elCodigo
    End Function

    Public Sub CARGAR_CB_FORMASPAGO(ByVal Combo As Object)
        Try
            Dim fila As Object
            ' SELECT * is read by position, so fila(1), the second column of tpv_formaspago, is
            ' what appears in the combo. Reordering the table's columns changes what is shown.
            losDATOS = DATOS_TABLA("SELECT * FROM tpv_formaspago")
            Combo.Items.Add("")
            For Each fila In losDATOS.Tables(0).Rows
                Combo.Items.Add(fila(1).ToString)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub CARGAR_CB_FAMILIAS(ByVal Combo As Object)
        Try
            ' Uses a local DataSet rather than losDATOS, so the shared field is left untouched. As
            ' above, column 1 of the SELECT * result supplies the text.
            Dim Datos As DataSet = DATOS_TABLA("SELECT * FROM tpv_categorias")
            Dim fila As DataRow
            Combo.Items.Add("")
            For Each fila In Datos.Tables(0).Rows
                Combo.Items.Add("" & fila(1).ToString)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub CARGAR_CB_MARCAS(ByVal Combo As Object)
        Try
            ' Same pattern as the families combo: blank item first, then the second column of each
            ' tpv_marcas row.
            Dim Datos As DataSet = DATOS_TABLA("SELECT * FROM tpv_marcas")
            Dim fila As DataRow
            Combo.Items.Add("")
            For Each fila In Datos.Tables(0).Rows
                Combo.Items.Add("" & fila(1).ToString)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub CARGAR_CB_ALBARANES(ByVal Combo As Object)
        Try
            ' Fills the combo with delivery-note numbers, each listed once, in the order the query
            ' returns.
            Dim Datos As DataSet = DATOS_TABLA("SELECT DISTINCT(albaran) FROM tpv_albaranes ORDER BY fecha DESC")
            Dim fila As DataRow
            Combo.Items.Add("")
            For Each fila In Datos.Tables(0).Rows
                Combo.Items.Add("" & fila(0).ToString)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub CARGAR_CB_TEMPORADAS(ByVal Combo As Object)
        Try
            ' Lists each distinct season found on products, so the choices come from product data,
            ' not from a separate season table.
            Dim Datos As DataSet = DATOS_TABLA("SELECT DISTINCT(temporada) FROM tpv_productos")
            Dim fila As DataRow
            Combo.Items.Add("")
            For Each fila In Datos.Tables(0).Rows
                Combo.Items.Add("" & fila(0).ToString)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Unlike the other combo loaders, no blank item is added, so the combo holds only real store
    ''' names.
    ''' </summary>
    Public Sub CARGAR_CB_TIENDAS(ByVal Combo As Object)
        Try
            Dim fila As Object
            losDATOS = DATOS_TABLA("SELECT nombre FROM tpv_tiendas")
            For Each fila In losDATOS.Tables(0).Rows
                Combo.Items.Add(fila(0).ToString)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub CARGAR_CB_GRUPOS(ByVal Combo As Object)
        Try
            Dim fila As Object
            losDATOS = DATOS_TABLA("SELECT * FROM tpv_atributos_grupos")
            Combo.Items.Add("")
            For Each fila In losDATOS.Tables(0).Rows
                Combo.Items.Add(fila(1).ToString)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub CARGAR_CB_ATRIBUTOS(ByVal Combo As Object, ByVal vGrupo As Integer)
        Try
            Dim fila As Object
            ' Only links belonging to group vGrupo are read. Because it is an Integer, it is
            ' concatenated directly into the SQL.
            losDATOS = DATOS_TABLA("SELECT * FROM tpv_atributos_enlace WHERE id_atributos_grupos=" & vGrupo)
            Combo.Items.Add("")
            For Each fila In losDATOS.Tables(0).Rows
                ' The first column of each link row is converted to display text by
                ' NOMBRE_ATRIBUTO before it is added to the combo.
                NOMBRE_ATRIBUTO(Combo.Items.Add(NOMBRE_ATRIBUTO(fila(0).ToString)))
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub CARGAR_CB_PROVEEDORES(ByVal Combo As Object)
        Try
            Dim fila As Object
            ' Lists supplier names after a blank entry, in the order the query returns them.
            losDATOS = DATOS_TABLA("SELECT Nombre FROM tpv_proveedores")
            Combo.Items.Add("")
            For Each fila In losDATOS.Tables(0).Rows
                Combo.Items.Add(fila(0).ToString)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region


End Module
