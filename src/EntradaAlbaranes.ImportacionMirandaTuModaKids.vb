' Two import routines read a supplier spreadsheet through hidden Excel automation and turn each
' data row into one MySQL-style INSERT into tpv_albaranes. Each INSERT carries the delivery-note
' header taken from the form (supplier, note number, date, shop), and each inserted row is echoed
' as a ListView1 item. Before inserting, each routine resolves a category id by name in
' tpv_categorias, creating the category with MAX(id)+1 when it is absent. Rows are written one at
' a time through the shared dbCommand, so an error stops the import but keeps the rows already
' inserted. The Finally block quits Excel and releases its COM objects whether or not the import
' succeeded.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing.Image
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class EntradaAlbaranes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the first worksheet from row 6 downward in fixed columns, all under a single category
    ''' named Miranda, until it meets a row whose column A is empty.
    ''' </summary>
    Sub Guardar_ArticulosMiranda(ByVal rutaFile As String)
        Dim IdCategoria As Integer
        Dim fila_inicial As Integer
        Dim fila As DataRow
        Dim cat As clsCategorias

        If True Then
            Dim oExcel As Excel.Application
            Dim oBook As Excel.Workbook
            Dim oSheet As Excel.Worksheet
            Try
                oExcel = New Excel.Application
                oExcel.Visible = False

                oBook = oExcel.Workbooks.Open(rutaFile)
                oSheet = oBook.Worksheets(1)

                Tickets.Cursor = Cursors.WaitCursor

                Dim gen As Integer = 1
                'creo una categoria llamada Miranda
                losDATOS = DATOS_TABLA("SELECT * FROM tpv_categorias WHERE nombre= 'Miranda'")
                ' When no category has this name, MAX(id) gives the next id: a maximum of 14
                ' yields 15, and an empty table returns NULL, which yields 1.
                If losDATOS.Tables(0).Rows.Count = 0 Then
                    losDATOS = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_categorias")
                    fila = losDATOS.Tables(0).Rows(0)
                    If IsDBNull(fila("MAXIMO")) Then
                        IdCategoria = 1
                    Else
                        IdCategoria = fila("MAXIMO") + 1
                    End If
                    losDATOS = Nothing
                    cat = New clsCategorias(IdCategoria, "Miranda", 1, True)
                    cat.GrabarNuevo()
                    cat = Nothing
                Else
                    fila = losDATOS.Tables(0).Rows(0)
                    IdCategoria = fila("id")

                End If

                ' Data starts at row 6; the loop ends at the first row whose column A converts to
                ' an empty string.
                fila_inicial = 6

                While (Convert.ToString(oSheet.Cells(fila_inicial, 1).value) <> "")

                    Dim refProveedor As String = oSheet.Cells(fila_inicial, 1).value
                    ' Drops the first three characters and then every leading zero, so "XYZ000123"
                    ' becomes "000123" and then "123". A value shorter than three characters makes
                    ' Right raise an exception, which ends the import through the Catch.
                    refProveedor = Microsoft.VisualBasic.Right(refProveedor, Len(refProveedor) - 3)
                    While Microsoft.VisualBasic.Left(refProveedor, 1) = "0"
                        refProveedor = Microsoft.VisualBasic.Right(refProveedor, Len(refProveedor) - 1)
                    End While

                    Dim color As String = oSheet.Cells(fila_inicial, 7).value
                    Dim talla As String = oSheet.Cells(fila_inicial, 5).value
                    ' The category id is held as text; it is stored in the categoria column and
                    ' used later to look up the category name for the list.
                    Dim refTienda As String = IdCategoria
                    Dim nombre As String = oSheet.Cells(fila_inicial, 2).value
                    ' Single and double quotes in the name become an acute accent before the SQL
                    ' escaping step.
                    nombre = Replace(nombre, "'", "´")
                    nombre = Replace(nombre, """", "´")

                    ' Trim of an empty cell gives "", so both blank and missing barcodes get a
                    ' generated one.
                    Dim ean13 As String = oSheet.Cells(fila_inicial, 11).value
                    If Trim(ean13) = "" Then
                        ean13 = GenerarCodigoBarras()
                    End If
                    Dim cantidad As Double = oSheet.Cells(fila_inicial, 9).value

                    ' An empty price or cost cell reaches Double.Parse as Nothing and throws,
                    ' which reports the current row and stops the loop.
                    Dim precio As Double = Double.Parse(oSheet.Cells(fila_inicial, 15).value)
                    Dim coste As Double = Double.Parse(oSheet.Cells(fila_inicial, 13).value)
                    lblProgreso.Text = "Preparando producto ... " & refProveedor & " " & nombre
                    ' DoEvents lets the progress label repaint while the loop keeps the UI thread
                    ' busy.
                    Application.DoEvents()

                    ' Text values go through EscaparTextoSQL, numbers through MySqlNumero and the
                    ' date through FechaMySQL. The VAT type is fixed at 1, and the description and
                    ' photo fields are left empty for this supplier.
                    Dim sql As String = "INSERT INTO tpv_albaranes SET proveedor= '" & EscaparTextoSQL(TextBoxExt_00.Text) & "',albaran='" & EscaparTextoSQL(TextBoxExt_01.Text) & "',fecha='" & FechaMySQL(Fecha.Value.Date) & "',tienda='" & EscaparTextoSQL(cbTiendas.Text) & "',ean13='" & EscaparTextoSQL(ean13) & "',referencia='" & EscaparTextoSQL(refProveedor) & "',nombre='" & EscaparTextoSQL(nombre) & "',coste=" & MySqlNumero(coste) & ",pvp=" & MySqlNumero(precio) & ",tipoiva=1,categoria='" & refTienda & "',cantidad=" & MySqlNumero(cantidad) & ",color='" & EscaparTextoSQL(color) & "',talla='" & EscaparTextoSQL(talla) & "',descripcion_corta= '',descripcion='',fotos=''"
                    dbCommand.CommandText = sql
                    dbCommand.ExecuteNonQuery()

                    ' Subitems follow the order of the inserted columns; the literal 1 matches the
                    ' fixed tipoiva value.
                    Dim item As New ListViewItem
                    item = New ListViewItem(TextBoxExt_00.Text)
                    item.SubItems.Add(TextBoxExt_01.Text)
                    item.SubItems.Add(Fecha.Value.Date)
                    item.SubItems.Add(cbTiendas.Text)
                    item.SubItems.Add(ean13)
                    item.SubItems.Add(refProveedor)
                    item.SubItems.Add(nombre)
                    item.SubItems.Add(Format(coste, Formato3))
                    item.SubItems.Add(Format(precio, Formato3))
                    item.SubItems.Add(1)
                    item.SubItems.Add(NOMBRE_CATEGORIA(refTienda))
                    item.SubItems.Add(cantidad)
                    item.SubItems.Add(color)
                    item.SubItems.Add(talla)
                    ListView1.Items.Add(item)

                    fila_inicial = fila_inicial + 1

                End While

                ' Colouring runs once, after every row has been added.
                colorearListView(ListView1)

                Tickets.Cursor = Cursors.Default
                lblProgreso.Text = "Productos preparados correctamente"
                Application.DoEvents()

            Catch ex As OutOfMemoryException
                ' fila_inicial names the sheet row that failed; rows before it are already in the
                ' table.
                MessageBox.Show(ex.Message & " fila :" & fila_inicial)
            Catch ex As Exception
                MessageBox.Show(ex.Message & " fila :" & fila_inicial)
            Finally
                ' Quitting, releasing the COM wrapper, clearing references and forcing a
                ' collection let the hidden Excel instance shut down, even after an error.
                If oExcel IsNot Nothing Then oExcel.Quit()
                CerrarCOM(oExcel)
                oBook = Nothing
                oSheet = Nothing
                oExcel = Nothing
                GC.Collect()
                ClearMemory()
                Tickets.Cursor = Cursors.Default
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Reads the first worksheet from row 2. "Parent" header rows give the value later stored as
    ''' fotos. Consecutive rows that share a column-A reference form one group under one
    ''' manufacturer category.
    ''' </summary>
    Sub Guardar_ArticulosTuModaKids(ByVal rutaFile As String)
        Dim i As Integer
        Dim ultimofabricante As String
        Dim posicion As Integer

        Dim IdCategoria As Integer
        Dim fila As DataRow
        Dim cat As clsCategorias

        If True Then

            Dim oExcel As Excel.Application
            Dim oBook As Excel.Workbook
            Dim oSheet As Excel.Worksheet

            Try
                oExcel = New Excel.Application
                oExcel.Visible = False

                oBook = oExcel.Workbooks.Open(rutaFile)
                oSheet = oBook.Worksheets(1)

                Tickets.Cursor = Cursors.WaitCursor

                Dim gen As Integer = 1
                i = 2

                Dim fabricante As String

                While Not IsNothing(oSheet.Cells(i, 1).value)

                    ' Consecutive "Parent" rows are skipped and the last one's column P wins. That
                    ' value carries into every following group until another Parent row appears.
                    While oSheet.Cells(i, 4).value = "Parent"
                        ultimofabricante = "" & oSheet.Cells(i, 16).value
                        i = i + 1
                    End While

                    ' The sheet can end right after header rows, so the outer loop is left before
                    ' reading an empty row.
                    If IsNothing(oSheet.Cells(i, 1).value) Then Exit While
                    fabricante = oSheet.Cells(i, 10).value
                    ' A missing manufacturer cell is grouped under a placeholder category.
                    If IsNothing(fabricante) Then
                        fabricante = "**DESCONOCIDA**"
                    Else
                        ' Keeps the text after the last ">" minus one more character. For "Ropa >
                        ' Niños > Marca", posicion is 14 and Right takes 20-14-1=5 characters,
                        ' giving "Marca". With no ">", posicion is 0 and only the first character
                        ' is dropped.
                        posicion = InStrRev(fabricante, ">")
                        fabricante = Microsoft.VisualBasic.Right(fabricante, Len(fabricante) - posicion - 1)

                    End If

                    'creo una categoria con el nombre del fabricante
                    losDATOS = DATOS_TABLA("SELECT * FROM tpv_categorias WHERE nombre= '" & EscaparTextoSQL(fabricante) & "'")
                    ' This is the same lookup-or-create step as in the Miranda import, matched on
                    ' the escaped manufacturer name, with a new id of MAX(id)+1, or 1 when the
                    ' table is empty.
                    If losDATOS.Tables(0).Rows.Count = 0 Then
                        losDATOS = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_categorias")
                        fila = losDATOS.Tables(0).Rows(0)
                        If IsDBNull(fila("MAXIMO")) Then
                            IdCategoria = 1
                        Else
                            IdCategoria = fila("MAXIMO") + 1
                        End If
                        losDATOS = Nothing
                        cat = New clsCategorias(IdCategoria, fabricante, 1, True)
                        cat.GrabarNuevo()
                        cat = Nothing
                    Else
                        fila = losDATOS.Tables(0).Rows(0)
                        IdCategoria = fila("id")

                    End If

                    ' Inserts one row per pass and stays in the group while the next row has the
                    ' same reference. With rows 5-7 holding "A1" and row 8 holding "B2", rows 5-7
                    ' are inserted and the loop leaves with i at 7.
                    While (True)

                        Dim refProveedor As String = oSheet.Cells(i, 1).value
                        Dim color As String = oSheet.Cells(i, 6).value
                        Dim talla As String = oSheet.Cells(i, 5).value
                        Dim refTienda As String = IdCategoria
                        Dim nombre As String = oSheet.Cells(i, 11).value
                        nombre = Replace(nombre, "'", "´")
                        nombre = Replace(nombre, """", "´")

                        Dim ean13 As String = oSheet.Cells(i, 9).value
                        If Trim(ean13) = "" Then
                            ean13 = GenerarCodigoBarras()
                        End If
                        ' The dot is swapped for a comma before the culture-dependent conversion,
                        ' so "2.5" reads as 2,5 under a comma-decimal culture.
                        Dim cantidad As Double = Replace(oSheet.Cells(i, 13).value, ".", ",")

                        ' The sheet price is multiplied by 1.21, formatted with Formato2 and
                        ' converted back to Double; 10 becomes 12.1. The cost is always stored as
                        ' 0.
                        Dim precio As Double = Format(Double.Parse(Replace(oSheet.Cells(i, 12).value, ".", ",")) * 1.21, Formato2)
                        Dim coste As Double = 0

                        Dim titulo As String = nombre
                        ' The title is the name cut to 70 characters, and it also fills both meta
                        ' fields.
                        If Len(titulo) > 70 Then titulo = Microsoft.VisualBasic.Left(titulo, 70)

                        Dim descripcion_corta As String = "" & oSheet.Cells(i, 14).value
                        descripcion_corta = Replace(descripcion_corta, "'", "´")
                        descripcion_corta = Replace(descripcion_corta, """", "´")

                        Dim descripcion As String = "" & oSheet.Cells(i, 15).value
                        descripcion = Replace(descripcion, "'", "´")
                        descripcion = Replace(descripcion, """", "´")

                        Dim etiquetas As String = ""
                        Dim meta_titulo As String = titulo
                        Dim meta_descripcion As String = "" & titulo

                        lblProgreso.Text = "Preparando producto ... " & refProveedor & " " & nombre
                        Application.DoEvents()

                        ' Unlike the Miranda import, this one also fills the title, descriptions,
                        ' tags and meta fields, and fotos receives the value from the last Parent
                        ' row.
                        Dim sql As String = "INSERT INTO tpv_albaranes SET proveedor= '" & EscaparTextoSQL(TextBoxExt_00.Text) & "',albaran='" & EscaparTextoSQL(TextBoxExt_01.Text) & "',fecha='" & FechaMySQL(Fecha.Value.Date) & "',tienda='" & EscaparTextoSQL(cbTiendas.Text) & "',ean13='" & EscaparTextoSQL(ean13) & "',referencia='" & EscaparTextoSQL(refProveedor) & "',nombre='" & EscaparTextoSQL(nombre) & "',coste=" & MySqlNumero(coste) & ",pvp=" & MySqlNumero(precio) & ",tipoiva=1,categoria='" & refTienda & "',cantidad=" & MySqlNumero(cantidad) & ",color='" & EscaparTextoSQL(color) & "',talla='" & EscaparTextoSQL(talla) & "',titulo='" & EscaparTextoSQL(titulo) & "',descripcion_corta='" & EscaparTextoSQL(descripcion_corta) & "',descripcion='" & EscaparTextoSQL(descripcion) & "',etiquetas='" & EscaparTextoSQL(etiquetas) & "',meta_titulo='" & EscaparTextoSQL(meta_titulo) & "',meta_descripcion='" & EscaparTextoSQL(meta_descripcion) & "',fotos ='" & EscaparTextoSQL(ultimofabricante) & "'"
                        dbCommand.CommandText = sql
                        dbCommand.ExecuteNonQuery()

                        Dim item As New ListViewItem
                        item = New ListViewItem(TextBoxExt_00.Text)
                        item.SubItems.Add(TextBoxExt_01.Text)
                        item.SubItems.Add(Fecha.Value.Date)
                        item.SubItems.Add(cbTiendas.Text)
                        item.SubItems.Add(ean13)
                        item.SubItems.Add(refProveedor)
                        item.SubItems.Add(nombre)
                        item.SubItems.Add(Format(coste, Formato3))
                        item.SubItems.Add(Format(precio, Formato3))
                        item.SubItems.Add(1)
                        item.SubItems.Add(NOMBRE_CATEGORIA(refTienda))
                        item.SubItems.Add(cantidad)
                        item.SubItems.Add(color)
                        item.SubItems.Add(talla)
                        item.SubItems.Add(titulo)
                        item.SubItems.Add(descripcion_corta)
                        item.SubItems.Add(descripcion)
                        item.SubItems.Add(etiquetas)
                        item.SubItems.Add(meta_titulo)
                        item.SubItems.Add(meta_descripcion)
                        item.SubItems.Add(ultimofabricante)


                        ListView1.Items.Add(item)

                        ' An empty next row compares as different, so the last group of the sheet
                        ' also ends here.
                        If oSheet.Cells(i, 1).value = oSheet.Cells(i + 1, 1).value Then
                            i = i + 1
                        Else
                            Exit While
                        End If

                    End While

                    ' Moves past the group's last row to the next reference or Parent row.
                    i = i + 1

                End While

                colorearListView(ListView1)

                Tickets.Cursor = Cursors.Default
                lblProgreso.Text = "Productos preparados correctamente"
                Application.DoEvents()

            Catch ex As OutOfMemoryException
                MessageBox.Show(ex.Message & " fila :" & i)
            Catch ex As Exception
                ' i is the row being read when the failure happened; earlier rows stay inserted.
                MessageBox.Show(ex.Message & " fila :" & i)

            Finally
                If oExcel IsNot Nothing Then oExcel.Quit()
                CerrarCOM(oExcel)
                oBook = Nothing
                oSheet = Nothing
                oExcel = Nothing
                GC.Collect()
                ClearMemory()
                Tickets.Cursor = Cursors.Default
            End Try

        End If
    End Sub

End Class
