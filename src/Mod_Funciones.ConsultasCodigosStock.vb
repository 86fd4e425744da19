' Looks up names, ids and stock quantities in the tpv_ tables by building SQL text and passing it
' to DATOS_TABLA. Each query's result is stored in the shared losDATOS variable, which every query
' replaces. String values go into the SQL through TEXTO_SQL so they can sit inside a quoted
' literal. The name and code lookups catch errors, show them in a message box and return a default
' value, while the stock functions let errors reach the caller. CARGAR_CB_TIPOSIVA fills a combo
' with the five IVA and R.E. rate pairs from the parameters row.
Imports Microsoft.Win32

Partial Module Mod_Funciones

    ''' <summary>
    ''' Escapes a value for a single-quoted SQL literal. Backslashes are doubled first, so the
    ''' backslashes added for quotes are not doubled again. For example O'Neil becomes O''Neil and
    ''' a\b becomes a\\b. Nothing becomes an empty string.
    ''' </summary>
    Private Function TEXTO_SQL(ByVal Valor As String) As String
        If Valor Is Nothing Then Return ""
        Return Valor.Replace("\", "\\").Replace("'", "''")
    End Function

    Public Sub CARGAR_CB_TIPOSIVA(ByVal Combo As Object)
        Dim TipoIva1, TipoIva2, TipoIva3, TipoIva4, TipoIva5 As Single
        Dim TipoRE1, TipoRE2, TipoRE3, TipoRE4, TipoRE5 As Single
        Dim Lin As System.Data.DataRow
        Dim Texto As String
        Try
            ' Only the first row of tpv_parametros is read. If the table is empty, all ten rates
            ' stay 0 and the combo still gets five entries showing zero.
            losDATOS = DATOS_TABLA("SELECT * FROM tpv_parametros")
            If losDATOS.Tables(0).Rows.Count > 0 Then
                Lin = losDATOS.Tables(0).Rows(0)
                TipoIva1 = CSng(Lin.Item("TipoIva1"))
                TipoIva2 = CSng(Lin.Item("TipoIva2"))
                TipoIva3 = CSng(Lin.Item("TipoIva3"))
                TipoIva4 = CSng(Lin.Item("TipoIva4"))
                TipoIva5 = CSng(Lin.Item("TipoIva5"))
                TipoRE1 = CSng(Lin.Item("TipoRE1"))
                TipoRE2 = CSng(Lin.Item("TipoRE2"))
                TipoRE3 = CSng(Lin.Item("TipoRE3"))
                TipoRE4 = CSng(Lin.Item("TipoRE4"))
                TipoRE5 = CSng(Lin.Item("TipoRE5"))

            End If

            ' The blank first entry shifts the list so that combo index 1 to 5 matches rate pair 1
            ' to 5, and index 0 means no rate chosen.
            Combo.Items.Add("")

            ' The "N" format uses the current culture with two decimals, so a rate of 21 shows as
            ' 21.00 or 21,00 depending on the culture settings.
            Texto = "% Iva : " & TipoIva1.ToString("N") & " - % R.E. : " & TipoRE1.ToString("N") & " "
            Combo.Items.Add(Texto)

            Texto = "% Iva : " & TipoIva2.ToString("N") & " - % R.E. : " & TipoRE2.ToString("N") & " "
            Combo.Items.Add(Texto)

            Texto = "% Iva : " & TipoIva3.ToString("N") & " - % R.E. : " & TipoRE3.ToString("N") & " "
            Combo.Items.Add(Texto)

            Texto = "% Iva : " & TipoIva4.ToString("N") & " - % R.E. : " & TipoRE4.ToString("N") & " "
            Combo.Items.Add(Texto)

            Texto = "% Iva : " & TipoIva5.ToString("N") & " - % R.E. : " & TipoRE5.ToString("N") & " "
            Combo.Items.Add(Texto)
        Catch ex As System.Exception
            ' Any failure, including a rate column that CSng cannot convert, is replaced by this
            ' ArgumentException without the original message. Entries added before the failure
            ' stay in the combo.
            Throw New ArgumentException("Error de lectura tipos de IVA : ")
        End Try

    End Sub
    Public Function CLIENTE_EXISTENTE(ByVal NifCliente As String) As String
        Dim Laentrada As String
        Dim Lin As Object
        Laentrada = ""
        ' An empty NIF returns "" without querying, which is the same result as a NIF that has no
        ' match.
        If NifCliente.Length = 0 Then
            Return ""
        End If

        Try
            losDATOS = DATOS_TABLA("SELECT Nombre FROM tpv_clientes WHERE Nif = '" & TEXTO_SQL(NifCliente) & "'")
            ' If several rows share the NIF, the loop keeps the name from the last row returned.
            For Each Lin In losDATOS.Tables(0).Rows
                Laentrada = Lin(0).ToString
            Next
        Catch ex As System.Exception
            ' After an error the message is shown and "" is returned, so the caller cannot tell an
            ' error apart from a missing client.
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Laentrada

    End Function

    Public Function PROVEEDOR_EXISTENTE(ByVal NifProveedor As String) As String
        Dim Laentrada As String
        Dim Lin As Object
        Laentrada = ""
        If NifProveedor.Length = 0 Then
            Return ""
        End If

        Try
            losDATOS = DATOS_TABLA("SELECT Nombre FROM tpv_proveedores WHERE Nif = '" & TEXTO_SQL(NifProveedor) & "'")
            For Each Lin In losDATOS.Tables(0).Rows
                Laentrada = Lin(0).ToString
            Next
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Laentrada

    End Function

    ''' <summary>
    ''' Returns 0 when no category has that exact name or when the query fails. With duplicate
    ''' names, the id from the last row wins.
    ''' </summary>
    Public Function CODIGO_CATEGORIA(ByVal Descripcion As String) As Integer
        Dim Lin As Object
        Dim Laentrada As Integer
        Laentrada = 0

        Try
            Dim wSent As String
            wSent = "SELECT id FROM tpv_categorias WHERE nombre = '" & TEXTO_SQL(Descripcion) & "'"
            losDATOS = DATOS_TABLA(wSent)
            For Each Lin In losDATOS.Tables(0).Rows
                ' The id is converted through its text form, so an id that is not numeric raises
                ' an error. That error is caught below and 0 is returned.
                Laentrada = CInt(Lin(0).ToString)
            Next
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Laentrada

    End Function
    Public Function CODIGO_MARCA(ByVal Descripcion As String) As Integer
        Dim Lin As Object
        Dim Laentrada As Integer
        Laentrada = 0

        Try
            Dim wSent As String
            wSent = "SELECT id FROM tpv_marcas WHERE nombre = '" & TEXTO_SQL(Descripcion) & "'"
            losDATOS = DATOS_TABLA(wSent)
            For Each Lin In losDATOS.Tables(0).Rows
                Laentrada = CInt(Lin(0).ToString)
            Next
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Laentrada

    End Function
    Public Function NOMBRE_PRODUCTO(ByVal vId As Integer) As String
        Dim Lin As Object
        Dim Laentrada As String
        Laentrada = ""

        Try
            Dim wSent As String
            ' The id is an Integer, so it is concatenated without quotes or escaping.
            wSent = "SELECT nombre FROM tpv_productos WHERE id= " & vId
            losDATOS = DATOS_TABLA(wSent)
            For Each Lin In losDATOS.Tables(0).Rows
                Laentrada = Lin(0).ToString
            Next
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Laentrada

    End Function
    Public Function NOMBRE_PRODUCTO_TIENDA(ByVal vEan13 As String) As String
        Dim Lin As Object
        Dim Laentrada As String
        ' "NO ENCONTRADO" is returned unchanged when the EAN has no row for the current store.
        Laentrada = "NO ENCONTRADO"

        Try
            Dim wSent As String
            ' The lookup is limited to the store held in nTienda, so a product listed only in
            ' other stores counts as not found.
            wSent = "SELECT nombre FROM tpv_productos_tienda WHERE ean13= '" & TEXTO_SQL(vEan13) & "' AND tienda= '" & nTienda & "'"
            losDATOS = DATOS_TABLA(wSent)
            For Each Lin In losDATOS.Tables(0).Rows
                Laentrada = Lin(0).ToString
            Next
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Laentrada

    End Function
    Public Function CODIGO_PROVEEDOR(ByVal Nombre As String) As Integer
        Dim Lin As Object

        Dim Laentrada As Integer
        Laentrada = 0

        Try
            Dim wSent As String
            ' The match is on the exact supplier name, not the NIF. Zero means no match or an
            ' error.
            wSent = "SELECT Codigo FROM tpv_proveedores WHERE Nombre = '" & TEXTO_SQL(Nombre) & "'"
            losDATOS = DATOS_TABLA(wSent)
            For Each Lin In losDATOS.Tables(0).Rows
                Laentrada = CInt(Lin(0).ToString)
            Next
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Laentrada

    End Function

    ''' <summary>
    ''' There is no Try, so database or conversion errors propagate to the caller. Only the first
    ''' matching row's cantidad is used.
    ''' </summary>
    Public Function STOCK_DISPONIBLE(ByVal vEan13 As String, ByVal ES_PRESTA As String, ByVal LaTienda As String) As Integer
        Dim Laentrada As Integer
        Dim Lin As Data.DataRow

        Laentrada = 0
        ' An empty LaTienda falls back to the current store in nTienda. ES_PRESTA is not read.
        If LaTienda = "" Then
            losDATOS = DATOS_TABLA("SELECT cantidad FROM tpv_productos_tienda WHERE tienda= '" & nTienda & "' AND ean13= '" & TEXTO_SQL(vEan13) & "'")

        Else
            losDATOS = DATOS_TABLA("SELECT cantidad FROM tpv_productos_tienda WHERE tienda= '" & TEXTO_SQL(LaTienda) & "' AND ean13= '" & TEXTO_SQL(vEan13) & "'")

        End If
        If losDATOS.Tables(0).Rows.Count > 0 Then
            Lin = losDATOS.Tables(0).Rows(0)
            Laentrada = CInt(Lin.Item("cantidad"))
        End If

        Return Laentrada

    End Function
    Public Function STOCK_TOTAL(ByVal vEan13 As String) As Integer
        Dim Laentrada As Integer
        Dim Lin As Data.DataRow

        Laentrada = 0
        ' Totals cantidad for the EAN across every store. For example, 3 in one store and 5 in
        ' another gives 8.
        losDATOS = DATOS_TABLA("SELECT SUM(cantidad) AS SUMA FROM tpv_productos_tienda WHERE ean13= '" & TEXTO_SQL(vEan13) & "'")
        If losDATOS.Tables(0).Rows.Count > 0 Then
            Lin = losDATOS.Tables(0).Rows(0)
            ' SUM returns one row with NULL when no rows match, so the result is checked for
            ' DBNull rather than counting rows.
            If Not IsDBNull(Lin.Item("SUMA")) Then
                Laentrada = CInt(Lin.Item("SUMA"))
            End If
        End If

        Return Laentrada

    End Function
    Public Function STOCK_ALBARAN(ByVal vEan13 As String, ByVal Alb As String) As Integer
        Dim Lin As Data.DataRow

        Dim Laentrada As Integer

        Laentrada = 0
        ' Looks up the quantity for one EAN on one albaran. Only the first matching line is used,
        ' so repeated lines for the same EAN are not added together.
        losDATOS = DATOS_TABLA("SELECT cantidad FROM tpv_albaranes WHERE ean13= '" & TEXTO_SQL(vEan13) & "' AND albaran= '" & TEXTO_SQL(Alb) & "'")

        If losDATOS.Tables(0).Rows.Count > 0 Then
            Lin = losDATOS.Tables(0).Rows(0)
            Laentrada = CInt(Lin.Item("cantidad"))
        End If
        Return Laentrada

    End Function
    Public Function STOCK_ALBARAN_REF(ByVal vRef As String, ByVal Alb As String) As Integer
        Dim Lin As Data.DataRow

        Dim Laentrada As Integer

        Laentrada = 0
        ' Unlike STOCK_ALBARAN, this adds up every line with the reference on the albaran. The
        ' NULL that SUM returns when nothing matches gives 0.
        losDATOS = DATOS_TABLA("SELECT SUM(cantidad) AS SUMA FROM tpv_albaranes WHERE referencia= '" & TEXTO_SQL(vRef) & "' AND albaran= '" & TEXTO_SQL(Alb) & "'")

        If losDATOS.Tables(0).Rows.Count > 0 Then
            Lin = losDATOS.Tables(0).Rows(0)
            If Not IsDBNull(Lin.Item("SUMA")) Then
                Laentrada = CInt(Lin.Item("SUMA"))
            End If
        End If
        Return Laentrada

    End Function

End Module
