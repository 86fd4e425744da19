' Imports rows of an Excel sheet into the tpv_albaranes table as lines of one delivery note, using
' the note number, date and shop currently set on the form. Each row's category and supplier are
' looked up by name, and a new record is created with the next free id when none is found. The
' class-level fields losDatos and dbCommand carry the lookups and the inserts. The progress label
' and cursor are updated while rows are read, and Excel is shut down in the Finally block however
' the import ends.
Imports Microsoft
Imports bcp_sqlserver
Imports System.Data.SqlClient
Partial Public Class EntradaAlbaranes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Doubles backslashes and single quotes so a value can sit inside a quoted SQL literal, e.g.
    ''' O'Neil\A becomes O''Neil\\A.
    ''' </summary>
    Private Shared Function EscaparCadenaSQL(ByVal valor As Object) As String
        Return Replace(Replace(CStr(valor), "\", "\\"), "'", "''")
    End Function

    ''' <summary>
    ''' Reads from row 2 down and stops at the first row whose column 2 is empty. Each row is
    ''' inserted as soon as it is built, so an exception ends the loop with earlier rows already
    ''' sent.
    ''' </summary>
    Public Sub Guardar_ArticulosExcelVAPIN(ByVal rutaFile As String)
        Dim Excel As Microsoft.Office.Interop.Excel.Application
        Dim Libro As Microsoft.Office.Interop.Excel.Workbook
        Dim HojaExcel As Microsoft.Office.Interop.Excel.Worksheet
        Dim nFila As Integer
        Dim laCategoria As clsCategorias
        Dim elproveedororiginal As clsProveedores

        Dim elproveedor As Integer
        Dim elCategoria As Integer
        Dim elalbaran As String
        Dim existe As Integer
        Dim fila1 As DataRow
        Dim elcodigo As Object
        Dim cantidad As Double
        Try
            Excel = New Microsoft.Office.Interop.Excel.Application
            Excel.Visible = False
  
            Libro = Excel.Workbooks.Open(rutaFile)
            HojaExcel = Libro.Worksheets(1)
            Tickets.Cursor = Cursors.WaitCursor
            Dim nombrefifo As String
            Dim COBarras As String
            Dim Nombre As String
            Dim coste As Double
            Dim Pvp As Double
            Dim Categoria As String
            Dim PGVG As String
            Dim Grado As String
            Dim Color As String
            Dim Talla As String
            Dim plazoentrega As String
            Dim tamanyo As String
            Dim Referencia As String
            Dim Titulo As String
            Dim Descripcion As String
            Dim Descripcioncorta As String
            Dim Meta_descripcion As String
            Dim Meta_titulo As String
            Dim codigoproducto As Integer
            Dim Etiquetas As String
            Dim proveedor As String
            Dim Febrecepcion As String
            Dim existio As Integer
            existio = 1

            ' The note number is cut to 50 characters once, before the loop, so every inserted row
            ' gets the same value.
            If Len(TextBoxExt_01.Text) > 50 Then TextBoxExt_01.Text = Microsoft.VisualBasic.Left(TextBoxExt_01.Text, 50)

            nFila = 2
            Do While Not IsNothing(HojaExcel.Cells(nFila, 2).value)
                Referencia = HojaExcel.Cells(nFila, 1).value
                ' The reference is cut to 15 characters.
                If Len(Referencia) > 15 Then Referencia = Microsoft.VisualBasic.Left(Referencia, 15)
                Nombre = HojaExcel.Cells(nFila, 2).value
                ' Quotes in the name become an acute accent, so the stored name carries no quote
                ' characters at all.
                Nombre = Replace(Nombre, "'", "´")
                Nombre = Replace(Nombre, """", "´")
                ' A non-numeric cost falls back to 0, and the sale price is handled the same way.
                If IsNumeric(HojaExcel.Cells(nFila, 3).value) Then
                    coste = Double.Parse(HojaExcel.Cells(nFila, 3).value)
                Else
                    coste = 0
                End If
                If IsNumeric(HojaExcel.Cells(nFila, 4).value) Then
                    Pvp = Double.Parse(HojaExcel.Cells(nFila, 4).value)
                Else
                    Pvp = 0
                End If
                ' The category is matched by exact name in column 5.
                losDatos = DATOS_TABLA("SELECT * FROM tpv_categorias WHERE nombre= '" & EscaparCadenaSQL(HojaExcel.Cells(nFila, 5).value) & "'")
                If losDatos.Tables(0).Rows.Count = 0 Then
                    ' When MAX returns NULL on an empty table the new id is 1; otherwise it is one
                    ' past the highest id, e.g. 41 gives 42.
                    losDatos = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_categorias")
                    fila1 = losDatos.Tables(0).Rows(0)
                    If IsDBNull(fila1.Item("MAXIMO")) Then
                        elCategoria = 1
                    Else
                        elCategoria = CInt(fila1.Item("MAXIMO") + 1)
                    End If
                    losDatos = Nothing
                    laCategoria = New clsCategorias(elCategoria, HojaExcel.Cells(nFila, 5).value, 1, True)
                    laCategoria.GrabarNuevo()
                    laCategoria = Nothing
                Else
                    fila1 = losDatos.Tables(0).Rows(0)
                    elCategoria = CInt(fila1.Item("id"))
                End If
                ' From here on the category is carried as its id, which is quoted in the insert.
                Categoria = elCategoria
                ' A non-numeric quantity becomes 0.
                If Not IsNumeric(HojaExcel.Cells(nFila, 6).value) Then
                    cantidad = 0
                Else
                    cantidad = HojaExcel.Cells(nFila, 6).value
                End If
                Color = HojaExcel.Cells(nFila, 7).value
                Grado = HojaExcel.Cells(nFila, 8).value
                PGVG = HojaExcel.Cells(nFila, 9).value
                tamanyo = HojaExcel.Cells(nFila, 10).value
                If Trim(HojaExcel.Cells(nFila, 11).value) = "" Then
                    ' With no barcode in column 11, a 13-digit code is built from the current
                    ' time, e.g. 14:05:09.1234567 gives "1405091234567", kept above the last code
                    ' given out.
                    Febrecepcion = GenerarCodigoBarras("HHmmssfffffff")
                Else
                    Febrecepcion = HojaExcel.Cells(nFila, 11).value
                End If
                ' The barcode is cut to 13 characters.
                If Len(Febrecepcion) > 13 Then Febrecepcion = Microsoft.VisualBasic.Left(Febrecepcion, 13)
                ' A numeric value of at most 13 characters in column 12 replaces the barcode from
                ' column 11 or the generated one. Any image saved under the old code is copied to
                ' the new code's name, overwriting a file that already exists.
                If Trim(HojaExcel.Cells(nFila, 12).value) <> "" Then
                    If IsNumeric(HojaExcel.Cells(nFila, 12).value) Then
                        If Len(HojaExcel.Cells(nFila, 12).value.ToString) <= 13 Then
                            Dim viejaimagen As String = Febrecepcion
                            Febrecepcion = HojaExcel.Cells(nFila, 12).value.ToString
                            If Dir("C:\EvvoLin\LorroRex\Imagenes\" & viejaimagen & ".jpg") <> "" Then
                                System.IO.File.Copy("C:\EvvoLin\LorroRex\Imagenes\" & viejaimagen & ".jpg", "C:\EvvoLin\LorroRex\Imagenes\" & Febrecepcion & ".jpg", True)
                            End If
                        End If
                    End If
                End If
                ' Rows with no supplier all share one supplier named "No definido", which is
                ' created the first time it is needed.
                If Convert.ToString(HojaExcel.Cells(nFila, 13).value) = "" Then
                    proveedor = "No definido"
                Else
                    proveedor = HojaExcel.Cells(nFila, 13).value
                End If
                losDatos = DATOS_TABLA("SELECT * FROM tpv_proveedores WHERE Nombre= '" & EscaparCadenaSQL(proveedor) & "'")
                If losDatos.Tables(0).Rows.Count = 0 Then
                    ' A new supplier code is found the same way as a category id, by taking
                    ' MAX(Codigo) plus 1, or 1 on an empty table.
                    losDatos = DATOS_TABLA("SELECT MAX(Codigo) AS MAXIMO FROM tpv_proveedores")
                    fila1 = losDatos.Tables(0).Rows(0)
                    If IsDBNull(fila1.Item("MAXIMO")) Then
                        elproveedor = 1
                    Else
                        elproveedor = CInt(fila1.Item("MAXIMO") + 1)
                    End If
                    losDatos = Nothing
                    elproveedororiginal = New clsProveedores(CStr(elproveedor), True)
                    ' The tax id is the code padded to six digits, e.g. 42 gives "000042".
                    elproveedororiginal.Nif = Format(elproveedor, "#000000")
                    elproveedororiginal.Nombre = proveedor
                    ' A new supplier gets payment form "00" and VAT type 1 by default.
                    elproveedororiginal.FormaPago = "00"
                    elproveedororiginal.TipoIva = 1
                    elproveedororiginal.GrabarNuevo()
                    elproveedororiginal = Nothing
                Else
                    fila1 = losDatos.Tables(0).Rows(0)
                    elproveedor = CInt(fila1.Item("Codigo"))
                End If
                ' proveedor now holds the numeric code rather than the name, and the insert stores
                ' that code.
                proveedor = elproveedor
                plazoentrega = HojaExcel.Cells(nFila, 14).value
                ' Prefixing "" turns an empty cell (Nothing) into an empty string before the
                ' length checks.
                Titulo = "" & HojaExcel.Cells(nFila, 15).value
                ' Title and meta title are cut to 70 characters, and the meta description to 160.
                If Len(Titulo) > 70 Then Titulo = Microsoft.VisualBasic.Left(Titulo, 70)
                Descripcion = "" & HojaExcel.Cells(nFila, 16).value
                Descripcioncorta = "" & HojaExcel.Cells(nFila, 17).value
                Etiquetas = "" & HojaExcel.Cells(nFila, 18).value
                Meta_titulo = "" & HojaExcel.Cells(nFila, 19).value
                If Len(Meta_titulo) > 70 Then Meta_titulo = Microsoft.VisualBasic.Left(Meta_titulo, 70)
                Meta_descripcion = "" & HojaExcel.Cells(nFila, 20).value
                If Len(Meta_descripcion) > 160 Then Meta_descripcion = Microsoft.VisualBasic.Left(Meta_descripcion, 160)
                lblProgreso.Text = "Preparando producto ... Fila: " & nFila & "  " & Referencia & " " & Nombre
                ' DoEvents lets the form repaint the progress label while the loop runs on the UI
                ' thread.
                System.Windows.Forms.Application.DoEvents()

                Dim sInsertar As String

                ' The insert uses INSERT ... SET syntax. Size and photos are stored empty, VAT
                ' type is fixed at 1, and numbers pass through MySqlNumero.
                sInsertar = "INSERT INTO tpv_albaranes SET proveedor= '" & proveedor & "',albaran='" & EscaparCadenaSQL(TextBoxExt_01.Text) & "',fecha='" &
                FechaMySQL(Fecha.Value.Date) & "',tienda='" & EscaparCadenaSQL(cbTiendas.Text) & "',ean13='" & EscaparCadenaSQL(Febrecepcion) &
                     "',referencia='" & EscaparCadenaSQL(Referencia) & "',nombre='" & EscaparCadenaSQL(Nombre) & "',coste=" & MySqlNumero(coste) & ",pvp=" & MySqlNumero(Pvp) &
                     ",tipoiva=1,categoria='" & Categoria & "',cantidad=" & MySqlNumero(cantidad) & ",color='" & EscaparCadenaSQL(Color) & "',talla='',titulo='" &
                     EscaparCadenaSQL(Titulo) & "',descripcion_corta='" & EscaparCadenaSQL(Descripcioncorta) & "',descripcion='" & EscaparCadenaSQL(Descripcion) & "',etiquetas='" & EscaparCadenaSQL(Etiquetas) & "',meta_titulo='" &
                     EscaparCadenaSQL(Meta_titulo) & "',meta_descripcion='" & EscaparCadenaSQL(Meta_descripcion) & "',fotos='',gradonicotina='" & EscaparCadenaSQL(Grado) & "',pgvg='" & EscaparCadenaSQL(PGVG) & "',tamanyo='" & EscaparCadenaSQL(tamanyo) & "'"

                dbCommand.CommandText = sInsertar
                dbCommand.ExecuteNonQuery()

                nFila += 1
            Loop
            ' The list view is recoloured only after every row has been inserted.
            colorearListView(ListView1)
            Tickets.Cursor = Cursors.Default
            lblProgreso.Text = "Productos preparados correctamente"
            System.Windows.Forms.Application.DoEvents()

        Catch ex As System.OutOfMemoryException
            ' Both handlers report the row number so the user can find the failing line in the
            ' sheet.
            MessageBox.Show(ex.Message & " fila :" & nFila)
        Catch ex As System.Exception
            MessageBox.Show(ex.Message & " fila :" & nFila)

        Finally
            ' Quitting Excel and releasing the COM object keeps a hidden Excel process from being
            ' left running.
            If Excel IsNot Nothing Then
                Excel.Quit()
                CerrarCOM(Excel)
            End If
            Libro = Nothing
            HojaExcel = Nothing
            Excel = Nothing
            ' A forced collection releases the workbook and sheet COM wrappers that were only set
            ' to Nothing.
            GC.Collect()
            ClearMemory()
            ' The cursor is reset here as well, because an exception skips the reset inside the
            ' Try block.
            Tickets.Cursor = Cursors.Default
        End Try
    End Sub
End Class
