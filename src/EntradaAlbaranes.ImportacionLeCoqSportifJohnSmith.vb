' Reads a supplier spreadsheet through Excel automation and turns each data row into a
' delivery-note line, which is inserted into tpv_albaranes and also shown as a row of ListView1.
' Both methods take the same path: they find or create a fixed category, walk the first worksheet
' from row 2, map cells to fields, run the shared dbCommand once per row, and release Excel in
' Finally. They differ only in which columns hold each field and in how cost and quantity are
' worked out. Supplier, delivery-note number, store and date come from form controls, and the
' category lookup overwrites the shared losDATOS field.
Imports System.Data
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.ApplicationServices
Imports excel = Microsoft.Office.Interop.Excel
Partial Public Class EntradaAlbaranes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects row 1 to be a header row, with cost in column 1, sale price in column 2, EAN in
    ''' column 5, quantity in column 6, reference in column 7, size in column 8 and name in column
    ''' 16; color stays empty for every row.
    ''' </summary>
    Public Sub Guardar_ArticulosLeCoqSportif(ByVal rutaFile As String)
        Dim objCategoria As clsCategorias
        Dim id_categoria As Integer, i As Integer, id_articulo As Double
        Dim drArticulos As DataRow

        Dim registro As Integer

        Dim oExcel As excel.Application
        Dim oHoja As excel.Worksheet
        Dim oLibros As excel.Workbook

        Dim ean13 As String
        Dim referencia As String, descripcion_corta As String, categoria_padre As String, categoria As String
        Dim coste_sin_iva, pvp_sin_iva As Double
        Dim talla, color As String

        Try
            oExcel = New excel.Application
            oExcel.Visible = False

            ' Excel runs hidden; only the first worksheet of the workbook is read.
            oLibros = oExcel.Workbooks.Open(rutaFile)
            oHoja = oLibros.Worksheets.Item(1)

            Tickets.Cursor = Cursors.WaitCursor

            registro = 1

            'Preguntamos si existe es su tabla

            losDATOS = DATOS_TABLA("SELECT * FROM tpv_categorias WHERE nombre= 'Le Coq Sportif'")
            ' Reuses the category if one with this fixed name exists; otherwise the new id is
            ' MAX(id)+1, so a table whose highest id is 7 gives 8, and an empty table, where MAX
            ' returns NULL, gives 1.
            If losDATOS.Tables(0).Rows.Count = 0 Then
                losDATOS = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_categorias")
                drArticulos = losDATOS.Tables(0).Rows(0)
                If IsDBNull(drArticulos.Item("MAXIMO")) Then
                    id_categoria = 1
                Else
                    id_categoria = drArticulos.Item("MAXIMO") + 1
                End If
                losDATOS = Nothing

                objCategoria = New clsCategorias(id_categoria, "Le Coq Sportif", 1, True)
                objCategoria.GrabarNuevo()
                objCategoria = Nothing
            Else
                drArticulos = losDATOS.Tables(0).Rows(0)
                id_categoria = drArticulos.Item("id")
            End If


            i = 2

            ' Column 1 ends the loop: the import stops at the first row whose cost cell is empty
            ' or blank, even if later rows have data.
            While Not IsNothing(oHoja.Cells(i, 1).value)

                If oHoja.Cells(i, 1).value.ToString = "" Then Exit While

                ean13 = oHoja.Cells(i, 5).value

                ' Keeps the last 13 characters, so "001234567890123" becomes "1234567890123".
                If Len(ean13) > 13 Then ean13 = Microsoft.VisualBasic.Right(ean13, 13)

                color = "" : descripcion_corta = ""

                talla = oHoja.Cells(i, 8).value
                ' Holds the category id as text; it is written quoted into the category column and
                ' turned back into a name by NOMBRE_CATEGORIA for the list.
                categoria = id_categoria
                categoria_padre = oHoja.Cells(i, 16).value
                categoria_padre = Replace(categoria_padre, "'", "´")
                categoria_padre = Replace(categoria_padre, """", "´")

                referencia = oHoja.Cells(i, 7).value
                ' A blank reference is replaced by a generated barcode, so every inserted row has
                ' a value there.
                If Trim(referencia) = "" Then referencia = GenerarCodigoBarras()

                ' Removes thousands commas and the sign before use as the quantity, e.g. "-1,000"
                ' becomes 1000; a non-numeric cell throws and ends the import at this row.
                id_articulo = Math.Abs(CInt(Replace(oHoja.Cells(i, 6).value, ",", "")))

                ' Turns a dot decimal into a comma before Double.Parse, which reads it with the
                ' current culture: "12.50" becomes "12,50".
                pvp_sin_iva = Double.Parse(Replace(oHoja.Cells(i, 2).value, ".", ","))
                coste_sin_iva = Double.Parse(Replace(oHoja.Cells(i, 1).value, ".", ","))

                lblProgreso.Text = "Preparando producto ... " & ean13 & " " & categoria_padre
                ' Lets the form repaint the progress label while the loop keeps the UI thread
                ' busy.
                Application.DoEvents()


                ' Date, cost, price and quantity are built into the SQL text through FechaMySQL
                ' and MySqlNumero; the eight ? placeholders line up, in order, with the eight
                ' parameters added below, so a placeholder and its parameter must move together.
                dbCommand.CommandText = "INSERT INTO tpv_albaranes SET proveedor= ?,albaran=?,fecha='" & FechaMySQL(Fecha.Value.Date) & "',tienda=?,ean13=?,referencia=?,nombre=?,coste=" & MySqlNumero(coste_sin_iva) & ",pvp=" & MySqlNumero(pvp_sin_iva) & ",tipoiva=1,categoria='" & categoria & "',cantidad=" & MySqlNumero(id_articulo) & ",color=?,talla=?,descripcion_corta= '" & "" & "',descripcion='" & "" & "',fotos=''"
                ' dbCommand is shared across rows, so the previous row's parameters must be
                ' cleared first.
                dbCommand.Parameters.Clear()
                dbCommand.Parameters.AddWithValue("@proveedor", TextBoxExt_00.Text)
                dbCommand.Parameters.AddWithValue("@albaran", TextBoxExt_01.Text)
                dbCommand.Parameters.AddWithValue("@tienda", cbTiendas.Text)
                dbCommand.Parameters.AddWithValue("@ean13", referencia)
                dbCommand.Parameters.AddWithValue("@referencia", ean13)
                dbCommand.Parameters.AddWithValue("@nombre", categoria_padre)
                dbCommand.Parameters.AddWithValue("@color", color)
                dbCommand.Parameters.AddWithValue("@talla", talla)
                ' Each row is inserted on its own, so rows handled before a failure stay in the
                ' table and in the list.
                dbCommand.ExecuteNonQuery()

                Dim elemento As New ListViewItem
                ' Subitems follow the same order in both methods; the constant 1 matches tipoiva=1
                ' in the insert.
                elemento = New ListViewItem(TextBoxExt_00.Text)
                elemento.SubItems.Add(TextBoxExt_01.Text)
                elemento.SubItems.Add(Fecha.Value.Date)
                elemento.SubItems.Add(cbTiendas.Text)
                elemento.SubItems.Add(referencia)
                elemento.SubItems.Add(ean13)
                elemento.SubItems.Add(categoria_padre)
                elemento.SubItems.Add(Format(coste_sin_iva, Formato3))
                elemento.SubItems.Add(Format(pvp_sin_iva, Formato3))
                elemento.SubItems.Add(1)
                elemento.SubItems.Add(NOMBRE_CATEGORIA(categoria))
                elemento.SubItems.Add(id_articulo)
                elemento.SubItems.Add(color)
                elemento.SubItems.Add(talla)

                ListView1.Items.Add(elemento)

                i = i + 1
            End While

            ' Colors the list once, after all rows have been added.
            colorearListView(ListView1)

            Tickets.Cursor = Cursors.Default

            lblProgreso.Text = "Productos preparados correctamente"
            Application.DoEvents()

        Catch ex1 As OutOfMemoryException
            'Control de Errores
            MessageBox.Show(ex1.Message & " fila :" & i)
        Catch ex As Exception
            ' i is the sheet row being processed when the error happened, which helps find the bad
            ' cell.
            MessageBox.Show(ex.Message & " fila :" & i)

        Finally

            ' Runs on success and on error alike, closing the hidden Excel instance started above
            ' and dropping its COM references before forcing a collection.
            If oExcel IsNot Nothing Then oExcel.Quit()
            CerrarCOM(oExcel)
            oLibros = Nothing : oHoja = Nothing
            oExcel = Nothing
            GC.Collect()
            ClearMemory()
            Tickets.Cursor = Cursors.Default

        End Try


    End Sub

    ''' <summary>
    ''' Same flow as the import above, but it reads EAN from column 1, reference from column 2, name
    ''' from column 3, color from column 6, total cost from column 9, size from column 10, quantity
    ''' from column 11 and sale price from column 12.
    ''' </summary>
    Public Sub Guardar_ArticulosJohnSmith(ByVal rutaFile As String)
        Dim objCategoria As clsCategorias
        Dim id_categoria As Integer, i As Integer, id_articulo As Double
        Dim drArticulos As DataRow

        Dim registro As Integer

        Dim oExcel As excel.Application
        Dim oHoja As excel.Worksheet
        Dim oLibros As excel.Workbook

        Dim ean13 As String
        Dim referencia As String, descripcion_corta As String, categoria_padre As String, categoria As String
        Dim coste_sin_iva, pvp_sin_iva As Double
        Dim talla, color As String

        Try
            oExcel = New excel.Application
            oExcel.Visible = False

            oLibros = oExcel.Workbooks.Open(rutaFile)
            oHoja = oLibros.Worksheets.Item(1)

            Tickets.Cursor = Cursors.WaitCursor

            registro = 1

            'Preguntamos si existe es su tabla

            losDATOS = DATOS_TABLA("SELECT * FROM tpv_categorias WHERE nombre= 'John Smith'")
            ' Same find-or-create rule as above: MAX(id)+1, or 1 when the table is empty.
            If losDATOS.Tables(0).Rows.Count = 0 Then
                losDATOS = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_categorias")
                drArticulos = losDATOS.Tables(0).Rows(0)
                If IsDBNull(drArticulos.Item("MAXIMO")) Then
                    id_categoria = 1
                Else
                    id_categoria = drArticulos.Item("MAXIMO") + 1
                End If
                losDATOS = Nothing

                objCategoria = New clsCategorias(id_categoria, "John Smith", 1, True)
                objCategoria.GrabarNuevo()
                objCategoria = Nothing
            Else
                drArticulos = losDATOS.Tables(0).Rows(0)
                id_categoria = drArticulos.Item("id")
            End If


            i = 2

            ' Here column 1 is the EAN, so the first row without an EAN ends the import.
            While Not IsNothing(oHoja.Cells(i, 1).value)

                If oHoja.Cells(i, 1).value.ToString = "" Then Exit While

                ean13 = oHoja.Cells(i, 1).value

                If Len(ean13) > 13 Then ean13 = Microsoft.VisualBasic.Right(ean13, 13)

                color = oHoja.Cells(i, 6).value : descripcion_corta = oHoja.Cells(i, 7).value

                talla = oHoja.Cells(i, 10).value
                categoria = id_categoria
                categoria_padre = oHoja.Cells(i, 3).value
                categoria_padre = Replace(categoria_padre, "'", "´")
                categoria_padre = Replace(categoria_padre, """", "´")

                referencia = oHoja.Cells(i, 2).value
                ' A blank reference gets a generated barcode instead.
                If Trim(referencia) = "" Then referencia = GenerarCodigoBarras()

                ' The quantity cell is used as it is, with no comma or sign clean-up.
                id_articulo = oHoja.Cells(i, 11).value

                ' The price is parsed without the dot-to-comma swap used above, so the cell must
                ' already match the current culture.
                pvp_sin_iva = Double.Parse(oHoja.Cells(i, 12).value)
                ' Column 9 is a line total split over the quantity: 30 over 4 units gives 7.5,
                ' rounded by Formato2 and then converted back to Double.
                coste_sin_iva = Format(Double.Parse(oHoja.Cells(i, 9).value) / id_articulo, Formato2)

                lblProgreso.Text = "Preparando producto ... " & ean13 & " " & categoria_padre
                Application.DoEvents()

                ' The insert and its parameter order are the same as in the first method.
                dbCommand.CommandText = "INSERT INTO tpv_albaranes SET proveedor= ?,albaran=?,fecha='" & FechaMySQL(Fecha.Value.Date) & "',tienda=?,ean13=?,referencia=?,nombre=?,coste=" & MySqlNumero(coste_sin_iva) & ",pvp=" & MySqlNumero(pvp_sin_iva) & ",tipoiva=1,categoria='" & categoria & "',cantidad=" & MySqlNumero(id_articulo) & ",color=?,talla=?,descripcion_corta= '" & "" & "',descripcion='" & "" & "',fotos=''"
                dbCommand.Parameters.Clear()
                dbCommand.Parameters.AddWithValue("@proveedor", TextBoxExt_00.Text)
                dbCommand.Parameters.AddWithValue("@albaran", TextBoxExt_01.Text)
                dbCommand.Parameters.AddWithValue("@tienda", cbTiendas.Text)
                dbCommand.Parameters.AddWithValue("@ean13", referencia)
                dbCommand.Parameters.AddWithValue("@referencia", ean13)
                dbCommand.Parameters.AddWithValue("@nombre", categoria_padre)
                dbCommand.Parameters.AddWithValue("@color", color)
                dbCommand.Parameters.AddWithValue("@talla", talla)
                ' Executed once per row, so an error leaves earlier rows inserted.
                dbCommand.ExecuteNonQuery()


                Dim elemento As New ListViewItem
                elemento = New ListViewItem(TextBoxExt_00.Text)
                elemento.SubItems.Add(TextBoxExt_01.Text)
                elemento.SubItems.Add(Fecha.Value.Date)
                elemento.SubItems.Add(cbTiendas.Text)
                elemento.SubItems.Add(referencia)
                elemento.SubItems.Add(ean13)
                elemento.SubItems.Add(categoria_padre)
                elemento.SubItems.Add(Format(coste_sin_iva, Formato3))
                elemento.SubItems.Add(Format(pvp_sin_iva, Formato3))
                elemento.SubItems.Add(1)
                elemento.SubItems.Add(NOMBRE_CATEGORIA(categoria))
                elemento.SubItems.Add(id_articulo)
                elemento.SubItems.Add(color)
                elemento.SubItems.Add(talla)

                ListView1.Items.Add(elemento)

                i = i + 1
            End While

            ' Colors the list once, after the loop.
            colorearListView(ListView1)

            Tickets.Cursor = Cursors.Default

            lblProgreso.Text = "Productos preparados correctamente"
            Application.DoEvents()

        Catch ex1 As OutOfMemoryException
            'Control de Errores
            MessageBox.Show(ex1.Message & " fila :" & i)
        Catch ex As Exception
            ' Reports the sheet row where processing stopped.
            MessageBox.Show(ex.Message & " fila :" & i)

        Finally

            ' Closes Excel and releases its COM objects whether or not the loop completed.
            If oExcel IsNot Nothing Then oExcel.Quit()
            CerrarCOM(oExcel)
            oLibros = Nothing : oHoja = Nothing
            oExcel = Nothing
            GC.Collect()
            ClearMemory()
            Tickets.Cursor = Cursors.Default

        End Try


    End Sub

End Class
