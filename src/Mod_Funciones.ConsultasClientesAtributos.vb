' Looks up customer names, codes and loyalty points, and attribute, attribute group and
' combination names and IDs, and deducts redeemed points from a customer. Each lookup builds a SQL
' string, runs it through DATOS_TABLA and loops over the returned rows, so the last row wins and
' no match leaves the default empty string or zero. Errors go to a message box and the default is
' returned instead of the error rising to the caller. The customer lookups write to the shared
' losDATOS variable, so each call replaces the previous result set. Text arguments are embedded by
' doubling backslashes and single quotes, and RESTAR_PUNTOS reuses the shared dbCommand for its
' update and insert.
Option Strict Off
Option Explicit On

Imports System.Data.Odbc
Imports System.Data.OleDb
Imports data.dao

Imports Syncfusion.Windows.Forms.Tools
Imports Syncfusion.Windows.Forms

Partial Module Mod_Funciones
    ''' <summary>
    ''' Codigo is ByRef because the NIF branch writes the matching customer's code back to the
    ''' caller, while an empty Nif searches by Codigo and leaves it untouched.
    ''' </summary>
    Public Function NOMBRE_CLIENTE(ByRef Codigo As Integer, ByVal Nif As String) As String
        'Buscamos el nombre del cliente
        Dim Nombre As String = ""

        Try

            ' An empty Nif selects the search by code, and any other value selects the search by
            ' NIF.
            If Nif = "" Then
                losDATOS = DATOS_TABLA("SELECT Nombre FROM tpv_clientes WHERE Codigo = " & Codigo)

                For Each Linea In losDATOS.Tables(0).Rows
                    Nombre = Linea(0).ToString
                Next
            Else
                ' With no matching NIF there are no rows, so Nombre stays empty and the caller's
                ' Codigo keeps its original value.
                losDATOS = DATOS_TABLA("SELECT Nombre, Codigo FROM tpv_clientes WHERE Nif = '" & Replace(Replace(Nif, "\", "\\"), "'", "''") & "'")

                For Each Linea In losDATOS.Tables(0).Rows
                    Nombre = Linea(0).ToString
                    ' The code comes back as text and Option Strict Off converts it to Integer on
                    ' assignment.
                    Codigo = Linea(1).ToString
                Next
            End If

        Catch ex As Exception
            ' After an error the caller gets an empty name and Codigo may already have been
            ' overwritten if the failure came after the loop started.
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return Nombre
    End Function
    ''' <summary>
    ''' Matches the name exactly. It returns 0 when no customer has it, and the last row's code when
    ''' several customers share it.
    ''' </summary>
    Public Function ID_CLIENTE(ByVal vNombre As String) As Integer
        'Buscamos el ID del cliente
        Dim vCodigo As Integer = 0

        Try

            losDATOS = DATOS_TABLA("SELECT Codigo FROM tpv_clientes WHERE Nombre = '" & Replace(Replace(vNombre, "\", "\\"), "'", "''") & "'")

            For Each Linea In losDATOS.Tables(0).Rows
                vCodigo = Linea(0).ToString
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return vCodigo
    End Function
    Public Function NOMBRE_CLIENTE_PRESTASHOP(ByVal Codigo As Integer) As String
        'Buscamos el nombre del cliente
        Dim Nombre As String = ""

        Try

            ' The table name is the PrefijoBDAPS prefix plus "_customer", so the prefix must match
            ' the store database.
            losDATOS = DATOS_TABLA("SELECT firstname, lastname FROM " & PrefijoBDAPS & "_customer WHERE id_customer = " & Codigo)

            For Each Linea In losDATOS.Tables(0).Rows
                ' First and last name are joined with one space, so firstname "Ana" and an empty
                ' lastname give "Ana " with a trailing space.
                Nombre = Linea("firstname").ToString & " " & Linea("lastname").ToString
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return Nombre
    End Function
    ''' <summary>
    ''' Returns the stored point balance and passes the customer's euros-per-point rate back through
    ''' EurosPunt.
    ''' </summary>
    Public Function PUNTOS_CLIENTE(ByVal Codigo As Integer, ByRef EurosPunt As Double) As Integer
        'Buscamos los puntos del cliente
        Dim Puntos As Integer = 0

        Try

            losDATOS = DATOS_TABLA("SELECT Puntos, EurosPuntos FROM tpv_clientes WHERE Codigo = " & Codigo)

            For Each Linea In losDATOS.Tables(0).Rows
                Puntos = Linea(0).ToString
                EurosPunt = Linea(1)
            Next

            ' A stored rate of 0, or no row while the caller passed 0, falls back to the
            ' program-wide rate from clsParametros. A customer with 0 therefore never keeps a zero
            ' rate.
            If EurosPunt = 0 Then
                'Buscamos los parámetros del programa
                Dim Param As New clsParametros

                EurosPunt = Param.EurosPuntos

                Param = Nothing
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return Puntos
    End Function
    ''' <summary>
    ''' Returns the product's puntos_gratuito value, or 0 when the id does not exist.
    ''' </summary>
    Public Function PUNTOS_PRODUCTO(ByVal vId As Integer) As Integer
        'Buscamos los puntos que tiene cada producto
        Dim Puntos As Integer = 0

        Try

            losDATOS = DATOS_TABLA("SELECT puntos_gratuito FROM tpv_productos WHERE id = " & vId)

            For Each Linea In losDATOS.Tables(0).Rows
                Puntos = Linea(0).ToString
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return Puntos
    End Function
    ''' <summary>
    ''' Subtracts nPuntos from the customer's balance and, when InsertarProducto is True, records
    ''' the redemption against the product.
    ''' </summary>
    Public Sub RESTAR_PUNTOS(ByVal IdCli As Integer, ByVal IdProd As Integer, ByVal nPuntos As Integer,
                             vVendedor As String,
                             ByVal InsertarProducto As Boolean)
        'Restar los puntos al cliente
        On Error GoTo Errores

        'Averiguamos los puntos del cliente
        Dim mPuntos As Integer, mEurosPuntos As Double = 0

        mPuntos = PUNTOS_CLIENTE(IdCli, mEurosPuntos)

        ' The new balance is computed by the database from the stored value. For example, 120 points
        ' held and 30 redeemed stores Puntos=90.
        sqlCadena = "UPDATE tpv_clientes FIELDS SET Puntos=Puntos-" & nPuntos & " WHERE Codigo=" & IdCli
        ' The statement runs on the module-level dbCommand, so its previous CommandText is
        ' replaced.
        dbCommand.CommandText = sqlCadena

        dbCommand.ExecuteNonQuery()

        ' Lets the form process pending messages between the balance update and the optional log
        ' insert.
        Application.DoEvents()

        ' The update and the insert are separate statements, so if the insert fails the points
        ' already subtracted stay subtracted.
        If InsertarProducto Then

            'Almacenamos la suma de los puntos que utiliza el cliente

            dbCommand.CommandText = "INSERT INTO tpv_productos_puntos SET idcli=" & IdCli &
                                ",idprod=" & IdProd &
                                ",puntos=" & nPuntos &
                                ",fecha='" & FechaMySQL(Format(Now, "dd/MM/yyyy")) &
                                "',hora='" & Format(Now, "HH:mm") &
                                "',vendedor='" & Replace(Replace(vVendedor, "\", "\\"), "'", "''") &
                                "',tienda='" & nTienda &
                                "',caja='" & nCaja & "'"

            dbCommand.ExecuteNonQuery()

        End If

        ' Exit Sub keeps the normal path from falling into the error handler below.
        Exit Sub
Errores:
        ' Shows the error description and number, then the sub ends without rethrowing, so the
        ' caller cannot tell that the deduction failed.
        MsgBox(Err.Description & " " & Err.Number)
    End Sub

    ''' <summary>
    ''' Returns the attribute name for an id, or an empty string when it does not exist.
    ''' </summary>
    Public Function NOMBRE_ATRIBUTO(ByVal IdAtributo As Integer) As String
        'Buscamos el nombre del atributo
        Dim Nombre As String = ""
        Dim DatosAtributo As New DataSet

        Try
            DatosAtributo = DATOS_TABLA("SELECT nombre FROM tpv_atributos WHERE id= " & IdAtributo)
            For Each Linea In DatosAtributo.Tables(0).Rows
                ' The inner loop walks the same rows again instead of columns, so the result is
                ' still the last row's nombre. With one row it behaves like a single loop.
                For Each Columna In DatosAtributo.Tables(0).Rows
                    Nombre = Columna("nombre")
                Next
            Next

            DatosAtributo = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Nombre
    End Function
    ''' <summary>
    ''' Same pattern as NOMBRE_ATRIBUTO, reading the name from the attribute groups table.
    ''' </summary>
    Public Function NOMBRE_GATRIBUTO(ByVal IdGAtributo As Integer) As String
        'Buscamos el nombre del grupo de atributo
        Dim Nombre As String = ""
        Dim DatosGAtributo As New DataSet

        Try
            DatosGAtributo = DATOS_TABLA("SELECT nombre FROM tpv_atributos_grupos WHERE id= " & IdGAtributo)
            For Each Linea In DatosGAtributo.Tables(0).Rows
                For Each Columna In DatosGAtributo.Tables(0).Rows
                    Nombre = Columna("nombre")
                Next
            Next

            DatosGAtributo = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Nombre
    End Function
    Public Function NOMBRE_COMBINACION(ByVal IdCombi As Integer) As String
        'Buscamos la descripción de la combinación
        Dim Nombre As String = ""
        Dim DatosCombi As New DataSet

        Try
            ' A combination can have several rows here, and the description of the last row read
            ' is returned.
            DatosCombi = DATOS_TABLA("SELECT descripcion FROM tpv_productos_atributos WHERE id_combinacion= " & IdCombi)
            For Each Linea In DatosCombi.Tables(0).Rows
                For Each Columna In DatosCombi.Tables(0).Rows
                    Nombre = Columna("descripcion")
                Next
            Next

            DatosCombi = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Nombre
    End Function

    ''' <summary>
    ''' Matches the group name exactly and returns 0 when no group has it.
    ''' </summary>
    Public Function ID_GATRIBUTO(ByVal nGAtributo As String) As Integer
        'Buscamos el ID de ese Atributo/Grupo
        Dim Atrib As Integer = 0
        Dim DatosGAtributo As New DataSet

        Try
            DatosGAtributo = DATOS_TABLA("SELECT id FROM tpv_atributos_grupos WHERE nombre= '" & Replace(Replace(nGAtributo, "\", "\\"), "'", "''") & "'")
            For Each Linea In DatosGAtributo.Tables(0).Rows
                For Each Columna In DatosGAtributo.Tables(0).Rows
                    Atrib = Columna("id")
                Next
            Next
            DatosGAtributo = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Atrib
    End Function
    Public Function ID_GATRIBUTO_DE_ATRIBUTO(ByVal IdAtributo As Integer) As Integer
        'Buscamos el ID de ese Atributo/Grupo
        Dim Atrib As Integer = 0
        Dim DatosGAtributo As New DataSet

        Try
            ' Follows the link table from attribute to group. If the attribute is linked to
            ' several groups, the last link read wins.
            DatosGAtributo = DATOS_TABLA("SELECT id_atributos_grupos FROM tpv_atributos_enlace WHERE id_atributo= " & IdAtributo)
            For Each Linea In DatosGAtributo.Tables(0).Rows
                For Each Columna In DatosGAtributo.Tables(0).Rows
                    Atrib = Columna("id_atributos_grupos")
                Next
            Next
            DatosGAtributo = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Atrib
    End Function
    Public Function ID_GATRIBUTO_DESDE_COMBINACION(ByVal IdCombinacion As Integer) As Integer
        'Buscamos el ID de ese Atributo/Grupo
        Dim Atrib As Integer = 0
        Dim DatosGAtributo As New DataSet

        Try
            ' Reads the group of a combination, returning 0 when the combination has no row.
            DatosGAtributo = DATOS_TABLA("SELECT id_gatributo FROM tpv_productos_combinacion WHERE id_combinacion= " & IdCombinacion)
            For Each Linea In DatosGAtributo.Tables(0).Rows
                For Each Columna In DatosGAtributo.Tables(0).Rows
                    Atrib = Columna("id_gatributo")
                Next
            Next
            DatosGAtributo = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Atrib
    End Function
    Public Function ID_ATRIBUTO_DESDE_COMBINACION(ByVal IdCombinacion As Integer) As Integer
        'Buscamos el ID de ese Atributo/Grupo
        Dim Atrib As Integer = 0
        Dim DatosGAtributo As New DataSet

        Try
            ' Same table as ID_GATRIBUTO_DESDE_COMBINACION, but returns the attribute column
            ' instead of the group.
            DatosGAtributo = DATOS_TABLA("SELECT id_atributo FROM tpv_productos_combinacion WHERE id_combinacion= " & IdCombinacion)
            For Each Linea In DatosGAtributo.Tables(0).Rows
                For Each Columna In DatosGAtributo.Tables(0).Rows
                    Atrib = Columna("id_atributo")
                Next
            Next
            DatosGAtributo = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Atrib
    End Function
    ''' <summary>
    ''' Attribute names can repeat across groups, so the group name in Atrib resolves the group
    ''' first and the join keeps only the attribute with that name linked to it.
    ''' </summary>
    Public Function ID_ATRIBUTO(ByVal nAtributo As String, ByVal Atrib As String) As Integer
        'Buscamos el ID de ese Atributo
        Dim IdAtributo As Integer = 0
        Dim IdGAtributo As Integer
        Dim DatosAtributo As New DataSet

        ' This call is outside the Try, but ID_GATRIBUTO handles its own errors and returns 0. The
        ' join then matches only links whose group id is 0.
        IdGAtributo = ID_GATRIBUTO(Atrib)

        Try
            DatosAtributo = DATOS_TABLA("SELECT ATR.id AS ID_ATR FROM tpv_atributos ATR INNER JOIN tpv_atributos_enlace ATR_E ON ATR.id = ATR_E.id_atributo WHERE ATR.nombre= '" & Replace(Replace(nAtributo, "\", "\\"), "'", "''") & "' AND ATR_E.id_atributos_grupos = " & IdGAtributo)

            For Each Linea In DatosAtributo.Tables(0).Rows
                ' The column is read by its alias ID_ATR from the joined query, and the last
                ' matching row wins.
                IdAtributo = Linea("ID_ATR")
            Next

            DatosAtributo = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return IdAtributo
    End Function

End Module
