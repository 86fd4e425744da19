' Builds Excel worksheets through COM automation, writing into the module-level x_Excel, x_Libro,
' x_Hoja and nFila. The purchase/sales report is produced in one call: it lists each barcode
' received by a store in a date range and combines delivery-note totals, ticket-line totals and
' current stock into one row per barcode. The import-error export runs across several calls chosen
' by a mode number. Mode 1 opens the workbook and writes headers, mode 2 appends the articles
' matching a description from an Access source, and mode 3 autofits and releases Excel. Only a
' mode other than 1 or 2 releases the shared Excel objects.
Imports Microsoft.Office.Interop

Partial Module Mod_Excel

#Region "Exportar Informes"
    ''' <summary>
    ''' Fills one worksheet row per distinct barcode in tpv_albaranes for the store and dates.
    ''' Purchased units and cost come from the delivery notes, sold units and revenue come from
    ''' tpv_tickets_lineas, and current stock comes from STOCK_DISPONIBLE. Initial stock is worked
    ''' back from these three figures.
    ''' </summary>
    Public Sub Exportar_InformeCompraVenta(ByVal TiendaActiva As String, ByVal fIni As Date, ByVal fFin As Date)
        Dim oDataSet As DataSet
        Dim oDataSet2 As DataSet
        Dim oDataRow2 As DataRow
        Dim Coste As Double
        Dim Venta As Double
        Dim StockAct As Integer
        Dim UniCompra As Double
        Dim UniVenta As Double
        ' Backslashes and single quotes are doubled so the store name can sit inside the MySQL
        ' string literals built below.
        Dim TiendaSQL As String = Replace(Replace(TiendaActiva, "\", "\\"), "'", "''")

        Try
            ' ABRIMOS EXCEL
            x_Excel = New Excel.Application
            ' Excel is shown at once, so the user sees the sheet fill row by row.
            x_Excel.Visible = True
            x_Libro = x_Excel.Workbooks.Add()
            x_Hoja = x_Libro.Worksheets(1)
            Tickets.Cursor = Cursors.WaitCursor

            ' CABECERAS
            nFila = 1
            x_Hoja.Cells(nFila, 1) = "INFORME DE COMPRA / VENTA POR PRODUCTO DE " & TiendaActiva
            ' The title and the date line are merged across A:K, the eleven report columns.
            x_Hoja.Range("A1:K1").Merge()
            nFila = nFila + 1
            x_Hoja.Cells(nFila, 1) = "desde " & Format(fIni, "dd/MM/yyyy") & " hasta " & Format(fFin, "dd/MM/yyyy")
            x_Hoja.Range("A2:K2").Merge()
            nFila = nFila + 2
            x_Hoja.Cells(nFila, 1) = "Referencia"
            x_Hoja.Cells(nFila, 2) = "Descripción"
            x_Hoja.Cells(nFila, 3) = "Color"
            x_Hoja.Cells(nFila, 4) = "Talla"
            x_Hoja.Cells(nFila, 5) = "Ean13"
            x_Hoja.Cells(nFila, 6) = "Stock Inicial"
            x_Hoja.Cells(nFila, 7) = "Uni. Compra"
            x_Hoja.Cells(nFila, 8) = "Uni. Venta"
            x_Hoja.Cells(nFila, 9) = "Stock Actual"
            x_Hoja.Cells(nFila, 10) = "Total Coste"
            x_Hoja.Cells(nFila, 11) = "Total Venta"
            ' Reference, description, colour and size are stored as text. The barcode column uses
            ' a plain integer format so long codes show every digit.
            x_Hoja.Range("A:D").NumberFormat = "@"
            x_Hoja.Range("E:E").NumberFormat = "#0"
            x_Hoja.Range("F:I").NumberFormat = "###,###,##0"
            x_Hoja.Range("J:K").NumberFormat = "###,###,##0.00"
            ' Skipping two rows leaves a blank line between the headers and the first data row.
            nFila = nFila + 2

            oDataSet = DATOS_TABLA("SELECT DISTINCT(ean13) FROM tpv_albaranes WHERE tienda= '" & TiendaSQL & "' AND fecha BETWEEN '" & FechaMySQL(fIni) & "' AND '" & FechaMySQL(fFin) & "' ORDER BY nombre")

            If oDataSet.Tables(0).Rows.Count > 0 Then
                For Each oRow As Object In oDataSet.Tables(0).Rows
                    ' GROUP BY ean13 with the barcode fixed gives a single aggregate row. Because
                    ' the outer list uses the same store and date filters, that row is expected to
                    ' exist.
                    oDataSet2 = DATOS_TABLA("SELECT referencia, nombre, color, talla, SUM(cantidad) AS SUMA_UNI, SUM(coste * cantidad) AS SUMA_COSTE FROM tpv_albaranes WHERE tienda= '" & TiendaSQL & "' AND fecha BETWEEN '" & FechaMySQL(fIni) & "' AND '" & FechaMySQL(fFin) & "' AND ean13= '" & oRow("ean13") & "' GROUP BY ean13")

                    If oDataSet2.Tables(0).Rows.Count > 0 Then
                        oDataRow2 = oDataSet2.Tables(0).Rows(0)
                        x_Hoja.Cells(nFila, 1) = oDataRow2("referencia")
                        x_Hoja.Cells(nFila, 2) = oDataRow2("nombre")
                        x_Hoja.Cells(nFila, 3) = oDataRow2("color")
                        x_Hoja.Cells(nFila, 4) = oDataRow2("talla")
                        x_Hoja.Cells(nFila, 5) = oRow("ean13")
                        UniCompra = oDataRow2("SUMA_UNI")
                        Coste = oDataRow2("SUMA_COSTE")
                    End If
                    oDataSet2 = Nothing

                    ' The sales totals are reset for every barcode, so one with no ticket lines in
                    ' the range reports zero sold units and zero revenue.
                    UniVenta = 0
                    Venta = 0
                    oDataSet2 = DATOS_TABLA("SELECT SUM(Cantidad) AS SUMA_UNI, SUM(Cantidad * PrecioVenta) AS SUMA_VENTA FROM tpv_tickets_lineas WHERE Tienda= '" & TiendaSQL & "' AND Fecha BETWEEN '" & FechaMySQL(fIni) & "' AND '" & FechaMySQL(fFin) & "' AND CodigoBarras= '" & oRow("ean13") & "' GROUP BY CodigoBarras")

                    If oDataSet2.Tables(0).Rows.Count > 0 Then
                        oDataRow2 = oDataSet2.Tables(0).Rows(0)
                        UniVenta = oDataRow2("SUMA_UNI")
                        Venta = oDataRow2("SUMA_VENTA")
                    End If

                    Dim CodigoBarra As String = oRow("ean13")
                    StockAct = STOCK_DISPONIBLE(CodigoBarra, "", TiendaActiva)
                    ' Initial stock is current stock minus units bought plus units sold in the
                    ' range. For example, 5 in stock, 10 bought and 8 sold gives 5 - 10 + 8 = 3.
                    x_Hoja.Cells(nFila, 6) = StockAct - UniCompra + UniVenta
                    x_Hoja.Cells(nFila, 7) = UniCompra
                    x_Hoja.Cells(nFila, 8) = UniVenta
                    x_Hoja.Cells(nFila, 9) = StockAct
                    x_Hoja.Cells(nFila, 10) = Coste
                    x_Hoja.Cells(nFila, 11) = Venta
                    nFila += 1
                Next
            End If
            oDataSet = Nothing

            x_Hoja.Range("A:K").Columns.AutoFit()

            Tickets.Cursor = Cursors.Default
            MessageBox.Show("Creación de hoja excel concluida", "Terminado", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch oex As OutOfMemoryException
            ' The row reached is added to the message so the user can tell which barcode was being
            ' written when the error happened.
            MessageBox.Show(oex.Message & " fila :" & nFila)
        Catch ex As Exception
            MessageBox.Show(ex.Message & " fila :" & nFila)
        Finally
            ' This cleanup runs on success and on error, dropping the module's Excel references
            ' and forcing a collection.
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

#Region "Exportar Errores Importación TPVNet"
    ''' <summary>
    ''' The workbook must stay open between calls, so the caller runs mode 1 first, then mode 2 once
    ''' per failed article, then mode 3. The row comes from the nFila argument, and because it is
    ''' passed by value, row changes made here stay inside this call.
    ''' </summary>
    Public Sub Exportar_ErroresImportacionTPVNet(ByVal Descrip As String, ByVal Modo As Integer, ByVal nFila As Integer)
        Dim ID_CATEGORIA As String
        Dim oDataSet As DataSet
        Dim oDataSet2 As DataSet
        Dim oDataRow As DataRow
        Dim STR_SQL As String

        Try
            Select Case Modo
                Case 1 ' Abrir fichero
                    ' ABRIMOS EXCEL
                    x_Excel = New Excel.Application
                    x_Excel.Visible = True
                    x_Libro = x_Excel.Workbooks.Add()
                    x_Hoja = x_Libro.Worksheets(1)
                    Tickets.Cursor = Cursors.WaitCursor

                    ' CABECERAS
                    nFila = 1
                    x_Hoja.Cells(nFila, 1) = "REFERENCIA"
                    x_Hoja.Cells(nFila, 2) = "NOMBRE"
                    x_Hoja.Cells(nFila, 3) = "COSTE"
                    x_Hoja.Cells(nFila, 4) = "PVP"
                    x_Hoja.Cells(nFila, 5) = "CATEGORIA"
                    x_Hoja.Cells(nFila, 6) = "CANTIDAD"
                    x_Hoja.Cells(nFila, 7) = "COLOR"
                    x_Hoja.Cells(nFila, 8) = "TALLA"
                    x_Hoja.Cells(nFila, 9) = "EAN13"
                    ' Only the nine header cells are bolded and underlined.
                    x_Hoja.Range("A1:I1").Font.Bold = True
                    x_Hoja.Range("A1:I1").Font.Underline = True
                    x_Hoja.Range("A:A").NumberFormat = "@"
                    x_Hoja.Range("B:B").NumberFormat = "@"
                    x_Hoja.Range("C:C").NumberFormat = "###,###,##0.00"
                    x_Hoja.Range("D:D").NumberFormat = "###,###,##0.00"
                    x_Hoja.Range("E:E").NumberFormat = "@"
                    x_Hoja.Range("F:F").NumberFormat = "#0"
                    x_Hoja.Range("G:G").NumberFormat = "@"
                    x_Hoja.Range("H:H").NumberFormat = "@"
                    x_Hoja.Range("I:I").NumberFormat = "@"
                    nFila += 1

                Case 2 ' Añadir Línea
                    ' Single quotes are doubled so a description containing them still matches
                    ' in the Access query.
                    STR_SQL = Replace(Descrip, "'", "''")
                    ' Every article whose description matches exactly becomes a row, so duplicate
                    ' descriptions give several rows.
                    oDataSet = ImportarDatos.DATOS_TABLA_mdb("SELECT * FROM ARTICULOS WHERE DESCRIPCION= '" & STR_SQL & "'")

                    If oDataSet.Tables(0).Rows.Count > 0 Then
                        For Each oRow As Object In oDataSet.Tables(0).Rows
                            ' Concatenating with an empty string turns a null description into "".
                            ' Quotes are then swapped for acute accents, and a double quote
                            ' becomes two of them.
                            STR_SQL = "" & oRow("DESCRIPCION")
                            STR_SQL = Replace(STR_SQL, "'", "´")
                            STR_SQL = Replace(STR_SQL, """", "´´")

                            ' An article with a blank family is filed under the "General"
                            ' category.
                            If Trim(oRow("FAMILIA")) = "" Then ' CATEGORIAS
                                ID_CATEGORIA = Mod_Funciones.ID_CATEGORIA("General")

                            Else
                                ' The family code is resolved to its description, falling back to
                                ' "General" when the code is unknown. Either name is then passed
                                ' to ID_CATEGORIA.
                                oDataSet2 = ImportarDatos.DATOS_TABLA_mdb("SELECT DESCRIPCION FROM M_FAMILIAS WHERE CODIGO= '" & Replace(oRow("FAMILIA"), "'", "''") & "'")
                                If oDataSet2.Tables(0).Rows.Count > 0 Then
                                    oDataRow = oDataSet2.Tables(0).Rows(0)
                                    ID_CATEGORIA = oDataRow("DESCRIPCION")
                                Else
                                    ID_CATEGORIA = "General"
                                End If
                                oDataSet2 = Nothing
                                ID_CATEGORIA = Mod_Funciones.ID_CATEGORIA(ID_CATEGORIA)
                            End If

                            x_Hoja.Cells(nFila, 1) = oRow("ID")
                            x_Hoja.Cells(nFila, 2) = STR_SQL
                            x_Hoja.Cells(nFila, 3) = oRow("PRECIOUNITARIO")
                            x_Hoja.Cells(nFila, 4) = oRow("PVP")
                            x_Hoja.Cells(nFila, 5) = ID_CATEGORIA
                            ' Quantity adds shop and warehouse stock, for example 3 + 7 = 10.
                            x_Hoja.Cells(nFila, 6) = oRow("STOCKTIENDA") + oRow("STOCKALMACEN")
                            x_Hoja.Cells(nFila, 7) = oRow("COLOR")
                            x_Hoja.Cells(nFila, 8) = oRow("TALLA")
                            x_Hoja.Cells(nFila, 9) = oRow("CODBARRAS")
                            ' Advancing two rows leaves a blank line between articles.
                            nFila = nFila + 2
                        Next
                    End If
                    oDataSet = Nothing

                Case 3 ' Cerrar fichero
                    x_Hoja.Range("A:I").Columns.AutoFit()

                    Tickets.Cursor = Cursors.Default
                    MessageBox.Show("Existen errores de importación. Consulte el excel creado.", "Errores", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Select

        Catch oex As OutOfMemoryException
            MessageBox.Show(oex.Message & " fila :" & nFila)
        Catch ex As Exception
            MessageBox.Show(ex.Message & " fila :" & nFila)
        Finally
            ' Excel is released only for modes other than 1 and 2. An error during opening or
            ' adding lines therefore leaves the workbook open for later calls.
            If Modo <> 1 And Modo <> 2 Then
                CerrarCOM(x_Excel)
                x_Libro = Nothing
                x_Hoja = Nothing
                x_Excel = Nothing
                GC.Collect()
                ClearMemory()
            End If
            ' The cursor is reset at the end of every call, including mode 1.
            Tickets.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

End Module
