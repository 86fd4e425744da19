' Imports rows of a supplier spreadsheet into delivery-note lines, or sets the form up for another
' import mode. Each Guardar_ routine opens the first worksheet of the workbook in a hidden Excel
' instance and makes sure its category row exists. It then walks the rows downward, writing each
' product to tpv_albaranes with the supplier, note number, date and store taken from the form, and
' adding a matching row to ListView1. The two menu handlers set the supplier fields, logo, buttons
' and FlagImportacion that choose which files the user is asked for. Excel is quit and references
' released in Finally whether or not the loop failed.
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class EntradaAlbaranes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads a workbook whose products start at row 3: column 1 reference, 2 size, 3 reference, 4
    ''' colour, 5 description, 6 barcode, 7 cost, 9 quantity, 10 price. Every row is inserted as
    ''' soon as it is read, so rows stored before an error stay in the table and in the list.
    ''' </summary>
    Public Sub Guardar_ArticulosCondor(ByVal rutaFile As String)

        Dim codigoCategoria As Integer
        Dim objBuscar As clsCategorias
        Dim row As System.Data.DataRow

        Dim Fila As Integer
        Dim Linea As Integer
        Dim Ean13 As String
        Dim Descrip As String
        Dim ReferenciaPadre As String
        Dim Categoria As String
        Dim Cantidad, Pvp, Coste As Double
        Dim texto, Sql As String
        Dim oExcel As Excel.Application
        Dim oBook As Excel.Workbook
        Dim oSheet As Excel.Worksheet
        Dim constetxt As String
        Dim referencia, color, talla As String

        Try

            'Abrimos el libro
            oExcel = New Excel.Application
            ' The Excel instance runs hidden, so only the progress label shows that the import is
            ' running.
            oExcel.Visible = False
            oBook = oExcel.Workbooks.Open(rutaFile)

            oSheet = oBook.Worksheets.Item(1)

            ' The wait cursor is set on the Tickets form, not on this one, and Finally puts it
            ' back even after an error.
            My.Forms.Tickets.Cursor = Cursors.WaitCursor
            Fila = 1


            'Buscamos si existe la categoria condor
            '-----------------------------------------------------
            losDATOS = DATOS_TABLA("SELECT * FROM tpv_categorias WHERE nombre= 'Cóndor'")
            ' When no category has this name, a new one is created with the next id. For example,
            ' MAX(id) = 7 gives 8, and an empty table, whose MAX is NULL, gives 1.
            If losDATOS.Tables(0).Rows.Count = 0 Then
                losDATOS = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_categorias")
                row = losDATOS.Tables(0).Rows(0)
                If IsDBNull(row.Item("MAXIMO")) Then
                    codigoCategoria = 1
                Else
                    codigoCategoria = row.Item("MAXIMO") + 1
                End If
                losDATOS = Nothing

                objBuscar = New clsCategorias(codigoCategoria, "Cóndor", 1, True)
                objBuscar.GrabarNuevo()
                objBuscar = Nothing

            Else
                row = losDATOS.Tables(0).Rows(0)
                ' losDATOS is a shared field rather than a local, so this query replaces whatever
                ' it held before.
                codigoCategoria = row.Item("id")
            End If
            '-----------------------------------------------------------------

            Linea = 3 'suponemos que las diferentes infos van a empezar en la fila 3 dejando las 2 primeras filas con datos de la empresa por ejemplo

            ' The loop stops at the first row whose column 1 is empty. Both checks are needed
            ' because a cell can hold a value that turns into an empty string.
            While IsNothing(oSheet.Cells.Item(Linea, 1).value) = False

                If oSheet.Cells.Item(Linea, 1).value.ToString = "" Then Exit While

                ReferenciaPadre = oSheet.Cells.Item(Linea, 1).value


                ' Only the last 13 characters of a long reference are kept. For example,
                ' "AB1234567890123" (15 characters) becomes "1234567890123".
                If Len(ReferenciaPadre) > 13 Then
                    ReferenciaPadre = Microsoft.VisualBasic.Right(ReferenciaPadre, 13)
                End If

                color = oSheet.Cells.Item(Linea, 4).value
                referencia = oSheet.Cells.Item(Linea, 3).value
                talla = oSheet.Cells.Item(Linea, 2).value

                ' The integer id is stored as text, and the same id goes on every row of the file.
                Categoria = codigoCategoria
                Descrip = oSheet.Cells.Item(Linea, 5).value

                'Para eliminar apostrofes
                Descrip = Replace(Descrip, "'", "´")
                ' Both single and double quotes in the description become an acute accent, so
                ' "Kid's" is stored as "Kid´s". Other columns are not changed this way.
                Descrip = Replace(Descrip, """", "´")


                Ean13 = oSheet.Cells.Item(Linea, 6).value


                ' A blank or missing barcode is replaced by a 13-character code. It is the
                ' two-digit year, month and day followed by seven digits of fractions of a second.
                ' A code not above the last one given out is moved past it.
                If Trim(Ean13) = "" Then Ean13 = GenerarCodigoBarras()

                constetxt = oSheet.Cells.Item(Linea, 9).value
                ' The cell is turned into text and then parsed with the current culture. An empty
                ' or non-numeric cell throws, which ends the whole import in the Catch below.
                Cantidad = Double.Parse(constetxt)

                constetxt = oSheet.Cells.Item(Linea, 7).value
                Coste = Double.Parse(constetxt)

                constetxt = oSheet.Cells.Item(Linea, 10).value
                Pvp = Double.Parse(constetxt)

                lblProgreso.Text = "Preparando producto ... " & ReferenciaPadre & " " & Descrip
                ' DoEvents repaints the progress label on each row. It also handles any other
                ' pending input on the form while the loop runs.
                Application.DoEvents()



                ' The date, cost, price, category and quantity are put into the SQL text. The
                ' eight ? markers are filled by position from the parameters added below, in the
                ' order proveedor, albaran, tienda, ean13, referencia, nombre, color, talla. A new
                ' marker needs its parameter added at the same position.
                Sql = "INSERT INTO tpv_albaranes SET " & "proveedor= ?," & _
                                            "albaran=?," & _
                                                                                "fecha='" & FechaMySQL(Fecha.Value.Date) & "'," & _
                                                                                "tienda=?," & _
                                                                                "ean13=?," & _
                                                                                "referencia=?," & _
                                "nombre=?," & _
                                "coste=" & MySqlNumero(Coste) & "," & _
                                "pvp=" & MySqlNumero(Pvp) & "," & _
                                    "tipoiva=1,categoria='" & Categoria & "'," & _
                                "cantidad=" & MySqlNumero(Cantidad) & ","

                Sql = Sql & "color=?," & _
                            "talla=?,descripcion_corta= ''" & ",descripcion=''" & ",fotos=''"
                dbCommand.CommandText = Sql
                ' dbCommand is shared by the form, so parameters left over from earlier use are
                ' cleared before binding. Appending "" turns a Nothing cell value into an empty
                ' string.
                dbCommand.Parameters.Clear()
                dbCommand.Parameters.AddWithValue("@proveedor", TextBoxExt_00.Text & "")
                dbCommand.Parameters.AddWithValue("@albaran", TextBoxExt_01.Text & "")
                dbCommand.Parameters.AddWithValue("@tienda", cbTiendas.Text & "")
                dbCommand.Parameters.AddWithValue("@ean13", Ean13 & "")
                dbCommand.Parameters.AddWithValue("@referencia", ReferenciaPadre & "")
                dbCommand.Parameters.AddWithValue("@nombre", Descrip & "")
                dbCommand.Parameters.AddWithValue("@color", color & "")
                dbCommand.Parameters.AddWithValue("@talla", talla & "")
                dbCommand.ExecuteNonQuery()
                dbCommand.Parameters.Clear()

                Dim itm As ListViewItem
                itm = New ListViewItem
                ' The subitems follow the same order as the inserted columns. Tax type 1 and the
                ' category name are shown the same way the insert stores them.
                itm = New ListViewItem(TextBoxExt_00.Text)
                itm.SubItems.Add(TextBoxExt_01.Text)
                itm.SubItems.Add(Fecha.Value.Date)

                itm.SubItems.Add(cbTiendas.Text)
                itm.SubItems.Add(Ean13)
                itm.SubItems.Add(ReferenciaPadre)


                itm.SubItems.Add(Descrip)
                itm.SubItems.Add(Format(Coste, Formato3))
                itm.SubItems.Add(Format(Pvp, Formato3))
                itm.SubItems.Add(1) ' IVA
                'Categoria
                itm.SubItems.Add(NOMBRE_CATEGORIA(Categoria))
                itm.SubItems.Add(Cantidad)

                'color,talla
                itm.SubItems.Add(color)
                itm.SubItems.Add(talla)
                ListView1.Items.Add(itm)
                ' Moves to the next sheet row. The loop has no upper bound other than the first
                ' empty column-1 cell.
                Linea = Linea + 1

            End While
            ' Colouring runs once, after all rows have been added.
            Call colorearListView(ListView1)

            My.Forms.Tickets.Cursor = Cursors.Default
            lblProgreso.Text = "Productos preparados correctamente"
            Application.DoEvents()

        Catch ex As OutOfMemoryException
            ' Linea is the sheet row that was being read when the error happened. If opening the
            ' workbook fails, Linea is still 0 and the message says "fila :0".
            MessageBox.Show(ex.Message & " fila :" & Linea)
        Catch ex As Exception
            MessageBox.Show(ex.Message & " fila :" & Linea)

        Finally
            ' oExcel is Nothing only if creating the Excel application failed, so Quit is skipped
            ' in that case.
            If oExcel IsNot Nothing Then oExcel.Quit() 'Liberamos los recursos
            CerrarCOM(oExcel) 'Cerramos el proceso Excel
            ' The references are cleared before GC.Collect, so these variables no longer hold the
            ' Excel COM wrappers when the collection runs.
            oBook = Nothing
            oSheet = Nothing
            oExcel = Nothing

            ' Forzamos la basura
            GC.Collect()

            ' Limpiamos los procesos
            ClearMemory()

            My.Forms.Tickets.Cursor = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Same flow as the Cóndor import, but the data starts at row 2. Column 1 is the barcode, 2 the
    ''' reference, 4 the description, 6 the colour, 7 the supplier's own category, 8 the cost and 9
    ''' the price. Quantity is always 1.
    ''' </summary>
    Public Sub Guardar_ArticulosTucTuc(ByVal rutaFile As String)

        Dim codigoCategoria As Integer
        Dim objBuscar As clsCategorias
        Dim row As System.Data.DataRow

        Dim Fila As Integer
        Dim Linea As Integer
        Dim Ean13 As String
        Dim Descrip As String
        Dim ReferenciaPadre As String
        Dim Categoria As String
        Dim categoriaTuc As String
        Dim Cantidad, Pvp, Coste As Double
        Dim color As String
        Dim texto, Sql As String
        Dim oExcel As Excel.Application
        Dim oBook As Excel.Workbook
        Dim oSheet As Excel.Worksheet

        Try

            'Abrimos el libro
            oExcel = New Excel.Application
            oExcel.Visible = False
            oBook = oExcel.Workbooks.Open(rutaFile)

            oSheet = oBook.Worksheets.Item(1)

            My.Forms.Tickets.Cursor = Cursors.WaitCursor
            Fila = 1


            'Buscamos si existe la categoria tuc tuc
            '-----------------------------------------------------

            losDATOS = DATOS_TABLA("SELECT * FROM tpv_categorias WHERE nombre= 'Tuc Tuc'")
            If losDATOS.Tables(0).Rows.Count = 0 Then
                losDATOS = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_categorias")
                row = losDATOS.Tables(0).Rows(0)
                If IsDBNull(row.Item("MAXIMO")) Then
                    codigoCategoria = 1
                Else
                    codigoCategoria = row.Item("MAXIMO") + 1
                End If
                losDATOS = Nothing

                objBuscar = New clsCategorias(codigoCategoria, "Tuc Tuc", 1, True)
                objBuscar.GrabarNuevo()
                objBuscar = Nothing

            Else
                row = losDATOS.Tables(0).Rows(0)
                codigoCategoria = row.Item("id")
            End If
            '-----------------------------------------------------------------

            Linea = 2
            ' Convert.ToString gives "" for an empty cell, so the loop ends at the first row
            ' without a barcode. A barcode cell that holds only spaces passes this test, and Trim
            ' then makes it blank below, which makes it the only case where a code is generated
            ' here.
            While Convert.ToString(oSheet.Cells.Item(Linea, 1).value) <> ""

                ' The reference is not cut to 13 characters as it is in the Cóndor import.
                ReferenciaPadre = oSheet.Cells.Item(Linea, 2).value

                color = oSheet.Cells.Item(Linea, 6).value 'color

                'categoria de Tucs tucs
                categoriaTuc = oSheet.Cells.Item(Linea, 7).value 'Cat

                Categoria = codigoCategoria
                Descrip = oSheet.Cells.Item(Linea, 4).value

                'Para eliminar apostrofes
                Descrip = Replace(Descrip, "'", "´")
                Descrip = Replace(Descrip, """", "´")


                Ean13 = oSheet.Cells.Item(Linea, 1).value


                If Trim(Ean13) = "" Then Ean13 = GenerarCodigoBarras()

                ' The sheet has no quantity column, so each row counts as one unit.
                Cantidad = 1

                ' A cost or price cell that cannot be parsed throws, and the rows already inserted
                ' are kept.
                Coste = Double.Parse(oSheet.Cells.Item(Linea, 8).value)
                Pvp = Double.Parse(oSheet.Cells.Item(Linea, 9).value)

                lblProgreso.Text = "Preparando producto ... " & ReferenciaPadre & " " & Descrip
                Application.DoEvents()

                Sql = "INSERT INTO tpv_albaranes SET " & "proveedor= ?," & _
                                            "albaran=?," & _
                                                                                "fecha='" & FechaMySQL(Fecha.Value.Date) & "'," & _
                                                                                "tienda=?," & _
                                                                                "ean13=?," & _
                                                                                "referencia=?," & _
                                "nombre=?," & _
                                "coste=" & MySqlNumero(Coste) & "," & _
                                "pvp=" & MySqlNumero(Pvp) & "," & _
                                    "tipoiva=1,categoria='" & Categoria & "'," & _
                                "cantidad=" & MySqlNumero(Cantidad) & ","

                Sql = Sql & "color=?," & _
                            "talla=?,descripcion_corta= ''" & ",descripcion=''" & ",fotos=''"
                dbCommand.CommandText = Sql
                dbCommand.Parameters.Clear()
                dbCommand.Parameters.AddWithValue("@proveedor", TextBoxExt_00.Text & "")
                dbCommand.Parameters.AddWithValue("@albaran", TextBoxExt_01.Text & "")
                dbCommand.Parameters.AddWithValue("@tienda", cbTiendas.Text & "")
                dbCommand.Parameters.AddWithValue("@ean13", Ean13 & "")
                dbCommand.Parameters.AddWithValue("@referencia", ReferenciaPadre & "")
                dbCommand.Parameters.AddWithValue("@nombre", Descrip & "")
                dbCommand.Parameters.AddWithValue("@color", color & "")
                ' The size field, talla, receives the text from column 7. The list shows the same
                ' value in its size column.
                dbCommand.Parameters.AddWithValue("@talla", categoriaTuc & "")
                dbCommand.ExecuteNonQuery()
                dbCommand.Parameters.Clear()

                Dim itm As ListViewItem
                itm = New ListViewItem
                itm = New ListViewItem(TextBoxExt_00.Text)
                itm.SubItems.Add(TextBoxExt_01.Text)
                itm.SubItems.Add(Fecha.Value.Date)

                itm.SubItems.Add(cbTiendas.Text)
                itm.SubItems.Add(Ean13)
                itm.SubItems.Add(ReferenciaPadre)


                itm.SubItems.Add(Descrip)
                itm.SubItems.Add(Format(Coste, Formato3))
                itm.SubItems.Add(Format(Pvp, Formato3))
                itm.SubItems.Add(1) ' IVA
                'Categoria
                itm.SubItems.Add(NOMBRE_CATEGORIA(Categoria))
                itm.SubItems.Add(Cantidad)
                'color,talla
                itm.SubItems.Add(color)
                itm.SubItems.Add(categoriaTuc)
                ListView1.Items.Add(itm)
                Linea = Linea + 1

            End While
            Call colorearListView(ListView1)

            My.Forms.Tickets.Cursor = Cursors.Default
            lblProgreso.Text = "Productos preparados correctamente"
            Application.DoEvents()

        Catch ex As OutOfMemoryException
            MessageBox.Show(ex.Message & " fila :" & Linea)
        Catch ex As Exception
            MessageBox.Show(ex.Message & " fila :" & Linea)

        Finally
            If oExcel IsNot Nothing Then oExcel.Quit() 'Liberamos los recursos
            CerrarCOM(oExcel) 'Cerramos el proceso Excel
            oBook = Nothing
            oSheet = Nothing
            oExcel = Nothing

            ' Forzamos la basura
            GC.Collect()

            ' Limpiamos los procesos
            ClearMemory()

            My.Forms.Tickets.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Finds the Desigual supplier or creates it, then fills the supplier box and switches the form
    ''' into the two-file Desigual import.
    ''' </summary>
    Private Sub ImportaciónDesigualToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ImportaciónDesigualToolStripMenuItem.Click

        Dim Codigo As Integer
        'Paraa los productos de Desigual
        'Buscamos primero el proveedor para traernos el codigo
        Dim losDatos As System.Data.DataSet
        losDatos = DATOS_TABLA("SELECT * FROM tpv_proveedores WHERE Nombre= 'Desigual'")
        ' A new supplier gets MAX(Codigo) + 1. With no suppliers at all, MAX is NULL and the code
        ' is 0, unlike the categories above, which start at 1.
        If losDatos.Tables(0).Rows.Count = 0 Then
            losDatos = DATOS_TABLA("SELECT MAX(Codigo) AS MAXIMO FROM tpv_proveedores")
            Dim row As System.Data.DataRow = losDatos.Tables(0).Rows(0)
            If IsDBNull(row.Item("MAXIMO")) Then
                Codigo = 0
            Else
                Codigo = row.Item("MAXIMO") + 1
            End If
            losDatos = Nothing

            Dim objeto As New clsProveedores(Codigo, True)
            ' The tax number is the code padded to eight digits, so code 42 gives "00000042".
            objeto.Nif = Format(Codigo, "#00000000")
            objeto.Nombre = "Desigual"
            objeto.Direccion = ""
            objeto.CPostal = ""
            objeto.Poblacion = ""
            objeto.Provincia = ""
            objeto.Mail = ""
            objeto.Telefono1 = ""
            objeto.FormaPago = "00"
            objeto.TipoIva = 1
            objeto.GrabarNuevo()
            objeto = Nothing

            ' After the new supplier is saved, its code is passed to the parameters object and
            ' Aumentar_NumeroProveedor is called on it.
            Dim obj As New clsParametros
            obj.NumeroProveedor = Codigo
            obj.Aumentar_NumeroProveedor()
            obj = Nothing

        Else
            Dim row As System.Data.DataRow = losDatos.Tables(0).Rows(0)
            Codigo = row.Item("Codigo")
        End If

        ' The integer code is shown as text. This box is the value each inserted row binds to
        ' proveedor.
        TextBoxExt_00.Text = Codigo
        lblNombreProveedor.Text = "Desigual"
        PictureLogos.ImageLocation = Application.StartupPath & "\logos\logo-desigual.jpg"
        btnImportar.Visible = True
        ' The products file is requested first, and the prices button stays disabled.
        btnPrecios.Enabled = False
        btnProductos.Enabled = True
        lblRutaPrecios.Text = "Seleccione archivo de Precios"
        lblRutaProductos.Text = "Seleccione archivo de Productos"
        FlagImportacion = "DESIGUAL"

    End Sub

    ''' <summary>
    ''' Opens the suppliers form as a form owned by this one, already on its second tab and third
    ''' selector entry with the stock-entry button shown. The user picks the supplier there.
    ''' </summary>
    Private Sub ImportaciónExcelSINCódigoDeBarrasToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)

        Dim FrmProv As New Proveedores
        Me.AddOwnedForm(FrmProv)

        FrmProv.TabControlAdv1.SelectedIndex = 1
        FrmProv.cbSelector.SelectedIndex = 2
        FrmProv.Cargar_Proveedores()
        FrmProv.btnEntradaStock.Visible = True
        ' Show does not wait, so the logo, buttons and flag below are set while the suppliers form
        ' is still open.
        FrmProv.Show()


        PictureLogos.ImageLocation = Application.StartupPath & "\logos\excel-sin.jpg"
        btnImportar.Visible = True
        btnPrecios.Enabled = False
        btnProductos.Enabled = True
        lblRutaPrecios.Text = "Seleccione archivo de Precios"
        lblRutaProductos.Text = "Seleccione archivo de Productos"
        ' Unlike the Desigual handler, this one does not set TextBoxExt_00 or lblNombreProveedor.
        FlagImportacion = "EXCELSIN"

    End Sub

End Class
