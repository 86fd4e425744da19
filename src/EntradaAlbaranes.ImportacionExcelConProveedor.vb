' Reads a supplier spreadsheet through Excel automation and turns each data row into a line of a
' delivery note in tpv_albaranes, also showing it in ListView1. For each row, the categories,
' brand and supplier named in the sheet are looked up by name and created with the next free id
' when missing, so later rows reuse them. The note number, date and shop come from the form's
' TextBoxExt_01, Fecha and cbTiendas, so those must be filled before the call. All statements go
' through the shared losDATOS dataset and dbCommand, which needs a working connection. Excel is
' quit and released in the Finally block whenever it was started, even if a row fails.
Imports LorroRex.Mod_Variables
Imports LorroRex.Mod_ADO_Utilidades
Imports LorroRex.Mod_Inicial
Imports LorroRex.Mod_Excel
Imports LorroRex.Mod_Parametros
Imports LorroRex.Mod_DB
Imports Microsoft.Office.Interop
Imports MySql.Data.MySqlClient

Partial Public Class EntradaAlbaranes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Row 1 is taken as a header and data starts at row 2. Columns used: 1 reference, 2 name, 3
    ''' cost, 4 price, 5 categories, 6 quantity, 7 colour, 8 size, 9 barcode, 10 supplier, 12 brand,
    ''' 13 title, 14 description, 15 short description, 16 tags, 17 meta title, 18 meta description.
    ''' Each row is inserted on its own, so rows saved before an error stay in the database.
    ''' </summary>
    Public Sub Guardar_ArticulosExcelConProveedor(ByVal rutaFile As String)
        Dim ObjetoExcel As Excel.Application
        Dim ObjetoLibro As Excel.Workbook
        Dim ObjetoHoja As Excel.Worksheet
        Dim laFila As Integer
        Dim gicMarca As Integer
        Dim gicProveedor As Integer
        Dim ean13 As String
        Dim cantidad As Double
        Dim referencia As String
        Dim Nombre As String
        Dim coste As Double
        Dim pvp As Double
        Dim Categoria As String
        Dim tipoiva As Integer
        Dim color As String
        Dim talla As String
        Dim titulo As String
        Dim descripcion As String
        Dim descripcioncorta As String
        Dim etiquetas As String
        Dim meta_titulo As String
        Dim meta_descripcion As String
        Dim Marca As String
        Dim CategoriaNombre As String
        Dim IndiceCategoria As Integer
        Dim i As Integer
        Dim sql As String
        Dim TablaCat As DataRow
        Dim TablaMarc As DataRow
        Dim CestaFoto As String

        Try
            ObjetoExcel = New Excel.Application
            ObjetoExcel.Visible = False
            ObjetoLibro = ObjetoExcel.Workbooks.Open(rutaFile)
            ' Only the first worksheet is read.
            ObjetoHoja = ObjetoLibro.Worksheets(1)

            ' The wait cursor is put back in both the success path and the Finally block.
            Tickets.Cursor = Cursors.WaitCursor

            tipoiva = 1

            laFila = 2
            ' The import ends at the first row with an empty name in column 2, even if later rows
            ' hold data.
            Do Until IsNothing(ObjetoHoja.Cells(laFila, 2).value) = True
                referencia = ObjetoHoja.Cells(laFila, 1).value
                ' The reference is cut to 15 characters, so an 18-character reference keeps its
                ' first 15. The cut value is used both for category links and for the delivery
                ' line.
                If Len(referencia) > 15 Then
                    referencia = Microsoft.VisualBasic.Left(referencia, 15)

                End If

                color = ObjetoHoja.Cells(laFila, 7).value
                talla = ObjetoHoja.Cells(laFila, 8).value

                Nombre = ObjetoHoja.Cells(laFila, 2).value
                ' Single and double quotes become an acute accent, so Kid's is stored as Kid´s.
                Nombre = Replace(Nombre, Chr(39), "´")
                Nombre = Replace(Nombre, Chr(34), "´")

                ' Trim turns an empty cell into "", so both a blank and a missing barcode lead to
                ' a generated one.
                If Trim(ObjetoHoja.Cells(laFila, 9).value) = "" Then
                    ' With no barcode in column 9, a 13-digit code is built from the time of day,
                    ' six digits of HHmmss plus seven fraction digits, so 14:05:09.1234567 gives
                    ' "1405091234567". It is built again while that code is already in tpv_albaranes.
                    Do
                        ean13 = GenerarCodigoBarras("HHmmssfffffff")
                    Loop While ConsultaConParametro("SELECT ean13 FROM tpv_albaranes WHERE ean13= ?", "ean13", ean13).Tables(0).Rows.Count > 0
                Else
                    ean13 = ObjetoHoja.Cells(laFila, 9).value
                End If


                ' A supplied barcode longer than 13 characters keeps its first 13; no check digit
                ' is verified.
                If Len(ean13) > 13 Then
                    ean13 = Microsoft.VisualBasic.Left(ean13, 13)
                End If

                ' The quantity is converted implicitly, so a non-numeric quantity throws and ends
                ' the import at this row.
                cantidad = ObjetoHoja.Cells(laFila, 6).value
                ' A non-numeric cost is stored as 0 instead of stopping the import.
                If IsNumeric(ObjetoHoja.Cells(laFila, 3).value) = True Then
                    coste = Double.Parse(ObjetoHoja.Cells(laFila, 3).value)
                Else
                    coste = 0
                End If

                ' The price is parsed, formatted with Formato2 and converted back to Double, so it
                ' is rounded to that format. A non-numeric price throws.
                pvp = Format(Double.Parse(ObjetoHoja.Cells(laFila, 4).value), Formato2)
                Categoria = ObjetoHoja.Cells(laFila, 5).value


                ' Column 5 may hold several comma-separated categories, and the first one is the
                ' main category. For "Shoes, Men, Sale", i is 6 and the main name is "Shoes".
                i = InStr(Categoria, ",")
                If i = 0 Then
                    CategoriaNombre = Categoria
                Else
                    CategoriaNombre = Microsoft.VisualBasic.Left(Categoria, i - 1)
                End If

                ' Categories are matched by exact name. The first matching row's id is used.
                losDATOS = DATOS_TABLA("SELECT * FROM tpv_categorias WHERE nombre= '" & MySqlHelper.EscapeString(CategoriaNombre & "") & "'")


                If losDATOS.Tables(0).Rows.Count = 0 Then
                    'no existe la categoria, la damos de alta
                    losDATOS = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_categorias")
                    TablaCat = losDATOS.Tables(0).Rows(0)
                    If IsDBNull(TablaCat("MAXIMO")) Then
                        IndiceCategoria = 1
                    Else
                        IndiceCategoria = TablaCat("MAXIMO") + 1
                    End If
                    losDATOS = Nothing
                    Dim clsC As New clsCategorias(IndiceCategoria, CategoriaNombre, 1, True)
                    clsC.GrabarNuevo()
                    clsC = Nothing
                Else
                    TablaCat = losDATOS.Tables(0).Rows(0)
                    IndiceCategoria = TablaCat("id")
                End If

                'hay que guardar la primera, las demás son segundas y sucesivas categorias
                CestaFoto = IndiceCategoria


                ' Extra categories are handled only when a comma was found. For "Shoes, Men, Sale"
                ' the text becomes "Men, Sale" with i 4. The loop handles "Men", leaves "Sale"
                ' with no comma, and that last name is handled after the loop.
                If i > 0 Then
                    Categoria = Trim(Microsoft.VisualBasic.Right(Categoria, Categoria.Length - i))
                    i = InStr(Categoria, ",")
                    Do While i > 0
                        ' Names after a comma are trimmed because each remainder is trimmed before
                        ' being split.
                        CategoriaNombre = Microsoft.VisualBasic.Left(Categoria, i - 1)


                        losDATOS = DATOS_TABLA("SELECT * FROM tpv_categorias WHERE nombre= '" & MySqlHelper.EscapeString(CategoriaNombre & "") & "'")


                        If losDATOS.Tables(0).Rows.Count = 0 Then
                            'no existe la categoria, la damos de alta
                            losDATOS = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_categorias")
                            TablaCat = losDATOS.Tables(0).Rows(0)
                            If IsDBNull(TablaCat("MAXIMO")) Then
                                IndiceCategoria = 1
                            Else
                                IndiceCategoria = TablaCat("MAXIMO") + 1
                            End If
                            losDATOS = Nothing
                            Dim clsC As New clsCategorias(IndiceCategoria, CategoriaNombre, 1, True)
                            clsC.GrabarNuevo()
                            clsC = Nothing
                        Else
                            TablaCat = losDATOS.Tables(0).Rows(0)
                            IndiceCategoria = TablaCat("id")
                        End If

                        ' Each extra category is linked to the reference in tpv_categoriasadd only
                        ' when the pair is not already there, so importing the same reference
                        ' again adds no duplicate links. The main category gets no row in that
                        ' table.
                        losDATOS = DATOS_TABLA("SELECT * FROM tpv_categoriasadd WHERE Referencia='" & MySqlHelper.EscapeString(referencia & "") & "' AND " & "IdCat= " & IndiceCategoria)

                        If losDATOS.Tables(0).Rows.Count = 0 Then
                            dbCommand.CommandText = "INSERT INTO tpv_categoriasadd SET " & "Referencia='" & MySqlHelper.EscapeString(referencia & "") & "'," & "IdCat= " & IndiceCategoria
                            dbCommand.ExecuteNonQuery()

                        End If
                        Categoria = Trim(Microsoft.VisualBasic.Right(Categoria, Categoria.Length - i))
                        i = InStr(Categoria, ",")

                    Loop
                    ' The text after the last comma is the final category. The loop runs only
                    ' while a comma remains, so this name is processed here with the same
                    ' lookup-or-create and link steps.
                    CategoriaNombre = Categoria
                    losDATOS = DATOS_TABLA("SELECT * FROM tpv_categorias WHERE nombre= '" & MySqlHelper.EscapeString(CategoriaNombre & "") & "'")


                    If losDATOS.Tables(0).Rows.Count = 0 Then
                        'no existe la categoria, la damos de alta
                        losDATOS = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_categorias")
                        TablaCat = losDATOS.Tables(0).Rows(0)
                        If IsDBNull(TablaCat("MAXIMO")) Then
                            IndiceCategoria = 1
                        Else
                            IndiceCategoria = TablaCat("MAXIMO") + 1
                        End If
                        losDATOS = Nothing
                        Dim clsC As New clsCategorias(IndiceCategoria, CategoriaNombre, 1, True)
                        clsC.GrabarNuevo()
                        clsC = Nothing
                    Else
                        TablaCat = losDATOS.Tables(0).Rows(0)
                        IndiceCategoria = TablaCat("id")
                    End If

                    losDATOS = DATOS_TABLA("SELECT * FROM tpv_categoriasadd WHERE Referencia='" & MySqlHelper.EscapeString(referencia & "") & "' AND " & "IdCat= " & IndiceCategoria)

                    If losDATOS.Tables(0).Rows.Count = 0 Then
                        dbCommand.CommandText = "INSERT INTO tpv_categoriasadd SET " & "Referencia='" & MySqlHelper.EscapeString(referencia & "") & "'," & "IdCat= " & IndiceCategoria
                        dbCommand.ExecuteNonQuery()

                    End If

                End If

                ' Brand apostrophes are replaced the same way as in the name before the brand is
                ' matched by name.
                Marca = Replace(ObjetoHoja.Cells(laFila, 12).value, Chr(39), "´")


                ' Prefixing "" turns empty cells into empty strings. The title is cut to 70
                ' characters.
                titulo = "" & ObjetoHoja.Cells(laFila, 13).value
                If Len(titulo) > 70 Then
                    titulo = Microsoft.VisualBasic.Left(titulo, 70)
                End If
                descripcioncorta = "" & ObjetoHoja.Cells(laFila, 15).value
                descripcion = "" & ObjetoHoja.Cells(laFila, 14).value
                etiquetas = "" & ObjetoHoja.Cells(laFila, 16).value
                meta_titulo = "" & ObjetoHoja.Cells(laFila, 17).value
                meta_descripcion = "" & ObjetoHoja.Cells(laFila, 18).value

                ' IndiceCategoria is reused here to hold the brand id. New brands take MAX(id)+1,
                ' or 1 on an empty table, and the result is kept in gicMarca.
                losDATOS = DATOS_TABLA("SELECT * FROM tpv_marcas WHERE nombre= '" & MySqlHelper.EscapeString(Marca & "") & "'")


                If losDATOS.Tables(0).Rows.Count = 0 Then
                    'no existe la marca, la damos de alta
                    losDATOS = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_marcas")
                    TablaMarc = losDATOS.Tables(0).Rows(0)
                    If IsDBNull(TablaMarc("MAXIMO")) Then
                        IndiceCategoria = 1
                    Else
                        IndiceCategoria = TablaMarc("MAXIMO") + 1
                    End If
                    losDATOS = Nothing
                    Dim clsC As New clsMarcas(IndiceCategoria, Marca, True)
                    clsC.GrabarNuevo()
                    clsC = Nothing
                Else
                    TablaMarc = losDATOS.Tables(0).Rows(0)
                    IndiceCategoria = TablaMarc("id")
                End If
                gicMarca = IndiceCategoria


                ' Suppliers are matched by the name in column 10 and identified by Codigo, not id.
                ' New codes come from MAX(Codigo)+1.
                losDATOS = DATOS_TABLA("SELECT * FROM tpv_proveedores WHERE Nombre= '" & MySqlHelper.EscapeString("" & ObjetoHoja.Cells(laFila, 10).value) & "'")


                If losDATOS.Tables(0).Rows.Count = 0 Then
                    'no existe el proveedor, lo damos de alta
                    losDATOS = DATOS_TABLA("SELECT MAX(Codigo) AS MAXIMO FROM tpv_proveedores")
                    TablaMarc = losDATOS.Tables(0).Rows(0)
                    If IsDBNull(TablaMarc("MAXIMO")) Then
                        IndiceCategoria = 1
                    Else
                        IndiceCategoria = TablaMarc("MAXIMO") + 1
                    End If
                    losDATOS = Nothing
                    Dim clsC As New clsProveedores(IndiceCategoria, True)
                    ' The new supplier's Nif is its code padded to six digits, so code 7 gives
                    ' "000007".
                    clsC.Nif = Format(IndiceCategoria, "#000000")
                    clsC.Nombre = ObjetoHoja.Cells(laFila, 10).value
                    clsC.FormaPago = "00"
                    clsC.TipoIva = 1
                    clsC.GrabarNuevo()
                    clsC = Nothing
                Else
                    TablaMarc = losDATOS.Tables(0).Rows(0)
                    IndiceCategoria = TablaMarc("Codigo")
                End If
                gicProveedor = IndiceCategoria


                ' DoEvents lets the label repaint during the long loop. It also processes any
                ' other pending UI events between rows.
                lblProgreso.Text = "Preparando producto ... Fila: " & laFila & "  " & referencia & " " & Nombre
                Application.DoEvents()


                ' Supplier and brand are stored by their numeric ids, and categoria holds the main
                ' category id. Text fields are escaped, while numbers go through MySqlNumero. The
                ' fotos column is left empty.
                sql = "INSERT INTO tpv_albaranes SET " & _
                  "proveedor= '" & gicProveedor & "'," & _
                  "albaran='" & MySqlHelper.EscapeString(TextBoxExt_01.Text & "") & "'," & _
                  "fecha='" & FechaMySQL(Fecha.Value.Date) & "'," & _
                    "tienda='" & MySqlHelper.EscapeString(cbTiendas.Text & "") & "'," & _
                  "ean13='" & MySqlHelper.EscapeString(ean13 & "") & "'," & _
                  "referencia='" & MySqlHelper.EscapeString(referencia & "") & "'," & _
                  "nombre='" & MySqlHelper.EscapeString(Nombre & "") & "'," & _
                  "coste=" & MySqlNumero(coste) & "," & _
                  "pvp=" & MySqlNumero(pvp) & "," & _
                  "tipoiva=1,categoria='" & CestaFoto & "'," & _
                  "cantidad=" & MySqlNumero(cantidad) & "," & _
                  "color='" & MySqlHelper.EscapeString(color & "") & "'," & _
                  "talla='" & MySqlHelper.EscapeString(talla & "") & "'," & _
                  "titulo='" & MySqlHelper.EscapeString(titulo & "") & "'," & _
                  "descripcion_corta='" & MySqlHelper.EscapeString(descripcioncorta & "") & "'," & _
                  "descripcion='" & MySqlHelper.EscapeString(descripcion & "") & "'," & _
                  "etiquetas='" & MySqlHelper.EscapeString(etiquetas & "") & "'," & _
                  "meta_titulo='" & MySqlHelper.EscapeString(meta_titulo & "") & "'," & _
                  "meta_descripcion='" & MySqlHelper.EscapeString(meta_descripcion & "") & "'," & _
                  "fotos ='',marca='" & gicMarca & "'"

                dbCommand.CommandText = sql
                dbCommand.ExecuteNonQuery()
                ' The list row repeats the values just inserted, with cost and price shown in
                ' Formato3 and the VAT type shown as 1.
                ListView1.Items.Add(New ListViewItem(New String() {gicProveedor, TextBoxExt_01.Text, Fecha.Value.Date, cbTiendas.Text, ean13, referencia, Nombre, Format(coste, Formato3), Format(pvp, Formato3), 1, NOMBRE_CATEGORIA(CestaFoto), cantidad, color, talla}))


                laFila += 1
            Loop


            ' Rows are coloured only after the whole sheet is processed, so an error skips this
            ' step.
            Mod_Inicial.colorearListView(ListView1)
            Tickets.Cursor = Cursors.Default
            lblProgreso.Text = "Productos preparados correctamente"
            Application.DoEvents()




        Catch ex As OutOfMemoryException
            ' Both handlers show the row being processed when the error happened, so the sheet can
            ' be corrected from that row.
            MessageBox.Show(ex.Message & " fila :" & laFila)
        Catch ex As Exception
            MessageBox.Show(ex.Message & " fila :" & laFila)

        Finally


            'Obligamos a donet a liberar la memoria de las variables
            'utilizadasa. Si no la API de Excel quedaría bloqueada en memoria
            'y no vd. no podrá trabajar con ella. Aunque cierre esta aplicación.
            If ObjetoExcel IsNot Nothing Then
                ' Excel is quit before its COM object is released by CerrarCOM, so no Excel
                ' process is left running.
                ObjetoExcel.Quit()
                CerrarCOM(ObjetoExcel)
            End If
            ObjetoLibro = Nothing
            ObjetoHoja = Nothing
            ObjetoExcel = Nothing

            'Recogermos toda la basura que originan los objetos Ro
            'de Excel y liberamos la memoria que consumen.
            GC.Collect()
            ' The forced collection runs before ClearMemory so that released Excel wrappers are
            ' finalized first.
            ClearMemory()
            Tickets.Cursor = Cursors.Default


        End Try

    End Sub

End Class
