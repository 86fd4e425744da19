' Imports supplier delivery-note lines into tpv_albaranes from two sources: an Excel sheet read
' through Office Interop in a hidden Excel instance, and a fixed-width text file read line by
' line. Both importers look up a category by name in tpv_categorias and create it with the next id
' when it is missing. They then insert one row per line and mirror it in ListView1, taking
' supplier, note number, date and store from the form's controls. Enter in cbAlbaranes opens a
' delivery note, and a menu item deletes one, optionally with its products. All SQL goes through
' the shared dbCommand, so each step resets its text and parameters before running.
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports System.Text

Partial Public Class EntradaAlbaranes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the first sheet of the workbook at rutaFile from row 2 onward, treating row 1 as
    ''' headers. Columns are: A reference, B name, C colour code, D colour, E size, F quantity, G
    ''' cost, H price, I EAN. Any exception stops the import at the current row and shows its
    ''' number, but rows already inserted stay in the database.
    ''' </summary>
    Public Sub Guardar_ArticulosTuttoPiccolo(ByVal rutaFile As String)

        Dim TxArticulo As clsCategorias
        Dim Fila As Integer
        Dim Fila_de_referencia As DataRow

        '   Abrir el archivo de excel 
        Dim Excel As Excel.Application
        Dim PuntoPartida As Excel.Worksheet
        Dim mLibro As Excel.Workbook

        Try
            ' Excel is created and kept hidden, so it must be quit in Finally.
            ' The workbook is opened in this hidden instance, and only its first sheet is read.
            Excel = New Excel.Application
            Excel.Visible = False
            mLibro = Excel.Workbooks.Open(rutaFile)
            ' Referencia a la primera pestaña
            PuntoPartida = mLibro.Worksheets(1)

            ' The wait cursor is also reset in Finally, so an error part-way through still
            ' restores it.
            Tickets.Cursor = Cursors.WaitCursor
            ' Buscar última categoria
            Dim Categoria As String
            Dim UltimoID As Integer
            Dim StrNombre As String, StrEan13 As String, StrColor As String, StrCodigoColor As String
            Dim StrTalla As String, cantidad As Double
            Dim Coste As Double, PVP As Double
            Dim strSQL As String
            Dim StrReferencia As String


            ' Every row of this file goes to the fixed category "Tutto Piccolo", so the lookup
            ' runs once before the loop rather than per row.
            losDATOS = DATOS_TABLA("SELECT * FROM tpv_categorias WHERE nombre= 'Tutto Piccolo'")
            If losDATOS.Tables(0).Rows.Count = 0 Then
                ' Missing category: the new id is MAX(id)+1, for example 42 when the highest id is
                ' 41, or 1 when the table is empty and MAX returns NULL.
                losDATOS = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_categorias")
                Fila_de_referencia = losDATOS.Tables(0).Rows(0)
                If IsDBNull(Fila_de_referencia.Item("MAXIMO")) Then
                    UltimoID = 1
                Else
                    UltimoID = Fila_de_referencia.Item("MAXIMO") + 1
                End If
                losDATOS = Nothing
                TxArticulo = New clsCategorias(UltimoID, "Tutto Piccolo", 1, True)
                TxArticulo.GrabarNuevo()
                TxArticulo = Nothing
            Else
                Fila_de_referencia = losDATOS.Tables(0).Rows(0)
                ' Existing category: its id is reused, and with duplicate names the first row
                ' returned wins.
                UltimoID = Fila_de_referencia.Item("id")
            End If


            Fila = 2
            ' An empty cell converts to "", so the import stops at the first row whose column A is
            ' blank, even if later rows hold data.
            Do Until Convert.ToString(PuntoPartida.Cells(Fila, 1).value) = ""

                StrReferencia = PuntoPartida.Cells(Fila, 1).Value
                StrColor = PuntoPartida.Cells(Fila, 4).value
                StrCodigoColor = PuntoPartida.Cells(Fila, 3).value
                StrTalla = PuntoPartida.Cells(Fila, 5).value
                Categoria = CStr(UltimoID)
                StrNombre = PuntoPartida.Cells(Fila, 2).value
                ' Both the apostrophe and the double quote become ´, so stored names never contain
                ' either quote character.
                StrNombre = Replace(StrNombre, Chr(39), "´")
                StrNombre = Replace(StrNombre, Chr(34), "´")


                StrEan13 = PuntoPartida.Cells(Fila, 9).value
                If Trim(StrEan13) = "" Then
                    ' With no EAN, a timestamp is used instead: 6 date digits plus 7
                    ' fraction-of-second digits make 13 characters, kept above the last code
                    ' given out.
                    StrEan13 = GenerarCodigoBarras()
                End If

                ' An empty quantity cell converts to 0, while an empty or non-numeric cost or
                ' price cell makes Double.Parse throw and ends the import at this row.
                cantidad = PuntoPartida.Cells(Fila, 6).value

                PVP = Double.Parse(PuntoPartida.Cells(Fila, 8).value)
                Coste = Double.Parse(PuntoPartida.Cells(Fila, 7).value)

                lblProgreso.Text = "Preparando producto ... " & StrReferencia & " " & StrNombre
                ' DoEvents lets the progress label repaint during the loop, and it also lets other
                ' queued form events run mid-import.
                Application.DoEvents()

                '   Determinar el color predominante
                COLORES_TUTTOPICCOLO(StrCodigoColor, StrColor, 1)

                '   Insertarlo en MySQL ...
                strSQL = "INSERT INTO tpv_albaranes SET proveedor= ?,albaran=?,fecha='" & FechaMySQL(Fecha.Value.Date) & "',tienda=?" & _
                 ",ean13=?,referencia=?,nombre=?,coste=" & MySqlNumero(Coste) & ",pvp=" & MySqlNumero(PVP) & ",tipoiva=1,categoria=?,cantidad=" & MySqlNumero(cantidad) & _
                 ",color=?,talla=?,descripcion_corta= '',descripcion='',fotos=''"
                ' Date, cost, price and quantity are built into the text through FechaMySQL and
                ' MySqlNumero, while everything else uses ? markers. The AddWithValue calls below
                ' must follow the order of those markers: proveedor, albaran, tienda, ean13,
                ' referencia, nombre, categoria, color, talla.
                dbCommand.CommandText = strSQL
                dbCommand.Parameters.Clear()
                dbCommand.Parameters.AddWithValue("proveedor", TextBoxExt_00.Text)
                dbCommand.Parameters.AddWithValue("albaran", TextBoxExt_01.Text)
                dbCommand.Parameters.AddWithValue("tienda", cbTiendas.Text)
                dbCommand.Parameters.AddWithValue("ean13", StrEan13)
                dbCommand.Parameters.AddWithValue("referencia", If(StrReferencia, ""))
                dbCommand.Parameters.AddWithValue("nombre", If(StrNombre, ""))
                dbCommand.Parameters.AddWithValue("categoria", Categoria)
                dbCommand.Parameters.AddWithValue("color", If(StrColor, ""))
                dbCommand.Parameters.AddWithValue("talla", If(StrTalla, ""))
                dbCommand.ExecuteNonQuery()
                dbCommand.Parameters.Clear()

                '   Añadirlo al TListView
                Dim lista1 As New ListViewItem
                ' The subitems mirror the inserted values in the same order. The literal 1 matches
                ' tipoiva=1, and the category is shown by name through NOMBRE_CATEGORIA rather
                ' than by id.
                lista1 = New ListViewItem(TextBoxExt_00.Text)
                lista1.SubItems.Add(TextBoxExt_01.Text)
                lista1.SubItems.Add(Fecha.Value.Date)
                lista1.SubItems.Add(cbTiendas.Text)
                lista1.SubItems.Add(StrEan13)
                lista1.SubItems.Add(StrReferencia)
                lista1.SubItems.Add(StrNombre)
                lista1.SubItems.Add(Format(Coste, Formato3))
                lista1.SubItems.Add(Format(PVP, Formato3))
                lista1.SubItems.Add(1)
                lista1.SubItems.Add(NOMBRE_CATEGORIA(Categoria))
                lista1.SubItems.Add(cantidad)
                lista1.SubItems.Add(StrColor)
                lista1.SubItems.Add(StrTalla)
                ListView1.Items.Add(lista1)

                Fila = Fila + 1

            Loop
            colorearListView(ListView1)

            Tickets.Cursor = Cursors.Default
            lblProgreso.Text = "Productos preparados correctamente"
            Application.DoEvents()

        Catch excpt As OutOfMemoryException
            MessageBox.Show(excpt.Message & " fila :" & Fila)
        Catch ex As Exception
            MessageBox.Show(ex.Message & " fila :" & Fila)
            Exit Sub

        Finally
            ' Excel is quit only if it was created, so a failure before New Excel.Application
            ' skips this. Finally also runs after the Exit Sub in the Catch.
            If Excel IsNot Nothing Then
                Excel.Quit()
                CerrarCOM(Excel)
            End If
            mLibro = Nothing
            PuntoPartida = Nothing
            Excel = Nothing
            ' Dropping the references and forcing a collection lets the COM wrappers be released,
            ' so the hidden Excel process can end.
            GC.Collect()
            ClearMemory()
            Tickets.Cursor = Cursors.Default
        End Try

    End Sub


    ''' <summary>
    ''' Imports a fixed-width text file with 102 columns per line. Columns hold reference (1-6),
    ''' size (11-15), a one-letter line flag (16), colour name (17-46), name (47-76), cost in cents
    ''' (77-81), price in cents (82-86), EAN (87-99) and quantity (100-102). Unlike the Excel
    ''' import, the category is resolved again for every line.
    ''' </summary>
    Public Sub Guardar_ArticulosESCollection(ByVal rutaFile As String)
        ' Acceso mediante read files ... para evitar que se nos cuelgue Excel


        On Error GoTo llamada
        Dim Coste As Double
        Dim PVP As Double
        Dim cantidad As Double

        Dim TxArticulo As clsCategorias
        Dim Fila_de_referencia As DataRow


        Dim CatHasta As String
        Dim StrEan13 As String
        Dim StrReferencia As String
        Dim StrNombre As String
        Dim StrNombreColor As String
        Dim StrTalla As String
        Dim StrColor As String
        Dim StrCantidad As String
        Dim lineas As Integer
        ' Takes the file name without folder or extension. For C:\datos\lista.txt the last \ is at
        ' 9 and the . at 15, so Mid takes 15-9-1=5 characters from position 10, giving "lista".
        CatHasta = Mid(rutaFile, InStrRev(rutaFile, "\") + 1, InStrRev(rutaFile, ".") - InStrRev(rutaFile, "\") - 1)

        Dim Linea As String
        Dim UltimoID As Integer

        Dim strSQL As String

        ' Encoding.Default reads the file with the system's ANSI code page, so accented names come
        ' through as that code page encodes them.
        For Each Linea In System.IO.File.ReadLines(rutaFile, System.Text.Encoding.Default)


            StrReferencia = Trim(Mid(Linea, 1, 6))
            StrTalla = Trim(Mid(Linea, 11, 5))
            StrColor = Trim(Mid(Linea, 16, 1))
            StrNombreColor = Trim(Mid(Linea, 17, 30))
            StrNombre = Trim(Mid(Linea, 47, 30))
            StrNombre = Replace(StrNombre, Chr(39), "´")
            StrNombre = Replace(StrNombre, Chr(34), "´")
            StrCantidad = Mid(Linea, 77, 5)
            ' Each pass drops the first character of the line, so every later field moves left
            ' with it. The loop ends when the line is back to its 102 columns, so the cost, price,
            ' EAN and quantity are read from their own columns whatever the cost holds.
            While Len(Linea) > 102
                Linea = Microsoft.VisualBasic.Right(Linea, Len(Linea) - 1)
                StrCantidad = Mid(Linea, 77, 5)
            End While

            ' The cents value is divided by 100, formatted, then converted back to Double. For
            ' "01250" this gives 12.5, and the round trip uses the current culture both ways.
            Coste = Format(Integer.Parse(Trim(StrCantidad)) / 100, "#0.#0")

            StrCantidad = Trim(Mid(Linea, 82, 5))
            PVP = Format(Integer.Parse(StrCantidad) / 100, "#0.#0")


            StrEan13 = Trim(Mid(Linea, 87, 13))
            ' A blank quantity field, or a line too short to reach it, gives 0.
            StrCantidad = Trim(Mid(Linea, 100, 3))
            If Trim(StrCantidad) = "" Then
                cantidad = 0
            Else
                cantidad = CInt(StrCantidad)
            End If

            Select Case StrColor
                Case "I"
                    StrColor = "Íntimo"
                Case "B"
                    StrColor = "Baño"
                Case Else
                    If FlagImportacion = "ESCOLLECTION" Then
                        StrColor = "ES Collection"
                    End If
                    If FlagImportacion = "ADDICTED" Then
                        StrColor = "ADDICTED"
                    End If
            End Select

            ' Same lookup-or-create as the Excel import, but parameterised by the name just
            ' chosen. Because it runs on every line, a category created on one line is found by
            ' the next.
            losDATOS = ConsultaConParametro("SELECT * FROM tpv_categorias WHERE nombre= ?", "nombre", StrColor)
            If losDATOS.Tables(0).Rows.Count = 0 Then
                losDATOS = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_categorias")
                Fila_de_referencia = losDATOS.Tables(0).Rows(0)
                If IsDBNull(Fila_de_referencia.Item("MAXIMO")) Then
                    UltimoID = 1
                Else
                    UltimoID = Fila_de_referencia.Item("MAXIMO") + 1
                End If
                losDATOS = Nothing
                TxArticulo = New clsCategorias(UltimoID, StrColor, 1, True)
                TxArticulo.GrabarNuevo()
                TxArticulo = Nothing
            Else
                Fila_de_referencia = losDATOS.Tables(0).Rows(0)
                UltimoID = Fila_de_referencia.Item("id")
            End If

            ' From here StrColor holds the category id as text. That id is what goes into
            ' categoria, while the colour name from the file goes into color.
            StrColor = UltimoID

            lblProgreso.Text = "Preparando producto ... " & StrReferencia & " " & StrNombre
            lineas = lineas + 1
            lblTotales.Text = "Lineas importadas: " & lineas
            Application.DoEvents()

            '   Insertarlo en MySQL ...
            strSQL = "INSERT INTO tpv_albaranes SET proveedor= ?,albaran=?,fecha='" & FechaMySQL(Fecha.Value.Date) & "',tienda=?" & _
             ",ean13=?,referencia=?,nombre=?,coste=" & MySqlNumero(Coste) & ",pvp=" & MySqlNumero(PVP) & ",tipoiva=1,categoria=?,cantidad=" & MySqlNumero(cantidad) & _
             ",color=?,talla=?,descripcion_corta= '',descripcion='',fotos=''"
            ' Same positional ? order as the Excel import. referencia, color and talla are passed
            ' without the empty-string fallback, which is not needed here because Trim(Mid(...))
            ' on a read line returns a string.
            dbCommand.CommandText = strSQL
            dbCommand.Parameters.Clear()
            dbCommand.Parameters.AddWithValue("proveedor", TextBoxExt_00.Text)
            dbCommand.Parameters.AddWithValue("albaran", TextBoxExt_01.Text)
            dbCommand.Parameters.AddWithValue("tienda", cbTiendas.Text)
            dbCommand.Parameters.AddWithValue("ean13", StrEan13)
            dbCommand.Parameters.AddWithValue("referencia", StrReferencia)
            dbCommand.Parameters.AddWithValue("nombre", If(StrNombre, ""))
            dbCommand.Parameters.AddWithValue("categoria", StrColor)
            dbCommand.Parameters.AddWithValue("color", StrNombreColor)
            dbCommand.Parameters.AddWithValue("talla", StrTalla)
            dbCommand.ExecuteNonQuery()
            dbCommand.Parameters.Clear()

            '   Añadirlo al TListView

            Dim lista1 As New ListViewItem
            lista1 = New ListViewItem(TextBoxExt_00.Text)
            lista1.SubItems.Add(TextBoxExt_01.Text)
            lista1.SubItems.Add(Fecha.Value.Date)
            lista1.SubItems.Add(cbTiendas.Text)
            lista1.SubItems.Add(StrEan13)
            lista1.SubItems.Add(StrReferencia)
            lista1.SubItems.Add(StrNombre)
            lista1.SubItems.Add(Format(Coste, Formato3))
            lista1.SubItems.Add(Format(PVP, Formato3))
            lista1.SubItems.Add(1)
            lista1.SubItems.Add(NOMBRE_CATEGORIA(StrColor))
            lista1.SubItems.Add(cantidad)
            lista1.SubItems.Add(StrNombreColor)
            lista1.SubItems.Add(StrTalla)
            ListView1.Items.Add(lista1)

        Next

        colorearListView(ListView1)
        lblProgreso.Text = "Artículos preparados correctamente"
        Application.DoEvents()

        Exit Sub
llamada:
        MsgBox(Err.Description & " " & Err.Number)
    End Sub

    ''' <summary>
    ''' Enter copies the selected note number into TextBoxExt_01 and hides the list. DoEvents lets
    ''' the hide repaint before btnVerAlbaran's click handler runs.
    ''' </summary>
    Private Sub cbAlbaranes_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles cbAlbaranes.KeyPress
        If e.KeyChar = Chr(13) Then
            TextBoxExt_01.Text = cbAlbaranes.SelectedItem
            cbAlbaranes.Visible = False
            Application.DoEvents()
            btnVerAlbaran.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Deletes the delivery note named in TextBoxExt_01 after a first confirmation; an empty box
    ''' does nothing. A second answer decides whether its products are deleted as well. The note's
    ''' rows in tpv_albaranes are deleted whatever that second answer is, and then the form closes
    ''' with FlagReentrada set to 1.
    ''' </summary>
    Private Sub BorrarMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorrarMenuItem1.Click

        Dim Devolver As Integer
        Dim losDATOS As DataSet
        If Not TextBoxExt_01.Text = "" Then
            Devolver = MessageBox.Show("¿Está seguro que desea borrar el albarán " & TextBoxExt_01.Text & "?", "Operación irreversible", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If Devolver = DialogResult.No Then
                Exit Sub
            End If

            Devolver = MessageBox.Show("¿Desea borrar los productos asociados al albarán?" & ControlChars.CrLf & "Si selecciona Sí, se borrarán también los productos disponibles para la venta contenidos en este albarán", "Operación irreversible", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)

            If Devolver = DialogResult.Yes Then
                Dim cuenta As Integer
                ' Lines are selected by note number alone. Each line's product data is removed by
                ' EAN from the attributes and store tables, and from tpv_productos by reference,
                ' name and supplier together.
                losDATOS = ConsultaConParametro("SELECT ean13, referencia, nombre, proveedor FROM tpv_albaranes WHERE albaran= ?", "albaran", TextBoxExt_01.Text)
                cuenta = losDATOS.Tables(0).Rows.Count
                For Each loFila In losDATOS.Tables(0).Rows
                    dbCommand.CommandText = "DELETE FROM tpv_productos_atributos WHERE ean13=?"
                    dbCommand.Parameters.Clear()
                    dbCommand.Parameters.AddWithValue("ean13", loFila("ean13"))
                    dbCommand.ExecuteNonQuery()
                    dbCommand.Parameters.Clear()
                    dbCommand.CommandText = "DELETE FROM tpv_productos_tienda WHERE ean13=?"
                    dbCommand.Parameters.AddWithValue("ean13", loFila("ean13"))
                    dbCommand.ExecuteNonQuery()
                    dbCommand.Parameters.Clear()
                    dbCommand.CommandText = "DELETE FROM tpv_productos WHERE referencia=? AND nombre= ? AND proveedor= ?"
                    dbCommand.Parameters.AddWithValue("referencia", loFila("referencia"))
                    dbCommand.Parameters.AddWithValue("nombre", loFila("nombre"))
                    dbCommand.Parameters.AddWithValue("proveedor", loFila("proveedor"))
                    dbCommand.ExecuteNonQuery()
                    dbCommand.Parameters.Clear()
                    ' Eliminación de la tabla productos
                    lblProgreso.Text = "Borrando producto ..." & loFila("ean13") & "  Faltan " & cuenta
                    cuenta = cuenta - 1
                    Application.DoEvents()
                Next

            End If
            lblProgreso.Text = "Finalizando ..."
            Application.DoEvents()
            dbCommand.CommandText = "DELETE FROM tpv_albaranes WHERE albaran=?"
            dbCommand.Parameters.Clear()
            dbCommand.Parameters.AddWithValue("albaran", TextBoxExt_01.Text)
            dbCommand.ExecuteNonQuery()
            dbCommand.Parameters.Clear()
            FlagReentrada = 1
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Runs a one-parameter query on the shared dbCommand and loads every row into a DataSet with a
    ''' single table. A Nothing value is sent as "". Because it replaces the command text and clears
    ''' the parameters, callers must build their own command after calling it, never before.
    ''' </summary>
    Private Function ConsultaConParametro(ByVal consulta As String, ByVal nombre As String, ByVal valor As Object) As DataSet
        Dim resultado As New DataSet
        Dim tabla As New DataTable
        dbCommand.CommandText = consulta
        dbCommand.Parameters.Clear()
        dbCommand.Parameters.AddWithValue(nombre, If(valor, ""))
        ' The reader is closed by Using before the parameters are cleared, so the shared command
        ' can be reused right after.
        Using lector = dbCommand.ExecuteReader()
            tabla.Load(lector)
        End Using
        dbCommand.Parameters.Clear()
        resultado.Tables.Add(tabla)
        Return resultado
    End Function

End Class
