' Builds sales-statistics workbooks in a visible Excel instance from the ticket lines in
' tpv_tickets_lineas for one store and date range, either grouped by supplier or grouped by
' product. Both methods take the same path: open a workbook, write a merged title, the date range
' and a header row, query the distinct group keys, then for each key query its lines, write one
' row per line and finish with a totals row. They share module-level state (x_Excel, x_Libro,
' x_Hoja, the row cursor nFila and the result set losDatos), which each call overwrites. A Finally
' block releases the Excel references and restores the cursor on success and on error alike.
Imports Microsoft.Office.Interop
Imports MySql.Data.MySqlClient

Partial Module Mod_Excel

#Region "Exportar a Excel datos generales"

    ''' <summary>
    ''' Lists every ticket line of the store between fIni and fFin, grouped by supplier in supplier
    ''' order, with the summed cost and sale value of each supplier after its lines.
    ''' </summary>
    Public Sub Exportar_EstadisticaPorProveedor(ByVal TiendaActiva As String, ByVal fIni As Date, ByVal fFin As Date)

        Try

            ' Excel is made visible at once, so the user watches the sheet fill row by row.
            x_Excel = New Excel.Application
            x_Excel.Visible = True
            x_Libro = x_Excel.Workbooks.Add()
            x_Hoja = x_Libro.Worksheets(1)

            ' The wait cursor stays on until the end or until Finally resets it after an error.
            Tickets.Cursor = Cursors.WaitCursor

            'encabezamos
            nFila = 1
            ' Rows run title in 1, date range in 2 and headers in 4, and the first supplier block
            ' starts in row 6.
            x_Hoja.Cells(nFila, 1) = "ESTADÍSTICA DE VENTA POR PROVEEDOR DE " & TiendaActiva & " CON FECHA " & Format(Now, "dd/MM/yyyy HH:mm")
            ' The merge spans A to J, the same ten columns as the header row below.
            x_Hoja.Range("A1:J1").Merge()

            nFila += 1
            x_Hoja.Cells(nFila, 1) = "desde " & Format(fIni, "dd/MM/yyyy") & " hasta " & Format(fFin, "dd/MM/yyyy")
            x_Hoja.Range("A2:J2").Merge()

            nFila += 2
            x_Hoja.Cells(nFila, 1) = "Ticket"
            x_Hoja.Cells(nFila, 2) = "Caja"
            x_Hoja.Cells(nFila, 3) = "Fecha"
            x_Hoja.Cells(nFila, 4) = "Código barras"
            x_Hoja.Cells(nFila, 5) = "Id"
            x_Hoja.Cells(nFila, 6) = "Descripción"
            x_Hoja.Cells(nFila, 7) = "Coste"
            x_Hoja.Cells(nFila, 8) = "IVA"
            x_Hoja.Cells(nFila, 9) = "Precio Venta"
            x_Hoja.Cells(nFila, 10) = "Cantidad"

            ' Text format keeps barcodes as typed, so leading zeros are not lost and long codes
            ' are not shown in scientific notation.
            x_Hoja.Range("D:D").NumberFormat = "@"
            x_Hoja.Range("G:G").NumberFormat = "###,###,##0.000"
            x_Hoja.Range("H:H").NumberFormat = "0.00%"
            x_Hoja.Range("I:I").NumberFormat = "###,###,##0.000"
            x_Hoja.Range("J:J").NumberFormat = "###,###,##0.000"

            nFila += 2
            Dim lasLineas As DataSet
            Dim Proveedor As String
            Dim PrecioVenta As Double
            Dim PrecioCoste As Double



            'Obtenemos lista de los proveedores a extraer la informacion
            losDatos = DATOS_TABLA("SELECT DISTINCT(Proveedor) FROM tpv_tickets_lineas WHERE Tienda= '" & MySqlHelper.EscapeString(TiendaActiva) & "' AND Fecha BETWEEN '" & FechaMySQL(fIni) & "' AND '" & FechaMySQL(fFin) & "' ORDER BY Proveedor")

            'recorremos las tablas proveedor para obtener sus tickets
            If losDatos.Tables(0).Rows.Count > 0 Then
                ' Each pass writes a shaded supplier row, its lines, a blank row, a totals row and
                ' two blank rows. With three lines starting at row 6, the lines fill 7 to 9, the
                ' totals go in 11 and the next supplier starts at 13.
                For Each ROWREC As Object In losDatos.Tables(0).Rows

                    ' The running totals restart for each supplier.
                    PrecioVenta = 0
                    PrecioCoste = 0
                    Proveedor = NOMBRE_PROVEEDOR(ROWREC("Proveedor"))
                    ' A blank name from NOMBRE_PROVEEDOR is shown as "Inexistente" so the group
                    ' row is never empty.
                    If Trim(Proveedor) = "" Then Proveedor = "Inexistente"
                    x_Hoja.Cells(nFila, 1) = Proveedor
                    ' Builds a whole-row address such as "6:6" so the entire supplier row is
                    ' shaded, not only column A.
                    x_Hoja.Range(nFila.ToString & ":" & nFila.ToString).Interior.Color = Drawing.Color.LightGray
                    nFila += 1

                    ' A new query runs per supplier, filtered by the raw supplier value from the
                    ' distinct list, and sorts by ticket number descending and then line number.
                    lasLineas = DATOS_TABLA("SELECT * FROM tpv_tickets_lineas WHERE Tienda= '" & MySqlHelper.EscapeString(TiendaActiva) & "' AND Proveedor='" & MySqlHelper.EscapeString(Convert.ToString(ROWREC("Proveedor"))) & "' AND Fecha BETWEEN '" & FechaMySQL(fIni) & "' AND '" & FechaMySQL(fFin) & "' ORDER BY Ticket DESC, Linea")
                    If lasLineas.Tables(0).Rows.Count > 0 Then
                        For Each registro As Object In lasLineas.Tables(0).Rows
                            'introducimos los datos
                            x_Hoja.Cells(nFila, 1) = registro("Ticket")
                            x_Hoja.Cells(nFila, 2) = registro("Caja")
                            x_Hoja.Cells(nFila, 3) = registro("Fecha")
                            x_Hoja.Cells(nFila, 4) = registro("CodigoBarras")
                            x_Hoja.Cells(nFila, 5) = registro("Id")
                            x_Hoja.Cells(nFila, 6) = NOMBRE_PRODUCTO(registro("Id"))
                            x_Hoja.Cells(nFila, 7) = Double.Parse(registro("Coste"))
                            x_Hoja.Cells(nFila, 8) = TxcIVA(registro("TipoIVA")) & "%"
                            x_Hoja.Cells(nFila, 9) = Double.Parse(registro("PrecioVenta"))
                            x_Hoja.Cells(nFila, 10) = Double.Parse(registro("Cantidad"))

                            ' Adds price times quantity, so a line at 2.5 with quantity 4 adds 10
                            ' to the supplier's sales total; cost is summed the same way.
                            PrecioVenta += Double.Parse(registro("PrecioVenta")) * Double.Parse(registro("Cantidad"))
                            PrecioCoste += Double.Parse(registro("Coste")) * Double.Parse(registro("Cantidad"))

                            nFila += 1
                        Next
                    End If
                    ' Leaves one blank row between the last line and the totals row.
                    nFila += 1
                    x_Hoja.Cells(nFila, 1) = Proveedor
                    x_Hoja.Cells(nFila, 7) = PrecioCoste
                    x_Hoja.Cells(nFila, 9) = PrecioVenta
                    nFila += 2
                Next

            End If
            ' Drops the supplier list once every supplier is written.
            losDatos = Nothing
            ' Column widths are fitted only after all data is in, so the widest value sets each
            ' width.
            x_Hoja.Range("A:J").Columns.AutoFit()
            Tickets.Cursor = Cursors.Default
            MessageBox.Show("Creación de hoja excel concluida", "Terminado", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As System.OutOfMemoryException
            Exit Sub
        Catch ex As Exception
            ' Adding nFila shows the sheet row reached when the error happened.
            MessageBox.Show(ex.Message & " fila :" & nFila)
            Exit Sub
        Finally
            ' Runs after success or error: the Excel object goes to CerrarCOM, the references are
            ' cleared and a collection is forced so the COM wrappers can be freed.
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
    ''' Lists ticket lines of the store between fIni and fFin grouped by product Id, either for one
    ''' entered reference or for all products, with summed cost, sales and quantity per product.
    ''' </summary>
    Public Sub Exportar_EstadisticaPorProducto(ByVal TiendaActiva As String, ByVal fIni As Date, ByVal fFin As Date)

        Try

            x_Excel = New Excel.Application
            x_Excel.Visible = True
            x_Libro = x_Excel.Workbooks.Add()
            x_Hoja = x_Libro.Worksheets(1)

            Tickets.Cursor = Cursors.WaitCursor

            'encabezamos
            nFila = 1
            x_Hoja.Cells(nFila, 1) = "ESTADÍSTICA DE VENTA POR PRODUCTO DE " & TiendaActiva & " CON FECHA " & Format(Now, "dd/MM/yyyy HH:mm")
            ' The merge spans A to H, matching the eight header columns.
            x_Hoja.Range("A1:H1").Merge()

            nFila += 1
            x_Hoja.Cells(nFila, 1) = "desde " & Format(fIni, "dd/MM/yyyy") & " hasta " & Format(fFin, "dd/MM/yyyy")
            x_Hoja.Range("A2:H2").Merge()

            nFila += 2
            x_Hoja.Cells(nFila, 1) = "Descripción"
            x_Hoja.Cells(nFila, 2) = "Código Barras"
            x_Hoja.Cells(nFila, 3) = "Coste"
            x_Hoja.Cells(nFila, 4) = "Tipo IVA"
            x_Hoja.Cells(nFila, 5) = "Precio Venta"
            x_Hoja.Cells(nFila, 6) = "Cantidad"
            x_Hoja.Cells(nFila, 7) = "Fecha"
            x_Hoja.Cells(nFila, 8) = "Caja"

            x_Hoja.Range("B:B").NumberFormat = "@"
            x_Hoja.Range("C:C").NumberFormat = "###,###,##0.000"
            x_Hoja.Range("D:D").NumberFormat = "0.00%"
            x_Hoja.Range("E:E").NumberFormat = "###,###,##0.000"
            x_Hoja.Range("F:F").NumberFormat = "###,###,##0.000"

            nFila += 2
            Dim lasLineas As DataSet
            Dim CadenaArticulo As String
            ' InputBox also returns an empty string on Cancel, so cancelling falls through to the
            ' all-products query.
            Dim referencia As String = InputBox("Introduzca la Referencia del producto a consultar. Si desea verlos todos, pulse aceptar sin introducir ningún valor", "Informe de ventas por producto")

            'Obtenemos lista de los productos a extraer la informacion
            If referencia <> "" Then
                ' With a reference, only the Ids whose lines carry that Referencia are listed;
                ' otherwise every Id sold in the period is.
                losDatos = DATOS_TABLA("SELECT DISTINCT(Id) FROM tpv_tickets_lineas WHERE Referencia= '" & MySqlHelper.EscapeString(referencia) & "' AND Tienda= '" & MySqlHelper.EscapeString(TiendaActiva) & "' AND Fecha BETWEEN '" & FechaMySQL(fIni) & "' AND '" & FechaMySQL(fFin) & "' ORDER BY Id")
            Else
                losDatos = DATOS_TABLA("SELECT DISTINCT(Id) FROM tpv_tickets_lineas WHERE Tienda= '" & MySqlHelper.EscapeString(TiendaActiva) & "' AND Fecha BETWEEN '" & FechaMySQL(fIni) & "' AND '" & FechaMySQL(fFin) & "' ORDER BY Id")
            End If

            'recorremos las tablas productos para obtener sus tickets
            If losDatos.Tables(0).Rows.Count > 0 Then
                For Each ROWREC As Object In losDatos.Tables(0).Rows

                    'buscamos productos
                    Dim ElArticulo As New clsProductos("", ROWREC("Id"), False)
                    ' The product heading combines name, reference, category name and supplier
                    ' name looked up from the product record.
                    CadenaArticulo = ElArticulo.Nombre & " || Referencia: " & ElArticulo.Referencia _
                                        & " || Categoría: " & NOMBRE_CATEGORIA(ElArticulo.Categoria) _
                                        & "   || Proveedor: " & NOMBRE_PROVEEDOR(ElArticulo.Proveedor)
                    If Trim(CadenaArticulo) = "" Then CadenaArticulo = "Inexistente con Id: " & ROWREC("Id")
                    x_Hoja.Cells(nFila, 1) = CadenaArticulo
                    x_Hoja.Range(nFila.ToString & ":" & nFila.ToString).Interior.Color = Drawing.Color.LightGray
                    ' Skipping two rows leaves a blank row between the product heading and its
                    ' lines. A heading in row 6 with two lines puts them in 8 and 9, the totals in
                    ' 11 and the next product in 13.
                    nFila += 2

                    Dim Acumuladorventas As Double = 0
                    Dim AcumuladorCoste As Double = 0
                    Dim cantidadVendida As Double = 0

                    ' The lines of each product are fetched by its Id and sorted by the
                    ' description saved on the line.
                    lasLineas = DATOS_TABLA("SELECT * FROM tpv_tickets_lineas WHERE Tienda= '" & MySqlHelper.EscapeString(TiendaActiva) & "' AND Id=" & ROWREC("Id") & " AND Fecha BETWEEN '" & FechaMySQL(fIni) & "' AND '" & FechaMySQL(fFin) & "' ORDER BY Descripcion")
                    If lasLineas.Tables(0).Rows.Count > 0 Then
                        For Each registro As Object In lasLineas.Tables(0).Rows
                            'introducimos los datos
                            x_Hoja.Cells(nFila, 1) = registro("Descripcion")
                            x_Hoja.Cells(nFila, 2) = registro("CodigoBarras")
                            x_Hoja.Cells(nFila, 3) = Double.Parse(registro("Coste"))
                            x_Hoja.Cells(nFila, 4) = TxcIVA(registro("TipoIVA")) & "%"
                            x_Hoja.Cells(nFila, 5) = Double.Parse(registro("PrecioVenta"))
                            x_Hoja.Cells(nFila, 6) = Double.Parse(registro("Cantidad"))
                            x_Hoja.Cells(nFila, 7) = registro("Fecha")
                            x_Hoja.Cells(nFila, 8) = registro("Caja")

                            ' The quantity and price are multiplied before parsing, so quantity 3
                            ' at 1.5 adds 4.5 to sales; cost is summed the same way.
                            Acumuladorventas += Double.Parse(registro("Cantidad") * registro("PrecioVenta"))
                            AcumuladorCoste += Double.Parse(registro("Cantidad") * registro("Coste"))
                            cantidadVendida += Double.Parse(registro("Cantidad"))
                            nFila += 1
                        Next
                    End If
                    nFila += 1
                    ' The totals row is labelled with the product name alone, not the full heading
                    ' string.
                    x_Hoja.Cells(nFila, 1) = ElArticulo.Nombre
                    x_Hoja.Cells(nFila, 3) = AcumuladorCoste
                    x_Hoja.Cells(nFila, 5) = Acumuladorventas
                    x_Hoja.Cells(nFila, 6) = cantidadVendida
                    nFila += 2
                    ElArticulo = Nothing
                Next
            End If
            losDatos = Nothing
            ' Widths are fitted after all rows are written.
            x_Hoja.Range("A:H").Columns.AutoFit()
            Tickets.Cursor = Cursors.Default
            MessageBox.Show("Creación de hoja excel concluida", "Terminado", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As System.OutOfMemoryException
            Exit Sub
        Catch ex As Exception
            MessageBox.Show(ex.Message & " fila :" & nFila)
            Exit Sub
        Finally
            ' Same cleanup as the supplier export, run whatever the outcome.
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
