' Reads a product spreadsheet through Excel automation and turns each data row into a
' delivery-note line. For each row it finds the category by name, creating it if absent, inserts
' the row into tpv_albaranes through the shared dbCommand, and adds a matching item to ListView1.
' Supplier, note number, date and shop come from the form's controls, so these must be filled in
' before the import runs. In Finally, Excel is quit and its COM objects are released, whether or
' not an error occurred.
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.FileIO
Imports MySql.Data.MySqlClient

Partial Public Class EntradaAlbaranes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the workbook at rutaFile and reads only its first worksheet.
    ''' </summary>
    Public Sub Guardar_ArticulosExcelPS(ByVal rutaFile As String)

        Dim XLAplication As Microsoft.Office.Interop.Excel.Application
        Dim xlWBook As Microsoft.Office.Interop.Excel.Workbook
        Dim xlWSheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim cont As Integer

        Try

            XLAplication = New Microsoft.Office.Interop.Excel.Application
            XLAplication.Visible = False
            xlWBook = XLAplication.Workbooks.Open(rutaFile)
            xlWSheet = xlWBook.Worksheets.Item(1)

            Tickets.Cursor = Cursors.WaitCursor

            Dim Pos As Integer = 1
            ' Row 1 is skipped as a header. cont is also reported in the error messages, so it
            ' names the row that failed.
            cont = 2
            Dim ean13 As String
            Dim numero As Double

            Dim sql As String

            Dim id_categoria As Integer
            Dim id_cat As String
            Dim _dataRow As DataRow

            Dim ref As String
            Dim desc_corta As String
            Dim desc_larga As String
            Dim titulo As String
            Dim meta_titulo As String
            Dim meta_desc As String
            Dim etiqueta As String
            Dim img As String


            Dim nombre As String

            Dim categoria As clsCategorias

            Dim talla As String
            Dim color As String
            Dim coste As Double
            Dim pvp As Double

            ' The loop stops at the first row whose name cell in column 2 is empty, so rows after
            ' a gap are never read.
            While Not IsNothing(xlWSheet.Cells(cont, 2).value)

                ref = xlWSheet.Cells(cont, 1).value
                color = xlWSheet.Cells(cont, 7).value
                talla = xlWSheet.Cells(cont, 8).value
                nombre = xlWSheet.Cells(cont, 2).value

                ' Single and double quotes in the name are both replaced with an acute accent.
                nombre = Replace(nombre, "'", "´")
                nombre = Replace(nombre, Chr(34), "´")

                ' A blank EAN cell in column 9 gets a code from GenerarCodigoBarras, built from
                ' the pattern passed to it.
                If Trim(xlWSheet.Cells(cont, 9).value) = "" Then
                    ean13 = GenerarCodigoBarras("HHmmssfffffff")
                Else
                    ean13 = xlWSheet.Cells(cont, 9).value
                End If


                numero = xlWSheet.Cells(cont, 6).value

                ' A non-numeric cost becomes 0. The price below has no such check, so a
                ' non-numeric price throws and ends the import at that row.
                If IsNumeric(xlWSheet.Cells(cont, 3).value) Then
                    coste = Double.Parse(xlWSheet.Cells(cont, 3).value)
                Else
                    coste = 0
                End If

                ' The price is rounded through Formato2 and then stored back as a Double.
                pvp = Format(Double.Parse(xlWSheet.Cells(cont, 4).value), Formato2)

                ' The category name from column 5 is embedded in the query, with backslashes and
                ' single quotes doubled. For example, O'Neil becomes O''Neil.
                losDATOS = DATOS_TABLA("SELECT * FROM tpv_categorias WHERE nombre= '" & Replace(Replace("" & xlWSheet.Cells(cont, 5).value, "\", "\\"), "'", "''") & "'")

                If losDATOS.Tables(0).Rows.Count = 0 Then

                    ' With no matching name, the new id is MAX(id)+1: 14 becomes 15. MAX is NULL
                    ' on an empty table, which gives id 1.
                    losDATOS = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_categorias")
                    _dataRow = losDATOS.Tables(0).Rows(0)

                    If IsDBNull(_dataRow.Item("MAXIMO")) Then
                        id_categoria = 1
                    Else
                        id_categoria = _dataRow.Item("MAXIMO") + 1
                    End If

                    losDATOS = Nothing

                    ' The category is saved under the raw cell text, so later rows with the same
                    ' name find it instead of creating a duplicate.
                    categoria = New clsCategorias(id_categoria, xlWSheet.Cells(cont, 5).value, 1, True)
                    categoria.GrabarNuevo()

                    categoria = Nothing

                Else

                    _dataRow = losDATOS.Tables(0).Rows(0)
                    id_categoria = _dataRow.Item("id")

                End If

                id_cat = id_categoria

                titulo = "" & xlWSheet.Cells(cont, 10).value

                ' The title is cut to its first 70 characters.
                If Len(titulo) > 70 Then
                    titulo = Strings.Left(titulo, 70)
                End If

                desc_corta = "" & xlWSheet.Cells(cont, 11).value
                desc_larga = "" & xlWSheet.Cells(cont, 12).value
                etiqueta = "" & xlWSheet.Cells(cont, 13).value
                meta_titulo = "" & xlWSheet.Cells(cont, 14).value
                meta_desc = "" & xlWSheet.Cells(cont, 15).value
                img = "" & xlWSheet.Cells(cont, 16).value
                ' A name that doesn't end in jpg (any case) is cut just after its last "jpg". For
                ' example, "a.jpg?v=2" becomes "a.jpg". A name with no "jpg" at all is kept as is.
                If UCase(Strings.Right(img, 3)) <> "JPG" Then 'nombrefichero
                    Dim posimagenes As Integer

                    Dim _img As String = LCase(img)

                    posimagenes = InStrRev(_img, "jpg")

                    If posimagenes > 0 Then
                        img = Mid(img, 1, posimagenes + 2)
                    End If
                End If

                lblProgreso.Text = "Preparando producto ... " & ref & " " & nombre
                ' DoEvents lets the progress label repaint during the long loop.
                Application.DoEvents()

                ' Date, cost, price, quantity, category and tax type 1 are concatenated into the
                ' text. The other values go through ? markers, and the AddWithValue calls below
                ' follow the same order as those markers.
                sql = "INSERT INTO tpv_albaranes SET proveedor= ?," &
                    "albaran=?," &
                    "fecha='" & FechaMySQL(Fecha.Value.Date) & "'," &
                    "tienda=?," &
                    "ean13=?,referencia=?,nombre=?," &
                    "coste=" & MySqlNumero(coste) & "," &
                    "pvp=" & MySqlNumero(pvp) & "," &
                    "tipoiva=" & 1 & ",categoria='" & id_cat & "'," &
                    "cantidad=" & MySqlNumero(numero) & "," &
                    "color=?,talla=?," &
                    "titulo=?," &
                    "descripcion_corta=?," &
                    "descripcion=?," &
                    "etiquetas=?," &
                    "meta_titulo=?," &
                    "meta_descripcion=?," &
                    "fotos=?"

                dbCommand.CommandText = sql
                dbCommand.Parameters.Clear()
                dbCommand.Parameters.AddWithValue("@proveedor", TextBoxExt_00.Text)
                dbCommand.Parameters.AddWithValue("@albaran", TextBoxExt_01.Text)
                dbCommand.Parameters.AddWithValue("@tienda", cbTiendas.Text)
                ' If(x, "") turns Nothing from empty cells into an empty string.
                dbCommand.Parameters.AddWithValue("@ean13", If(ean13, ""))
                dbCommand.Parameters.AddWithValue("@referencia", If(ref, ""))
                dbCommand.Parameters.AddWithValue("@nombre", If(nombre, ""))
                dbCommand.Parameters.AddWithValue("@color", If(color, ""))
                dbCommand.Parameters.AddWithValue("@talla", If(talla, ""))
                dbCommand.Parameters.AddWithValue("@titulo", titulo)
                dbCommand.Parameters.AddWithValue("@descripcion_corta", desc_corta)
                dbCommand.Parameters.AddWithValue("@descripcion", desc_larga)
                dbCommand.Parameters.AddWithValue("@etiquetas", etiqueta)
                dbCommand.Parameters.AddWithValue("@meta_titulo", meta_titulo)
                dbCommand.Parameters.AddWithValue("@meta_descripcion", meta_desc)
                dbCommand.Parameters.AddWithValue("@fotos", img)
                dbCommand.ExecuteNonQuery()
                ' Clearing after execution keeps the parameters from staying on the shared
                ' command.
                dbCommand.Parameters.Clear()

                Dim lvwitem As New ListViewItem

                lvwitem = New ListViewItem(TextBoxExt_00.Text)

                lvwitem.SubItems.Add(TextBoxExt_01.Text)
                lvwitem.SubItems.Add(Fecha.Value.Date)
                lvwitem.SubItems.Add(cbTiendas.Text)
                lvwitem.SubItems.Add(ean13)
                lvwitem.SubItems.Add(ref)
                lvwitem.SubItems.Add(nombre)
                lvwitem.SubItems.Add(Format(coste, Formato3))
                lvwitem.SubItems.Add(Format(pvp, Formato3))
                ' The fixed 1 matches tipoiva=1 in the insert.
                lvwitem.SubItems.Add(1)
                ' NOMBRE_CATEGORIA is given the category id as text.
                lvwitem.SubItems.Add(NOMBRE_CATEGORIA(id_cat))
                lvwitem.SubItems.Add(numero)
                lvwitem.SubItems.Add(color)
                lvwitem.SubItems.Add(talla)
                lvwitem.SubItems.Add(titulo)
                lvwitem.SubItems.Add(desc_corta)
                lvwitem.SubItems.Add(desc_larga)
                lvwitem.SubItems.Add(etiqueta)
                lvwitem.SubItems.Add(meta_titulo)
                lvwitem.SubItems.Add(meta_desc)
                lvwitem.SubItems.Add(img)


                ListView1.Items.Add(lvwitem)

                cont = cont + 1

            End While

            ' colorearListView runs once, after all rows have been added.
            colorearListView(ListView1)

            Tickets.Cursor = Cursors.Default
            lblProgreso.Text = "Productos preparados correctamente"
            Application.DoEvents()

        Catch ex As System.OutOfMemoryException
            ' Both handlers show the message together with the row number where processing
            ' stopped.
            MessageBox.Show(ex.Message & " fila :" & cont)
        Catch ex As Exception
            MessageBox.Show(ex.Message & " fila :" & cont)
        Finally
            ' Excel is quit and released, and collection is forced, so the hidden Excel process is
            ' not left running after success or failure.
            If XLAplication IsNot Nothing Then XLAplication.Quit()
            CerrarCOM(XLAplication)
            xlWBook = Nothing
            xlWSheet = Nothing
            XLAplication = Nothing
            GC.Collect()
            ClearMemory()
            Tickets.Cursor = Cursors.Default
        End Try

    End Sub

End Class
