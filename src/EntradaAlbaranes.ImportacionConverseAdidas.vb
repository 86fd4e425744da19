' Reads a supplier's Excel delivery sheet through Excel automation and turns each row into a
' delivery-note line in tpv_albaranes, showing each line in ListView1 as it goes. Both importers
' first find or create a product category named after the brand, then walk the first worksheet
' until a key column is empty. The Converse routine inserts each row as soon as it reads it. The
' Adidas routine first fills the list, then sorts it, numbers repeated name/reference pairs and
' only then inserts. Both depend on the form's open dbCommand and its header fields (supplier,
' note number, date, shop), and both close Excel in Finally whatever happens.
Imports Microsoft.Office.Interop

Partial Public Class EntradaAlbaranes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Converse layout, from row 3: reference in column 4, name in 5, size in 6, EAN in 7, units in
    ''' 8, line total in 9 and retail price in 10. Column 6 ends the sheet.
    ''' </summary>
    Sub Guardar_ArticulosConverse(ByVal rutaFile As String)
        Dim oExcel As Excel.Application
        Dim oBook As Excel.Workbook
        Dim oSheet As Excel.Worksheet
        Dim unidades As Double
        Dim referencia As String
        Dim nombre As String
        Dim EAN13 As String
        Dim usados As Double
        Dim puc As Double
        Dim pvc As Double
        Dim color As String
        Dim talla As String
        Dim IDCategoria As Integer
        Dim fila As Integer
        Dim filaInicio As Integer
        Dim categoria As clsCategorias
        Dim RowData As DataRow
        Try
            ' A hidden Excel instance is started here, so it must be shut down in Finally even
            ' when a row fails.
            oExcel = New Excel.Application
            oExcel.Visible = False
            oBook = oExcel.Workbooks.Open(rutaFile)
            oSheet = oBook.Worksheets.Item(1)
            My.Forms.Tickets.Cursor = Cursors.WaitCursor
            filaInicio = 1
            losDATOS = DATOS_TABLA("SELECT * FROM tpv_categorias WHERE nombre= 'Converse'")
            ' When no category has this name, the new id is one more than the highest id in the
            ' table, so a maximum of 7 gives 8. An empty table returns NULL from MAX and gives 1.
            If losDATOS.Tables(0).Rows.Count = 0 Then
                losDATOS = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_categorias")
                RowData = losDATOS.Tables(0).Rows(0)
                If IsDBNull(RowData.Item("MAXIMO")) Then
                    IDCategoria = 1
                Else
                    IDCategoria = RowData.Item("MAXIMO") + 1
                End If
                losDATOS = Nothing

                ' The category is saved before any line is inserted, so every line below can store
                ' its id.
                categoria = New clsCategorias(IDCategoria, "Converse", 1, True)
                categoria.GrabarNuevo()
                categoria = Nothing

            Else
                RowData = losDATOS.Tables(0).Rows(0)
                IDCategoria = RowData.Item("id")
            End If

            ' Rows 1 and 2 are skipped as headings. Colour is never read from this layout and
            ' stays empty for every line.
            fila = 3
            Dim descripcion As String = ""
            color = ""
            Dim cat As String = CStr(IDCategoria)
            ' The loop ends at the first row with no size. A row with a size but no reference
            ' reuses the previous row's reference and name, so size rows under one model inherit
            ' it.
            Do While Not IsNothing(oSheet.Cells.Item(fila, 6).value)
                If Not IsNothing(oSheet.Cells.Item(fila, 4).value) Then
                    referencia = oSheet.Cells.Item(fila, 4).value
                    nombre = oSheet.Cells.Item(fila, 5).value
                    nombre = Replace(nombre, "'", "´")
                    nombre = Replace(nombre, Chr(34), "´")
                End If
                ' Only the last 13 characters are kept. A 15-character reference "ABCDEFGHIJKLMNO"
                ' is stored as "CDEFGHIJKLMNO".
                If Len(referencia) > 13 Then referencia = Microsoft.VisualBasic.Right(referencia, 13)
                talla = oSheet.Cells.Item(fila, 6).value
                EAN13 = oSheet.Cells.Item(fila, 7).value
                If Trim(EAN13) = "" Then
                    ' Blank or missing codes get 13 digits built from the current date and
                    ' sub-second ticks, yyMMdd plus seven fraction digits, moved past the last
                    ' code given out so each one differs.
                    EAN13 = GenerarCodigoBarras()
                End If
                unidades = oSheet.Cells.Item(fila, 8).value
                puc = Double.Parse(oSheet.Cells.Item(fila, 10).value)
                ' Unit cost is the line total divided by units and rounded through Formato2. A
                ' total of 90 over 3 units gives 30. This value goes to coste, and column 10 goes
                ' to pvp.
                pvc = Format(Double.Parse(oSheet.Cells.Item(fila, 9).value) / unidades, Formato2)

                lblProgreso.Text = "Preparando producto ... " & referencia & " " & nombre
                ' Lets the form repaint the progress label during a long import.
                Application.DoEvents()

                ' Text fields are sent as positional parameters in the order they are added below.
                ' Date and numbers are built into the text through FechaMySQL and MySqlNumero.
                Dim sql As String = "INSERT INTO tpv_albaranes " &
                                    "SET proveedor= ?," &
                                    "albaran=?," &
                                    "fecha='" & FechaMySQL(Fecha.Value.Date) & "'," &
                                    "tienda=?," &
                                    "ean13=?," &
                                    "referencia=?," &
                                    "nombre=?," &
                                    "coste=" & MySqlNumero(pvc) & "," &
                                    "pvp=" & MySqlNumero(puc) & "," &
                                    "tipoiva=1,categoria='" & cat & "'," &
                                    "cantidad=" & MySqlNumero(unidades) & "," &
                                    "color=?," &
                                    "talla=?," &
                                    "descripcion_corta= ''," &
                                    "descripcion=''," &
                                    "fotos=''"

                dbCommand.CommandText = sql
                ' Parameters are cleared before and after each insert because the shared dbCommand
                ' is reused for every row.
                dbCommand.Parameters.Clear()
                dbCommand.Parameters.AddWithValue("@proveedor", TextBoxExt_00.Text)
                dbCommand.Parameters.AddWithValue("@albaran", TextBoxExt_01.Text)
                dbCommand.Parameters.AddWithValue("@tienda", cbTiendas.Text)
                dbCommand.Parameters.AddWithValue("@ean13", EAN13)
                dbCommand.Parameters.AddWithValue("@referencia", referencia)
                dbCommand.Parameters.AddWithValue("@nombre", nombre)
                dbCommand.Parameters.AddWithValue("@color", color)
                dbCommand.Parameters.AddWithValue("@talla", talla)
                dbCommand.ExecuteNonQuery()
                dbCommand.Parameters.Clear()

                Dim item As New ListViewItem

                item = New ListViewItem(TextBoxExt_00.Text)
                item.SubItems.Add(TextBoxExt_01.Text)
                item.SubItems.Add(Fecha.Value.Date)
                item.SubItems.Add(cbTiendas.Text)
                item.SubItems.Add(EAN13)
                item.SubItems.Add(referencia)
                item.SubItems.Add(nombre)
                item.SubItems.Add(Format(pvc, Formato3))
                item.SubItems.Add(Format(puc, Formato3))
                ' The fixed 1 matches tipoiva=1 in the insert.
                item.SubItems.Add(1)
                item.SubItems.Add(NOMBRE_CATEGORIA(cat))
                item.SubItems.Add(unidades)
                item.SubItems.Add(color)
                item.SubItems.Add(talla)
                ListView1.Items.Add(item)

                fila = fila + 1
            Loop

            Call colorearListView(ListView1)
            My.Forms.Tickets.Cursor = Cursors.Default
            lblProgreso.Text = "Productos preparados correctamente"
            Application.DoEvents()
        Catch ex1 As OutOfMemoryException
            MessageBox.Show(ex1.Message & " fila :" & fila)
        Catch ex As Exception
            MessageBox.Show(ex.Message & " fila :" & fila)
        Finally
            ' Excel is quit and its COM objects released, then the collector runs, so no hidden
            ' Excel process is left behind. The cursor is reset here as well because an error
            ' skips the reset above.
            If oExcel IsNot Nothing Then oExcel.Quit()
            CerrarCOM(oExcel)
            oBook = Nothing
            oSheet = Nothing
            oExcel = Nothing
            GC.Collect()
            ClearMemory()
            My.Forms.Tickets.Cursor = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Adidas layout, from row 2: column 1 must be filled, reference in 3, name in 4, EAN in 6,
    ''' cost in 8, retail price in 9 and units in 10. Size and colour are always empty.
    ''' </summary>
    Sub Guardar_ArticulosAdidas(ByVal rutaFile As String)
        Dim oExcel As Excel.Application
        Dim oBook As Excel.Workbook
        Dim oSheet As Excel.Worksheet
        Dim unidades As Double
        Dim referencia As String
        Dim nombre As String
        Dim EAN13 As String
        Dim usados As Double
        Dim puc As Double
        Dim pvc As Double
        Dim color As String
        Dim talla As String
        Dim IDCategoria As Integer
        Dim fila As Integer
        Dim filaInicio As Integer
        Dim categoria As clsCategorias
        Dim RowData As DataRow
        Dim cat As String
        Try
            oExcel = New Excel.Application
            oExcel.Visible = False
            oBook = oExcel.Workbooks.Open(rutaFile)
            oSheet = oBook.Worksheets.Item(1)
            My.Forms.Tickets.Cursor = Cursors.WaitCursor
            filaInicio = 1
            losDATOS = DATOS_TABLA("SELECT * FROM tpv_categorias WHERE nombre= 'Adidas'")
            If losDATOS.Tables(0).Rows.Count = 0 Then
                losDATOS = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_categorias")
                RowData = losDATOS.Tables(0).Rows(0)
                If IsDBNull(RowData.Item("MAXIMO")) Then
                    IDCategoria = 1
                Else
                    IDCategoria = RowData.Item("MAXIMO") + 1
                End If
                losDATOS = Nothing

                categoria = New clsCategorias(IDCategoria, "Adidas", 1, True)
                categoria.GrabarNuevo()
                categoria = Nothing

            Else
                RowData = losDATOS.Tables(0).Rows(0)
                IDCategoria = RowData.Item("id")
            End If

            fila = 2
            ' Stops at the first row whose column 1 is missing or holds an empty string.
            Do While Not IsNothing(oSheet.Cells.Item(fila, 1).value)
                If oSheet.Cells.Item(fila, 1).value.ToString = "" Then Exit Do
                referencia = oSheet.Cells.Item(fila, 3).value
                If Len(referencia) > 13 Then referencia = Microsoft.VisualBasic.Right(referencia, 13)
                talla = ""
                color = ""
                Dim descripcion As String = ""
                cat = CStr(IDCategoria)
                nombre = oSheet.Cells.Item(fila, 4).value
                nombre = Replace(nombre, "'", "´")
                nombre = Replace(nombre, Chr(34), "´")
                EAN13 = oSheet.Cells.Item(fila, 6).value
                If Trim(EAN13) = "" Then
                    EAN13 = GenerarCodigoBarras()
                End If
                ' Unlike the Converse sheet, cost is taken as given, not divided by units.
                unidades = oSheet.Cells.Item(fila, 10).value
                usados = Double.Parse(oSheet.Cells.Item(fila, 9).value)
                puc = Double.Parse(oSheet.Cells.Item(fila, 8).value)

                lblProgreso.Text = "Preparando producto ... " & referencia & " " & nombre
                Application.DoEvents()

                Dim item As New ListViewItem

                item = New ListViewItem(TextBoxExt_00.Text)
                item.SubItems.Add(TextBoxExt_01.Text)
                item.SubItems.Add(Fecha.Value.Date)
                item.SubItems.Add(cbTiendas.Text)
                item.SubItems.Add(EAN13)
                item.SubItems.Add(referencia)
                item.SubItems.Add(nombre)
                item.SubItems.Add(Format(puc, Formato3))
                item.SubItems.Add(Format(usados, Formato3))
                item.SubItems.Add(1)
                item.SubItems.Add(NOMBRE_CATEGORIA(cat))
                item.SubItems.Add(unidades)
                item.SubItems.Add(color)
                item.SubItems.Add(talla)
                ListView1.Items.Add(item)

                fila = fila + 1
            Loop

            ' The numbering pass below compares each row only with the row just before it, so it
            ' depends on the order this sorter leaves.
            ListView1.ListViewItemSorter = New ClassListViewItemComparerAsc(5)
            Call colorearListView(ListView1)

            Dim ref As String = ""
            Dim contador As Integer = 1
            Dim nombre2 As String
            Dim referencia2 As String
            Dim sql2 As String
            ' Subitem positions follow the order in which they were added above: 4 holds the EAN,
            ' 5 the reference, 6 the name, 7 the cost, 8 the retail price and 11 the units. The
            ' local names are shifted against these positions, but each value still lands in the
            ' right column.
            For i = 0 To ListView1.Items.Count - 1
                nombre2 = ListView1.Items.Item(i).SubItems.Item(4).Text
                EAN13 = ListView1.Items.Item(i).SubItems.Item(5).Text
                referencia = ListView1.Items.Item(i).SubItems.Item(6).Text
                pvc = ListView1.Items.Item(i).SubItems.Item(7).Text
                puc = ListView1.Items.Item(i).SubItems.Item(8).Text
                unidades = ListView1.Items.Item(i).SubItems.Item(11).Text

                ' A row whose name and reference both match the previous row gets a counter added
                ' to its name. Three equal rows are saved as "X", "X 1" and "X 2". The counter
                ' restarts at 1 after any row that differs.
                If referencia = ref And EAN13 = referencia2 Then
                    referencia = referencia & " " & contador
                    contador = contador + 1
                Else
                    contador = 1
                End If

                lblProgreso.Text = "Guardando albarán; producto ... " & referencia
                Application.DoEvents()

                sql2 = "INSERT INTO tpv_albaranes " &
                        "SET proveedor= ?," &
                        "albaran=?," &
                        "fecha='" & FechaMySQL(Fecha.Value.Date) & "'," &
                        "tienda=?," &
                        "ean13=?," &
                        "referencia=?," &
                        "nombre=?," &
                        "coste=" & MySqlNumero(pvc) & "," &
                        "pvp=" & MySqlNumero(puc) & "," &
                        "tipoiva=1,categoria='" & cat & "'," &
                        "cantidad=" & MySqlNumero(unidades) & "," &
                        "color='',talla='',descripcion_corta= '',descripcion='',fotos=''"

                dbCommand.CommandText = sql2
                dbCommand.Parameters.Clear()
                dbCommand.Parameters.AddWithValue("@proveedor", TextBoxExt_00.Text)
                dbCommand.Parameters.AddWithValue("@albaran", TextBoxExt_01.Text)
                dbCommand.Parameters.AddWithValue("@tienda", cbTiendas.Text)
                ' nombre2 holds the EAN, EAN13 holds the reference and referencia holds the
                ' possibly numbered name, so the parameters line up with ean13, referencia and
                ' nombre.
                dbCommand.Parameters.AddWithValue("@ean13", nombre2)
                dbCommand.Parameters.AddWithValue("@referencia", EAN13)
                dbCommand.Parameters.AddWithValue("@nombre", referencia)
                dbCommand.ExecuteNonQuery()
                dbCommand.Parameters.Clear()
                ' The unnumbered name is kept for the next comparison before the list cell is
                ' overwritten. Otherwise "X 1" would never equal the next "X".
                ref = ListView1.Items.Item(i).SubItems.Item(6).Text
                referencia2 = ListView1.Items.Item(i).SubItems.Item(5).Text
                ' The list then shows the same numbered name that was saved.
                ListView1.Items.Item(i).SubItems.Item(6).Text = referencia
            Next

            My.Forms.Tickets.Cursor = Cursors.Default
            lblProgreso.Text = "Productos preparados correctamente"
            Application.DoEvents()
        Catch ex1 As OutOfMemoryException
            MessageBox.Show(ex1.Message & " fila :" & fila)
        Catch ex As Exception
            MessageBox.Show(ex.Message & " fila :" & fila)
        Finally
            If oExcel IsNot Nothing Then oExcel.Quit()
            CerrarCOM(oExcel)
            oBook = Nothing
            oSheet = Nothing
            oExcel = Nothing
            GC.Collect()
            ClearMemory()
            My.Forms.Tickets.Cursor = Cursors.Default
        End Try

    End Sub

End Class
