' Looks up product, brand, category, combination and seller data by running a text SQL query
' through DATOS_TABLA and reading the first column of the returned rows. Each function escapes
' string parameters by doubling backslashes and then single quotes before placing them inside
' quotes. Each function stores the result set in the shared losDATOS variable, which the next
' lookup overwrites. When several rows match, the loops keep the last row's value. When an
' exception occurs, the function shows the message in a box and falls off the end, so the caller
' gets the return type's default value.
Imports MySql.Data.MySqlClient

Imports System.Data.SqlClient

Partial Module Mod_Funciones


    ''' <summary>
    ''' Returns the id of the brand whose name matches exactly, or 0 when none does. The text id is
    ''' converted implicitly to Integer, so a non-numeric value throws and is caught below.
    ''' </summary>
    Function ID_MARCA(vNombre As String) As Integer
        Dim Sql As String
        Try
            ' Escaping order matters: backslashes are doubled before quotes are doubled, so the
            ' name O'Neil\A becomes 'O''Neil\\A' and the added characters are not escaped twice.
            Sql = "SELECT id FROM tpv_marcas WHERE nombre= '" & Replace(Replace(vNombre, "\", "\\"), "'", "''") & "'"
            losDATOS = DATOS_TABLA(Sql)
            If losDATOS.Tables(0).Rows.Count > 0 Then
                For Each fila In losDATOS.Tables(0).Rows
                    ID_MARCA = fila(0).ToString
                Next
            Else
                Return 0
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try


    End Function

    ''' <summary>
    ''' Same lookup as ID_MARCA, but against the category-name table whose name is built from
    ''' PrefijoBDAPS; a prefix of ps gives ps_category_lang.
    ''' </summary>
    Function ID_CATEGORIA_PS(vNombre As String) As Integer
        Dim Sql As String
        Try
            Sql = "SELECT id_category FROM " & PrefijoBDAPS & "_category_lang WHERE name= '" & Replace(Replace(vNombre, "\", "\\"), "'", "''") & "'"
            losDATOS = DATOS_TABLA(Sql)
            If losDATOS.Tables(0).Rows.Count > 0 Then
                For Each fila In losDATOS.Tables(0).Rows
                    ID_CATEGORIA_PS = fila(0).ToString
                Next
            Else
                Return 0
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try


    End Function

    ''' <summary>
    ''' Resolves an EAN13 code to a product id, returning -1 when it matches nothing. The attribute
    ''' table is searched first, and the product table is searched only when the attribute table has
    ''' no match.
    ''' </summary>
    Function ID_PRODUCTO(vEan13 As String) As Integer
        Dim Sql As String


        Dim CodProducto As Integer
        Try
            Sql = "SELECT id_producto FROM tpv_productos_atributos WHERE ean13= '" & Replace(Replace(vEan13, "\", "\\"), "'", "''") & "'"
            losDATOS = DATOS_TABLA(Sql)
            If losDATOS.Tables(0).Rows.Count > 0 Then
                For Each fila In losDATOS.Tables(0).Rows
                    CodProducto = fila(0).ToString
                Next
            Else
                ' quizas sea un producto sin atributos
                losDATOS = Nothing
                ' The fallback uses the product table's own id column instead of id_producto, so
                ' both branches yield the same kind of id.
                Sql = "SELECT id FROM tpv_productos WHERE ean13= '" & Replace(Replace(vEan13, "\", "\\"), "'", "''") & "'"
                losDATOS = DATOS_TABLA(Sql)
                If losDATOS.Tables(0).Rows.Count > 0 Then
                    For Each fila In losDATOS.Tables(0).Rows
                        CodProducto = fila(0).ToString
                    Next
                Else
                    CodProducto = -1
                End If

            End If

            ' Clearing the shared result set happens only on success; the error path leaves the
            ' last loaded data in place.
            losDATOS = Nothing
            Return CodProducto
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Function

    ''' <summary>
    ''' Returns the combination id for an EAN13 code, or 0 when no attribute row matches. Unlike
    ''' ID_PRODUCTO, there is no fallback to the product table.
    ''' </summary>
    Function ID_COMBINACION(vEan13 As String) As Integer
        Dim Sql As String


        Dim CodC As Integer = 0
        Try
            Sql = "SELECT id_combinacion FROM tpv_productos_atributos WHERE ean13= '" & Replace(Replace(vEan13, "\", "\\"), "'", "''") & "'"
            losDATOS = DATOS_TABLA(Sql)
            If losDATOS.Tables(0).Rows.Count > 0 Then
                For Each fila In losDATOS.Tables(0).Rows
                    CodC = fila(0).ToString
                Next
            End If

            losDATOS = Nothing
            Return CodC
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Function

    ''' <summary>
    ''' Finds a product id by reference, returning -1 when none matches. Passing -1 as CodProveedor
    ''' searches every supplier; any other value also filters on the proveedor column.
    ''' </summary>
    Function ID_PRODUCTO_REF(vReferencia As String, CodProveedor As Integer) As Integer
        Dim Sql As String

        Dim CodProducto As Integer
        Try
            If CodProveedor = -1 Then
                Sql = "SELECT id FROM tpv_productos WHERE referencia= '" & Replace(Replace(vReferencia, "\", "\\"), "'", "''") & "'"
            Else
                ' tambien hay que mirar el proveedor
                Sql = "SELECT id FROM tpv_productos WHERE referencia= '" & Replace(Replace(vReferencia, "\", "\\"), "'", "''") & "' AND proveedor=" & CodProveedor
            End If

            losDATOS = DATOS_TABLA(Sql)
            If losDATOS.Tables(0).Rows.Count > 0 Then
                For Each fila In losDATOS.Tables(0).Rows
                    CodProducto = fila(0).ToString
                Next
            Else
                Return -1
            End If

            Return CodProducto
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Function

    ''' <summary>
    ''' Equivalent to ID_PRODUCTO_REF called with CodProveedor = -1.
    ''' </summary>
    Function ID_DESDE_REF(vReferencia As String) As Integer
        Dim Sql As String

        Dim CodProducto As Integer
        Try

            Sql = "SELECT id FROM tpv_productos WHERE referencia= '" & Replace(Replace(vReferencia, "\", "\\"), "'", "''") & "'"


            losDATOS = DATOS_TABLA(Sql)
            If losDATOS.Tables(0).Rows.Count > 0 Then
                For Each fila In losDATOS.Tables(0).Rows
                    CodProducto = fila(0).ToString
                Next
            Else
                Return -1
            End If

            Return CodProducto
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Function


    ''' <summary>
    ''' Returns the reference of the product with the given id, or an empty string when the id is
    ''' unknown. After an exception it returns Nothing rather than an empty string.
    ''' </summary>
    Function REFERENCIA_PRODUCTO(vId As Integer) As String
        Dim Sql As String

        Dim sReferencia As String
        Try
            Sql = "SELECT referencia FROM tpv_productos WHERE id= " & vId

            losDATOS = DATOS_TABLA(Sql)
            If losDATOS.Tables(0).Rows.Count > 0 Then
                For Each fila In losDATOS.Tables(0).Rows
                    sReferencia = fila(0).ToString
                Next
            Else
                Return ""
            End If

            Return sReferencia
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Function

    ''' <summary>
    ''' Returns the category description and writes the category code into CodCategoria. When the
    ''' product is missing, CodCategoria keeps whatever value the caller passed in.
    ''' </summary>
    Function CATEGORIA_PRODUCTO(vId As Integer, ByRef CodCategoria As Integer) As String
        Dim Sql As String

        Dim sDescripcion As String
        Try
            sDescripcion = ""
            Sql = "SELECT categoria FROM tpv_productos WHERE id= " & vId

            losDATOS = DATOS_TABLA(Sql)
            If losDATOS.Tables(0).Rows.Count > 0 Then
                For Each fila In losDATOS.Tables(0).Rows
                    CodCategoria = fila(0).ToString
                    ' The description comes from a second lookup in NOMBRE_CATEGORIA, run once for
                    ' each matching row.
                    sDescripcion = NOMBRE_CATEGORIA(CodCategoria)
                Next
            Else
                Return ""
            End If

            Return sDescripcion
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Function

    ''' <summary>
    ''' Reads the product's stored VAT code as an Integer and returns TxcIVA of that code. A missing
    ''' product gives 0.0 without calling TxcIVA.
    ''' </summary>
    Function IVA_PRODUCTO(vID As Integer) As Double
        Dim Sql As String

        Dim cIva As Integer
        Try
            Sql = "SELECT IVA FROM tpv_productos WHERE id=" & vID

            losDATOS = DATOS_TABLA(Sql)
            If losDATOS.Tables(0).Rows.Count > 0 Then
                For Each fila In losDATOS.Tables(0).Rows
                    cIva = fila(0).ToString
                Next
            Else
                Return 0.0
            End If

            Return TxcIVA(cIva)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Function

#Region "VENDEDOR"


    ''' <summary>
    ''' Returns the Descripcion of the seller with the given code. An empty code or an unknown code
    ''' both yield an empty string, because Nombre starts empty and no row overwrites it.
    ''' </summary>
    Function NOMBRE_VENDEDOR(Codigo As String) As String
        Dim Sql As String

        Dim Nombre As String = ""

        If Codigo.Length = 0 Then
            NOMBRE_VENDEDOR = ""
        Else
            Try
                Sql = "SELECT Descripcion FROM tpv_vendedores WHERE Codigo = '" & Replace(Replace(Codigo, "\", "\\"), "'", "''") & "'"
                losDATOS = DATOS_TABLA(Sql)

                For Each fila In losDATOS.Tables(0).Rows
                    Nombre = fila(0).ToString
                Next

                Return Nombre

            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End Try

        End If

    End Function

    ''' <summary>
    ''' Returns the seller's Variable column as a Double, or 0 for an empty or unknown code.
    ''' </summary>
    Function VARIABLE_VENDEDOR(Codigo As String) As Double
        Dim Sql As String

        Dim Variable As Double = 0
        If Codigo.Length = 0 Then
            VARIABLE_VENDEDOR = 0.0
        Else
            Try
                Sql = "SELECT Variable FROM tpv_vendedores WHERE Codigo = '" & Replace(Replace(Codigo, "\", "\\"), "'", "''") & "'"
                losDATOS = DATOS_TABLA(Sql)

                For Each fila In losDATOS.Tables(0).Rows
                    ' The raw field is assigned without ToString, so a NULL value cannot be
                    ' converted to Double; the resulting exception is caught, and the function
                    ' returns 0.
                    Variable = fila(0)
                Next

                Return Variable

            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End Try

        End If

    End Function


#End Region


End Module
