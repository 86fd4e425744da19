' Builds printable label sheets in a new Excel workbook through COM interop from the rows of a
' ListView, and holds helpers that release the Excel COM object and trim the process working set
' afterwards. Both label routines share the module-level x_Excel, x_Libro, x_Hoja and the page
' counter nFila, so they must not run at the same time. Each one sets these fields, lays out
' column widths and row heights given in centimetres, fills two sheet rows per label and ends in a
' Finally that calls CerrarCOM and ClearMemory. A separate routine matches rows between two
' existing workbooks and updates product ids in the database.
Imports Excel = Microsoft.Office.Interop.Excel
Partial Module Mod_Excel
    ''' <summary>
    ''' Win32 call used only by ClearMemory; passing -1 for both sizes asks Windows to trim the
    ''' working set of the given process.
    ''' </summary>
    Private Declare Auto Function SetProcessWorkingSetSize Lib "kernel32.dll" (ByVal procHandle As IntPtr, _
    ByVal min As Int32, ByVal max As Int32) As Boolean

    ''' <summary>
    ''' Lays out one barcode label per ListView item, reading Text and SubItems 1 to 3, where
    ''' SubItems(3) must parse as a Double price. Sizes are in centimetres: Ancho and Alto are the
    ''' label size, m_Sup, m_Izq and m_Inf the page margins, m_Eti_Alto the vertical gap between
    ''' labels and m_Eti_Ancho the horizontal gap, whose non-zero value switches to strip mode.
    ''' nFilas is the number of labels down a page before a bottom-margin row is inserted.
    ''' </summary>
    Public Sub Generar_Etiquetas(ByVal nFilas As Integer, ByVal nColumnas As Integer, ByVal m_Sup As Double, ByVal m_Izq As Double, ByVal m_Inf As Double, _
    ByVal Ancho As Double, ByVal Alto As Double, ByVal m_Eti_Alto As Double, ByVal m_Eti_Ancho As Double, ByVal vFuente As Integer, ByVal Lv As ListView)
        Dim Cc As Integer, I As Integer
        Dim Columnas As String()
        Dim Fila As Integer

        Try

            'obtiene Instancia para abrir una hoja de calculo
            x_Excel = New Excel.Application()
            ' The workbook stays visible to the user, and the print preview at the end opens in
            ' this instance.
            x_Excel.Visible = True

            'Creamos un libro de trabajo
            x_Libro = x_Excel.Workbooks.Add()

            'Creamos una hoja dentro del libro de trabajo
            x_Hoja = x_Libro.Worksheets(1)

            Tickets.Cursor = Cursors.WaitCursor

            'Ponemos contador de líneas a uno
            nFila = 1

            'Pone formato 
            x_Hoja.Range("A:K").NumberFormat = "@"

            'Rellenando columnas 
            ReDim Columnas(11)
            ' Index 0 is left unused so that Columnas(n) is the letter of sheet column n; only 11
            ' letters exist, so a column count that ends above 11 throws an index error, which the
            ' generic handler reports.
            Columnas(1) = "A" : Columnas(2) = "B" : Columnas(3) = "C" : Columnas(4) = "D" : Columnas(5) = "E" : Columnas(6) = "F" : Columnas(7) = "G" : Columnas(8) = "H" : Columnas(9) = "I" : Columnas(10) = "J" : Columnas(11) = "K"

            Fila = 1

            'Ajustar columnas
            If m_Eti_Ancho <> 0 Then
                'Es una tirilla, por tanto columnas pares=am_Eti_Ancho impares=ancho de la pegatina

                nColumnas = nColumnas + (nColumnas - 1)

                ' Strip mode turns n labels across into 2n - 1 sheet columns so that a gap column
                ' sits between each pair: 3 labels become 5 columns, with labels in 1, 3 and 5 and
                ' gaps in 2 and 4.
                For I = 1 To nColumnas Step 2
                    ' Worked width: a label 4.6 cm wide gives 4.6 * 9.92 / 2.3 = 19.84 ColumnWidth
                    ' units.
                    x_Hoja.Range(Columnas(I) & ":" & Columnas(I)).ColumnWidth = Ancho * 9.92 / 2.3
                Next

                For I = 2 To nColumnas Step 2
                    x_Hoja.Range(Columnas(I) & ":" & Columnas(I)).ColumnWidth = m_Eti_Ancho * 9.92 / 2.3
                Next

            Else
                ' Es un folio
                For I = 1 To nColumnas
                    x_Hoja.Range(Columnas(I) & ":" & Columnas(I)).ColumnWidth = Ancho * 9.92 / 2.3
                Next
            End If

            'Formatos comunes del d9ocumento
            x_Hoja.Range("A1:J65000").VerticalAlignment = Excel.Constants.xlTop
            x_Hoja.Range("A1:J65000").HorizontalAlignment = Excel.Constants.xlCenter
            x_Hoja.Range("A1:J65000").Font.Name = "Arial"

            ' Dividing by 0.035 turns centimetres into points, so a 1 cm margin becomes about 28.6
            ' points; the same conversion is used for every row height below.
            x_Hoja.PageSetup.TopMargin = m_Sup / 0.035
            x_Hoja.PageSetup.LeftMargin = m_Izq / 0.035

            ' The While loop below has no exit of its own; it runs until the GoTo ExitForm fires
            ' once every item has been placed, so the J loop is left during its first pass.
            For J = 1 To Lv.Items.Count
                Dim cA As Integer = 0
                Dim cT As Integer = Lv.Items.Count
                ' Fila is the sheet row where the next label starts, while nFila counts labels
                ' down the current page and is compared with nFilas.
                Fila = 1

                While True
                    ' Page break: after nFilas label rows, one spacer row of height m_Inf is added
                    ' and the page counter restarts; no gap row is added on this pass, so the
                    ' first label of a page sits directly under the margin row.
                    If nFila > nFilas Then
                        'Salto de paqgina meter margen inferior
                        If m_Inf <> 0 Then
                            x_Hoja.Range(Fila & ":" & Fila).Rows.RowHeight = m_Inf / 0.035
                            Fila += 1
                        End If

                        nFila = 1
                    Else
                        ' The gap row is skipped before the first label, so with a non-zero
                        ' m_Eti_Alto the first label uses rows 1 and 2, row 3 becomes the gap and
                        ' the second label starts at row 4.
                        If m_Eti_Alto <> 0 And Fila > 1 Then
                            'O es tirilla o es una pegatina pequeña en un folio
                            x_Hoja.Range(Fila & ":" & Fila).Rows.RowHeight = m_Eti_Alto / 0.035
                            Fila += 1
                        End If

                    End If

                    For Cc = 1 To nColumnas
                        'Pintar etiqueta A
                        If (cA >= cT) Then GoTo ExitForm
                        ' The asterisks are the Code 39 start and stop characters that the barcode
                        ' font needs to render a scannable code.
                        x_Hoja.Cells(Fila, Cc) = "*" & Lv.Items(cA).Text & "*"
                        x_Hoja.Range(Columnas(Cc) & Fila).Font.Name = "3 of 9 barcode"
                        x_Hoja.Range(Columnas(Cc) & Fila).Font.Size = 16
                        ' Second row of the label holds the name and two sub-item lines separated
                        ' by CR LF, then the price; a non-numeric SubItems(3) makes Double.Parse
                        ' throw, and the catch reports the current Fila.
                        x_Hoja.Cells(Fila + 1, Cc) = Lv.Items(cA).Text & Chr(13) & Chr(10) & Lv.Items(cA).SubItems(1).Text & Chr(13) & Chr(10) & Lv.Items(cA).SubItems(2).Text & Chr(13) & Chr(10) & Format(Double.Parse(Lv.Items(cA).SubItems(3).Text), Formato2) & " €"
                        x_Hoja.Range(Columnas(Cc) & (Fila + 1)).Font.Size = vFuente
                        'Matricmetra el producto
                        cA += 1


                        ' In strip mode this extra step plus Next skips the gap column, so labels
                        ' land only on odd columns.
                        If m_Eti_Ancho <> 0 Then Cc += 1


                    Next Cc

                    ' Each label gets a 0.5 cm barcode row and an Alto - 0.5 cm text row; for Alto
                    ' = 3 that is about 14.3 and 71.4 points.
                    If Fila = 1 Then
                        ' Dimensiona las filas
                        x_Hoja.Range("1" & ":" & "1").Rows.RowHeight = 0.5 / 0.035
                        x_Hoja.Range("2" & ":" & "2").Rows.RowHeight = (Alto - 0.5) / 0.035
                    Else
                        ' Dimensiona las filas
                        x_Hoja.Range(Fila & ":" & Fila).Rows.RowHeight = 0.5 / 0.035
                        x_Hoja.Range((Fila + 1) & ":" & (Fila + 1)).Rows.RowHeight = (Alto - 0.5) / 0.035
                    End If

                    'Una etiqueta tiene dos filas
                    Fila += 2
                    nFila += 1


                End While
            Next
            'Libero el DataSet.
ExitForm:
            losDatos = Nothing
            ' Shows Excel's print preview before the completion message; the Finally block still
            ' runs afterwards.
            x_Hoja.PrintPreview()
            Tickets.Cursor = Cursors.Default
            MessageBox.Show("Creación de hoja excel concluida", "Terminado", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex1 As System.OutOfMemoryException
        Catch ex As Exception
            ' Fila tells which sheet row was being written when the error happened.
            MessageBox.Show(ex.Message & " fila :" & Fila)
        Finally
            ' Runs on success and failure alike: releases the Excel application reference, clears
            ' the shared fields so the next call starts fresh, then forces a collection and trims
            ' the working set.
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
    ''' Same layout as Generar_Etiquetas but without a barcode. The first row of each label holds a
    ''' header text two points larger than vFuente, and the second holds the reference from
    ''' SubItems(4) and the price from SubItems(3).
    ''' </summary>
    Public Sub Generar_EtiquetasTipoMayoral(ByVal nFilas As Integer, ByVal nColumnas As Integer, ByVal m_Sup As Double, ByVal m_Izq As Double, ByVal m_Inf As Double, _
    ByVal Ancho As Double, ByVal Alto As Double, ByVal m_Eti_Alto As Double, ByVal m_Eti_Ancho As Double, ByVal vFuente As Integer, ByVal Lv As ListView)
        Dim Cc As Integer, I As Integer
        Dim Columnas As String(), Cabecera As String
        Dim oParam As clsParametros
        Dim Fila As Integer
        Try
            'obtiene Instancia para abrir una hoja de calculo
            x_Excel = New Excel.Application()
            x_Excel.Visible = True

            'Creamos un libro de trabajo
            x_Libro = x_Excel.Workbooks.Add()

            'Creamos una hoja dentro del libro de trabajo
            x_Hoja = x_Libro.Worksheets(1)

            Tickets.Cursor = Cursors.WaitCursor

            'Ponemos contador de líneas a uno
            nFila = 1

            'Pone formato 
            x_Hoja.Range("A:K").NumberFormat = "@"

            'Rellenando columnas 
            ReDim Columnas(11)
            Columnas(1) = "A" : Columnas(2) = "B" : Columnas(3) = "C" : Columnas(4) = "D" : Columnas(5) = "E" : Columnas(6) = "F" : Columnas(7) = "G" : Columnas(8) = "H" : Columnas(9) = "I" : Columnas(10) = "J" : Columnas(11) = "K"

            Fila = 1

            oParam = New clsParametros
            Cabecera = oParam.Cabecera1
            oParam = Nothing

            ' The stored Cabecera1 is offered as the default; if the user cancels, InputBox
            ' returns an empty string and the header rows stay blank.
            Cabecera = InputBox("Introduzca cabecera para las etiquetas:", "Cabecera", Cabecera)

            'Ajustar columnas
            If m_Eti_Ancho <> 0 Then
                'Es una tirilla, por tanto columnas pares=am_Eti_Ancho impares=ancho de la pegatina

                nColumnas = nColumnas + (nColumnas - 1)

                For I = 1 To nColumnas Step 2
                    x_Hoja.Range(Columnas(I) & ":" & Columnas(I)).ColumnWidth = Ancho * 9.92 / 2.3
                Next

                For I = 2 To nColumnas Step 2
                    x_Hoja.Range(Columnas(I) & ":" & Columnas(I)).ColumnWidth = m_Eti_Ancho * 9.92 / 2.3
                Next

            Else
                ' Es un folio
                For I = 1 To nColumnas
                    x_Hoja.Range(Columnas(I) & ":" & Columnas(I)).ColumnWidth = Ancho * 9.92 / 2.3
                Next
            End If

            'Formatos comunes del d9ocumento
            x_Hoja.Range("A1:J65000").VerticalAlignment = Excel.Constants.xlTop
            x_Hoja.Range("A1:J65000").HorizontalAlignment = Excel.Constants.xlCenter
            x_Hoja.Range("A1:J65000").Font.Name = "Arial"

            x_Hoja.PageSetup.TopMargin = m_Sup / 0.035
            x_Hoja.PageSetup.LeftMargin = m_Izq / 0.035

            For J = 1 To Lv.Items.Count
                Dim cA As Integer = 0
                Dim cT As Integer = Lv.Items.Count
                Fila = 1

                While True
                    If nFila > nFilas Then
                        'Salto de paqgina meter margen inferior
                        If m_Inf <> 0 Then
                            x_Hoja.Range(Fila & ":" & Fila).Rows.RowHeight = m_Inf / 0.035
                            Fila += 1
                        End If

                        nFila = 1
                    Else
                        If m_Eti_Alto <> 0 And Fila > 1 Then
                            'O es tirilla o es una pegatina pequeña en un folio
                            x_Hoja.Range(Fila & ":" & Fila).Rows.RowHeight = m_Eti_Alto / 0.035
                            Fila += 1
                        End If

                    End If

                    For Cc = 1 To nColumnas
                        'Pintar etiqueta A
                        If (cA >= cT) Then GoTo ExitForm
                        x_Hoja.Cells(Fila, Cc) = Cabecera
                        x_Hoja.Range(Columnas(Cc) & Fila).Font.Size = vFuente + 2
                        ' Every item must have a SubItems(4); otherwise the index error is
                        ' reported together with the current Fila.
                        x_Hoja.Cells(Fila + 1, Cc) = "Ref.: " & Lv.Items(cA).SubItems(4).Text & Chr(13) & Chr(10) & "PVP: " & Format(Double.Parse(Lv.Items(cA).SubItems(3).Text), Formato2) & " €"
                        x_Hoja.Range(Columnas(Cc) & (Fila + 1)).Font.Size = vFuente
                        'Matricmetra el producto
                        cA += 1


                        If m_Eti_Ancho <> 0 Then Cc += 1


                    Next Cc

                    If Fila = 1 Then
                        ' Dimensiona las filas
                        x_Hoja.Range("1" & ":" & "1").Rows.RowHeight = 0.5 / 0.035
                        x_Hoja.Range("2" & ":" & "2").Rows.RowHeight = (Alto - 0.5) / 0.035
                    Else
                        ' Dimensiona las filas
                        x_Hoja.Range(Fila & ":" & Fila).Rows.RowHeight = 0.5 / 0.035
                        x_Hoja.Range((Fila + 1) & ":" & (Fila + 1)).Rows.RowHeight = (Alto - 0.5) / 0.035
                    End If

                    'Una etiqueta tiene dos filas
                    Fila += 2
                    nFila += 1


                End While
            Next
            'Libero el DataSet.
ExitForm:
            losDatos = Nothing
            x_Hoja.PrintPreview()
            ' Unlike Generar_Etiquetas, no completion message is shown here.
            Tickets.Cursor = Cursors.Default
        Catch ex1 As System.OutOfMemoryException
        Catch ex As Exception
            MessageBox.Show(ex.Message & " fila :" & Fila)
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
    ''' <summary>
    ''' Releases the runtime callable wrapper of the passed COM object and returns True when there
    ''' was nothing to release or the release worked, False if it threw. The caller's variable is
    ''' not cleared here, which is why callers set it to Nothing afterwards.
    ''' </summary>
    Friend Function CerrarCOM(ByRef oComObject As Object) As Boolean
        Try
            If Not (oComObject Is Nothing) Then _
                System.Runtime.InteropServices.Marshal.ReleaseComObject(oComObject)
            Return True
        Catch vError As Exception
            Return False
        End Try
    End Function
    Public Sub ClearMemory()
        Try
            Dim pid As Process = Process.GetCurrentProcess()
            ' Errors are ignored, since the trim only frees memory pages after the work has
            ' already finished.
            SetProcessWorkingSetSize(pid.Handle, -1, -1)
        Catch vError As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Reads rows 2 to 36 of the first sheet of one workbook and, for each, looks up its column 4
    ''' value in column 3, rows 2 to 1588, of the fourth sheet of another workbook. The name in
    ''' column 4 of the matching row is resolved to a tpv_productos id, which is written to the
    ''' tpv_productos_atributos row whose id_combinacion is the first sheet's column 2. Each
    ''' workbook opens in its own Excel instance.
    ''' </summary>
    Public Sub Cambio_EAN13()
        Dim conjunto As DataSet
        Dim I As Integer, J As Integer, registro As DataRow
        Dim memoria As String

        Dim wb1 As Microsoft.Office.Interop.Excel.Application
        Dim ws1 As Microsoft.Office.Interop.Excel.Worksheet
        Dim Libro1 As Microsoft.Office.Interop.Excel.Workbook

        Dim wb2 As Microsoft.Office.Interop.Excel.Application
        Dim Ws2 As Microsoft.Office.Interop.Excel.Worksheet
        Dim Libro2 As Microsoft.Office.Interop.Excel.Workbook

        Try
            wb1 = New Excel.Application()
            wb1.Visible = True

            Libro1 = wb1.Workbooks.Open("C:\EvvoLin\attr_copia.xlsx")

            ws1 = Libro1.Worksheets(1)

            wb2 = New Excel.Application()
            wb2.Visible = True

            Libro2 = wb2.Workbooks.Open("C:\EvvoLin\Dalsaria.xlsx")

            Ws2 = Libro2.Worksheets(1)

            For I = 2 To 36
                Dim Dato As String = ws1.Cells(I, 4).value
                Dim ID_Producto As Integer = ws1.Cells(I, 2).value

                ' Sheet 4 is the one searched; the earlier sheet 1 assignment is replaced on every
                ' outer pass.
                Ws2 = Libro2.Worksheets(4)

                For J = 2 To 1588
                    If Dato = Ws2.Cells(J, 3).value Then
                        Dim NProducto As String = Ws2.Cells(J, 4).value

                        ' Backslashes and single quotes are doubled before the name is placed
                        ' inside the quoted literal.
                        conjunto = DATOS_TABLA("SELECT id FROM tpv_productos WHERE nombre= '" & Replace(Replace(NProducto, "\", "\\"), "'", "''") & "'")
                        If conjunto.Tables(0).Rows.Count > 0 Then
                            registro = conjunto.Tables(0).Rows(0)
                            Dim IDProducto As Integer = registro(0)

                            dbCommand.CommandText = "UPDATE tpv_productos_atributos FIELDS SET id_producto= " & IDProducto & " WHERE id_combinacion= " & ID_Producto
                            dbCommand.ExecuteNonQuery()
                            ' Only the first matching row is used; first-sheet rows with no match
                            ' add nothing to the report.
                            Exit For
                        Else
                            ' Rows whose name has no product are listed by their first-sheet row
                            ' number; memoria starts as Nothing, which VB string concatenation
                            ' treats as empty.
                            memoria = memoria & vbCrLf & "Fila: " & I
                            Exit For
                        End If
                    End If
                Next
            Next I
            MessageBox.Show("Operación concluida", "Terminado", MessageBoxButtons.OK, MessageBoxIcon.Information)
            MsgBox(memoria)
        Catch ex1 As OutOfMemoryException
            MessageBox.Show(ex1.Message & " Fila:" & I)
        Catch ex2 As Exception
            MessageBox.Show(ex2.Message & " Fila:" & I)
        Finally
            ' Both Excel instances are released whether the loop finished or failed.
            CerrarCOM(wb1)
            Libro1 = Nothing
            ws1 = Nothing
            wb1 = Nothing
            CerrarCOM(wb2)
            Libro2 = Nothing
            Ws2 = Nothing
            wb2 = Nothing
            'Ends COM process
            GC.Collect()
            ClearMemory()
        End Try
    End Sub
    Private Sub CabeceraCSVProductos(ByVal vFila As Integer, ByVal Hoja As Excel.Worksheet)
        ' Product column names joined by semicolons, in the field order of a semicolon-delimited
        ' product CSV header.
        Dim Cadena As String = "ID;Active;Name;Categories;Price tax included;Tax rules ID;Wholesale price;On sale;Discount amount;Discount percent;Discount from;Discount to;Reference;Supplier reference;Supplier;Manufacturer;EAN13;UPC;Ecotax;Width;Height;Depth;Weight;Quantity;Minimal quantity;Visibility;Additional shipping cost;Unity;Unit price;Short description;Description;Tags;Meta title;Meta keywords;Meta description;URL rewritten;Text when in stock;Text when backorder allowed;Available for order;Product available date;Product creation date;Show price;Image URLs;Delete existing images;Feature;Available online only;Condition;Customizable;Uploadable files;Text fields;Out of stock;ID / Name of shop;Advanced stock management;Depends On Stock;Warehouse"
    End Sub

End Module
