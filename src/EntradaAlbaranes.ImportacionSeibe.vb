' Reads article rows from the first sheet of an Excel workbook, stores each one as a row of
' tpv_albaranes and shows it in ListView1 as it goes. Every imported row is filed under the
' category named Seibe. That category is looked up first, and created in tpv_categorias if it is
' absent, so its id is known before the row loop starts. Supplier, delivery note number, date and
' shop come from the form controls and are the same for every row, while the spreadsheet supplies
' the per-article values. Excel is started hidden, and whenever it was started it is quit and
' released in the Finally block, even when a row fails partway.
Partial Public Class EntradaAlbaranes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' rutaFile must be a path Excel can open, and reading stops at the first row whose column A is
    ''' empty. Rows inserted before a failing row are not undone here, since each insert is executed
    ''' as soon as its row is read.
    ''' </summary>
    Sub Guardar_ArticulosSeibe(ByVal rutaFile As String)

        Dim MAXIMO As Integer
        Dim xcategoria As Integer
        Dim misfilas As DataRow
        Dim unaCategoria As clsCategorias
        Dim losCampos As String
        '--------
        Dim fila As Integer
        Dim EAN13 As String
        'GESTION FICHERO EXCEL PARA EXTRAER LOS DATOS
        Dim objApp As Microsoft.Office.Interop.Excel.Application

        Dim oHoja As Microsoft.Office.Interop.Excel.Worksheet
        Dim oLibro As Microsoft.Office.Interop.Excel.Workbook

        Try
            '-------------------------------
            objApp = New Microsoft.Office.Interop.Excel.Application
            'PARA QUE NO SE VEA
            objApp.Visible = False
            'ABRE EL LIBRO
            oLibro = objApp.Workbooks.Open(rutaFile)
            'ACTIVA LA PRIMERA HOJA
            oHoja = oLibro.Worksheets(1)
            '------------------------------
            Tickets.Cursor = Cursors.WaitCursor
            xcategoria = 1
            losDATOS = DATOS_TABLA("SELECT * FROM tpv_categorias WHERE nombre= 'Seibe'")
            If losDATOS.Tables(0).Rows.Count = 0 Then
                losDATOS = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_categorias")
                misfilas = losDATOS.Tables(0).Rows(0)
                ' MAX(id) over an empty table yields NULL, so the first category gets id 1;
                ' otherwise the new id is one past the highest, e.g. a highest id of 7 gives 8.
                If IsDBNull(misfilas.Item("MAXIMO")) Then
                    MAXIMO = 1
                Else
                    MAXIMO = misfilas.Item("MAXIMO") + 1
                End If
                losDATOS = Nothing
                unaCategoria = New clsCategorias(MAXIMO, "Seibe", 1, True)
                unaCategoria.GrabarNuevo()
                unaCategoria = Nothing
            Else
                ' If several categories are named Seibe, the id of the first returned row is used.
                misfilas = losDATOS.Tables(0).Rows(0)
                MAXIMO = misfilas.Item("id")
            End If
            ' Row 1 is skipped; data is read from row 2 downwards.
            fila = 2
            'UTILIZO LA 1ª PARA OBTENER EL ARTICULO
            Do While IsNothing(oHoja.Cells(fila, 1).value) = False
                Dim coste As Double
                Dim Cantidad As Double
                Dim pvp As Double
                Dim referencia As String
                Dim nombre As String
                Dim categoria As String
                Dim detalle_color As String
                Dim talla As String
                referencia = oHoja.Cells(fila, 1).value
                ' Keeps only the last 13 characters, e.g. a 15-character reference ABCDEFGHIJKLMNO
                ' becomes CDEFGHIJKLMNO.
                If Len(referencia) > 13 Then referencia = Microsoft.VisualBasic.Right(referencia, 13)
                detalle_color = oHoja.Cells(fila, 2).value
                talla = oHoja.Cells(fila, 4).value
                ' The category id is held as text and written quoted into the INSERT.
                categoria = MAXIMO
                nombre = oHoja.Cells(fila, 3).value
                ' Single and double quotes in the name become ´, so the stored and listed name
                ' never contains them.
                nombre = Replace(nombre, "'", "´")
                nombre = Replace(nombre, """", "´")
                EAN13 = oHoja.Cells(fila, 5).value
                ' A blank barcode gets a 13-character time stamp: yyMMdd plus seven digits of
                ' fractions of a second, kept above the last code given out.
                If Trim(EAN13) = "" Then EAN13 = GenerarCodigoBarras()
                Cantidad = oHoja.Cells(fila, 6).value
                ' An empty or non-numeric price or cost cell makes Double.Parse throw, which ends
                ' the import at this row and reports its number.
                pvp = Double.Parse(oHoja.Cells(fila, 8).value)
                coste = Double.Parse(oHoja.Cells(fila, 7).value)
                lblProgreso.Text = "Preparando producto ... " & referencia & " " & nombre
                ' DoEvents lets the progress label repaint while the loop otherwise keeps the UI
                ' thread busy.
                Application.DoEvents()

                ' Date, cost, price, category and quantity are built into the SQL text through
                ' FechaMySQL and MySqlNumero, while the text fields go in as ? parameters; the
                ' AddWithValue calls below are added in the same order as the ? marks.
                losCampos = "INSERT INTO tpv_albaranes SET proveedor= ?" & _
                ",albaran=?" & _
                ",fecha='" & _
                FechaMySQL(Fecha.Value.Date) & "',tienda=?" & _
                ",ean13=?" & _
                ",referencia=?" & _
                ",nombre=?" & _
                ",coste=" & _
                MySqlNumero(coste) & ",pvp=" & _
                MySqlNumero(pvp) & ",tipoiva=1" & ",categoria='" & _
                categoria & "',cantidad=" & _
                MySqlNumero(Cantidad) & ",color=?" & _
                ",talla=?" & _
                ",descripcion_corta= '',descripcion='',fotos=''"
                '----------------
                dbCommand.CommandText = losCampos
                ' Clearing first drops any parameters left on the shared dbCommand by earlier use.
                dbCommand.Parameters.Clear()
                dbCommand.Parameters.AddWithValue("@proveedor", TextBoxExt_00.Text)
                dbCommand.Parameters.AddWithValue("@albaran", TextBoxExt_01.Text)
                dbCommand.Parameters.AddWithValue("@tienda", cbTiendas.Text)
                dbCommand.Parameters.AddWithValue("@ean13", EAN13)
                dbCommand.Parameters.AddWithValue("@referencia", referencia)
                dbCommand.Parameters.AddWithValue("@nombre", nombre)
                dbCommand.Parameters.AddWithValue("@color", detalle_color)
                dbCommand.Parameters.AddWithValue("@talla", talla)
                dbCommand.ExecuteNonQuery()
                dbCommand.Parameters.Clear()
                'MODIFICACION EN EL LISTVIEW
                Dim item As New ListViewItem
                item = New ListViewItem(TextBoxExt_00.Text)
                item.SubItems.Add(TextBoxExt_01.Text)
                item.SubItems.Add(Fecha.Value.Date)
                item.SubItems.Add(cbTiendas.Text)
                item.SubItems.Add(EAN13)
                item.SubItems.Add(referencia)
                item.SubItems.Add(nombre)
                item.SubItems.Add(Format(coste, Formato3))
                item.SubItems.Add(Format(pvp, Formato3))
                ' The fixed 1 mirrors the tipoiva=1 written in the INSERT.
                item.SubItems.Add(1)
                'NOMBRE DE LA CATEGORIA
                item.SubItems.Add(NOMBRE_CATEGORIA(categoria))
                item.SubItems.Add(Cantidad)
                item.SubItems.Add(detalle_color)
                item.SubItems.Add(talla)
                ListView1.Items.Add(item)
                '-------------------------------------------------------
                fila = fila + 1
            Loop
            'PINTA EL LIST
            colorearListView(ListView1)

            ' Reaching here means every row up to the first empty column A was inserted and
            ' listed.
            Tickets.Cursor = Cursors.Default
            lblProgreso.Text = "Productos preparados correctamente"
            Application.DoEvents()
        Catch ex As OutOfMemoryException
            ' Both handlers show the message with the spreadsheet row being processed, so the user
            ' can locate the failing line.
            MessageBox.Show(ex.Message & " fila :" & fila)
        Catch ex As Exception
            MessageBox.Show(ex.Message & " fila :" & fila)
        Finally
            'ESTOS SON NECESARIOS PARA LIBERAR REFERENCIAS
            If objApp IsNot Nothing Then
                ' Quit closes the hidden Excel instance, and CerrarCOM releases its COM reference;
                ' without both, the Excel process may stay running after the import.
                objApp.Quit()
                CerrarCOM(objApp)
            End If
            '-----
            oLibro = Nothing
            oHoja = Nothing
            objApp = Nothing
            ' Forcing a collection lets the remaining COM wrappers for the workbook and sheet be
            ' finalized now that their variables are cleared.
            GC.Collect()
            'VACIA LA MEMORIA
            ClearMemory()
            '-----
            Tickets.Cursor = Cursors.Default
        End Try
    End Sub
End Class
