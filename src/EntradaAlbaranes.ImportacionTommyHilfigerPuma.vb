' Imports supplier delivery spreadsheets into the delivery-note table. Each method opens a
' workbook through Excel automation, reads its first worksheet row by row, inserts one
' tpv_albaranes row per spreadsheet row through the shared dbCommand, and mirrors that row as a
' ListView1 item. Both methods first find or create a category by name and stamp its id on every
' row. Supplier, note number, date and shop come from the form's controls, so those must be filled
' before either method is called. The two methods differ in the starting row, the column layout
' and how reference and size are obtained, and both release the Excel instance in Finally whether
' or not the import fails.
Imports Syncfusion.Windows.Forms
Imports System.IO
Imports System.Drawing
Imports System.Object
Imports MySql.Data.MySqlClient
Imports Microsoft.Office.Interop
Imports System.Drawing.Bitmap
Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Imports System.Net.Mail

Partial Public Class EntradaAlbaranes
    Inherits System.Windows.Forms.Form

    'para importaciones
    Public Sub Guardar_ArticulosTommyHilfiger(ByVal rutaFile As String)
        'abrimos el fichero

        ' load the Excel file into an instance of the Excel Application
        Dim theExcelApp As Excel.Application
        ' Declared outside Try so the Catch blocks can report renglon and Finally can release the
        ' Excel objects even when opening the workbook fails.
        Dim theExcelWorkBooks As Excel.Workbook
        Dim theWorkSheet As Excel.Worksheet
        Dim renglon As Integer

        Try
            ' create a new instance of Excel
            theExcelApp = New Excel.Application

            ' make it invisible (you can comment this out if you want to see what's going on)
            theExcelApp.Visible = False

            ' open the workbook with the desired file
            ' NOTE: Warning level 2 indicates that their might be a potential problem with
            ' excess argument(s)/parameter(s). Just aim at expected function signature.
            theExcelWorkBooks = theExcelApp.Workbooks.Open(rutaFile)

            ' make the first worksheet in the workbook the active one
            theWorkSheet = theExcelWorkBooks.Worksheets(1)
            ' The wait cursor stays on until the loop ends; Finally resets it as well, so an
            ' exception does not leave it set.
            Tickets.Cursor = Cursors.WaitCursor

            'buscamos o si no existe creamos la marca
            Dim NuevoCodigo As Integer
            Dim row As DataRow
            Dim id_marca As String
            Dim id_categoria As Integer = 1

            ' Category lookup by exact name. When none exists, the new id is MAX(id)+1, or 1 on an
            ' empty table: with ids up to 7 the brand gets 8. Either way, NuevoCodigo ends up
            ' holding the category id used for every imported row.
            losDATOS = DATOS_TABLA("SELECT * FROM tpv_categorias WHERE nombre= 'Tommy Hilfiger'")
            If losDATOS.Tables(0).Rows.Count = 0 Then
                losDATOS = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_categorias")
                row = losDATOS.Tables(0).Rows(0)
                If IsDBNull(row.Item("MAXIMO")) Then
                    NuevoCodigo = 1
                Else
                    NuevoCodigo = row.Item("MAXIMO") + 1
                End If
                losDATOS = Nothing

                Dim objCategoria As New clsCategorias(NuevoCodigo, "Tommy Hilfiger", 1, True)
                objCategoria.GrabarNuevo()
                objCategoria = Nothing
            Else
                row = losDATOS.Tables(0).Rows(0)
                NuevoCodigo = row.Item("id")
            End If

            renglon = 3

            ' Convert.ToString turns an empty cell (Nothing) into "", so the loop ends cleanly at
            ' the first blank cell in column 1.
            Do While Convert.ToString(theWorkSheet.Cells(renglon, 1).value) <> "" 'hasta que no encontremos un codigo vacio
                Dim Referencia As String
                Dim descripcion_corta As String
                Dim Ean As String
                Dim Color As String
                Dim Descripcion As String
                Dim coste As Double
                Dim pvp As Double
                Dim Talla As String

                Referencia = theWorkSheet.Cells(renglon, 11).value
                ' Only the last 13 characters are kept: a 15-character value "AB1234567890123"
                ' becomes "1234567890123".
                If Len(Referencia) > 13 Then Referencia = Microsoft.VisualBasic.Right(Referencia, 13)

                descripcion_corta = theWorkSheet.Cells(renglon, 14).value
                Color = theWorkSheet.Cells(renglon, 13).value
                Talla = theWorkSheet.Cells(renglon, 15).value

                ' The category id is carried as a string and goes both to the categoria column and
                ' to NOMBRE_CATEGORIA for the list display.
                Descripcion = NuevoCodigo
                id_marca = theWorkSheet.Cells(renglon, 23).value
                ' Single and double quotes in the name are replaced by an acute accent before it
                ' is stored and displayed.
                id_marca = Replace(id_marca, "'", "´")
                id_marca = Replace(id_marca, Chr(34), "´")

                Ean = theWorkSheet.Cells(renglon, 21).value
                ' A blank EAN is replaced by one from GenerarCodigoBarras, so every inserted row
                ' carries a barcode.
                If Trim(Ean) = "" Then Ean = GenerarCodigoBarras() ' lo fabricamos en el importe poner el 7 digitos

                Dim unidades As Double = theWorkSheet.Cells(renglon, 42).value
                ' Double.Parse reads the cell text with the current culture. A blank or
                ' non-numeric price or cost throws, and the Catch shows the row number; rows
                ' before it have already been sent to the database.
                pvp = Double.Parse(theWorkSheet.Cells(renglon, 45).value)
                coste = Double.Parse(theWorkSheet.Cells(renglon, 44).value)

                lblProgreso.Text = "Preparando producto ... " & Referencia & " " & id_marca
                ' DoEvents lets the progress label repaint while the loop runs.
                Application.DoEvents()
                ' Runs before the insert on the colour values; descripcion_corta is what the
                ' insert later stores in the color column.
                COLORES_TOMMYHILFIGER(Color, descripcion_corta, 1)
                ' Parameters are added below in the same order as the ? placeholders in the SET
                ' list, so change both together. tipoiva is fixed at 1 and the three trailing text
                ' columns are written empty.
                Dim Mi_SQL As String = "INSERT INTO tpv_albaranes SET proveedor=?,albaran=?,fecha=?,tienda=?,ean13=?,referencia=?,nombre=?,coste=?,pvp=?,tipoiva=1,categoria=?,cantidad=?,color=?,talla=?,descripcion_corta= '',descripcion='',fotos=''"

                dbCommand.CommandText = Mi_SQL
                dbCommand.Parameters.Clear()
                dbCommand.Parameters.AddWithValue("@proveedor", TextBoxExt_00.Text)
                dbCommand.Parameters.AddWithValue("@albaran", TextBoxExt_01.Text)
                dbCommand.Parameters.AddWithValue("@fecha", FechaMySQL(Fecha.Value.Date))
                dbCommand.Parameters.AddWithValue("@tienda", cbTiendas.Text)
                dbCommand.Parameters.AddWithValue("@ean13", Ean)
                dbCommand.Parameters.AddWithValue("@referencia", Referencia)
                dbCommand.Parameters.AddWithValue("@nombre", id_marca)
                dbCommand.Parameters.AddWithValue("@coste", MySqlNumero(coste))
                dbCommand.Parameters.AddWithValue("@pvp", MySqlNumero(pvp))
                dbCommand.Parameters.AddWithValue("@categoria", Descripcion)
                dbCommand.Parameters.AddWithValue("@cantidad", MySqlNumero(unidades))
                dbCommand.Parameters.AddWithValue("@color", descripcion_corta)
                dbCommand.Parameters.AddWithValue("@talla", Talla)
                dbCommand.ExecuteNonQuery()
                ' Clearing again leaves the shared dbCommand with no parameters from this import
                ' for its next use.
                dbCommand.Parameters.Clear()

                ' The list item repeats the inserted values in the same column order, with the
                ' constant 1 standing for tipoiva.
                Dim Fila As New ListViewItem
                Fila = New ListViewItem(TextBoxExt_00.Text)
                Fila.SubItems.Add(TextBoxExt_01.Text)
                Fila.SubItems.Add(Fecha.Value.Date)
                Fila.SubItems.Add(cbTiendas.Text)
                Fila.SubItems.Add(Ean)
                Fila.SubItems.Add(Referencia)
                Fila.SubItems.Add(id_marca)
                Fila.SubItems.Add(Format(coste, Formato3))
                Fila.SubItems.Add(Format(pvp, Formato3))
                Fila.SubItems.Add(1)
                Fila.SubItems.Add(NOMBRE_CATEGORIA(Descripcion))
                Fila.SubItems.Add(unidades)
                Fila.SubItems.Add(descripcion_corta)
                Fila.SubItems.Add(Talla)

                ListView1.Items.Add(Fila)
                renglon += 1
            Loop
            ' colorearListView runs once, after all rows have been added.
            colorearListView(ListView1)
            Tickets.Cursor = Cursors.Default
            lblProgreso.Text = "Productos preparados correctamente"
            Application.DoEvents()

        Catch theException As OutOfMemoryException ' ah, not enough memory to do that
            MessageBox.Show(theException.Message & " fila :" & renglon)
        Catch theException As Exception
            MessageBox.Show(theException.Message & " fila :" & renglon)
        Finally
            ' theExcelApp is Nothing when Excel could not be started, so Quit is only attempted on
            ' a running instance; the remaining references are then dropped and a collection is
            ' forced.
            If theExcelApp IsNot Nothing Then
                theExcelApp.Quit()
                CerrarCOM(theExcelApp)
            End If
            theExcelWorkBooks = Nothing
            theWorkSheet = Nothing
            theExcelApp = Nothing
            GC.Collect()
            ClearMemory()
            Tickets.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Puma import: rows start at worksheet row 2. Column 9 holds reference and size joined by a
    ''' dash, column 10 the name, and columns 8, 11, 12 and 17 the EAN, units, cost and price.
    ''' Colour is always stored empty.
    ''' </summary>
    Public Sub Guardar_ArticulosPuma(ByVal rutaFile As String)
        'abrimos el fichero

        ' load the Excel file into an instance of the Excel Application
        Dim theExcelApp As Excel.Application
        Dim theExcelWorkBooks As Excel.Workbook
        Dim theWorkSheet As Excel.Worksheet
        Dim renglon As Integer

        Try
            ' create a new instance of Excel
            theExcelApp = New Excel.Application

            ' make it invisible (you can comment this out if you want to see what's going on)
            theExcelApp.Visible = False

            ' open the workbook with the desired file
            ' NOTE: Warning level 2 indicates that their might be a potential problem with
            ' excess argument(s)/parameter(s). Just aim at expected function signature.
            theExcelWorkBooks = theExcelApp.Workbooks.Open(rutaFile)

            ' make the first worksheet in the workbook the active one
            theWorkSheet = theExcelWorkBooks.Worksheets(1)
            Tickets.Cursor = Cursors.WaitCursor

            Dim NuevoCodigo As Integer
            Dim row As DataRow
            Dim Marca As String
            Dim Posicion As Integer
            Dim id_categoria As Integer = 1

            ' Same find-or-create category step as the Tommy Hilfiger import, keyed on the name
            ' Puma.
            losDATOS = DATOS_TABLA("SELECT * FROM tpv_categorias WHERE nombre= 'Puma'")
            If losDATOS.Tables(0).Rows.Count = 0 Then
                losDATOS = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_categorias")
                row = losDATOS.Tables(0).Rows(0)
                If IsDBNull(row.Item("MAXIMO")) Then
                    NuevoCodigo = 1
                Else
                    NuevoCodigo = row.Item("MAXIMO") + 1
                End If
                losDATOS = Nothing
                Dim objCategoria As New clsCategorias(NuevoCodigo, "Puma", 1, True)
                objCategoria.GrabarNuevo()
                objCategoria = Nothing
            Else
                row = losDATOS.Tables(0).Rows(0)
                NuevoCodigo = row.Item("id")
            End If

            renglon = 2

            ' Two exits: an empty cell gives Nothing and ends the loop at the While test, and a
            ' cell whose text is empty ends it through Exit Do.
            Do While Not IsNothing(theWorkSheet.Cells(renglon, 1).value) 'hasta que no encontremos un codigo vacio
                If theWorkSheet.Cells(renglon, 1).value.ToString = "" Then Exit Do
                Dim Referencia As String
                Dim descripcion_corta As String
                Dim Ean As String
                Dim Color As String
                Dim Descripcion As String
                Dim coste As Double
                Dim pvp As Double
                Dim Talla As String

                Marca = theWorkSheet.Cells(renglon, 9).value
                ' Splits at the first dash. "123456-XL" gives Posicion 7, reference "123456" and
                ' size "XL" (Right of 9-7=2 characters); "AB-12-M" gives "AB" and "12-M". Without
                ' a dash, Posicion is 0, Left receives -1 and throws, so the import stops at that
                ' row and shows its number.
                Posicion = InStr(Marca, "-")
                Referencia = Microsoft.VisualBasic.Left(Marca, Posicion - 1)

                If Len(Referencia) > 13 Then Referencia = Microsoft.VisualBasic.Right(Referencia, 13)

                Color = ""
                descripcion_corta = ""
                Talla = Microsoft.VisualBasic.Right(Marca, Len(Marca) - Posicion)

                Descripcion = NuevoCodigo
                descripcion_corta = theWorkSheet.Cells(renglon, 10).value
                ' Quotes are replaced as in the Tommy Hilfiger import; the cleaned text is stored
                ' as nombre and shown in the list.
                descripcion_corta = Replace(descripcion_corta, "'", "´")
                descripcion_corta = Replace(descripcion_corta, Chr(34), "´")

                ' The description is cut at its first comma; without a comma it is kept whole.
                Posicion = InStr(descripcion_corta, ",")
                If Posicion > 0 Then descripcion_corta = Microsoft.VisualBasic.Left(descripcion_corta, Posicion - 1)


                Ean = theWorkSheet.Cells(renglon, 8).value
                ' As in the Tommy Hilfiger import, a blank EAN gets a generated barcode.
                If Trim(Ean) = "" Then Ean = GenerarCodigoBarras() ' lo fabricamos en el importe poner el 7 digitos

                Dim unidades As Double = theWorkSheet.Cells(renglon, 11).value
                ' Price and cost come from columns 17 and 12 and are parsed with the current
                ' culture; a blank or non-numeric cell throws and ends the import at this row.
                pvp = Double.Parse(theWorkSheet.Cells(renglon, 17).value)
                coste = Double.Parse(theWorkSheet.Cells(renglon, 12).value)

                lblProgreso.Text = "Preparando producto ... " & Referencia & " " & descripcion_corta
                Application.DoEvents()

                ' Same statement and parameter order as the Tommy Hilfiger import, but nombre
                ' receives the cleaned description and color the empty string.
                Dim Mi_SQL As String = "INSERT INTO tpv_albaranes SET proveedor=?,albaran=?,fecha=?,tienda=?,ean13=?,referencia=?,nombre=?,coste=?,pvp=?,tipoiva=1,categoria=?,cantidad=?,color=?,talla=?,descripcion_corta= '',descripcion='',fotos=''"

                dbCommand.CommandText = Mi_SQL
                dbCommand.Parameters.Clear()
                dbCommand.Parameters.AddWithValue("@proveedor", TextBoxExt_00.Text)
                dbCommand.Parameters.AddWithValue("@albaran", TextBoxExt_01.Text)
                dbCommand.Parameters.AddWithValue("@fecha", FechaMySQL(Fecha.Value.Date))
                dbCommand.Parameters.AddWithValue("@tienda", cbTiendas.Text)
                dbCommand.Parameters.AddWithValue("@ean13", Ean)
                dbCommand.Parameters.AddWithValue("@referencia", Referencia)
                dbCommand.Parameters.AddWithValue("@nombre", descripcion_corta)
                dbCommand.Parameters.AddWithValue("@coste", MySqlNumero(coste))
                dbCommand.Parameters.AddWithValue("@pvp", MySqlNumero(pvp))
                dbCommand.Parameters.AddWithValue("@categoria", Descripcion)
                dbCommand.Parameters.AddWithValue("@cantidad", MySqlNumero(unidades))
                dbCommand.Parameters.AddWithValue("@color", Color)
                dbCommand.Parameters.AddWithValue("@talla", Talla)
                dbCommand.ExecuteNonQuery()
                dbCommand.Parameters.Clear()

                ' List item mirrors the inserted values column by column, with 1 in the tipoiva
                ' position.
                Dim Fila As New ListViewItem
                Fila = New ListViewItem(TextBoxExt_00.Text)
                Fila.SubItems.Add(TextBoxExt_01.Text)
                Fila.SubItems.Add(Fecha.Value.Date)
                Fila.SubItems.Add(cbTiendas.Text)
                Fila.SubItems.Add(Ean)
                Fila.SubItems.Add(Referencia)
                Fila.SubItems.Add(descripcion_corta)
                Fila.SubItems.Add(Format(coste, Formato3))
                Fila.SubItems.Add(Format(pvp, Formato3))
                Fila.SubItems.Add(1)
                Fila.SubItems.Add(NOMBRE_CATEGORIA(Descripcion))
                Fila.SubItems.Add(unidades)
                Fila.SubItems.Add(Color)
                Fila.SubItems.Add(Talla)

                ListView1.Items.Add(Fila)
                renglon += 1
            Loop
            colorearListView(ListView1)
            Tickets.Cursor = Cursors.Default
            lblProgreso.Text = "Productos preparados correctamente"
            Application.DoEvents()

        Catch theException As OutOfMemoryException ' ah, not enough memory to do that
            MessageBox.Show(theException.Message & " fila :" & renglon)
        Catch theException As Exception
            MessageBox.Show(theException.Message & " fila :" & renglon)
        Finally
            ' Same cleanup as the Tommy Hilfiger import: Quit only on a running instance, then
            ' references are dropped and the cursor is reset even after an error.
            If theExcelApp IsNot Nothing Then
                theExcelApp.Quit()
                CerrarCOM(theExcelApp)
            End If
            theExcelWorkBooks = Nothing
            theWorkSheet = Nothing
            theExcelApp = Nothing
            GC.Collect()
            ClearMemory()
            Tickets.Cursor = Cursors.Default
        End Try
    End Sub
End Class
