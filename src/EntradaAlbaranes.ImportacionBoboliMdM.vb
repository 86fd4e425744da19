' Imports supplier delivery-note spreadsheets in two column layouts into the tpv_albaranes table
' and shows each imported line in ListView1. Both methods follow the same path: open the first
' worksheet through Excel automation, look up or create a supplier-named category to get its id,
' then walk the rows from row 4 until column A is empty, inserting one record per row and adding a
' matching ListView row. They share the form's dbCommand, losDATOS, progress label and header
' controls (supplier, note number, date, store), whose current values are written into every
' inserted row. Excel is quit and its COM objects released in the Finally block whether the import
' succeeds or fails.
Imports Microsoft.Office.Interop
Partial Public Class EntradaAlbaranes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the Boboli layout: column 1 reference, 3 size, 5 barcode, 6 name, 7 colour, 8 cost, 9
    ''' retail price, 10 quantity; every row gets the Boboli category id.
    ''' </summary>
    Sub Guardar_ArticulosBoboli(ByVal rutaFile As String)
        Dim Row As DataRow
        Dim MiID As Integer
        Dim Criterio As String
        Dim Fila As Integer
        Dim Nombre As String
        Dim Color As String
        Dim Talla As String
        Dim Referencia As String
        Dim Serial As String
        Dim Codigo As String
        Dim Pvp As Double
        Dim Coste As Double
        Dim FechaL As String
        Dim Cantidad As Double

        Dim xlApp As Excel.Application
        Dim xlhoja As Excel.Worksheet
        Dim xlLibro As Excel.Workbook

        Try

            xlApp = New Excel.Application
            xlApp.Visible = False

            xlLibro = xlApp.Workbooks.Open(rutaFile)

            ' Worksheets is 1-based, so only the first sheet of the workbook is read.
            xlhoja = xlLibro.Worksheets(1)

            LorroRex.Tickets.Cursor = Cursors.WaitCursor

            'preguntar si existe la categoria con nombre Boboli
            'si existe cojo su id, si no existe la dejo creada
            Dim NewCategoria As clsCategorias
            Dim categoria_id As Integer
            categoria_id = 1
            ' The category is matched by exact name; its id is what ends up in the categoria
            ' column of each inserted line.
            losDATOS = DATOS_TABLA("SELECT * FROM tpv_categorias WHERE nombre= 'Boboli'")
            If losDATOS.Tables(0).Rows.Count = 0 Then
                ' New id is the current maximum plus one, e.g. a maximum of 41 gives 42; on an
                ' empty table MAX returns NULL and the id starts at 1.
                losDATOS = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_categorias")
                Row = losDATOS.Tables(0).Rows(0)
                If IsDBNull(Row("MAXIMO")) Then
                    MiID = 1
                Else
                    MiID = Row("MAXIMO") + 1
                End If
                losDATOS = Nothing
                ' Saved with the computed id so that MiID refers to the new category for the rest
                ' of the import.
                NewCategoria = New clsCategorias(MiID, "Boboli", 1, True)
                NewCategoria.GrabarNuevo()
                NewCategoria = Nothing

            Else
                Row = losDATOS.Tables(0).Rows(0)
                MiID = Row("id")
            End If

            ' Rows 1 to 3 are skipped; the loop ends at the first row whose column A is empty, so
            ' a blank row in the middle ends the import there.
            Fila = 4
            Do Until IsNothing(xlhoja.Cells(Fila, 1).value)
                ' referencia sin la temporada
                Referencia = xlhoja.Cells(Fila, 1).value
                ' Keeps only the last 13 characters, e.g. a 16-character reference loses its first
                ' 3.
                If Len(Referencia) > 13 Then
                    Referencia = Microsoft.VisualBasic.Right(Referencia, 13)
                End If

                Color = xlhoja.Cells(Fila, 7).value
                Codigo = xlhoja.Cells(Fila, 2).value
                Talla = xlhoja.Cells(Fila, 3).value
                ' FechaL carries the category id as text here; it feeds the categoria column and
                ' NOMBRE_CATEGORIA below.
                FechaL = MiID

                Nombre = xlhoja.Cells(Fila, 6).value
                ' Single and double quotes become ´, e.g. Kid's becomes Kid´s.
                Nombre = Replace(Nombre, "'", "´")
                Nombre = Replace(Nombre, Chr(34), "´")

                Serial = xlhoja.Cells(Fila, 5).value

                ' A blank or whitespace-only barcode cell is replaced by the value
                ' GenerarCodigoBarras returns.
                If Trim(Serial) = "" Then
                    Serial = GenerarCodigoBarras()
                End If
                Cantidad = xlhoja.Cells(Fila, 10).value

                'TRATAMIENTO PRECIOS (vienen con punto en miles)
                Pvp = Double.Parse(xlhoja.Cells(Fila, 9).value)

                ' Cost, like the retail price above, goes through Double.Parse, so the cell text
                ' must parse under the current culture's number format; otherwise the handler
                ' below stops the import at this row.
                Coste = Double.Parse(xlhoja.Cells(Fila, 8).value)


                lblProgreso.Text = "Preparando producto ... " & Referencia & " " & Nombre
                ' Lets the form repaint the progress label while the loop keeps the UI thread
                ' busy.
                System.Windows.Forms.Application.DoEvents()

                ' Date, cost, price, quantity and category are built into the text through
                ' FechaMySQL and MySqlNumero; the remaining fields go through ? placeholders
                ' filled by the parameters below.
                Criterio = "INSERT INTO tpv_albaranes SET proveedor= ?,albaran=?,fecha='" & FechaMySQL(Fecha.Value.Date) & "',tienda=?,ean13=?,referencia=?,nombre=?,coste=" & MySqlNumero(Coste) & ",pvp=" & MySqlNumero(Pvp) & ",tipoiva=1,categoria='" & FechaL & "',cantidad=" & MySqlNumero(Cantidad) & ",color=?" & _
                ",talla=?,descripcion_corta= '',descripcion='',fotos=''"

                dbCommand.CommandText = Criterio
                ' Parameters are cleared before and after each row so values from a previous row
                ' or another caller never carry over.
                dbCommand.Parameters.Clear()
                ' Keep these AddWithValue calls in the same order as the ? marks in the statement
                ' above.
                dbCommand.Parameters.AddWithValue("@proveedor", TextBoxExt_00.Text)
                dbCommand.Parameters.AddWithValue("@albaran", TextBoxExt_01.Text)
                dbCommand.Parameters.AddWithValue("@tienda", cbTiendas.Text)
                dbCommand.Parameters.AddWithValue("@ean13", Serial)
                dbCommand.Parameters.AddWithValue("@referencia", Referencia)
                dbCommand.Parameters.AddWithValue("@nombre", Nombre)
                dbCommand.Parameters.AddWithValue("@color", Color)
                dbCommand.Parameters.AddWithValue("@talla", Talla)
                ' Each row is inserted immediately, so rows already processed stay in the table if
                ' a later row fails.
                dbCommand.ExecuteNonQuery()
                dbCommand.Parameters.Clear()


                ' Columns mirror the inserted record; the bare 1 is the same tipoiva value written
                ' to the table.
                Dim fila_view As New ListViewItem
                fila_view = New ListViewItem(TextBoxExt_00.Text) ' proveedor
                fila_view.SubItems.Add(TextBoxExt_01.Text) ' albaran
                fila_view.SubItems.Add(Fecha.Value.Date)         ' Fecha de entrada
                fila_view.SubItems.Add(cbTiendas.Text)
                fila_view.SubItems.Add(Serial) ' ean13
                fila_view.SubItems.Add(Referencia) ' REFERENCIA
                fila_view.SubItems.Add(Nombre)   ' nombre
                fila_view.SubItems.Add(Format(Coste, Formato3))  ' coste
                fila_view.SubItems.Add(Format(Pvp, Formato3))  ' pvp
                fila_view.SubItems.Add(1)
                ' Turns the stored category id back into its name for display.
                fila_view.SubItems.Add(NOMBRE_CATEGORIA(FechaL))  ' categoria
                fila_view.SubItems.Add(Cantidad) ' cantidad
                fila_view.SubItems.Add(Color)
                fila_view.SubItems.Add(Talla)

                ListView1.Items.Add(fila_view)

                Fila = Fila + 1
            Loop
            ' Applied once after every row has been added.
            ColorearListView(ListView1)

            LorroRex.Tickets.Cursor = Cursors.Default
            lblProgreso.Text = "Productos preparados correctamente"
            System.Windows.Forms.Application.DoEvents()


        Catch ex As OutOfMemoryException
            ' Reports the spreadsheet row being processed, so the user knows where the import
            ' stopped.
            MessageBox.Show(ex.Message & " fila :" & Fila)
        Catch ex As Exception
            MessageBox.Show(ex.Message & " fila :" & Fila)

        Finally
            ' Quit runs only if Excel was started; the references are then released and set to
            ' Nothing.
            If xlApp IsNot Nothing Then xlApp.Quit()
            CerrarCOM(xlApp)
            xlLibro = Nothing
            xlhoja = Nothing
            xlApp = Nothing
            ' Forces collection so the released COM wrappers are finalized together with the other
            ' cleanup.
            GC.Collect()
            ClearMemory()

            ' Resets the cursor here as well, since an exception skips the reset inside the Try.
            LorroRex.Tickets.Cursor = Cursors.Default
        End Try
    End Sub


    ''' <summary>
    ''' Reads the Md-M layout: column 1 reference, 2 name, 3 colour, 4 size, 5 barcode, 6 quantity,
    ''' 7 cost, 8 retail price; the roles of Serial and FechaL are reversed compared with the Boboli
    ''' import.
    ''' </summary>
    Sub Guardar_ArticulosMdM(ByVal rutaFile As String)
        Dim Row As DataRow
        Dim MiID As Integer
        Dim Criterio As String
        Dim Fila As Integer
        Dim Nombre As String
        Dim Color As String
        Dim Talla As String
        Dim Referencia As String
        Dim Serial As String
        Dim Pvp As Double
        Dim Coste As Double
        Dim FechaL As String
        Dim Cantidad As Double

        Dim xlApp As Excel.Application
        Dim xlhoja As Excel.Worksheet
        Dim xlLibro As Excel.Workbook

        Try

            xlApp = New Excel.Application
            xlApp.Visible = False

            xlLibro = xlApp.Workbooks.Open(rutaFile)

            xlhoja = xlLibro.Worksheets(1)

            LorroRex.Tickets.Cursor = Cursors.WaitCursor

            'preguntar si existe la categoria con nombre Md-M
            'si existe cojo su id, si no existe la dejo creada
            Dim NewCategoria As clsCategorias
            Dim categoria_id As Integer
            categoria_id = 1
            ' Same find-or-create step as for Boboli, under the category name Md-M.
            losDATOS = DATOS_TABLA("SELECT * FROM tpv_categorias WHERE nombre= 'Md-M'")
            If losDATOS.Tables(0).Rows.Count = 0 Then
                losDATOS = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_categorias")
                Row = losDATOS.Tables(0).Rows(0)
                If IsDBNull(Row("MAXIMO")) Then
                    MiID = 1
                Else
                    MiID = Row("MAXIMO") + 1
                End If
                losDATOS = Nothing
                NewCategoria = New clsCategorias(MiID, "Md-M", 1, True)
                NewCategoria.GrabarNuevo()
                NewCategoria = Nothing

            Else
                Row = losDATOS.Tables(0).Rows(0)
                MiID = Row("id")
            End If

            ' Same start row and stop rule as the Boboli loop: the first empty cell in column A
            ' ends the import.
            Fila = 4
            Do Until IsNothing(xlhoja.Cells(Fila, 1).value)
                ' referencia sin la temporada
                Referencia = xlhoja.Cells(Fila, 1).value
                If Len(Referencia) > 13 Then
                    Referencia = Microsoft.VisualBasic.Right(Referencia, 13)
                End If

                Color = xlhoja.Cells(Fila, 3).value
                Talla = xlhoja.Cells(Fila, 4).value
                ' Serial carries the category id here, not a barcode.
                Serial = MiID
                Nombre = xlhoja.Cells(Fila, 2).value

                Nombre = Replace(Nombre, "'", "´")
                Nombre = Replace(Nombre, Chr(34), "´")

                ' FechaL carries the barcode in this layout; a blank cell gets a generated one.
                FechaL = xlhoja.Cells(Fila, 5).value

                If Trim(FechaL) = "" Then
                    FechaL = GenerarCodigoBarras()
                End If
                Cantidad = xlhoja.Cells(Fila, 6).value

                ' Both prices are parsed with Double.Parse under the current culture, as in the
                ' Boboli import.
                Pvp = Double.Parse(xlhoja.Cells(Fila, 8).value)

                Coste = Double.Parse(xlhoja.Cells(Fila, 7).value)


                lblProgreso.Text = "Preparando producto ... " & Referencia & " " & Nombre
                System.Windows.Forms.Application.DoEvents()

                ' The categoria column takes Serial, the category id, while FechaL supplies the
                ' ean13 parameter.
                Criterio = "INSERT INTO tpv_albaranes SET proveedor= ?,albaran=?,fecha='" & FechaMySQL(Fecha.Value.Date) & "',tienda=?,ean13=?,referencia=?,nombre=?,coste=" & MySqlNumero(Coste) & ",pvp=" & MySqlNumero(Pvp) & ",tipoiva=1,categoria='" & Serial & "',cantidad=" & MySqlNumero(Cantidad) & ",color=?" & _
                ",talla=?,descripcion_corta= '',descripcion='',fotos=''"

                dbCommand.CommandText = Criterio
                dbCommand.Parameters.Clear()
                dbCommand.Parameters.AddWithValue("@proveedor", TextBoxExt_00.Text)
                dbCommand.Parameters.AddWithValue("@albaran", TextBoxExt_01.Text)
                dbCommand.Parameters.AddWithValue("@tienda", cbTiendas.Text)
                ' FechaL is the barcode read or generated above.
                dbCommand.Parameters.AddWithValue("@ean13", FechaL)
                dbCommand.Parameters.AddWithValue("@referencia", Referencia)
                dbCommand.Parameters.AddWithValue("@nombre", Nombre)
                dbCommand.Parameters.AddWithValue("@color", Color)
                dbCommand.Parameters.AddWithValue("@talla", Talla)
                dbCommand.ExecuteNonQuery()
                dbCommand.Parameters.Clear()


                Dim fila_view As New ListViewItem
                fila_view = New ListViewItem(TextBoxExt_00.Text) ' proveedor
                fila_view.SubItems.Add(TextBoxExt_01.Text) ' albaran
                fila_view.SubItems.Add(Fecha.Value.Date)         ' Fecha de entrada
                fila_view.SubItems.Add(cbTiendas.Text)
                fila_view.SubItems.Add(FechaL) ' ean13
                fila_view.SubItems.Add(Referencia) ' REFERENCIA
                fila_view.SubItems.Add(Nombre)   ' nombre
                fila_view.SubItems.Add(Format(Coste, Formato3))  ' coste
                fila_view.SubItems.Add(Format(Pvp, Formato3))  ' pvp
                fila_view.SubItems.Add(1)
                ' Serial is the category id, so this shows the Md-M category name.
                fila_view.SubItems.Add(NOMBRE_CATEGORIA(Serial))  ' categoria
                fila_view.SubItems.Add(Cantidad) ' cantidad
                fila_view.SubItems.Add(Color)
                fila_view.SubItems.Add(Talla)

                ListView1.Items.Add(fila_view)

                Fila = Fila + 1
            Loop
            ColorearListView(ListView1)

            LorroRex.Tickets.Cursor = Cursors.Default
            lblProgreso.Text = "Productos preparados correctamente"
            System.Windows.Forms.Application.DoEvents()


        Catch ex As OutOfMemoryException
            ' Rows inserted before the failing row are kept; the message shows where processing
            ' stopped.
            MessageBox.Show(ex.Message & " fila :" & Fila)
        Catch ex As Exception
            MessageBox.Show(ex.Message & " fila :" & Fila)

        Finally
            ' Same Excel shutdown and COM release as the Boboli import.
            If xlApp IsNot Nothing Then xlApp.Quit()
            CerrarCOM(xlApp)
            xlLibro = Nothing
            xlhoja = Nothing
            xlApp = Nothing
            GC.Collect()
            ClearMemory()

            LorroRex.Tickets.Cursor = Cursors.Default
        End Try

    End Sub

End Class
