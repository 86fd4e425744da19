' Builds three Excel reports from the ticket lines of one store over a date range: a sales ranking
' by reference, a restocking list and a sales ranking by supplier. Each routine opens a visible
' Excel instance, adds a workbook and writes into its first sheet through the module-level
' x_Excel, x_Libro, x_Hoja and the row counter nFila. It then fetches rows with DATOS_TABLA and
' writes them one per sheet row. Because that state is shared, calls must not overlap. Any
' exception is shown in a message box with the current row, and Finally always clears the shared
' references.
Imports Microsoft.Office.Interop

Partial Module Mod_Excel

    ''' <summary>
    ''' Layout: the title is in row 1 and the date range in row 2, both merged over A:F; column
    ''' titles are in row 4 and data starts at row 6 (nFila goes 1, 2, 4, 6). References are ranked
    ''' by units sold, highest first, with ties ordered by reference.
    ''' </summary>
    Public Sub Ranking_VentasRef(ByVal TiendaActiva As String, ByVal fIni As Date, ByVal fFin As Date)
        Dim TBLin As DataSet
        Dim Datos As Object
        Try
            x_Excel = New Excel.Application
            x_Excel.Visible = True
            x_Libro = x_Excel.Workbooks.Add
            x_Hoja = x_Libro.Worksheets(1)
            'Escribimos encabezado 
            '###########################
            nFila = 1
            ' The timestamp is the moment the report is made, not a date of the range.
            x_Hoja.Cells(nFila, 1) = "RANKING DE VENTAS DE " & TiendaActiva & " CON FECHA " & Format(Now, "dd/MM/yyyy HH:mm")
            x_Hoja.Range("A1:F1").Merge()
            nFila = nFila + 1
            x_Hoja.Cells(nFila, 1) = "desde " & Format(fIni, "dd/MM/yyyy") & " hasta " & Format(fFin, "dd/MM/yyyy")
            x_Hoja.Range("A2:F2").Merge()
            nFila = nFila + 2
            x_Hoja.Cells(nFila, 1) = "Referencia"
            x_Hoja.Cells(nFila, 2) = "Descripción"
            x_Hoja.Cells(nFila, 3) = "Unidades"
            x_Hoja.Cells(nFila, 4) = "Total"
            x_Hoja.Cells(nFila, 5) = "Categoría"
            x_Hoja.Cells(nFila, 6) = "Proveedor"

            ' The formats are set before any data is written, so the text columns store references
            ' and names as text rather than converting them to numbers.
            x_Hoja.Range("A:A").NumberFormat = "@"
            x_Hoja.Range("B:B").NumberFormat = "@"
            x_Hoja.Range("C:C").NumberFormat = "###,###,##0"
            x_Hoja.Range("D:D").NumberFormat = "###,###,##0.00"
            x_Hoja.Range("E:E").NumberFormat = "@"
            x_Hoja.Range("F:F").NumberFormat = "@"
            nFila = nFila + 2

            ' Groups by reference only. The name is taken from tpv_productos via T.Id, not from
            ' the ticket line's Descripcion. The LEFT JOINs keep lines that have no matching
            ' product, category or supplier, and those names come back as NULL. In the store name,
            ' backslashes and single quotes are doubled so the value stays inside its quoted
            ' literal. SumTotal adds quantity times price per line, so lines of 2×3.50 and 1×10.00
            ' give 17.00.
            TBLin = DATOS_TABLA("SELECT T.Referencia AS Ref, T.Descripcion AS Descrip, T.Familia AS Cat, " & _
                                "T.Proveedor AS Prov, T.Cantidad AS Cant, T.PrecioVenta AS PVP, " & _
                                "SUM(T.Cantidad) AS SumCantidad, " & _
                                "SUM(T.Cantidad * T.PrecioVenta ) AS SumTotal, " & _
                                "C.nombre AS NomCat, " & _
                                "P.nombre AS NomProv, " & _
                                "PR.nombre AS NomProd " & _
                                "FROM tpv_tickets_lineas T " & _
                        "LEFT JOIN tpv_categorias C " & _
                        "ON T.Familia = C.id " & _
                        "LEFT JOIN tpv_proveedores P " & _
                        "ON T.Proveedor = P.Codigo " & _
                        "LEFT JOIN tpv_productos PR " & _
                        "ON T.Id = PR.id " & _
                        "WHERE Fecha BETWEEN '" & FechaMySQL(fIni) & "' AND '" & FechaMySQL(fFin) & _
                                "' AND Tienda= '" & Replace(Replace(TiendaActiva, "\", "\\"), "'", "''") & "' GROUP BY T.Referencia ORDER BY SUM(T.Cantidad) DESC, T.Referencia")

            If TBLin.Tables(0).Rows.Count > 0 Then
                For Each Datos In TBLin.Tables(0).Rows
                    ' A row with an empty reference is not written, but nFila still advances
                    ' below, so it leaves a blank row and later rows keep their rank position.
                    If Datos("Ref") <> "" Then
                        'Añadimos las líneas del Ticket
                        x_Hoja.Cells(nFila, 1) = Datos("Ref")
                        ' A NULL from an unmatched join is written as an empty cell instead of
                        ' being passed to Excel.
                        If IsDBNull(Datos("NomProd")) Then
                            x_Hoja.Cells(nFila, 2) = ""
                        Else
                            x_Hoja.Cells(nFila, 2) = Datos("NomProd")
                        End If
                        x_Hoja.Cells(nFila, 3) = Datos("SumCantidad")
                        x_Hoja.Cells(nFila, 4) = Datos("SumTotal")
                        If IsDBNull(Datos("NomCat")) Then
                            x_Hoja.Cells(nFila, 5) = ""
                        Else
                            x_Hoja.Cells(nFila, 5) = Datos("NomCat")
                        End If
                        If IsDBNull(Datos("NomProv")) Then
                            x_Hoja.Cells(nFila, 6) = ""
                        Else
                            x_Hoja.Cells(nFila, 6) = Datos("NomProv")
                        End If
                    End If
                    ' This increment sits outside the reference check on purpose; see the skip
                    ' above.
                    nFila = nFila + 1
                Next
            End If
            nFila = nFila + 1
            TBLin = Nothing

            x_Hoja.Range("A:F").Columns.AutoFit()
            MessageBox.Show("Creación de hoja excel concluida", "Terminado", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As OutOfMemoryException
            MessageBox.Show(ex.Message & " fila :" & nFila)
        Catch ex As Exception
            ' Other errors show the sheet row being written when they happened.
            MessageBox.Show(ex.Message & " fila :" & nFila)
        Finally
            ' Finally runs after success and after a caught error. The shared references are reset
            ' here so the next report starts from new objects, and GC.Collect runs after they are
            ' dropped.
            CerrarCOM(x_Excel)
            x_Libro = Nothing
            x_Hoja = Nothing
            x_Excel = Nothing
            GC.Collect()
            ClearMemory()
        End Try
    End Sub

    ''' <summary>
    ''' There are no title rows; data starts at row 1. Unlike the rankings, nFila advances only for
    ''' written rows, so skipped entries leave no gaps. Columns: barcode, units, a spacer,
    ''' reference, description, and optionally supplier and stock.
    ''' </summary>
    Public Sub Listado_Reposiciones(ByVal TiendaActiva As String, ByVal fIni As Date, ByVal fFin As Date)
        Dim Prov As Boolean
        Dim TBLin As DataSet
        Dim Datos As Object
        Try
            x_Excel = New Excel.Application
            x_Excel.Visible = True
            x_Libro = x_Excel.Workbooks.Add
            x_Hoja = x_Libro.Worksheets(1)
            ' The answer is asked once, before the query runs, and decides whether every written
            ' row gets columns F and G.
            If MessageBox.Show("¿Desea añadir el proveedor y el stock disponible en esta tienda en el listado?", "Datos extra", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                Prov = True
            Else
                Prov = False
            End If
            nFila = 1

            ' Column G, which holds stock when chosen, keeps Excel's default format.
            x_Hoja.Range("A:A").NumberFormat = "@"
            x_Hoja.Range("B:B").NumberFormat = "###,###,##0"
            x_Hoja.Range("C:C").NumberFormat = "@"
            x_Hoja.Range("D:D").NumberFormat = "@"
            x_Hoja.Range("E:E").NumberFormat = "@"
            x_Hoja.Range("F:F").NumberFormat = "@"
            ' One row per reference and description pair, so a reference sold under two
            ' descriptions appears twice, ordered by reference.
            TBLin = DATOS_TABLA("SELECT SUM(Cantidad) AS SumCantidad, Referencia, Descripcion, " & _
                                "CodigoBarras, Proveedor FROM tpv_tickets_lineas WHERE " & _
                                "Fecha BETWEEN '" & FechaMySQL(fIni) & "' AND '" & FechaMySQL(fFin) & _
                                "' AND Tienda= '" & Replace(Replace(TiendaActiva, "\", "\\"), "'", "''") & "' GROUP BY Referencia, Descripcion ORDER BY Referencia, Descripcion")

            If TBLin.Tables(0).Rows.Count > 0 Then
                For Each Datos In TBLin.Tables(0).Rows
                    ' A net total of zero is skipped, for example 2 sold and 2 returned. Negative
                    ' totals are still listed.
                    If Datos("SumCantidad") = 0 Then
                        'No hacemos nada
                    Else
                        ' Lines whose description contains any of these three texts are left out.
                        ' AndAlso stops InStr from seeing a NULL description, and such a row is
                        ' written with an empty description cell.
                        If Not IsDBNull(Datos("Descripcion")) AndAlso (InStr(Datos("Descripcion"), "Entrega pendiente") <> 0 Or InStr(Datos("Descripcion"), "Puntos por Euros") <> 0 Or InStr(Datos("Descripcion"), "T.Regalo") <> 0) Then
                            'No hacemos nada
                        Else
                            'Añadimos las líneas del Ticket
                            x_Hoja.Cells(nFila, 1) = Datos("CodigoBarras")
                            x_Hoja.Cells(nFila, 2) = Datos("SumCantidad")
                            ' Five spaces make column C a non-empty text cell, so AutoFit sizes it
                            ' as a narrow blank column.
                            x_Hoja.Cells(nFila, 3) = "     "
                            x_Hoja.Cells(nFila, 4) = Datos("Referencia")
                            If IsDBNull(Datos("Descripcion")) Then
                                x_Hoja.Cells(nFila, 5) = ""
                            Else
                                x_Hoja.Cells(nFila, 5) = Datos("Descripcion")
                            End If
                            If Prov Then
                                ' The supplier code is appended after " Cod.:" so the code is
                                ' still visible next to the looked-up name.
                                x_Hoja.Cells(nFila, 6) = NOMBRE_PROVEEDOR(Datos("Proveedor")) & " Cod.:" & Datos("Proveedor")
                                ' Stock is looked up for the module-level nTienda, not for the
                                ' TiendaActiva parameter used to filter the query.
                                x_Hoja.Cells(nFila, 7) = STOCK_DISPONIBLE(Datos("CodigoBarras"), "", nTienda)
                            End If
                            nFila = nFila + 1
                        End If
                    End If
                Next
            End If
            nFila = nFila + 1
            TBLin = Nothing

            x_Hoja.Range("A:F").Columns.AutoFit()
            MessageBox.Show("Creación de hoja excel concluida", "Terminado", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As OutOfMemoryException
            MessageBox.Show(ex.Message & " fila :" & nFila)
        Catch ex As Exception
            MessageBox.Show(ex.Message & " fila :" & nFila)
        Finally
            CerrarCOM(x_Excel)
            x_Libro = Nothing
            x_Hoja = Nothing
            x_Excel = Nothing
            GC.Collect()
            ClearMemory()
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same header layout as the reference ranking but only columns A to C. Each supplier
    ''' code gets one row, ranked by units sold, highest first, with ties ordered by code.
    ''' </summary>
    Public Sub Ranking_VentasProv(ByVal TiendaActiva As String, ByVal fIni As Date, ByVal fFin As Date)
        Dim TBLin As DataSet
        Dim Datos As Object
        Try
            x_Excel = New Excel.Application
            x_Excel.Visible = True
            x_Libro = x_Excel.Workbooks.Add
            x_Hoja = x_Libro.Worksheets(1)
            'Escribimos encabezado 
            '###########################
            nFila = 1
            x_Hoja.Cells(nFila, 1) = "RANKING DE VENTAS DE " & TiendaActiva & " CON FECHA " & Format(Now, "dd/MM/yyyy HH:mm")
            x_Hoja.Range("A1:F1").Merge()
            nFila = nFila + 1
            x_Hoja.Cells(nFila, 1) = "desde " & Format(fIni, "dd/MM/yyyy") & " hasta " & Format(fFin, "dd/MM/yyyy")
            x_Hoja.Range("A2:F2").Merge()
            nFila = nFila + 2
            x_Hoja.Cells(nFila, 1) = "Proveedor"
            x_Hoja.Cells(nFila, 2) = "Unidades"
            x_Hoja.Cells(nFila, 3) = "Total"

            x_Hoja.Range("A:A").NumberFormat = "@"
            x_Hoja.Range("B:B").NumberFormat = "###,###,##0"
            x_Hoja.Range("C:C").NumberFormat = "###,###,##0.00"
            nFila = nFila + 2

            ' Groups by the supplier code on the ticket line. Codes with no match in
            ' tpv_proveedores still give a row, with a NULL name.
            TBLin = DATOS_TABLA("SELECT T.Proveedor AS Prov, T.Cantidad AS Cant, T.PrecioVenta AS PVP, " & _
                                "SUM(T.Cantidad) AS SumCantidad, " & _
                                "SUM(T.Cantidad * T.PrecioVenta ) AS SumTotal, " & _
                                "P.Nombre AS NomProv " & _
                            "FROM tpv_tickets_lineas T " & _
                            "LEFT JOIN tpv_proveedores P " & _
                            "ON T.Proveedor = P.Codigo " & _
                            "WHERE Fecha BETWEEN '" & FechaMySQL(fIni) & "' AND '" & FechaMySQL(fFin) & _
                                    "' AND Tienda= '" & Replace(Replace(TiendaActiva, "\", "\\"), "'", "''") & "' GROUP BY T.Proveedor ORDER BY SUM(T.Cantidad) DESC, T.Proveedor")

            If TBLin.Tables(0).Rows.Count > 0 Then
                For Each Datos In TBLin.Tables(0).Rows
                    ' An unmatched supplier is written with an empty name but keeps its units and
                    ' total, so several codes can show up as blank-named rows.
                    If IsDBNull(Datos("NomProv")) Then
                        x_Hoja.Cells(nFila, 1) = ""
                    Else
                        x_Hoja.Cells(nFila, 1) = Datos("NomProv")
                    End If
                    x_Hoja.Cells(nFila, 2) = Datos("SumCantidad")
                    x_Hoja.Cells(nFila, 3) = Datos("SumTotal")
                    ' Every result row is written; this ranking skips no rows.
                    nFila = nFila + 1
                Next
            End If
            nFila = nFila + 1
            TBLin = Nothing

            x_Hoja.Range("A:F").Columns.AutoFit()
            MessageBox.Show("Creación de hoja excel concluida", "Terminado", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As OutOfMemoryException
            MessageBox.Show(ex.Message & " fila :" & nFila)
        Catch ex As Exception
            MessageBox.Show(ex.Message & " fila :" & nFila)
        Finally
            CerrarCOM(x_Excel)
            x_Libro = Nothing
            x_Hoja = Nothing
            x_Excel = Nothing
            GC.Collect()
            ClearMemory()
        End Try
    End Sub

End Module
