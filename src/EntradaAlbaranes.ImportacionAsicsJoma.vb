' Imports delivery-note lines from two spreadsheet layouts, one for Asics and one for Joma, into
' the tpv_albaranes table and into ListView1 on this form. Each method opens the workbook through
' Excel automation and finds or creates a tpv_categorias row named after the brand to get its id.
' It then walks the first sheet from row 2 until column 1 is empty. For each row it inserts one
' record through the shared dbCommand, mixing cell values with the supplier, note number, date and
' shop taken from the form's controls, and adds a matching ListView row. The two methods differ
' only in which columns they read and in Joma skipping zero-quantity rows; both report errors with
' the current row and quit Excel in Finally.
Partial Public Class EntradaAlbaranes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the Asics layout: column 1 reference, 2 name, 5 colour, 6 size, 7 quantity, 8 cost, 10
    ''' model code, 11 retail price. Every row is inserted whatever its quantity, and an empty
    ''' quantity cell becomes 0. Each row is sent by its own ExecuteNonQuery before the next row is
    ''' read, so an error stops the import after earlier rows were already sent.
    ''' </summary>
    Public Sub Guardar_ArticulosAsics(ByVal rutaFile As String)
        Dim RegistroCategoria As DataRow
        Dim idCat As Integer
        Dim i As Integer

        Dim EANproducto As String
        Dim categoria As String
        Dim codcolor As String
        Dim talla As String
        Dim modelo As String
        Dim fila As Integer

        Dim cantidad As Double
        Dim pvp As Double, coste As Double

        Dim sql As String

        Dim xlapp As Microsoft.Office.Interop.Excel.Application
        Dim xlDoc As Microsoft.Office.Interop.Excel.Workbook
        Dim xlHoja As Microsoft.Office.Interop.Excel.Worksheet

        Dim nombre As String

        Dim lvl As ListViewItem

        Try
            xlapp = New Microsoft.Office.Interop.Excel.Application
            xlapp.Visible = False

            ' The workbook opens in a hidden Excel instance, and only the first worksheet is read.
            xlDoc = xlapp.Workbooks.Open(rutaFile)
            xlHoja = xlDoc.Worksheets(1)

            ' The wait cursor is reset both after the loop and in Finally, so an error does not
            ' leave it set.
            Tickets.Cursor = Cursors.WaitCursor

            fila = 1
            ' losDATOS is not a local and is overwritten here. The brand's category is looked up
            ' by exact name, and if several rows match, the first one's id is used.
            losDATOS = DATOS_TABLA("SELECT * FROM tpv_categorias WHERE nombre= 'Asics'")
            If losDATOS.Tables(0).Rows.Count = 0 Then
                ' The new id is MAX(id)+1, so with ids up to 7 the new category gets 8. On an
                ' empty table MAX is NULL and the id becomes 1.
                losDATOS = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_categorias")
                RegistroCategoria = losDATOS.Tables(0).Rows(0)
                If IsDBNull(RegistroCategoria.Item("MAXIMO")) Then
                    idCat = 1
                Else
                    idCat = RegistroCategoria.Item("MAXIMO") + 1
                End If
                losDATOS = Nothing
                ' GrabarNuevo is called before any row is read, so the category is created even
                ' when the sheet has no data rows.
                Dim CA As New clsCategorias(idCat, "Asics", 1, True)
                CA.GrabarNuevo()
                CA = Nothing
            Else
                RegistroCategoria = losDATOS.Tables(0).Rows(0)
                idCat = RegistroCategoria.Item("id")
            End If


            ' Row 1 is the header. i is also the row number reported in error messages.
            i = 2

            'recorremos todos los registros
            Do While Not IsNothing(xlHoja.Cells(i, 1).value)
                ' The loop ends at the first row whose column 1 is Nothing or an empty string, so
                ' rows after a gap are never imported.
                If xlHoja.Cells(i, 1).value.ToString = "" Then Exit Do

                'codigo del producto
                EANproducto = xlHoja.Cells(i, 1).value
                ' References longer than 13 characters keep their last 13, so "0012345678901234"
                ' (16 characters) becomes "2345678901234". Shorter ones stay as they are.
                If Len(EANproducto) > 13 Then EANproducto = Microsoft.VisualBasic.Right(EANproducto, 13)

                codcolor = xlHoja.Cells(i, 5).value
                talla = xlHoja.Cells(i, 6).value
                'codigo categoria
                categoria = CStr(idCat)
                nombre = xlHoja.Cells(i, 2).value
                ' Single and double quotes in the name become an acute accent before the name
                ' reaches the insert and the list.
                nombre = Replace(nombre, "'", "´")
                nombre = Replace(nombre, Chr(34), "´")
                'codigo modelo
                modelo = xlHoja.Cells(i, 10).value
                ' A blank model cell gets a code from GenerarCodigoBarras. The model value is what
                ' is stored in ean13 below, while the column 1 reference goes to referencia.
                If Trim(modelo) = "" Then modelo = GenerarCodigoBarras()
                'cantidad
                cantidad = xlHoja.Cells(i, 7).value
                'pvp
                pvp = Double.Parse(xlHoja.Cells(i, 11).value)
                'coste
                coste = Double.Parse(xlHoja.Cells(i, 8).value)
                ' The price and cost above go through Double.Parse, so an empty or non-numeric
                ' cell there throws and ends the import at this row.
                lblProgreso.Text = "Preparando producto ... " & EANproducto & " " & nombre
                ' DoEvents lets the label repaint inside the loop, and it also processes any other
                ' pending input on the form while the import runs.
                System.Windows.Forms.Application.DoEvents()

                ' Date, cost, price, category and quantity are concatenated into the text, and the
                ' rest are ? placeholders matching the AddWithValue calls below in the same order.
                ' Keep both lists aligned when adding or moving a column. tipoiva is fixed at 1,
                ' and the description and photo columns stay empty.
                sql = "INSERT INTO tpv_albaranes SET " & _
                    "proveedor= ?," & _
                    "albaran=?," & _
                    "fecha='" & FechaMySQL(Fecha.Value.Date) & "'," & _
                    "tienda=?," & _
                    "ean13=?," & _
                    "referencia=?," & _
                    "nombre=?," & _
                    "coste=" & MySqlNumero(CStr(coste)) & "," & _
                    "pvp=" & MySqlNumero(CStr(pvp)) & "," & _
                    "tipoiva=" & 1 & "," & _
                    "categoria='" & categoria & "'," & _
                    "cantidad=" & MySqlNumero(CStr(cantidad)) & "," & _
                    "color=?," & _
                    "talla=?," & _
                    "descripcion_corta= ''," & _
                    "descripcion=''," & _
                    "fotos=''"

                dbCommand.CommandText = sql
                ' dbCommand is shared, so its parameters are cleared before filling, to drop any
                ' left from earlier use, and again after executing.
                dbCommand.Parameters.Clear()
                dbCommand.Parameters.AddWithValue("@proveedor", TextBoxExt_00.Text)
                dbCommand.Parameters.AddWithValue("@albaran", TextBoxExt_01.Text)
                dbCommand.Parameters.AddWithValue("@tienda", cbTiendas.Text)
                dbCommand.Parameters.AddWithValue("@ean13", modelo)
                dbCommand.Parameters.AddWithValue("@referencia", EANproducto)
                dbCommand.Parameters.AddWithValue("@nombre", nombre)
                dbCommand.Parameters.AddWithValue("@color", codcolor)
                dbCommand.Parameters.AddWithValue("@talla", talla)
                dbCommand.ExecuteNonQuery()
                dbCommand.Parameters.Clear()

                lvl = New ListViewItem
                ' The list row mirrors the inserted columns in order: supplier, note, date, shop,
                ' model, reference, name, cost and price formatted with Formato3, the fixed VAT
                ' type 1, category name, quantity, colour and size.
                lvl = New ListViewItem(TextBoxExt_00.Text)
                lvl.SubItems.Add(TextBoxExt_01.Text)
                lvl.SubItems.Add(Fecha.Value.Date)
                lvl.SubItems.Add(cbTiendas.Text)
                lvl.SubItems.Add(modelo)
                lvl.SubItems.Add(EANproducto)
                lvl.SubItems.Add(nombre)
                lvl.SubItems.Add(Format(coste, Formato3))
                lvl.SubItems.Add(Format(pvp, Formato3))
                lvl.SubItems.Add(1)
                ' NOMBRE_CATEGORIA gets the id as text, and the returned name is shown instead of
                ' the number.
                lvl.SubItems.Add(NOMBRE_CATEGORIA(categoria))
                lvl.SubItems.Add(cantidad)
                lvl.SubItems.Add(codcolor)
                lvl.SubItems.Add(talla)

                ListView1.Items.Add(lvl)


                i = i + 1
            Loop

            ' colorearListView runs once over the whole list after all rows are added.
            colorearListView(ListView1)


            Tickets.Cursor = Cursors.Default
            lblProgreso.Text = "Productos preparados correctamente"
            System.Windows.Forms.Application.DoEvents()
        Catch ex1 As OutOfMemoryException
            ' Out-of-memory and other errors are handled alike, with the message plus the current
            ' row i. An error before the loop starts reports row 0.
            MessageBox.Show(ex1.Message & " fila :" & CStr(i))
            Exit Sub
        Catch ex As Exception
            MessageBox.Show(ex.Message & " fila :" & CStr(i))
            Exit Sub
        Finally
            ' Runs after success and after the Exit Sub in either Catch. Excel is quit only if it
            ' was created, its COM object is released, the references are dropped, and then a
            ' garbage collection and Mod_Excel.ClearMemory run.
            If xlapp IsNot Nothing Then xlapp.Quit()
            CerrarCOM(xlapp)
            xlDoc = Nothing
            xlHoja = Nothing
            xlapp = Nothing
            GC.Collect()
            Mod_Excel.ClearMemory()

            Tickets.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Reads the Joma layout: column 1 reference, 2 name, 3 size, 4 model code, 5 colour, 7 cost, 8
    ''' quantity, 10 retail price. Apart from these columns and the zero-quantity skip, it takes the
    ''' same steps as Guardar_ArticulosAsics.
    ''' </summary>
    Public Sub Guardar_ArticulosJoma(ByVal rutaFile As String)
        Dim RegistroCategoria As DataRow
        Dim idCat As Integer
        Dim i As Integer

        Dim EANproducto As String
        Dim categoria As String
        Dim codcolor As String
        Dim talla As String
        Dim modelo As String
        Dim fila As Integer

        Dim cantidad As Double
        Dim pvp As Double, coste As Double

        Dim sql As String

        Dim xlapp As Microsoft.Office.Interop.Excel.Application
        Dim xlDoc As Microsoft.Office.Interop.Excel.Workbook
        Dim xlHoja As Microsoft.Office.Interop.Excel.Worksheet

        Dim nombre As String

        Dim lvl As ListViewItem

        Try
            xlapp = New Microsoft.Office.Interop.Excel.Application
            xlapp.Visible = False

            xlDoc = xlapp.Workbooks.Open(rutaFile)
            xlHoja = xlDoc.Worksheets(1)

            Tickets.Cursor = Cursors.WaitCursor

            fila = 1
            ' Uses the same find-or-create step for the category, here by the name 'Joma'. A new
            ' category gets MAX(id)+1, or 1 on an empty table.
            losDATOS = DATOS_TABLA("SELECT * FROM tpv_categorias WHERE nombre= 'Joma'")
            If losDATOS.Tables(0).Rows.Count = 0 Then
                losDATOS = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_categorias")
                RegistroCategoria = losDATOS.Tables(0).Rows(0)
                If IsDBNull(RegistroCategoria.Item("MAXIMO")) Then
                    idCat = 1
                Else
                    idCat = RegistroCategoria.Item("MAXIMO") + 1
                End If
                losDATOS = Nothing
                Dim CA As New clsCategorias(idCat, "Joma", 1, True)
                CA.GrabarNuevo()
                CA = Nothing
            Else
                RegistroCategoria = losDATOS.Tables(0).Rows(0)
                idCat = RegistroCategoria.Item("id")
            End If


            i = 2

            'recorremos todos los registros
            Do While Not IsNothing(xlHoja.Cells(i, 1).value)
                If xlHoja.Cells(i, 1).value.ToString = "" Then Exit Do

                'codigo del producto
                EANproducto = xlHoja.Cells(i, 1).value
                If Len(EANproducto) > 13 Then EANproducto = Microsoft.VisualBasic.Right(EANproducto, 13)

                codcolor = xlHoja.Cells(i, 5).value
                ' Size comes from column 3 here, where the Asics layout uses column 6, and the
                ' model code comes from column 4 instead of 10.
                talla = xlHoja.Cells(i, 3).value
                'codigo categoria
                categoria = CStr(idCat)
                nombre = xlHoja.Cells(i, 2).value
                nombre = Replace(nombre, "'", "´")
                nombre = Replace(nombre, Chr(34), "´")
                'codigo modelo
                modelo = xlHoja.Cells(i, 4).value
                If Trim(modelo) = "" Then modelo = GenerarCodigoBarras()
                'cantidad
                cantidad = xlHoja.Cells(i, 8).value
                'pvp
                pvp = Double.Parse(xlHoja.Cells(i, 10).value)
                'coste
                coste = Double.Parse(xlHoja.Cells(i, 7).value)
                lblProgreso.Text = "Preparando producto ... " & EANproducto & " " & nombre
                System.Windows.Forms.Application.DoEvents()

                ' Rows with quantity 0 get no insert and no list row. The jump lands on the
                ' counter step, so i still advances and a zero row does not end the loop. Quantity
                ' is assigned without parsing, so an empty quantity cell also counts as 0 and is
                ' skipped.
                If cantidad = 0 Then GoTo SalirCiclo

                sql = "INSERT INTO tpv_albaranes SET " & _
                    "proveedor= ?," & _
                    "albaran=?," & _
                    "fecha='" & FechaMySQL(Fecha.Value.Date) & "'," & _
                    "tienda=?," & _
                    "ean13=?," & _
                    "referencia=?," & _
                    "nombre=?," & _
                    "coste=" & MySqlNumero(CStr(coste)) & "," & _
                    "pvp=" & MySqlNumero(CStr(pvp)) & "," & _
                    "tipoiva=" & 1 & "," & _
                    "categoria='" & categoria & "'," & _
                    "cantidad=" & MySqlNumero(CStr(cantidad)) & "," & _
                    "color=?," & _
                    "talla=?," & _
                    "descripcion_corta= ''," & _
                    "descripcion=''," & _
                    "fotos=''"

                dbCommand.CommandText = sql
                dbCommand.Parameters.Clear()
                dbCommand.Parameters.AddWithValue("@proveedor", TextBoxExt_00.Text)
                dbCommand.Parameters.AddWithValue("@albaran", TextBoxExt_01.Text)
                dbCommand.Parameters.AddWithValue("@tienda", cbTiendas.Text)
                dbCommand.Parameters.AddWithValue("@ean13", modelo)
                dbCommand.Parameters.AddWithValue("@referencia", EANproducto)
                dbCommand.Parameters.AddWithValue("@nombre", nombre)
                dbCommand.Parameters.AddWithValue("@color", codcolor)
                dbCommand.Parameters.AddWithValue("@talla", talla)
                dbCommand.ExecuteNonQuery()
                dbCommand.Parameters.Clear()

                lvl = New ListViewItem
                lvl = New ListViewItem(TextBoxExt_00.Text)
                lvl.SubItems.Add(TextBoxExt_01.Text)
                lvl.SubItems.Add(Fecha.Value.Date)
                lvl.SubItems.Add(cbTiendas.Text)
                lvl.SubItems.Add(modelo)
                lvl.SubItems.Add(EANproducto)
                lvl.SubItems.Add(nombre)
                lvl.SubItems.Add(Format(coste, Formato3))
                lvl.SubItems.Add(Format(pvp, Formato3))
                lvl.SubItems.Add(1)
                lvl.SubItems.Add(NOMBRE_CATEGORIA(categoria))
                lvl.SubItems.Add(cantidad)
                lvl.SubItems.Add(codcolor)
                lvl.SubItems.Add(talla)

                ListView1.Items.Add(lvl)
SalirCiclo:
                i = i + 1
            Loop

            colorearListView(ListView1)


            Tickets.Cursor = Cursors.Default
            lblProgreso.Text = "Productos preparados correctamente"
            System.Windows.Forms.Application.DoEvents()
        Catch ex1 As OutOfMemoryException
            ' As in the Asics method, errors show the message and the row i. Rows sent before the
            ' error are not undone here.
            MessageBox.Show(ex1.Message & " fila :" & CStr(i))
            Exit Sub
        Catch ex As Exception
            MessageBox.Show(ex.Message & " fila :" & CStr(i))
            Exit Sub
        Finally
            ' Uses the same Excel shutdown and cleanup as Guardar_ArticulosAsics, run on both
            ' success and error.
            If xlapp IsNot Nothing Then xlapp.Quit()
            CerrarCOM(xlapp)
            xlDoc = Nothing
            xlHoja = Nothing
            xlapp = Nothing
            GC.Collect()
            Mod_Excel.ClearMemory()

            Tickets.Cursor = Cursors.Default
        End Try
    End Sub

End Class
