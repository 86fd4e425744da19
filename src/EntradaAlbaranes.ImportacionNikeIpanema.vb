' Reads a supplier's delivery-note spreadsheet through Excel automation and turns each row into an
' article line of the delivery note being entered on this form. Each import routine opens the
' workbook hidden, takes its first sheet and finds or creates its brand category. It then walks
' the rows from the second one down until column 1 is empty, inserting one tpv_albaranes record
' per row and mirroring it as a row in ListView1. The two routines differ in the category name, in
' which columns hold each field, and in how the barcode and cost are obtained. Supplier, note
' number, date and shop come from the form's controls, and the text values from the sheet and the
' form pass through EscaparTextoSQL before being spliced into the SQL.
Imports Microsoft.Office.Interop
Imports MySql.Data.MySqlClient
Partial Public Class EntradaAlbaranes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns an empty string for Nothing, so a missing cell becomes '' in the INSERT instead of
    ''' failing. Otherwise MySqlHelper.EscapeString escapes quotes and backslashes so the value can
    ''' sit between single quotes in the SQL text.
    ''' </summary>
    Private Function EscaparTextoSQL(ByVal valor As String) As String
        If valor Is Nothing Then Return ""
        Return MySqlHelper.EscapeString(valor)
    End Function

    ''' <summary>
    ''' Imports a Nike sheet from rutaFile. The price cell is taken as the retail price and the cost
    ''' is derived from it, and the barcode cell is stripped of its wrapper characters. Errors are
    ''' shown with the row reached, and the Finally block releases Excel whether or not the import
    ''' finished.
    ''' </summary>
    Public Sub Guardar_ArticulosNike(ByVal rutaFile As String)

        Dim myApp As Excel.Application
        Dim miSheetTemp As Excel.Worksheet
        Dim FILA As Integer
        Dim COLUMNA As Integer
        Dim miWorkBook As Excel.Workbook

        Try

            Dim Referencia As String
            Dim Ean13 As String
            Dim EanMadre As String
            Dim TallaMadre As String
            Dim Cuenta As Double
            Dim Nombre, ColorMadre As String
            Dim Categoria As String
            Dim i As Integer
            Dim Coste As Double
            Dim PVP As Double
            Dim Talla, DtoCodigoBarras As String

            Dim litem As ListViewItem
            Dim sql As String

            Dim idCategoria As Integer
            Dim drg As DataRow
            Dim cat As clsCategorias

            Dim ex As OutOfMemoryException
            Dim mex As Exception

            ' Excel runs hidden. The Finally block closes the workbook, quits this instance and
            ' releases the COM references, in that order.
            myApp = New Microsoft.Office.Interop.Excel.Application
            myApp.Visible = False

            'Seleccionamos el libro de Excel a utilizar.
            miWorkBook = myApp.Workbooks.Open(rutaFile)
            ' Utilizaremos la primera hoja del libro. 
            miSheetTemp = miWorkBook.Worksheets(1)

            Tickets.Cursor = Cursors.WaitCursor
            i = 1

            'la buscamos la categoria Nike
            losDATOS = DATOS_TABLA("SELECT * FROM tpv_categorias WHERE nombre= 'Nike'")
            ' No Nike category exists yet, so its id is one more than the highest existing id, or
            ' 1 when the table is empty and MAX returns NULL; for example, ids up to 14 give 15.
            ' The category is saved through clsCategorias before any row refers to it.
            If losDATOS.Tables(0).Rows.Count = 0 Then

                losDATOS = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_categorias")
                drg = losDATOS.Tables(0).Rows(0)
                If IsDBNull(drg.Item("MAXIMO")) Then idCategoria = 1 Else idCategoria = drg.Item("MAXIMO") + 1
                losDATOS = Nothing

                cat = New clsCategorias(idCategoria, "Nike", 1, True)
                cat.GrabarNuevo()
                cat = Nothing
            Else

                drg = losDATOS.Tables(0).Rows(0)
                idCategoria = drg.Item("id")

            End If
            'Recorremos las filas
            FILA = 2       'suponemos origen los datos van 2 fila
            'recorremos la fila hasta que..
            While Not IsNothing(miSheetTemp.Cells(FILA, 1).value)
                ' A cell holding an empty string also ends the import, not only a truly empty
                ' cell.
                If miSheetTemp.Cells(FILA, 1).value.ToString = "" Then Exit While


                Referencia = miSheetTemp.Cells(FILA, 7).value
                ' Only the last 13 characters are kept; for example, a 15-character reference
                ' AB1234567890123 becomes 1234567890123.
                If Len(Referencia) > 13 Then Referencia = Microsoft.VisualBasic.Right(Referencia, 13)

                ColorMadre = miSheetTemp.Cells(FILA, 22).value
                EanMadre = miSheetTemp.Cells(FILA, 21).value
                Talla = miSheetTemp.Cells(FILA, 2).value
                Categoria = idCategoria

                Nombre = miSheetTemp.Cells(FILA, 20).value
                ' Both kinds of quote in the name become an acute accent, so the stored and
                ' displayed name never contains them.
                Nombre = Replace(Nombre, "'", "´")
                Nombre = Replace(Nombre, Chr(34), "´")
                DtoCodigoBarras = miSheetTemp.Cells(FILA, 3).value
                ' A barcode cell with fewer than three characters is treated as empty. A
                ' 16-character cell keeps the 13 characters between its first two and its last.
                If Len(DtoCodigoBarras) > 2 Then
                    DtoCodigoBarras = Microsoft.VisualBasic.Right(DtoCodigoBarras, Len(DtoCodigoBarras) - 2)
                    DtoCodigoBarras = Microsoft.VisualBasic.Left(DtoCodigoBarras, Len(DtoCodigoBarras) - 1)
                Else
                    DtoCodigoBarras = ""
                End If

                ' A blank or whitespace-only barcode, including the empty result from a short
                ' cell, gets a generated code.
                If Trim(DtoCodigoBarras) = "" Then DtoCodigoBarras = GenerarCodigoBarras()
                ' An empty quantity cell converts to 0.
                Cuenta = CType(miSheetTemp.Cells(FILA, 18).value, Double)

                PVP = Double.Parse(miSheetTemp.Cells(FILA, 12).value)
                ' Cost is half the retail price with the 21% VAT removed, rounded through
                ' Formato2: a PVP of 121 gives 121 / 2 = 60.5, then 60.5 / 1.21 = 50.
                Coste = CType(Format((PVP / 2) / 1.21, Formato2), Double)

                lblProgreso.Text = "Preparando producto ... " & Referencia & " " & Nombre
                ' Lets the label repaint during the loop, which runs on the UI thread.
                Application.DoEvents()


                ' One record per sheet row, written at once, so rows before a failing row stay in
                ' tpv_albaranes. Numbers go through MySqlNumero and the date through FechaMySQL.
                ' The VAT type is fixed at 1, and descriptions and photos are left empty.
                sql = "INSERT INTO tpv_albaranes SET proveedor= '" & EscaparTextoSQL(TextBoxExt_00.Text) & "',albaran='" & EscaparTextoSQL(TextBoxExt_01.Text) & "',fecha='" & FechaMySQL(Fecha.Value.Date) & "',tienda='" & EscaparTextoSQL(cbTiendas.Text) & "',ean13='" & EscaparTextoSQL(DtoCodigoBarras) & "',referencia='" & EscaparTextoSQL(Referencia) & "',nombre='" & EscaparTextoSQL(Nombre) & "',coste=" & MySqlNumero(Coste) & ",pvp=" & MySqlNumero(PVP) & ",tipoiva=1,categoria='" & Categoria & "',cantidad=" & MySqlNumero(Cuenta) & ",color='" & EscaparTextoSQL(ColorMadre) & "',talla='" & EscaparTextoSQL(Talla) & "',descripcion_corta= '',descripcion='',fotos=''"
                dbCommand.CommandText = sql
                dbCommand.ExecuteNonQuery()

                litem = New ListViewItem


                ' The list row repeats the inserted values in the same order, starting with the
                ' supplier. The literal 1 matches tipoiva, and the category id is shown by its
                ' name.
                litem = New ListViewItem(TextBoxExt_00.Text)


                litem.SubItems.Add(TextBoxExt_01.Text)
                litem.SubItems.Add(Fecha.Value.Date)
                litem.SubItems.Add(cbTiendas.Text)
                litem.SubItems.Add(DtoCodigoBarras)
                litem.SubItems.Add(Referencia)
                litem.SubItems.Add(Nombre)
                litem.SubItems.Add(Format(Coste, Formato3))
                litem.SubItems.Add(Format(PVP, Formato3))
                litem.SubItems.Add(1)
                litem.SubItems.Add(NOMBRE_CATEGORIA(Categoria))
                litem.SubItems.Add(Cuenta)

                litem.SubItems.Add(ColorMadre)
                litem.SubItems.Add(Talla)
                ListView1.Items.Add(litem)

                FILA = FILA + 1

            End While

            ' The colouring is applied once, after every row has been added.
            colorearListView(Me.ListView1)


            Tickets.Cursor = Cursors.Default
            Me.lblProgreso.Text = "Productos preparados correctamente"
            Application.DoEvents()

        Catch ex As OutOfMemoryException
            ' FILA is the sheet row that was being processed when the error occurred.
            MessageBox.Show(ex.Message & " fila :" & FILA)
        Catch mex As Exception
            MessageBox.Show(mex.Message & " fila :" & FILA)


        Finally
            ' Runs on both success and failure. The workbook is closed without saving, so the
            ' source file is left unchanged, and the Nothing checks cover a failure before the
            ' workbook or the application was assigned.
            CerrarCOM(miSheetTemp)
            If miWorkBook IsNot Nothing Then
                miWorkBook.Close(False)
                CerrarCOM(miWorkBook)
            End If
            If myApp IsNot Nothing Then myApp.Quit()
            ' Liberamos el objeto (MUY IMPORTANTE)
            CerrarCOM(myApp)
            miWorkBook = Nothing
            miSheetTemp = Nothing
            myApp = Nothing
            ' Forces a collection after the COM references have been dropped.
            GC.Collect()
            ClearMemory()
            ' Restores the cursor even when an exception skipped the reset inside Try.
            Tickets.Cursor = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Imports an Ipanema sheet with the same flow as the Nike routine but a different column
    ''' layout. Both cost and price come straight from the sheet, and the barcode cell is used as it
    ''' stands.
    ''' </summary>
    Public Sub Guardar_ArticulosIpanema(ByVal rutaFile As String)

        Dim myApp As Excel.Application
        Dim miSheetTemp As Excel.Worksheet
        Dim FILA As Integer
        Dim COLUMNA As Integer
        Dim miWorkBook As Excel.Workbook

        Try

            Dim Referencia As String
            Dim Ean13 As String
            Dim EanMadre As String
            Dim TallaMadre As String
            Dim Cuenta As Double
            Dim Nombre, ColorMadre As String
            Dim Categoria As String
            Dim i As Integer
            Dim Coste As Double
            Dim PVP As Double
            Dim Talla, DtoCodigoBarras As String

            Dim litem As ListViewItem
            Dim sql As String

            Dim idCategoria As Integer
            Dim drg As DataRow
            Dim cat As clsCategorias

            Dim ex As OutOfMemoryException
            Dim mex As Exception

            myApp = New Microsoft.Office.Interop.Excel.Application
            myApp.Visible = False

            'Seleccionamos el libro de Excel a utilizar.
            miWorkBook = myApp.Workbooks.Open(rutaFile)
            ' Utilizaremos la primera hoja del libro. 
            miSheetTemp = miWorkBook.Worksheets(1)

            Tickets.Cursor = Cursors.WaitCursor
            i = 1

            'la buscamos la categoria Ipanema
            losDATOS = DATOS_TABLA("SELECT * FROM tpv_categorias WHERE nombre= 'Ipanema'")
            ' Same find-or-create logic as the Nike import, under the name Ipanema, with the new
            ' id being MAX(id) + 1, or 1 on an empty table.
            If losDATOS.Tables(0).Rows.Count = 0 Then

                losDATOS = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_categorias")
                drg = losDATOS.Tables(0).Rows(0)
                If IsDBNull(drg.Item("MAXIMO")) Then idCategoria = 1 Else idCategoria = drg.Item("MAXIMO") + 1
                losDATOS = Nothing

                cat = New clsCategorias(idCategoria, "Ipanema", 1, True)
                cat.GrabarNuevo()
                cat = Nothing
            Else

                drg = losDATOS.Tables(0).Rows(0)
                idCategoria = drg.Item("id")

            End If
            'Recorremos las filas
            FILA = 2       'suponemos origen los datos van 2 fila
            'recorremos la fila hasta que..
            While Not IsNothing(miSheetTemp.Cells(FILA, 1).value)
                ' Column 1 is also the reference here, so the loop ends at the first row without
                ' one, or at one holding an empty string.
                If miSheetTemp.Cells(FILA, 1).value.ToString = "" Then Exit While


                Referencia = miSheetTemp.Cells(FILA, 1).value
                ' A reference longer than 13 characters keeps only its last 13.
                If Len(Referencia) > 13 Then Referencia = Microsoft.VisualBasic.Right(Referencia, 13)

                ColorMadre = miSheetTemp.Cells(FILA, 2).value
                EanMadre = ""
                Talla = miSheetTemp.Cells(FILA, 4).value
                Categoria = idCategoria

                Nombre = miSheetTemp.Cells(FILA, 6).value
                Nombre = Replace(Nombre, "'", "´")
                Nombre = Replace(Nombre, Chr(34), "´")
                DtoCodigoBarras = miSheetTemp.Cells(FILA, 3).value
                ' Unlike the Nike layout, the barcode is not trimmed of wrapper characters; only a
                ' blank one is replaced by a generated code.
                If Trim(DtoCodigoBarras) = "" Then DtoCodigoBarras = GenerarCodigoBarras()
                Cuenta = CType(miSheetTemp.Cells(FILA, 5).value, Double)

                PVP = Double.Parse(miSheetTemp.Cells(FILA, 8).value)
                ' Cost is read as given rather than derived from the price. A non-numeric cell
                ' throws, which stops the import and shows the row number.
                Coste = Double.Parse(miSheetTemp.Cells(FILA, 7).value)

                lblProgreso.Text = "Preparando producto ... " & Referencia & " " & Nombre
                Application.DoEvents()


                ' Same per-row INSERT as the Nike import. Rows written before an error remain in
                ' tpv_albaranes.
                sql = "INSERT INTO tpv_albaranes SET proveedor= '" & EscaparTextoSQL(TextBoxExt_00.Text) & "',albaran='" & EscaparTextoSQL(TextBoxExt_01.Text) & "',fecha='" & FechaMySQL(Fecha.Value.Date) & "',tienda='" & EscaparTextoSQL(cbTiendas.Text) & "',ean13='" & EscaparTextoSQL(DtoCodigoBarras) & "',referencia='" & EscaparTextoSQL(Referencia) & "',nombre='" & EscaparTextoSQL(Nombre) & "',coste=" & MySqlNumero(Coste) & ",pvp=" & MySqlNumero(PVP) & ",tipoiva=1,categoria='" & Categoria & "',cantidad=" & MySqlNumero(Cuenta) & ",color='" & EscaparTextoSQL(ColorMadre) & "',talla='" & EscaparTextoSQL(Talla) & "',descripcion_corta= '',descripcion='',fotos=''"
                dbCommand.CommandText = sql
                dbCommand.ExecuteNonQuery()

                litem = New ListViewItem


                litem = New ListViewItem(TextBoxExt_00.Text)


                litem.SubItems.Add(TextBoxExt_01.Text)

                litem.SubItems.Add(Fecha.Value.Date)
                litem.SubItems.Add(cbTiendas.Text)
                litem.SubItems.Add(DtoCodigoBarras)
                litem.SubItems.Add(Referencia)
                litem.SubItems.Add(Nombre)
                litem.SubItems.Add(Format(Coste, Formato3))
                litem.SubItems.Add(Format(PVP, Formato3))
                litem.SubItems.Add(1)
                litem.SubItems.Add(NOMBRE_CATEGORIA(Categoria))
                litem.SubItems.Add(Cuenta)

                litem.SubItems.Add(ColorMadre)
                litem.SubItems.Add(Talla)
                ListView1.Items.Add(litem)

                FILA = FILA + 1

            End While

            colorearListView(Me.ListView1)


            Tickets.Cursor = Cursors.Default
            Me.lblProgreso.Text = "Productos preparados correctamente"
            Application.DoEvents()

        Catch ex As OutOfMemoryException
            MessageBox.Show(ex.Message & " fila :" & FILA)
        Catch mex As Exception
            MessageBox.Show(mex.Message & " fila :" & FILA)


        Finally
            ' Same cleanup order as the Nike routine: sheet reference, workbook closed without
            ' saving, then Excel quit and released, whether the loop finished or not.
            CerrarCOM(miSheetTemp)
            If miWorkBook IsNot Nothing Then
                miWorkBook.Close(False)
                CerrarCOM(miWorkBook)
            End If
            If myApp IsNot Nothing Then myApp.Quit()
            ' Liberamos el objeto (MUY IMPORTANTE)
            CerrarCOM(myApp)
            miWorkBook = Nothing
            miSheetTemp = Nothing
            myApp = Nothing
            GC.Collect()
            ClearMemory()
            Tickets.Cursor = Cursors.Default
        End Try

    End Sub

End Class
