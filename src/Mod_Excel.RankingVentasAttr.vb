' Builds an Excel sheet that ranks one store's sales over a date range, grouped by attribute. It
' opens a visible Excel workbook and writes a title and column headers. It then refills the
' tpv_ranking table, expanding each sale line from tpv_tickets_lineas into one row per attribute
' of its product combination. A grouped query over that table sums units and amounts per attribute
' type and description and writes them to the sheet in blocks, each headed by a red type row. The
' module-level x_Excel, x_Libro, x_Hoja and nFila carry state across these steps, and the Finally
' block releases Excel and resets the cursor.
Imports Microsoft.Office.Interop
Partial Module Mod_Excel

    ' Variables Excel

    ' Ranking de ventas agrupado por atributos
    Public Sub Ranking_VentasAttr(ByVal TiendaActiva As String, ByVal fIni As Date, ByVal fFin As Date)
        Dim rsAux As DataSet
        Dim tipo As String
        Try
            ' Creamos el libro y abrimos el libro
            x_Excel = New Excel.Application
            x_Excel.Visible = True

            x_Libro = x_Excel.Workbooks.Add
            x_Hoja = x_Libro.Worksheets(1)
            Tickets.Cursor = System.Windows.Forms.Cursors.WaitCursor

            ' Nos situamos en la hoja 1 y la columna 1
            nFila = 1

            x_Hoja.Cells(nFila, 1) = "RANKING DE VENTAS POR ATRIBUTOS " &
                        "DE " & TiendaActiva & " CON FECHA " & Format(Now, "dd/MM/yyyy HH:mm")
            ' The title is merged across A to H, although the data itself only fills columns A to
            ' C.
            x_Hoja.Range("A1:H1").Merge()

            nFila += 1
            x_Hoja.Cells(nFila, 1) = "desde " & Format(fIni, "dd/MM/yyyy") & " hasta " & Format(fFin, "dd/MM/yyyy")
            x_Hoja.Range("A2:H2").Merge()

            ' Titulo de cabecera
            nFila += 2
            x_Hoja.Cells(nFila, 1) = "Descripción"
            x_Hoja.Cells(nFila, 2) = "Unidades"
            x_Hoja.Cells(nFila, 3) = "Importe"

            ' Doy formato a las columnas
            x_Hoja.Range("A:A").NumberFormat = "@" ' Normal
            x_Hoja.Range("B:B").NumberFormat = "###,###,##0.00"
            x_Hoja.Range("C:C").NumberFormat = "###,###,##0.00"

            ' The headers sit on row 4, so nFila becomes 6. The first type header is written after
            ' a further increment, on row 7, and its first description goes on row 8.
            nFila += 2

            ' The table is emptied first, so totals from an earlier run are not added to this one.
            dbCommand.CommandText = "DELETE FROM tpv_ranking"
            dbCommand.ExecuteNonQuery()

            ' Every sale line counts, also lines with the same combination, quantity and price.
            losDatos = DATOS_TABLA("SELECT Id_combinacion, Cantidad, PrecioVenta FROM tpv_tickets_lineas " &
                                       "WHERE CodigoBarras <> '0' " &
                                            "AND Tienda= '" & Replace(Replace(TiendaActiva, "\", "\\"), "'", "''") & "' " &
                                            "AND Fecha BETWEEN '" & FechaMySQL(fIni) & "' " &
                                                            "AND '" & FechaMySQL(fFin) & "' " &
                                   "ORDER BY Id_combinacion")
            If losDatos.Tables(0).Rows.Count > 0 Then
                For Each presulsetRow In losDatos.Tables(0).Rows
                    ' One lookup runs for each sale line, and it returns one row per attribute of
                    ' that combination.
                    rsAux = DATOS_TABLA("SELECT * FROM tpv_productos_combinacion WHERE id_combinacion=" & presulsetRow("Id_combinacion"))
                    If rsAux.Tables(0).Rows.Count > 0 Then
                        For Each preGrifoRow In rsAux.Tables(0).Rows
                            dbCommand.Parameters.Clear()
                            dbCommand.Parameters.AddWithValue("@descripcion", NOMBRE_ATRIBUTO(preGrifoRow("id_atributo")))
                            ' The placeholders are positional, so @descripcion must be added
                            ' before @tipo to match the order of the two question marks.
                            dbCommand.CommandText = "INSERT INTO tpv_ranking SET descripcion=?" &
                                                    ",cantidad= " & presulsetRow("Cantidad") &
                                                    ",importe= " & MySqlNumero(presulsetRow("Cantidad") * presulsetRow("PrecioVenta")) &
                                                    ",tipo= ?"
                            dbCommand.Parameters.AddWithValue("@tipo", NOMBRE_GATRIBUTO(preGrifoRow("id_gatributo")))
                            dbCommand.ExecuteNonQuery()
                            dbCommand.Parameters.Clear()
                        Next
                    End If
                Next

                rsAux = DATOS_TABLA("SELECT tipo, descripcion, SUM(importe) AS SUMIMPORTE, SUM(cantidad) AS SUMCANTIDAD " &
                                    "FROM tpv_ranking " &
                                    "GROUP BY tipo, descripcion " &
                                    "ORDER BY tipo, SUMIMPORTE DESC, descripcion")
                If rsAux.Tables(0).Rows.Count > 0 Then
                    For Each row In rsAux.Tables(0).Rows
                        ' The rows arrive sorted by tipo, so a header is written each time the
                        ' type changes, starting from the initial Nothing.
                        If tipo <> row("tipo") Then
                            tipo = row("tipo")
                            ' After the previous block, nFila already points to an empty row. This
                            ' increment leaves that row blank and puts the header on the next one.
                            nFila += 1
                            x_Hoja.Cells(nFila, 1) = row("tipo")
                            x_Hoja.Range("A" &
                                       CStr(nFila) & ":C" & CStr(nFila)).Interior.Color = System.Drawing.Color.Red
                            nFila += 1
                        End If
                        x_Hoja.Cells(nFila, 1) = row("descripcion")
                        ' The sums are converted to text and parsed back as Double with the
                        ' current culture, so the cells hold numbers in the B and C formats.
                        x_Hoja.Cells(nFila, 2) = Double.Parse(CStr(row("SUMCANTIDAD")))
                        x_Hoja.Cells(nFila, 3) = Double.Parse(CStr(row("SUMIMPORTE")))
                        nFila += 1
                    Next
                End If
            End If

            losDatos = Nothing
            rsAux = Nothing

            x_Hoja.Range("A:C").Columns.AutoFit()

            Tickets.Cursor = System.Windows.Forms.Cursors.Default
            System.Windows.Forms.MessageBox.Show("Creación de hoja excel concluida", "Terminado",
                                                 MessageBoxButtons.OK,
                                                 MessageBoxIcon.Asterisk)
            ' The early exit skips the Catch blocks, but the Finally block still runs.
            Exit Sub
        Catch ex As OutOfMemoryException
            MessageBox.Show(ex.Message & " fila :" & CStr(nFila))
        Catch ex As Exception
            MessageBox.Show(ex.Message & " fila :" & CStr(nFila))
        Finally
            ' Excel is released before the references are cleared. The later GC.Collect lets the
            ' runtime free the COM wrappers those variables held.
            CerrarCOM(x_Excel)
            x_Libro = Nothing
            x_Hoja = Nothing
            x_Excel = Nothing
            GC.Collect()
            ClearMemory()
            Tickets.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

End Module
