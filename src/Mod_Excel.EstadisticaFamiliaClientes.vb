Imports System.Windows.Forms
Imports Microsoft.Office.Interop
Imports System.Drawing.Color
Imports System.Math

Partial Module Mod_Excel

#Region "Exportar ficheros"

    ''' <summary>
    ''' Builds a ticket-line report grouped by family for the given store and date range. Each
    ''' family gets a shaded heading row, then its lines, then a subtotal row of cost and sales.
    ''' </summary>
    Public Sub Exportar_EstadisticaPorFamilia(ByVal TiendaActiva As String, ByVal fIni As Date, ByVal fFin As Date)

        Try

            x_Excel = New Excel.Application
            x_Excel.Visible = True
            x_Libro = x_Excel.Workbooks.Add
            x_Hoja = x_Libro.Worksheets(1)
            Tickets.Cursor = Cursors.WaitCursor
            '------
            nFila = 1
            x_Hoja.Cells(nFila, 1) = "ESTADÍSTICA DE VENTA POR CATEGORÍA DE " & TiendaActiva & " CON FECHA " & Format(Now, "dd/MM/yyyy HH:mm")
            x_Hoja.Range("A1:J1").Merge()
            nFila = nFila + 1
            x_Hoja.Cells(nFila, 1) = "desde " & Format(fIni, "dd/MM/yyyy") & " hasta " & Format(fFin, "dd/MM/yyyy")
            x_Hoja.Range("A2:J2").Merge()

            ' The header row lands on row 4. The later step of two puts the first family heading
            ' on row 6.
            nFila = nFila + 2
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
            x_Hoja.Range("D:D").NumberFormat = "@"
            ' Cost, price and quantity show three decimals. The IVA column uses a percent format.
            x_Hoja.Range("G:G").NumberFormat = "###,###,##0.000"
            x_Hoja.Range("H:H").NumberFormat = "0.00%"
            x_Hoja.Range("I:I").NumberFormat = "###,###,##0.000"
            x_Hoja.Range("J:J").NumberFormat = "###,###,##0.000"

            '----

            Dim oDRF As Object, oDRL As Object
            Dim Categoria As String
            Dim losDatosL As DataSet

            Dim PrecioVenta As Double
            Dim Coste As Double
            nFila = nFila + 2
            ' Each distinct family found in the range drives one group, and BETWEEN includes both
            ' end dates. With no lines in the range, the sheet keeps only the title and headers.
            losDatos = DATOS_TABLA("SELECT DISTINCT(Familia) FROM tpv_tickets_lineas WHERE Tienda= '" & TextoSQL(TiendaActiva) & "' AND Fecha BETWEEN '" & FechaMySQL(fIni) & "' AND '" & FechaMySQL(fFin) & "' ORDER BY Familia")
            If losDatos.Tables(0).Rows.Count > 0 Then
                For Each oDRF In losDatos.Tables(0).Rows
                    ' Both totals restart for every family, so each subtotal covers only that
                    ' family's lines.
                    PrecioVenta = 0
                    Coste = 0
                    ' A family whose category name comes back blank is shown as "Inexistente". The
                    ' same name is repeated on its subtotal row.
                    Categoria = NOMBRE_CATEGORIA(oDRF("Familia"))
                    If Trim(Categoria) = "" Then Categoria = "Inexistente"
                    x_Hoja.Cells(nFila, 1) = Categoria
                    ' The whole sheet row is shaded, not just the cell, to mark the start of a
                    ' group.
                    x_Hoja.Range(nFila.ToString & ":" & nFila.ToString).Interior.Color = LightGray

                    nFila = nFila + 1
                    'Listamos los productos de esa categoría en el Tienda activa
                    losDatosL = DATOS_TABLA("SELECT * FROM tpv_tickets_lineas WHERE Tienda= '" & TextoSQL(TiendaActiva) & "' AND Familia='" & Replace(oDRF("Familia").ToString(), "'", "''") & "' AND Fecha BETWEEN '" & FechaMySQL(fIni) & "' AND '" & FechaMySQL(fFin) & "' ORDER BY Ticket DESC, Linea")
                    If losDatosL.Tables(0).Rows.Count > 0 Then
                        For Each oDRL In losDatosL.Tables(0).Rows
                            x_Hoja.Cells(nFila, 1) = oDRL("Ticket")
                            x_Hoja.Cells(nFila, 2) = oDRL("Caja")
                            x_Hoja.Cells(nFila, 3) = oDRL("Fecha")
                            x_Hoja.Cells(nFila, 4) = oDRL("CodigoBarras")
                            x_Hoja.Cells(nFila, 5) = oDRL("Id")
                            x_Hoja.Cells(nFila, 6) = NOMBRE_PRODUCTO(oDRL("Id"))
                            ' The values go through Double.Parse, so a null or non-numeric value
                            ' throws here. The error message then reports the row being written.
                            x_Hoja.Cells(nFila, 7) = Double.Parse(oDRL("Coste"))
                            ' The rate is written as text, with a percent sign appended to
                            ' whatever TxcIVA returns.
                            x_Hoja.Cells(nFila, 8) = TxcIVA(oDRL("TipoIVA")) & "%"
                            x_Hoja.Cells(nFila, 9) = Double.Parse(oDRL("PrecioVenta"))
                            x_Hoja.Cells(nFila, 10) = Double.Parse(oDRL("Cantidad"))
                            ' Both totals are weighted by quantity. For example, lines with cost
                            ' 2.5 × 4 and 1.0 × 2 give a cost subtotal of 12.
                            PrecioVenta = PrecioVenta + (Double.Parse(oDRL("PrecioVenta")) * Double.Parse(oDRL("Cantidad")))
                            Coste = Coste + (Double.Parse(oDRL("Coste")) * Double.Parse(oDRL("Cantidad")))
                            nFila = nFila + 1
                        Next

                    End If
                    ' This leaves one blank row before the subtotal, and the step after it leaves
                    ' one blank row before the next heading. For example, a heading on row 6 with
                    ' lines on rows 7 and 8 puts the subtotal on row 10 and the next heading on
                    ' row 12.
                    nFila = nFila + 1
                    x_Hoja.Cells(nFila, 1) = Categoria
                    x_Hoja.Cells(nFila, 7) = Coste
                    x_Hoja.Cells(nFila, 9) = PrecioVenta
                    nFila = nFila + 2

                Next

            End If
            losDatos = Nothing
            x_Hoja.Range("A:J").Columns.AutoFit()
            Tickets.Cursor = Cursors.Default

            MessageBox.Show("Creación de hoja excel concluida", "Terminado", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As OutOfMemoryException
            MessageBox.Show(ex.Message & " fila :" & nFila)
        Catch ex As Exception
            MessageBox.Show(ex.Message & " fila :" & nFila)
        Finally
            ' Runs after success and after an error, so the module's Excel fields never carry a
            ' workbook into the next export. No SaveAs or Close is called here, so the sheet stays
            ' open in the visible Excel window.
            CerrarCOM(x_Excel)
            x_Libro = Nothing : x_Hoja = Nothing : x_Excel = Nothing
            GC.Collect()
            ClearMemory()
            Tickets.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Lists every customer in tpv_clientes, one row each, with no store or date filter.
    ''' </summary>
    Public Sub Exportar_Listado_Clientes()

        Try

            x_Excel = New Excel.Application
            x_Excel.Visible = True
            x_Libro = x_Excel.Workbooks.Add
            x_Hoja = x_Libro.Worksheets(1)
            Tickets.Cursor = Cursors.WaitCursor
            '------
            nFila = 1
            x_Hoja.Cells(nFila, 1) = "LISTADO DE VENTAS DE CLIENTES CON FECHA " & Format(Now, "dd/MM/yyyy HH:mm")
            ' Headers go on row 3 and the first customer on row 5.
            x_Hoja.Range("A1:J1").Merge()

            nFila = nFila + 2
            x_Hoja.Cells(nFila, 1) = "Código"
            x_Hoja.Cells(nFila, 2) = "Nif"
            x_Hoja.Cells(nFila, 3) = "Nombre"
            x_Hoja.Cells(nFila, 4) = "Dirección"
            x_Hoja.Cells(nFila, 5) = "Dirección 2"
            x_Hoja.Cells(nFila, 6) = "Cód. Postal"
            x_Hoja.Cells(nFila, 7) = "Población"
            x_Hoja.Cells(nFila, 8) = "Provincia"
            x_Hoja.Cells(nFila, 9) = "País"
            x_Hoja.Cells(nFila, 10) = "Mail"
            x_Hoja.Cells(nFila, 11) = "Teléfono 1"
            x_Hoja.Cells(nFila, 12) = "Teléfono 2"
            x_Hoja.Cells(nFila, 13) = "Puntos acumulados"
            x_Hoja.Cells(nFila, 14) = "Tienda de alta"
            ' Only the code and points columns are numeric. Every other column is text, so postal
            ' codes, phone numbers and tax IDs keep leading zeros and are not turned into numbers.
            x_Hoja.Range("A:A").NumberFormat = "###,###,##0"
            x_Hoja.Range("B:B").NumberFormat = "@"
            x_Hoja.Range("C:C").NumberFormat = "@"
            x_Hoja.Range("D:D").NumberFormat = "@"
            x_Hoja.Range("E:E").NumberFormat = "@"
            x_Hoja.Range("F:F").NumberFormat = "@"
            x_Hoja.Range("G:G").NumberFormat = "@"
            x_Hoja.Range("H:H").NumberFormat = "@"
            x_Hoja.Range("I:I").NumberFormat = "@"
            x_Hoja.Range("J:J").NumberFormat = "@"
            x_Hoja.Range("K:K").NumberFormat = "@"
            x_Hoja.Range("L:L").NumberFormat = "@"
            x_Hoja.Range("M:M").NumberFormat = "###,###,##0"
            x_Hoja.Range("N:N").NumberFormat = "@"

            '----

            Dim losClientes As DataSet
            Dim oDR As DataRow

            nFila = nFila + 2
            ' Rows are ordered by MailContacto, which is also the value written in the last
            ' column, so customers sharing it sit together. Within each group they are ordered by
            ' name. With no customers, the sheet keeps only the title and headers.
            losClientes = DATOS_TABLA("SELECT * FROM tpv_clientes ORDER BY MailContacto, Nombre")
            If losClientes.Tables(0).Rows.Count > 0 Then
                For Each oDR In losClientes.Tables(0).Rows
                    x_Hoja.Cells(nFila, 1) = oDR("Codigo")
                    x_Hoja.Cells(nFila, 2) = oDR("Nif")
                    x_Hoja.Cells(nFila, 3) = oDR("Nombre")
                    x_Hoja.Cells(nFila, 4) = oDR("Direccion")
                    x_Hoja.Cells(nFila, 5) = oDR("Direccion2")
                    x_Hoja.Cells(nFila, 6) = oDR("CPostal")
                    x_Hoja.Cells(nFila, 7) = oDR("Poblacion")
                    x_Hoja.Cells(nFila, 8) = oDR("Provincia")
                    x_Hoja.Cells(nFila, 9) = oDR("Fax")
                    x_Hoja.Cells(nFila, 10) = oDR("Mail")
                    x_Hoja.Cells(nFila, 11) = oDR("Telefono1")
                    x_Hoja.Cells(nFila, 12) = oDR("Telefono2")
                    x_Hoja.Cells(nFila, 13) = oDR("Puntos")
                    x_Hoja.Cells(nFila, 14) = oDR("MailContacto")
                    nFila = nFila + 1
                Next

            End If
            nFila = nFila + 1
            losClientes = Nothing
            x_Hoja.Range("A:N").Columns.AutoFit()
            Tickets.Cursor = Cursors.Default

            MessageBox.Show("Creación de hoja excel concluida", "Terminado", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As OutOfMemoryException
            MessageBox.Show(ex.Message & " fila :" & nFila)
        Catch ex As Exception
            MessageBox.Show(ex.Message & " fila :" & nFila)
        Finally
            ' The references are dropped before collecting so the runtime can release the Excel
            ' COM objects. The cursor is reset here too, since an error skips the reset inside the
            ' Try block.
            CerrarCOM(x_Excel)
            x_Libro = Nothing : x_Hoja = Nothing : x_Excel = Nothing
            GC.Collect()
            ClearMemory()
            Tickets.Cursor = Cursors.Default
        End Try

    End Sub

#End Region

End Module
