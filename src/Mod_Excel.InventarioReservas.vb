' Builds two Excel reports through COM automation: a store's full inventory and the reservations
' on a gift list. Each routine opens a visible Excel instance and writes a title row, a header row
' and per-column number formats. It then fills one worksheet row per database row and autofits the
' columns. Both routines use the shared variables x_Excel, x_Libro, x_Hoja and nFila instead of
' locals, and each releases them in its Finally block. Errors appear in a message box together
' with the current row number.
Imports Microsoft.Office.Interop


Partial Module Mod_Excel

#Region "Exportar ficha a excel"

    ''' <summary>
    ''' Writes one row per product stocked in TiendaActiva across columns A to S, ordered by name
    ''' and then id. Colour, size and flavour come from a second query, run for each product that
    ''' has an attribute combination.
    ''' </summary>
    Public Sub Exportar_Inventario(ByVal TiendaActiva As String)

        'Este programa exporta a una hoja excel todos los datos de nuestro inventario


        Dim rCategoria As DataSet
        Dim rAtributo As DataSet

        ' Declared without a type, so both are Object and every column lookup on them below is
        ' late bound.
        Dim unRegistro, otroRegistro

        Try

            x_Excel = New Excel.Application

            'Para hacerlo visible
            x_Excel.Visible = True

            'Iniciar libro
            x_Libro = x_Excel.Workbooks.Add

            'crea una hoja de calculo
            x_Hoja = x_Libro.Worksheets(1)

            ' Tickets shows the wait cursor during the export; the Finally block restores the
            ' cursor even when the export fails.
            Tickets.Cursor = Cursors.WaitCursor

            ' Rows: the title goes on 1, the headers on 3 (1+2) and the data from 5 (3+2), which
            ' leaves row 4 blank.
            nFila = 1

            'CABECERA ---------------------------------------------------
            x_Hoja.Cells(nFila, 1) = "INVENTARIO " & TiendaActiva & " CON FECHA " & Format(Now, "dd/MM/yyyy HH:mm")

            'FIN -------
            x_Hoja.Range("A1:L1").Merge()
            nFila = nFila + 2


            'COLUMNAS -----------------------------------------------------
            'Titulos

            x_Hoja.Cells(nFila, 1) = "Referencia"
            ' Headers 1 to 19 line up with the column letters A to S formatted below and with the
            ' cells filled for each record.
            x_Hoja.Cells(nFila, 2) = "Nombre"
            x_Hoja.Cells(nFila, 3) = "Coste"
            x_Hoja.Cells(nFila, 4) = "PVP"
            x_Hoja.Cells(nFila, 5) = "Categoría"
            x_Hoja.Cells(nFila, 6) = "Cantidad"
            x_Hoja.Cells(nFila, 7) = "Color"
            x_Hoja.Cells(nFila, 8) = "Talla"
            x_Hoja.Cells(nFila, 9) = "Ean13"
            x_Hoja.Cells(nFila, 10) = "Proveedor"
            x_Hoja.Cells(nFila, 11) = "Temporada"
            x_Hoja.Cells(nFila, 12) = "Título PS"
            x_Hoja.Cells(nFila, 13) = "Descripción PS"
            x_Hoja.Cells(nFila, 14) = "Descripción corta PS"
            x_Hoja.Cells(nFila, 15) = "Etiquetas PS"
            x_Hoja.Cells(nFila, 16) = "Meta título PS"
            x_Hoja.Cells(nFila, 17) = "Meta descripción PS"
            x_Hoja.Cells(nFila, 18) = "Sabor"
            x_Hoja.Cells(nFila, 19) = "ID"

            'Columnas como texto
            x_Hoja.Range("A:A").NumberFormat = "@"
            ' Text format ("@") keeps values exactly as written instead of letting Excel
            ' reinterpret them; the price columns get grouping and two decimals, so a cost of
            ' 1234.5 shows as 1,234.50.
            x_Hoja.Range("B:B").NumberFormat = "@"
            x_Hoja.Range("C:C").NumberFormat = "###,###,##0.00"
            x_Hoja.Range("D:D").NumberFormat = "###,###,##0.00"
            x_Hoja.Range("E:E").NumberFormat = "@"
            x_Hoja.Range("F:F").NumberFormat = "###,###,##0"
            x_Hoja.Range("G:G").NumberFormat = "@"
            x_Hoja.Range("H:H").NumberFormat = "@"
            ' The EAN column uses a grouped integer format, so a 13-digit code is displayed with
            ' thousands separators.
            x_Hoja.Range("I:I").NumberFormat = "###,###,##0"
            x_Hoja.Range("J:J").NumberFormat = "@"
            x_Hoja.Range("K:K").NumberFormat = "@"
            x_Hoja.Range("L:L").NumberFormat = "@"
            x_Hoja.Range("M:M").NumberFormat = "@"
            x_Hoja.Range("N:N").NumberFormat = "@"
            x_Hoja.Range("O:O").NumberFormat = "@"
            x_Hoja.Range("P:P").NumberFormat = "@"
            x_Hoja.Range("Q:Q").NumberFormat = "@"
            x_Hoja.Range("R:R").NumberFormat = "@"
            ' The id column shows a plain integer with no grouping.
            x_Hoja.Range("S:S").NumberFormat = "#0"

            nFila = nFila + 2


            'DATOS DE DETALLE BBDD ----------------------------------------------
            rCategoria = Mod_ADO_Utilidades.DATOS_TABLA("SELECT PT.ean13 AS EAN, PT.cantidad AS CANT, PT.nombre AS NOM, P.referencia AS REF, PA.id_combinacion AS ID_COMBI, P.precio AS PVP, P.coste AS COST, P.categoria AS CAT, P.proveedor AS PROV, " & _
                                                        "P.temporada AS TEMPO, P.titulo AS TIT, P.descripcion AS DESCRIP, P.descripcion_corta AS DESCRIPCORTA, P.etiquetas AS ETI, P.meta_titulo AS METATIT, P.meta_descripcion AS METADESCRIP, " & _
                                                        "PT.id AS ELID FROM tpv_productos_tienda PT " & _
                                                        "INNER JOIN tpv_productos P ON PT.id = P.id " & _
                                                        "LEFT JOIN tpv_productos_atributos PA ON PT.ean13 = PA.ean13 " & _
                                                        "WHERE PT.tienda= '" & Replace(Replace(TiendaActiva, "\", "\\"), "'", "''") & "' ORDER BY PT.nombre, PT.id")

            ' The query joins each store product to its master record and, by EAN, to its
            ' attribute combination. The store name has backslashes and then single quotes doubled
            ' before it is embedded, so A'B becomes A''B. The LEFT JOIN keeps products with no
            ' combination, leaving ID_COMBI as DBNull. A product whose EAN matches several
            ' combinations yields one sheet row for each.
            If rCategoria.Tables(0).Rows.Count > 0 Then
                ' Columns 7, 8 and 18 stay empty at this point and are filled only from the
                ' attribute query further down.
                For Each unRegistro In rCategoria.Tables(0).Rows

                    x_Hoja.Cells(nFila, 1) = unRegistro("REF")
                    x_Hoja.Cells(nFila, 2) = unRegistro("NOM")
                    x_Hoja.Cells(nFila, 3) = unRegistro("COST")
                    x_Hoja.Cells(nFila, 4) = unRegistro("PVP")
                    ' Category and supplier values pass through NOMBRE_CATEGORIA and
                    ' NOMBRE_PROVEEDOR before being written; every other cell takes the column
                    ' value as it comes.
                    x_Hoja.Cells(nFila, 5) = NOMBRE_CATEGORIA(unRegistro("CAT"))
                    x_Hoja.Cells(nFila, 6) = unRegistro("CANT")
                    x_Hoja.Cells(nFila, 9) = unRegistro("EAN")
                    x_Hoja.Cells(nFila, 10) = NOMBRE_PROVEEDOR(unRegistro("PROV"))
                    x_Hoja.Cells(nFila, 11) = unRegistro("TEMPO")
                    x_Hoja.Cells(nFila, 12) = unRegistro("TIT")
                    x_Hoja.Cells(nFila, 13) = unRegistro("DESCRIP")
                    x_Hoja.Cells(nFila, 14) = unRegistro("DESCRIPCORTA")
                    x_Hoja.Cells(nFila, 15) = unRegistro("ETI")
                    x_Hoja.Cells(nFila, 16) = unRegistro("METATIT")
                    x_Hoja.Cells(nFila, 17) = unRegistro("METADESCRIP")
                    x_Hoja.Cells(nFila, 19) = unRegistro("ELID")

                    'Comprobar si el producto tiene atributos
                    If IsDBNull(unRegistro("ID_COMBI")) Then
                        ' The row must advance here because Continue For skips the increment at
                        ' the end of the loop; without it the next product would overwrite this
                        ' row.
                        nFila = nFila + 1 : Continue For
                    End If

                    'DATOS de la categoria si la combinación de atributos posee uno de color o talla
                    rAtributo = Mod_ADO_Utilidades.DATOS_TABLA("SELECT PC.id_atributo AS ID_ATTR, PC.id_gatributo AS ID_GATTR, AG.nombre AS NOM_GATTR, A.nombre AS NOM_ATTR " & _
                        "FROM tpv_productos_combinacion PC  " & _
                        "INNER JOIN tpv_atributos_grupos AG ON PC.id_gatributo = AG.id " & _
                        "INNER JOIN tpv_atributos A ON PC.id_atributo = A.id " & _
                        "WHERE id_combinacion=" & unRegistro("ID_COMBI"))


                    ' Each combination row names one attribute and its group, and the group name
                    ' decides which column receives the attribute.
                    If rAtributo.Tables(0).Rows.Count > 0 Then

                        For Each otroRegistro In rAtributo.Tables(0).Rows

                            ' UCase makes the group match case-insensitive, so Color and color
                            ' both land in column G. If a combination has two attributes in the
                            ' same group, the later one overwrites the cell. Groups other than
                            ' these three are ignored.
                            If UCase(otroRegistro("NOM_GATTR")) = "COLOR" Then
                                x_Hoja.Cells(nFila, 7) = otroRegistro("NOM_ATTR")
                            End If

                            If UCase(otroRegistro("NOM_GATTR")) = "TALLA" Then
                                x_Hoja.Cells(nFila, 8) = otroRegistro("NOM_ATTR")
                            End If

                            If UCase(otroRegistro("NOM_GATTR")) = "SABOR" Then
                                x_Hoja.Cells(nFila, 18) = otroRegistro("NOM_ATTR")
                            End If

                        Next
                    End If

                    ' The row advances once per product row, whether or not any attributes
                    ' matched.
                    nFila = nFila + 1

                Next
            End If

            rCategoria = Nothing

            ' AutoFit runs only after all data is written, so the widths fit the longest values,
            ' long descriptions included.
            x_Hoja.Range("A:S").Columns.AutoFit()

            Tickets.Cursor = Cursors.Default

            MessageBox.Show("Creación de hoja excel concluida", "Terminado", MessageBoxButtons.OK, MessageBoxIcon.Information)


        Catch ex1 As OutOfMemoryException
            ' OutOfMemoryException is caught ahead of the general handler; both show the value
            ' nFila held when the failure occurred.
            MessageBox.Show(ex1.Message & " fila :" & nFila)
        Catch ex As Exception
            MessageBox.Show(ex.Message & " fila :" & nFila)
        Finally
            'Cerrramos el libro
            CerrarCOM(x_Excel)
            ' The shared references are cleared and a collection is forced on success and on error
            ' alike, so the next export starts from fresh objects.
            x_Libro = Nothing
            x_Hoja = Nothing
            x_Excel = Nothing
            GC.Collect()
            ClearMemory()

            Tickets.Cursor = Cursors.Default
        End Try

    End Sub


    ''' <summary>
    ''' Writes the rows of tpv_listas whose Identificador equals Lista into columns A to D, sorted
    ''' by the description in Grid2. The sheet layout is the same as in Exportar_Inventario: headers
    ''' on row 3, data from row 5.
    ''' </summary>
    Public Sub Exportar_Lista_Reservas(ByVal Lista As String)

        'Este programa exporta una Lista Regalo a un fichero excel.
        'Es necesario pasarle el identificador de la lista como parámetro.

        Dim unRegistro

        Try

            x_Excel = New Excel.Application

            'Para hacerlo visible
            x_Excel.Visible = True

            'Iniciar libro
            x_Libro = x_Excel.Workbooks.Add

            'crea una hoja de calculo
            x_Hoja = x_Libro.Worksheets(1)

            Tickets.Cursor = Cursors.WaitCursor

            nFila = 1

            'CABECERA ---------------------------------------------------
            x_Hoja.Cells(nFila, 1) = "LISTA DE RESERVAS DE " & Lista & " CON FECHA " & Format(Now, "dd/MM/yyyy HH:mm")

            'FIN -------
            x_Hoja.Range("A1:L1").Merge()
            nFila = nFila + 2


            'COLUMNAS -----------------------------------------------------
            'Titulos

            x_Hoja.Cells(nFila, 1) = "Código de barras"
            x_Hoja.Cells(nFila, 2) = "Descripción"
            x_Hoja.Cells(nFila, 3) = "Unidades"
            x_Hoja.Cells(nFila, 4) = "PVP"


            'Columnas como texto
            x_Hoja.Range("A:A").NumberFormat = "@"
            x_Hoja.Range("B:B").NumberFormat = "@"
            x_Hoja.Range("C:C").NumberFormat = "###,###,##0"
            x_Hoja.Range("D:D").NumberFormat = "###,###,##0.00"


            nFila = nFila + 2


            'DATOS DE DETALLE BBDD ----------------------------------------------
            losDatos = Mod_ADO_Utilidades.DATOS_TABLA("SELECT Grid1, Grid2, Grid3, Grid4 FROM tpv_listas WHERE Identificador= '" & Replace(Replace(Lista, "\", "\\"), "'", "''") & "' ORDER BY Grid2")

            ' Lista is escaped the same way as the store name before it is embedded; an empty
            ' result leaves only the title and the headers.
            If losDatos.Tables(0).Rows.Count > 0 Then
                For Each unRegistro In losDatos.Tables(0).Rows

                    x_Hoja.Cells(nFila, 1) = unRegistro("Grid1")
                    x_Hoja.Cells(nFila, 2) = unRegistro("Grid2")
                    x_Hoja.Cells(nFila, 3) = unRegistro("Grid3")
                    ' Grid4 is parsed as a Double in the current culture, so column D holds a
                    ' number its two-decimal format can display. A value that doesn't parse
                    ' throws, and the handler reports the row where the export stopped.
                    x_Hoja.Cells(nFila, 4) = Double.Parse(unRegistro("Grid4"))

                    nFila = nFila + 1

                Next
            End If

            losDatos = Nothing

            ' As in the inventory export, the widths are fitted only after the last row is
            ' written.
            x_Hoja.Range("A:D").Columns.AutoFit()

            Tickets.Cursor = Cursors.Default

            MessageBox.Show("Creación de hoja excel concluida", "Terminado", MessageBoxButtons.OK, MessageBoxIcon.Information)


        Catch ex1 As OutOfMemoryException
            MessageBox.Show(ex1.Message & " fila :" & nFila)
        Catch ex As Exception
            MessageBox.Show(ex.Message & " fila :" & nFila)
        Finally
            'Cerrramos el libro
            CerrarCOM(x_Excel)
            x_Libro = Nothing
            x_Hoja = Nothing
            x_Excel = Nothing
            GC.Collect()
            ClearMemory()

            Tickets.Cursor = Cursors.Default
        End Try

    End Sub


#End Region


End Module
