' Builds Excel workbooks through COM interop from store data fetched with DATOS_TABLA: one lists
' the returns recorded for a store on one date, the other groups sold ticket lines in a date range
' by combination id and adds per-group totals. Both routines use the module-level x_Excel,
' x_Libro, x_Hoja and the nFila row counter, so they write through shared state and should not
' overlap. Each opens a visible Excel, writes a title, a header row and column formats, fills data
' rows, and autofits the columns. Whether or not an error occurs, the Finally block hands Excel to
' CerrarCOM, drops the references, forces a collection and restores the cursor.
Imports vb = Microsoft.VisualBasic
Imports excel = Microsoft.Office.Interop.Excel

Partial Module Mod_Excel

    ''' <summary>
    ''' Writes the day's returns for one store, one row per tpv_taras record, with the product cost
    ''' added from tpv_productos when the ids match.
    ''' </summary>
    Public Sub Exportar_Taras(ByVal TiendaActiva As String, _
                              ByVal vFecha As Date)

        Dim losCampos As DataSet
        'Variables
        Dim unCampo

        Try
            ' Excel is shown immediately, so the user watches the rows being filled in.
            x_Excel = New excel.Application
            x_Excel.Visible = True
            x_Libro = x_Excel.Workbooks.Add
            'Recupero la hoja activa
            x_Hoja = x_Libro.Worksheets(1)

            'Indicamos que el puntero es ocupado
            Tickets.Cursor = Cursors.WaitCursor

            nFila = 1

            ' The title sits in row 1 and is merged across A:J, though only six columns carry
            ' data.
            x_Hoja.Cells(nFila, 1) = "LISTADO DE DEVOLUCIONES DE " & TiendaActiva & " " & CabeceraTienda & " CON FECHA " & Format(vFecha, "dd/MM/yyyy")
            x_Hoja.Range("A1:J1").Merge()

            ' The header goes in row 3, and step 44 leaves row 4 blank, so data starts in row 5.
            nFila = nFila + 2
            x_Hoja.Cells(nFila, 1) = "EAN13"
            x_Hoja.Cells(nFila, 2) = "Descripción"
            x_Hoja.Cells(nFila, 3) = "Cantidad"
            x_Hoja.Cells(nFila, 4) = "Motivo"
            x_Hoja.Cells(nFila, 5) = "Coste"
            x_Hoja.Cells(nFila, 6) = "Ref."
            'Formato Columnas
            x_Hoja.Range("A:A").NumberFormat = "@"
            x_Hoja.Range("B:B").NumberFormat = "@"
            ' The formats are set on whole columns before any value is written, so the text format
            ' on A keeps EAN codes as typed instead of letting Excel turn them into numbers.
            x_Hoja.Range("C:C").NumberFormat = "###,###,##0"
            x_Hoja.Range("D:D").NumberFormat = "@"
            x_Hoja.Range("E:E").NumberFormat = "###,###,##0.00"
            x_Hoja.Range("F:F").NumberFormat = "@"

            nFila = nFila + 2

            ' The store name is escaped for a MySQL literal by doubling backslashes first and then
            ' quotes, e.g. O'Brien becomes O''Brien. The LEFT JOIN keeps a return even when no
            ' product matches, and in that case COSTE comes back null.
            losCampos = DATOS_TABLA("SELECT TA.ean13 AS EAN_TA, TA.nombre AS NOMBRE, TA.cantidad AS CANTIDAD, TA.motivo AS MOTIVO, TA.id AS ID, PROD.coste AS COSTE, TA.referencia as REF FROM tpv_taras TA LEFT JOIN tpv_productos PROD ON TA.id = PROD.id WHERE Tienda= '" & vb.Replace(vb.Replace(TiendaActiva, "\", "\\"), "'", "''") & "' AND TA.fecha= '" & FechaMySQL(vFecha) & "' ORDER BY TA.nombre")

            ' With zero rows the sheet keeps only the title and the header.
            If losCampos.Tables(0).Rows.Count > 0 Then
                'Filas
                For Each unCampo In losCampos.Tables(0).Rows
                    x_Hoja.Cells(nFila, 1) = unCampo("EAN_TA")
                    x_Hoja.Cells(nFila, 2) = unCampo("NOMBRE")
                    x_Hoja.Cells(nFila, 3) = unCampo("CANTIDAD")
                    x_Hoja.Cells(nFila, 4) = unCampo("MOTIVO")
                    ' A null cost leaves the cell empty instead of writing 0, so missing costs
                    ' stay distinct from zero costs.
                    If IsDBNull(unCampo("COSTE")) Then
                        'En blanco
                    Else
                        x_Hoja.Cells(nFila, 5) = unCampo("COSTE")
                    End If
                    x_Hoja.Cells(nFila, 6) = unCampo("REF")

                    nFila = nFila + 1
                Next
            End If
            'Poner el nFila al final por si quiero añadir texto final.
            nFila = nFila + 1

            losCampos = Nothing

            ' Autofit runs after all values are in place, so widths match the longest entry.
            x_Hoja.Range("A:F").Columns.AutoFit()

            Tickets.Cursor = Cursors.Default
            MessageBox.Show("Creación de hoja excel concluida", "Terminado", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As OutOfMemoryException
            ' nFila is included so the message shows how far the sheet got before the failure.
            MessageBox.Show(ex.Message & " fila :" & nFila)
        Catch MIEXCEPTION As Exception
            MessageBox.Show(MIEXCEPTION.Message & " fila :" & nFila)
        Finally
            ' This runs on success and on error, so the cursor is reset even if an exception came
            ' before step 72.
            CerrarCOM(x_Excel)
            x_Libro = Nothing
            x_Hoja = Nothing
            x_Excel = Nothing
            GC.Collect()
            ClearMemory()
            Tickets.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Writes one block per combination id sold in the store between fIni and fFin. Each block has
    ''' a shaded heading row, a blank row, the ticket lines, a blank row and a totals row.
    ''' </summary>
    Public Sub Exportar_EstadisticaPorAtributo(ByVal TiendaActiva As String, _
                                               ByVal fIni As DateTime, _
                                               ByVal fFin As DateTime)

        Dim unCampo As Object
        Dim IdCombinacion As String
        Dim acuPVP, acuCoste, acuCantidad As Double

        Try
            x_Excel = New excel.Application
            x_Excel.Visible = True
            x_Libro = x_Excel.Workbooks.Add
            x_Hoja = x_Libro.Worksheets(1) 'Recupero la hoja activa

            'Indicamos que el puntero es ocupado
            Tickets.Cursor = Cursors.WaitCursor

            nFila = 1

            ' The title carries the current date and time; the requested range goes on row 2.
            x_Hoja.Cells(nFila, 1) = "ESTADÍSTICA DE VENTA POR ATRIBUTO DE " & TiendaActiva & " CON FECHA " & Format(vb.Now, "dd/MM/yyyy HH:mm")
            x_Hoja.Range("A1:J1").Merge()
            nFila = nFila + 1
            x_Hoja.Cells(nFila, 1) = "desde " & Format(fIni, "dd/MM/yyyy") & " hasta " & Format(fFin, "dd/MM/yyyy")
            x_Hoja.Range("A2:J2").Merge()

            nFila = nFila + 2
            x_Hoja.Cells(nFila, 1) = "Descripción"
            x_Hoja.Cells(nFila, 2) = "Código Barras"
            x_Hoja.Cells(nFila, 3) = "Categoría"
            x_Hoja.Cells(nFila, 4) = "Coste"
            x_Hoja.Cells(nFila, 5) = "Tipo IVA"
            x_Hoja.Cells(nFila, 6) = "Precio Venta"
            x_Hoja.Cells(nFila, 7) = "Cantidad"
            x_Hoja.Cells(nFila, 8) = "Ticket"
            x_Hoja.Cells(nFila, 9) = "Fecha"
            x_Hoja.Cells(nFila, 10) = "Caja"
            'Formato Columnas
            x_Hoja.Range("B:B").NumberFormat = "@"
            x_Hoja.Range("D:D").NumberFormat = "###,###,##0.000"
            x_Hoja.Range("E:E").NumberFormat = "0.00%"
            x_Hoja.Range("F:F").NumberFormat = "###,###,##0.000"
            x_Hoja.Range("G:G").NumberFormat = "###,###,##0.000"

            nFila = nFila + 2

            Dim losCampos As DataSet
            Dim SQL As String

            ' losDatos is not declared here, so this uses module-level state. BETWEEN includes
            ' both end dates.
            losDatos = DATOS_TABLA("SELECT DISTINCT(Id_combinacion) FROM tpv_tickets_lineas WHERE Tienda= '" & vb.Replace(vb.Replace(TiendaActiva, "\", "\\"), "'", "''") & "' AND Fecha BETWEEN '" & FechaMySQL(fIni) & "' AND '" & FechaMySQL(fFin) & "' ORDER BY Id_combinacion")

            If losDatos.Tables(0).Rows.Count > 0 Then
                'PASO DIFERENTES ATRIBUTOS
                For Each unaFicha In losDatos.Tables(0).Rows
                    acuPVP = 0
                    acuCoste = 0
                    acuCantidad = 0
                    ' The name found for the id labels both the heading and the totals row. A
                    ' blank or all-space name falls back to a text that carries the raw id.
                    IdCombinacion = NOMBRE_COMBINACION(unaFicha("Id_combinacion"))
                    If Trim(IdCombinacion) = "" Then IdCombinacion = "Inexistente con Id combinación: " & unaFicha("Id_combinacion")
                    x_Hoja.Cells(nFila, 1) = IdCombinacion
                    ' The whole worksheet row is shaded, not only the used columns.
                    x_Hoja.Range(nFila.ToString & ":" & nFila.ToString).Interior.Color = Color.LightGray
                    nFila = nFila + 2
                    ' The id is concatenated without quotes, so it goes into the query as a bare
                    ' value. Lines are sorted by description, then by ticket with the highest
                    ' first.
                    SQL = "SELECT * FROM tpv_tickets_lineas WHERE Tienda= '" & vb.Replace(vb.Replace(TiendaActiva, "\", "\\"), "'", "''") & "' AND Id_combinacion=" & unaFicha("Id_combinacion") & " AND Fecha BETWEEN '" & FechaMySQL(fIni) & "' AND '" & FechaMySQL(fFin) & "' ORDER BY Descripcion, Ticket DESC"
                    losCampos = DATOS_TABLA(SQL)
                    If losCampos.Tables(0).Rows.Count > 0 Then
                        'Filas
                        For Each unCampo In losCampos.Tables(0).Rows
                            x_Hoja.Cells(nFila, 1) = NOMBRE_PRODUCTO(unCampo("Id"))
                            x_Hoja.Cells(nFila, 2) = unCampo("CodigoBarras")
                            x_Hoja.Cells(nFila, 3) = NOMBRE_CATEGORIA(unCampo("Familia"))
                            ' Each field is parsed as Double, so a value that can't be parsed
                            ' throws and ends the whole export in the catch block, with the row
                            ' reached shown in the message.
                            x_Hoja.Cells(nFila, 4) = Double.Parse(unCampo("Coste"))
                            x_Hoja.Cells(nFila, 5) = TxcIVA(unCampo("TipoIVA")) & "%"
                            x_Hoja.Cells(nFila, 6) = Double.Parse(unCampo("PrecioVenta"))
                            x_Hoja.Cells(nFila, 7) = Double.Parse(unCampo("Cantidad"))
                            x_Hoja.Cells(nFila, 8) = unCampo("Ticket")
                            x_Hoja.Cells(nFila, 9) = unCampo("Fecha")
                            x_Hoja.Cells(nFila, 10) = unCampo("Caja")

                            ' Totals are weighted by quantity. For example, lines priced 2.50
                            ' (qty 3) and 1.00 (qty 1) give a PVP total of 8.50 and a
                            ' quantity total of 4.
                            acuPVP = acuPVP + Double.Parse(unCampo("PrecioVenta")) * Double.Parse(unCampo("Cantidad"))
                            ' Cost is weighted by quantity in the same way as price.
                            acuCoste = acuCoste + Double.Parse(unCampo("Coste")) * Double.Parse(unCampo("Cantidad"))
                            acuCantidad = acuCantidad + Double.Parse(unCampo("Cantidad"))
                            nFila = nFila + 1
                        Next
                    End If
                    ' One blank row separates the lines from the totals, which sit under the
                    ' Coste, Precio Venta and Cantidad columns. A group with no lines still gets a
                    ' totals row of zeros.
                    nFila = nFila + 1
                    x_Hoja.Cells(nFila, 1) = IdCombinacion
                    x_Hoja.Cells(nFila, 4) = acuCoste
                    x_Hoja.Cells(nFila, 6) = acuPVP
                    x_Hoja.Cells(nFila, 7) = acuCantidad
                    ' Two rows are skipped, leaving one blank row before the next group heading.
                    nFila = nFila + 2
                Next
            End If
            ' Clears the module-level dataset so it does not outlive this export.
            losDatos = Nothing

            x_Hoja.Range("A:J").Columns.AutoFit()

            Tickets.Cursor = Cursors.Default
            MessageBox.Show("Creación de hoja excel concluida", "Terminado", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As OutOfMemoryException
            MessageBox.Show(ex.Message & " fila :" & nFila)
        Catch MIEXCEPTION As Exception
            MessageBox.Show(MIEXCEPTION.Message & " fila :" & nFila)
        Finally
            CerrarCOM(x_Excel)
            x_Libro = Nothing
            x_Hoja = Nothing
            x_Excel = Nothing
            GC.Collect()
            ClearMemory()
            Tickets.Cursor = Cursors.Default
        End Try
    End Sub

End Module
