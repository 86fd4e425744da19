' Imports supplier spreadsheets as goods-received lines and tidies such spreadsheets, all through
' Excel automation. Both import routines open the first worksheet and walk its rows downward until
' column 1 is empty. For each row they make sure the supplier category exists in tpv_categorias,
' insert one tpv_albaranes row, and append a matching ListView1 row. The inserted row combines
' sheet values with the form's supplier, delivery-note, date and shop fields. The two imports
' differ only in starting row, source columns, cost handling and category name, and they share the
' form's dbCommand, losDATOS and progress label. A third routine deletes rows whose first cell is
' empty and saves the workbook, and every routine releases Excel in a Finally block.
Imports MySql.Data.MySqlClient
Imports Excel = Microsoft.Office.Interop.Excel

Imports Microsoft.Office.Interop

Partial Public Class EntradaAlbaranes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads rows from row 5: reference in column 1, colour 3, name 4, size 5, cost 6, price 7,
    ''' quantity 8 and barcode 9, under the category "Naf Naf". Each row is inserted as soon as it
    ''' is read. An error part way therefore leaves the earlier rows inserted and listed, shows a
    ''' message with the failing row, and the method returns normally.
    ''' </summary>
    Public Sub Guardar_ArticulosNafNaf(ByVal rutaFile As String)

        'Clase Excel
        Dim oXLAplicacion As Excel.Application
        Dim oXLLibros As Excel.Workbook
        Dim oXLHoja As Excel.Worksheet

        ' fila is declared outside both Try blocks so the Catch handlers can report which row was
        ' being read.
        Dim fila As Integer

        Try
            Dim codigo As Integer
            Dim ean13 As String
            Dim stock As Double
            Dim referencia As String
            Dim nombre As String
            Dim coste As Double
            Dim pvp As Double
            Dim elem As ListViewItem
            Dim MSG As String
            Dim color As String
            Dim talla As String
            Dim p As Integer



            Try
                ' The Excel instance is created hidden, so the Finally block has to quit it and
                ' release it.
                oXLAplicacion = New Excel.Application
                oXLAplicacion.Visible = False ' hacemos visible o no el libro de excel

                oXLLibros = oXLAplicacion.Workbooks.Open(rutaFile)

                oXLHoja = oXLLibros.Worksheets(1)

                Tickets.Cursor = Cursors.WaitCursor
                p = 1

                ' Rows 1 to 4 are skipped. The loop stops at the first row whose column 1 cell is
                ' empty, so a blank line in the middle ends the import and any rows after it are
                ' ignored.
                fila = 5

                While Not IsNothing(oXLHoja.Cells(fila, 1).value)
                    referencia = oXLHoja.Cells(fila, 1).value
                    color = oXLHoja.Cells(fila, 3).value
                    talla = oXLHoja.Cells(fila, 5).value
                    nombre = oXLHoja.Cells(fila, 4).value
                    ' Single and double quotes in the name become ´; for example Top 'Ana' is
                    ' stored as Top ´Ana´.
                    nombre = Replace(nombre, "'", "´")
                    nombre = Replace(nombre, """", "´")

                    ' Trim turns an empty cell into an empty string, so both empty and all-space
                    ' barcode cells take the generated branch. Otherwise the cell value is used
                    ' exactly as read.
                    If Trim(oXLHoja.Cells(fila, 9).value) = "" Then
                        ean13 = GenerarCodigoBarras("HHmmssfffffff")
                    Else
                        ean13 = oXLHoja.Cells(fila, 9).value
                    End If

                    ' An empty quantity cell gives 0. Text that cannot convert to Double raises an
                    ' error that ends the import at this row.
                    stock = oXLHoja.Cells(fila, 8).value

                    ' A non-numeric or empty cost is stored as 0 rather than stopping the import.
                    If IsNumeric(oXLHoja.Cells(fila, 6).value) Then
                        coste = Double.Parse(oXLHoja.Cells(fila, 6).value)
                    Else
                        coste = 0
                    End If
                    ' The price must be numeric, because Double.Parse fails on an empty or text
                    ' cell and ends the import. The value is passed through Format with Formato2
                    ' and converted back to Double when assigned to pvp.
                    pvp = Format(Double.Parse(oXLHoja.Cells(fila, 7).value), Formato2)

                    ' The category is looked up by name on every row. If it is missing, its id
                    ' becomes MAX(id)+1 over all categories, or 1 when the table is empty; a
                    ' highest id of 7 gives 8. The insert stores this id, not the name.
                    losDATOS = DATOS_TABLA("SELECT * FROM tpv_categorias WHERE nombre= 'Naf Naf'")
                    If losDATOS.Tables(0).Rows.Count = 0 Then
                        losDATOS = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_categorias")
                        Dim dRow As DataRow = losDATOS.Tables(0).Rows(0)
                        If IsDBNull(dRow.Item("MAXIMO")) Then
                            codigo = 1
                        Else
                            codigo = dRow.Item("MAXIMO") + 1
                        End If
                        losDATOS = Nothing

                        Dim laCategoria As clsCategorias = New clsCategorias(codigo, "Naf Naf", 1, True)
                        laCategoria.GrabarNuevo()
                        laCategoria = Nothing
                    Else
                        Dim dRow As DataRow = losDATOS.Tables(0).Rows(0)
                        codigo = dRow.Item("id")
                    End If

                    Dim LaCategoria_str As String = CStr(codigo)

                    lblProgreso.Text = "Preparando producto ... " & referencia & " " & nombre
                    ' DoEvents lets the progress label repaint inside the loop, and it also lets
                    ' the form process other input while the import runs.
                    Application.DoEvents()

                    ' The placeholders are filled in the order the parameters are added below. A
                    ' new column therefore needs its ? and its AddWithValue at the same position.
                    ' tipoiva is fixed at 1, and the description and photo fields are stored
                    ' empty.
                    MSG = "INSERT INTO tpv_albaranes SET proveedor= ?,albaran=?,fecha=?,tienda=?,ean13=?,referencia=?" & _
                    ",nombre=?,coste=?" & _
                    ",pvp=?,tipoiva=1,categoria=?,cantidad=?,color=?,talla=?,descripcion_corta= '',descripcion='',fotos=''"
                    dbCommand.CommandText = MSG
                    dbCommand.Parameters.Clear()
                    dbCommand.Parameters.AddWithValue("@proveedor", TextBoxExt_00.Text)
                    dbCommand.Parameters.AddWithValue("@albaran", TextBoxExt_01.Text)
                    dbCommand.Parameters.AddWithValue("@fecha", FechaMySQL(Fecha.Value.Date))
                    dbCommand.Parameters.AddWithValue("@tienda", cbTiendas.Text)
                    dbCommand.Parameters.AddWithValue("@ean13", ean13)
                    dbCommand.Parameters.AddWithValue("@referencia", referencia)
                    dbCommand.Parameters.AddWithValue("@nombre", nombre)
                    dbCommand.Parameters.AddWithValue("@coste", coste)
                    dbCommand.Parameters.AddWithValue("@pvp", pvp)
                    dbCommand.Parameters.AddWithValue("@categoria", LaCategoria_str)
                    dbCommand.Parameters.AddWithValue("@cantidad", stock)
                    dbCommand.Parameters.AddWithValue("@color", color)
                    dbCommand.Parameters.AddWithValue("@talla", talla)
                    dbCommand.ExecuteNonQuery()
                    dbCommand.Parameters.Clear()

                    elem = New ListViewItem()
                    ' The list row mirrors the inserted values column by column. It differs in
                    ' showing the category name where the database gets its id, and in formatting
                    ' cost and price with Formato3.
                    elem = New ListViewItem(TextBoxExt_00.Text) 'proveedor/distribuidor
                    elem.SubItems.Add(TextBoxExt_01.Text) 'albaran
                    elem.SubItems.Add(Fecha.Value.Date) 'fecha
                    elem.SubItems.Add(cbTiendas.Text) 'tienda
                    elem.SubItems.Add(ean13) ' codigo ean13
                    elem.SubItems.Add(referencia) '  referencia
                    elem.SubItems.Add(nombre) 'nombre
                    elem.SubItems.Add(Format(coste, Formato3)) '  coste

                    elem.SubItems.Add(Format(pvp, Formato3)) 'Pvp

                    elem.SubItems.Add(1) 'tipoiva
                    elem.SubItems.Add("Naf Naf") 'categoria
                    elem.SubItems.Add(stock) 'cantidad
                    elem.SubItems.Add(color) ' color
                    elem.SubItems.Add(talla) 'talla

                    ListView1.Items.Add(elem)

                    fila = fila + 1
                End While

                ' Colouring runs once, after all rows are in the list, and is skipped when an
                ' error ends the loop.
                colorearListView(ListView1)

                Tickets.Cursor = Cursors.Default
                lblProgreso.Text = "Productos preparados correctamente"

                Application.DoEvents()

            Catch errArchivo As OutOfMemoryException
                MessageBox.Show(errArchivo.Message & " fila :" & fila)
            Catch error_Renamed As Exception
                MessageBox.Show(error_Renamed.Message & " fila :" & fila)

            End Try
        Finally
            ' The import only reads the workbook, so it is left for Excel to close on Quit.
            If oXLAplicacion IsNot Nothing Then
                oXLAplicacion.Quit()
                CerrarCOM(oXLAplicacion)
            End If
            oXLLibros = Nothing
            oXLHoja = Nothing
            oXLAplicacion = Nothing
            ' Clearing the references and forcing a collection lets the remaining worksheet and
            ' workbook COM wrappers be released along with Excel.
            GC.Collect()
            ClearMemory()


            ' This resets the cursor on the error path as well, since the Try block only resets it
            ' after the loop completes.
            Tickets.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Follows the same flow as Guardar_ArticulosNafNaf, but for a layout that starts at row 2.
    ''' Quantity is in column 3, reference 5, name 7, colour 9, price 10, size 11 and barcode 12,
    ''' under the category "Creni". Column 1 is read only to find where the data ends.
    ''' </summary>
    Public Sub Guardar_ArticulosCreni(ByVal rutaFile As String)

        'Clase Excel
        Dim oXLAplicacion As Excel.Application
        Dim oXLLibros As Excel.Workbook
        Dim oXLHoja As Excel.Worksheet

        Dim fila As Integer

        Try
            Dim codigo As Integer
            Dim ean13 As String
            Dim stock As Double
            Dim referencia As String
            Dim nombre As String
            Dim coste As Double
            Dim pvp As Double
            Dim elem As ListViewItem
            Dim MSG As String
            Dim color As String
            Dim talla As String
            Dim p As Integer


            Try
                oXLAplicacion = New Excel.Application
                oXLAplicacion.Visible = False ' hacemos visible o no el libro de excel

                oXLLibros = oXLAplicacion.Workbooks.Open(rutaFile)

                oXLHoja = oXLLibros.Worksheets(1)

                Tickets.Cursor = Cursors.WaitCursor
                p = 1

                ' Only row 1 is skipped. The first row with an empty column 1 cell still ends the
                ' import.
                fila = 2

                While Not IsNothing(oXLHoja.Cells(fila, 1).value)
                    referencia = oXLHoja.Cells(fila, 5).value
                    color = oXLHoja.Cells(fila, 9).value
                    talla = oXLHoja.Cells(fila, 11).value
                    nombre = oXLHoja.Cells(fila, 7).value
                    nombre = Replace(nombre, "'", "´")
                    nombre = Replace(nombre, """", "´")

                    ' Blank barcode cells take a generated code, as in the Naf Naf layout.
                    If Trim(oXLHoja.Cells(fila, 12).value) = "" Then
                        ean13 = GenerarCodigoBarras("HHmmssfffffff")
                    Else
                        ean13 = oXLHoja.Cells(fila, 12).value
                    End If

                    stock = oXLHoja.Cells(fila, 3).value

                    ' This layout has no cost column, so every line is stored and listed with cost
                    ' 0.
                    coste = 0
                    pvp = Format(Double.Parse(oXLHoja.Cells(fila, 10).value), Formato2)

                    ' The category "Creni" is found or created with the same MAX(id)+1 rule on
                    ' every row.
                    losDATOS = DATOS_TABLA("SELECT * FROM tpv_categorias WHERE nombre= 'Creni'")
                    If losDATOS.Tables(0).Rows.Count = 0 Then
                        losDATOS = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_categorias")
                        Dim dRow As DataRow = losDATOS.Tables(0).Rows(0)
                        If IsDBNull(dRow.Item("MAXIMO")) Then
                            codigo = 1
                        Else
                            codigo = dRow.Item("MAXIMO") + 1
                        End If
                        losDATOS = Nothing

                        Dim laCategoria As clsCategorias = New clsCategorias(codigo, "Creni", 1, True)
                        laCategoria.GrabarNuevo()
                        laCategoria = Nothing
                    Else
                        Dim dRow As DataRow = losDATOS.Tables(0).Rows(0)
                        codigo = dRow.Item("id")
                    End If

                    Dim LaCategoria_str As String = CStr(codigo)

                    lblProgreso.Text = "Preparando producto ... " & referencia & " " & nombre
                    Application.DoEvents()

                    MSG = "INSERT INTO tpv_albaranes SET proveedor= ?,albaran=?,fecha=?,tienda=?,ean13=?,referencia=?" & _
                    ",nombre=?,coste=?" & _
                    ",pvp=?,tipoiva=1,categoria=?,cantidad=?,color=?,talla=?,descripcion_corta= '',descripcion='',fotos=''"
                    dbCommand.CommandText = MSG
                    dbCommand.Parameters.Clear()
                    dbCommand.Parameters.AddWithValue("@proveedor", TextBoxExt_00.Text)
                    dbCommand.Parameters.AddWithValue("@albaran", TextBoxExt_01.Text)
                    dbCommand.Parameters.AddWithValue("@fecha", FechaMySQL(Fecha.Value.Date))
                    dbCommand.Parameters.AddWithValue("@tienda", cbTiendas.Text)
                    dbCommand.Parameters.AddWithValue("@ean13", ean13)
                    dbCommand.Parameters.AddWithValue("@referencia", referencia)
                    dbCommand.Parameters.AddWithValue("@nombre", nombre)
                    dbCommand.Parameters.AddWithValue("@coste", coste)
                    dbCommand.Parameters.AddWithValue("@pvp", pvp)
                    dbCommand.Parameters.AddWithValue("@categoria", LaCategoria_str)
                    dbCommand.Parameters.AddWithValue("@cantidad", stock)
                    dbCommand.Parameters.AddWithValue("@color", color)
                    dbCommand.Parameters.AddWithValue("@talla", talla)
                    dbCommand.ExecuteNonQuery()
                    dbCommand.Parameters.Clear()

                    elem = New ListViewItem()
                    elem = New ListViewItem(TextBoxExt_00.Text) 'proveedor/distribuidor
                    elem.SubItems.Add(TextBoxExt_01.Text) 'albaran
                    elem.SubItems.Add(Fecha.Value.Date) 'fecha
                    elem.SubItems.Add(cbTiendas.Text) 'tienda
                    elem.SubItems.Add(ean13) ' codigo ean13
                    elem.SubItems.Add(referencia) '  referencia
                    elem.SubItems.Add(nombre) 'nombre
                    elem.SubItems.Add(Format(coste, Formato3)) '  coste

                    elem.SubItems.Add(Format(pvp, Formato3)) 'Pvp

                    elem.SubItems.Add(1) 'tipoiva
                    elem.SubItems.Add("Creni") 'categoria
                    elem.SubItems.Add(stock) 'cantidad
                    elem.SubItems.Add(color) ' color
                    elem.SubItems.Add(talla) 'talla

                    ListView1.Items.Add(elem)

                    fila = fila + 1
                End While

                colorearListView(ListView1)

                Tickets.Cursor = Cursors.Default
                lblProgreso.Text = "Productos preparados correctamente"

                Application.DoEvents()

            Catch errArchivo As OutOfMemoryException
                MessageBox.Show(errArchivo.Message & " fila :" & fila)
            Catch error_Renamed As Exception
                MessageBox.Show(error_Renamed.Message & " fila :" & fila)

            End Try
        Finally
            If oXLAplicacion IsNot Nothing Then oXLAplicacion.Quit()
            CerrarCOM(oXLAplicacion)
            oXLLibros = Nothing
            oXLHoja = Nothing
            oXLAplicacion = Nothing
            GC.Collect()
            ClearMemory()


            Tickets.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Deletes each row of the first worksheet whose column 1 cell is empty, within the range
    ''' described below, then saves the workbook in place.
    ''' </summary>
    Public Sub Vaciar_Lineas_En_Blanco(ByVal rutaFile As String)

        'Clase Excel
        Dim oXLAplicacion As Excel.Application
        Dim oXLLibros As Excel.Workbook
        Dim oXLHoja As Excel.Worksheet

        Dim fila As Integer

        Try

            Try
                oXLAplicacion = New Excel.Application
                oXLAplicacion.Visible = False ' hacemos visible o no el libro de excel

                oXLLibros = oXLAplicacion.Workbooks.Open(rutaFile)

                oXLHoja = oXLLibros.Worksheets(1)

                Tickets.Cursor = Cursors.WaitCursor

                fila = 2249

                ' Only rows 1 to 2249 are checked, from the bottom up. Rows below that are left as they are.
                While fila >= 1

                    ' Working bottom-up means that deleting a row only shifts rows that were
                    ' already checked. Deleting row 10 moves the old row 11 into 10, and the loop
                    ' continues at row 9, so no row is skipped.
                    If IsNothing(oXLHoja.Cells(fila, 1).value) Then
                        lblProgreso.Text = "Borrandi fila ... " & fila
                        Application.DoEvents()

                        ' Rows whose first cell holds an empty string or spaces are not Nothing,
                        ' so they are kept.
                        oXLHoja.Rows(fila).delete()
                    End If

                    fila = fila - 1
                End While
                ' Save runs only if the loop finishes. If an error stops it, the Finally block
                ' closes the workbook with Close(False), and the deletions already made are
                ' discarded.
                oXLLibros.Save()
                Tickets.Cursor = Cursors.Default
                lblProgreso.Text = "Fin operación"
                Application.DoEvents()

            Catch errArchivo As OutOfMemoryException
                MessageBox.Show(errArchivo.Message & " fila :" & fila)
            Catch error_Renamed As Exception
                MessageBox.Show(error_Renamed.Message & " fila :" & fila)


            End Try
        Finally
            ' Unlike the imports, this routine closes the workbook before quitting Excel, because
            ' it has modified the workbook.
            If oXLLibros IsNot Nothing Then
                oXLLibros.Close(False)
            End If
            If oXLAplicacion IsNot Nothing Then
                oXLAplicacion.Quit()
                CerrarCOM(oXLAplicacion)
            End If
            oXLLibros = Nothing
            oXLHoja = Nothing
            oXLAplicacion = Nothing
            GC.Collect()
            ClearMemory()


            Tickets.Cursor = Cursors.Default
        End Try

    End Sub



End Class
