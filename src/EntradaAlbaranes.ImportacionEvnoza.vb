' Reads product rows from the first worksheet of an Excel workbook through Office interop and
' inserts each row as a delivery-note line into tpv_albaranes, also showing it in ListView1. Each
' row's category name is looked up in tpv_categorias to get an id, and a new category is created
' when the name is not found. Supplier, note number, date and shop come from the form controls and
' are repeated on every inserted line. The Finally block quits and releases Excel when it was
' started, even after an error.
Partial Public Class EntradaAlbaranes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' rutaFile is the workbook path. Row 1 is treated as a header. An exception stops the import
    ''' and shows its message with the current row number, and rows inserted before it stay in the
    ''' table.
    ''' </summary>
    Public Sub Guardar_ArticulosEvnoza(ByVal rutaFile As String)
        Dim objetoExce As Microsoft.Office.Interop.Excel.Application
        Dim wb As Microsoft.Office.Interop.Excel.Workbook
        Dim wsh As Microsoft.Office.Interop.Excel.Worksheet
        Dim seguir As Boolean = False
        Dim precio, coste, stock As Double
        Dim altura, anchura, profundidad, pdescripcion, pdescripcion_corta, pref, ptalla, pcolor, pcodigo, pcategoria, ptitulo, pmeta_titulo, ptags, pparametros, pmeta_descripcion, pcoste As String
        Dim incidencias As String = ""
        Dim iva, peso, LaColumna, LINEA As Integer
        Dim oTable As DataTable
        Dim oRow As DataRow
        Dim IdCategoria As Integer

        Dim nueva As clsCategorias
        Dim pfoto1 As String
        Dim SQL As String
        Dim i As ListViewItem


        Try

            objetoExce = New Microsoft.Office.Interop.Excel.Application()
            objetoExce.Visible = False
            wb = objetoExce.Workbooks.Open(rutaFile)
            wsh = CType(wb.Worksheets(1), Microsoft.Office.Interop.Excel.Worksheet)

            My.Forms.Tickets.Cursor = System.Windows.Forms.Cursors.WaitCursor

            LaColumna = 1
            LINEA = 2

            ' The loop ends at the first row whose column A is empty, so a blank row in the middle
            ' of the sheet ends the import.
            While Not IsNothing(wsh.Cells.Item(LINEA + 0, 1).value)

                pcodigo = wsh.Cells.Item(LINEA + 0, 1).value
                ' A code longer than 13 characters keeps only its last 13, so "AB1234567890123"
                ' becomes "1234567890123".
                If Len(pcodigo) > 13 Then
                    pcodigo = Microsoft.VisualBasic.Right(pcodigo, 13)
                End If

                pcolor = wsh.Cells.Item(LINEA + 0, 7).value
                ptalla = wsh.Cells.Item(LINEA + 0, 8).value

                ' The category name in column E is built into the SQL literal with backslashes and
                ' single quotes doubled, so names such as O'Neil still match. The leading "" turns
                ' an empty cell into an empty string.
                losDATOS = DATOS_TABLA("SELECT * FROM tpv_categorias WHERE nombre= '" & Replace(Replace("" & wsh.Cells.Item(LINEA + 0, 5).value, "\", "\\"), "'", "''") & "'")
                If losDATOS.Tables(0).Rows.Count = 0 Then
                    ' The new id is the highest existing id plus one, so a maximum of 12 gives 13.
                    ' On an empty table MAX returns NULL and the first id is 5.
                    losDATOS = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_categorias")
                    oRow = losDATOS.Tables(0).Rows(0)
                    If IsDBNull(oRow("MAXIMO")) Then
                        IdCategoria = 5
                    Else
                        IdCategoria = oRow("MAXIMO") + 1
                    End If
                    losDATOS = Nothing
                    nueva = New clsCategorias(IdCategoria, wsh.Cells.Item(LINEA + 0, 5).value, 1, True)
                    nueva.GrabarNuevo()
                    nueva = Nothing
                Else
                    oRow = losDATOS.Tables(0).Rows(0)
                    IdCategoria = oRow("id")
                End If


                pcategoria = IdCategoria
                ptitulo = wsh.Cells.Item(LINEA + 0, 2).value

                ' Single and double quotes in the title are replaced with an acute accent before
                ' the title is stored and displayed.
                ptitulo = Replace(ptitulo, "'", "´")
                ptitulo = Replace(ptitulo, Chr(34), "´")

                pref = wsh.Cells.Item(LINEA + 0, 9).value
                If Trim(pref) = "" Then
                    pref = GenerarCodigoBarras()
                End If

                stock = wsh.Cells.Item(LINEA + 0, 6).value
                ' Price from column D is parsed with the current culture, so a non-numeric cell
                ' throws and ends the import. Cost is always stored as 0.
                precio = Double.Parse(wsh.Cells.Item(LINEA + 0, 4).value)
                coste = 0

                ptags = ptitulo
                ' The title cut to 70 characters is what gets stored in titulo and meta_titulo.
                ' The uncut title goes to nombre.
                If Len(ptags) > 70 Then
                    ptags = Microsoft.VisualBasic.Left(ptags, 70)
                End If

                pdescripcion_corta = "" & wsh.Cells.Item(LINEA + 0, 11).value

                ' The long description joins columns L to Q with line breaks. Empty cells still
                ' leave their line breaks.
                pdescripcion = "" & wsh.Cells.Item(LINEA + 0, 12).value & vbNewLine & wsh.Cells.Item(LINEA + 0, 13).value & vbNewLine & wsh.Cells.Item(LINEA + 0, 14).value & vbNewLine & wsh.Cells.Item(LINEA + 0, 15).value & vbNewLine & wsh.Cells.Item(LINEA + 0, 16).value & vbNewLine & wsh.Cells.Item(LINEA + 0, 17).value

                pparametros = "" & wsh.Cells.Item(LINEA + 0, 18).value
                ' Column R goes to etiquetas, cut to 250 characters.
                If Len(pparametros) > 250 Then
                    pparametros = Microsoft.VisualBasic.Left(pparametros, 250)
                End If

                pmeta_titulo = "" & ptags
                pmeta_descripcion = "" & pdescripcion_corta

                ' Photos are column Y plus any non-empty cells in Z to AC, joined with commas. For
                ' example, Y "a.jpg" and AA "b.jpg" give "a.jpg,b.jpg".
                pfoto1 = "" & wsh.Cells.Item(LINEA + 0, 25).value
                If Not IsNothing(wsh.Cells.Item(LINEA + 0, 26).value) Then
                    pfoto1 = pfoto1 & "," & wsh.Cells.Item(LINEA + 0, 26).value
                End If
                If Not IsNothing(wsh.Cells.Item(LINEA + 0, 27).value) Then
                    pfoto1 = pfoto1 & "," & wsh.Cells.Item(LINEA + 0, 27).value
                End If
                If Not IsNothing(wsh.Cells.Item(LINEA + 0, 28).value) Then
                    pfoto1 = pfoto1 & "," & wsh.Cells.Item(LINEA + 0, 28).value
                End If
                If Not IsNothing(wsh.Cells.Item(LINEA + 0, 29).value) Then
                    pfoto1 = pfoto1 & "," & wsh.Cells.Item(LINEA + 0, 29).value
                End If

                lblProgreso.Text = "Preparando producto ... " & pcodigo & " " & ptitulo
                ' DoEvents lets the label repaint during the long loop.
                Application.DoEvents()

                ' tipoiva is fixed at 1, matching the 1 shown in the list view. The parameters
                ' below are added in the same order as these placeholders, so keep both lists
                ' aligned when adding a column.
                SQL = "INSERT INTO tpv_albaranes SET " _
                & "proveedor=?," _
                & "albaran=?," _
                & "fecha=?," _
                & "tienda=?," _
                & "ean13=?," _
                & "referencia=?," _
                & "nombre=?," _
                & "coste=?," _
                & "pvp=?," _
                & "tipoiva=1," _
                & "categoria=?," _
                & "cantidad=?," _
                & "color=?," _
                & "talla=?," _
                & "titulo=?," _
                & "descripcion_corta=?," _
                & "descripcion=?," _
                & "etiquetas=?," _
                & "meta_titulo=?," _
                & "meta_descripcion=?," _
                & "fotos=?"

                dbCommand.CommandText = SQL
                dbCommand.Parameters.Clear()
                dbCommand.Parameters.AddWithValue("@proveedor", TextBoxExt_00.Text)
                dbCommand.Parameters.AddWithValue("@albaran", TextBoxExt_01.Text)
                dbCommand.Parameters.AddWithValue("@fecha", Mod_Inicial.FechaMySQL(Fecha.Value.Date))
                dbCommand.Parameters.AddWithValue("@tienda", cbTiendas.Text)
                dbCommand.Parameters.AddWithValue("@ean13", pref)
                dbCommand.Parameters.AddWithValue("@referencia", pcodigo)
                dbCommand.Parameters.AddWithValue("@nombre", "" & ptitulo)
                dbCommand.Parameters.AddWithValue("@coste", MySqlNumero(coste))
                dbCommand.Parameters.AddWithValue("@pvp", MySqlNumero(precio))
                dbCommand.Parameters.AddWithValue("@categoria", pcategoria)
                dbCommand.Parameters.AddWithValue("@cantidad", MySqlNumero(stock))
                dbCommand.Parameters.AddWithValue("@color", "" & pcolor)
                dbCommand.Parameters.AddWithValue("@talla", "" & ptalla)
                dbCommand.Parameters.AddWithValue("@titulo", "" & ptags)
                dbCommand.Parameters.AddWithValue("@descripcion_corta", pdescripcion_corta)
                dbCommand.Parameters.AddWithValue("@descripcion", pdescripcion)
                dbCommand.Parameters.AddWithValue("@etiquetas", pparametros)
                dbCommand.Parameters.AddWithValue("@meta_titulo", pmeta_titulo)
                dbCommand.Parameters.AddWithValue("@meta_descripcion", pmeta_descripcion)
                dbCommand.Parameters.AddWithValue("@fotos", pfoto1)
                dbCommand.ExecuteNonQuery()
                ' Clearing again leaves the shared dbCommand with no parameters from this row.
                dbCommand.Parameters.Clear()

                i = New ListViewItem
                ' The subitems follow the same column order as the insert. The category column
                ' shows the category name instead of its id.
                i = New ListViewItem(TextBoxExt_00.Text)
                i.SubItems.Add(TextBoxExt_01.Text)
                i.SubItems.Add(Fecha.Value.Date)
                i.SubItems.Add(cbTiendas.Text)
                i.SubItems.Add(pref)
                i.SubItems.Add(pcodigo)
                i.SubItems.Add(ptitulo)
                i.SubItems.Add(Format(coste, Formato3))
                i.SubItems.Add(Format(precio, Formato3))
                i.SubItems.Add(1)
                i.SubItems.Add(NOMBRE_CATEGORIA(pcategoria))
                i.SubItems.Add(stock)
                i.SubItems.Add(pcolor)
                i.SubItems.Add(ptalla)
                i.SubItems.Add(ptags)
                i.SubItems.Add(pdescripcion_corta)
                i.SubItems.Add(pdescripcion)
                i.SubItems.Add(pparametros)
                i.SubItems.Add(pmeta_titulo)
                i.SubItems.Add(pmeta_descripcion)

                i.SubItems.Add(pfoto1)

                ListView1.Items.Add(i)

                LINEA += 1

            End While

            ' Row colouring is applied once, after all rows have been added.
            colorearListView(ListView1)

            My.Forms.Tickets.Cursor = System.Windows.Forms.Cursors.Default

            lblProgreso.Text = "Productos preparados correctamente"
            Application.DoEvents()

        Catch ex1 As System.OutOfMemoryException
            ' The row number in the message is the sheet row being processed when the error
            ' occurred.
            MessageBox.Show(ex1.Message & " fila :" & LINEA)
        Catch exx As Exception
            MessageBox.Show(exx.Message & " fila :" & LINEA)
        Finally

            ' Excel is quit and its COM object released so that no Excel process stays running
            ' after the import.
            If objetoExce IsNot Nothing Then
                objetoExce.Quit()
                CerrarCOM(objetoExce)
            End If
            wb = Nothing
            wsh = Nothing
            objetoExce = Nothing
            ' Forcing a collection after the references are dropped lets any remaining interop
            ' wrappers be freed now rather than later.
            GC.Collect()
            ClearMemory()

            ' The cursor is reset here as well, so it is also restored when an exception skipped
            ' the reset inside Try.
            My.Forms.Tickets.Cursor = System.Windows.Forms.Cursors.Default

        End Try


    End Sub
End Class
