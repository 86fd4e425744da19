' Reads product rows from the first worksheet of an Excel workbook and turns each row into an
' insert into tpv_albaranes. Each row is also shown as a line in ListView1. Missing categories and
' brands are created along the way. The header row is skipped, and reading stops at the first row
' whose column 2 is empty. Header values for supplier, delivery note, date and shop come from the
' form controls. The Excel instance is always released in the Finally block, even when a row
' fails.
Imports Microsoft.Office.Interop
Imports MySql.Data.MySqlClient

Partial Public Class EntradaAlbaranes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Columns used per row are 1 reference, 2 name, 3 cost, 4 retail price, 5 category name, 6
    ''' quantity, 7 colour, 8 size, 9 barcode and 12 brand name.
    ''' </summary>
    Sub Guardar_ArticulosExcelSIN(rutaFile As String)
        Dim UnCat As clsCategorias
        Dim UnaMarca As clsMarcas
        Dim nvacero, FilaIni As Integer
        Dim SQL As String
        Dim NoVa As String
        Dim Dr As DataRow
        Dim xlApp As Excel.Application
        Dim xlLibro As Excel.Workbook
        Dim xlHoja As Excel.Worksheet

        Try
            Dim eanstr As String

            xlApp = New Excel.Application
            xlApp.Visible = False
            xlLibro = xlApp.Workbooks.Open(rutaFile)
            xlHoja = xlLibro.Worksheets(1)

            Tickets.Cursor = Cursors.WaitCursor
            Dim nuevacat As Double
            Dim mimax As Integer
            Dim nommarca, categ As String
            Dim mipvp, micoste As Double
            Dim nvacategoria, nvaref, nvanombre, nvacolor, nvatalla As String

            Dim marca As Integer

            ' mimax is given a value here but is not read again in this method.
            mimax = 1

            FilaIni = 2
            Do While IsNothing(xlHoja.Cells(FilaIni, 2).value) = False
                nvaref = CStr(xlHoja.Cells(FilaIni, 1).value)
                nvacolor = CStr(xlHoja.Cells(FilaIni, 7).value)
                nvatalla = CStr(xlHoja.Cells(FilaIni, 8).value)
                nvanombre = CStr(xlHoja.Cells(FilaIni, 2).value)
                ' Both single and double quotes in the name become ´, the same replacement applied
                ' to the category and brand names.
                nvanombre = Replace(nvanombre, "'", "´")
                nvanombre = Replace(nvanombre, """", "´")
                ' A blank column 9 makes GenerarCodigoBarras supply the barcode from the pattern
                ' passed to it. Otherwise the cell text is used as is.
                If Trim(CStr(xlHoja.Cells(FilaIni, 9).value)) = "" Then
                    eanstr = GenerarCodigoBarras("HHmmssfffffff")
                Else
                    eanstr = CStr(xlHoja.Cells(FilaIni, 9).value)
                End If

                ' Column 6 is read into nuevacat, which is later bound to @cantidad, so it holds
                ' the quantity and not a category.
                nuevacat = xlHoja.Cells(FilaIni, 6).value

                ' Non-numeric cost or price cells fall back to 0 instead of stopping the import.
                If IsNumeric(xlHoja.Cells(FilaIni, 3).value) Then
                    micoste = Double.Parse(xlHoja.Cells(FilaIni, 3).value)
                Else
                    micoste = 0
                End If
                If IsNumeric(xlHoja.Cells(FilaIni, 4).value) Then
                    mipvp = Format(Double.Parse(xlHoja.Cells(FilaIni, 4).value), Formato2)
                Else
                    mipvp = 0
                End If

                categ = Replace(CStr(xlHoja.Cells(FilaIni, 5).value), "'", "´")
                ' Category lookup is by exact name. When none matches, the new id is MAX(id)+1, or
                ' 1 on an empty table. For example, a highest id of 14 gives the new category id
                ' 15.
                losDATOS = DATOS_TABLA("SELECT * FROM tpv_categorias WHERE nombre= '" & MySqlHelper.EscapeString(categ) & "'")
                If losDATOS.Tables(0).Rows.Count = 0 Then
                    losDATOS = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_categorias")
                    Dr = losDATOS.Tables(0).Rows(0)
                    If IsDBNull(Dr("MAXIMO")) Then
                        nvacero = 1
                    Else
                        nvacero = Dr("MAXIMO") + 1
                    End If
                    losDATOS = Nothing
                    UnCat = New clsCategorias(nvacero, categ, 1, True)
                    UnCat.GrabarNuevo()
                    UnCat = Nothing
                Else
                    Dr = losDATOS.Tables(0).Rows(0)
                    nvacero = Dr("id")
                End If
                ' nvacategoria must be captured here, because nvacero is reused for the brand id
                ' just below.
                nvacategoria = CStr(nvacero)
                nommarca = Replace(CStr(xlHoja.Cells(FilaIni, 12).value), "'", "´")
                NoVa = nommarca
                ' Brands follow the same find-or-create rule as categories, keyed on the column 12
                ' name. NoVa keeps that name for the last list column.
                losDATOS = DATOS_TABLA("SELECT * FROM tpv_marcas WHERE nombre= '" & MySqlHelper.EscapeString(nommarca) & "'")
                If losDATOS.Tables(0).Rows.Count = 0 Then
                    losDATOS = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_marcas")
                    Dr = losDATOS.Tables(0).Rows(0)
                    If IsDBNull(Dr("MAXIMO")) Then
                        nvacero = 1
                    Else
                        nvacero = Dr("MAXIMO") + 1
                    End If
                    losDATOS = Nothing
                    UnaMarca = New clsMarcas(nvacero, nommarca, True)
                    UnaMarca.GrabarNuevo()
                    UnaMarca = Nothing
                Else
                    Dr = losDATOS.Tables(0).Rows(0)
                    nvacero = Dr("id")
                End If
                marca = nvacero

                ' FilaIni starts at 2, so after the second sheet row the label reads "1 productos
                ' añadidos".
                lblTotales.Text = (FilaIni - 1) & " productos añadidos"
                lblProgreso.Text = "Preparando producto ... " & nvaref & " " & nvanombre
                ' DoEvents lets the labels repaint during a long import. It also lets other UI
                ' events run while the loop is active.
                Application.DoEvents()
                SQL = "INSERT INTO tpv_albaranes SET proveedor= ?,albaran=?,fecha=?,tienda=?,ean13=?,referencia=?,nombre=?,coste=?,pvp=?,tipoiva=1,categoria=?,cantidad=?,color=?,talla=?,descripcion_corta= '',descripcion='',fotos='',marca=?"

                ' Parameters are added in the same order as the ? markers in the statement.
                ' Adding, removing or moving a field means changing both in step.
                dbCommand.CommandText = SQL
                dbCommand.Parameters.Clear()
                AgregarParametro("@proveedor", TextBoxExt_00.Text)
                AgregarParametro("@albaran", TextBoxExt_01.Text)
                AgregarParametro("@fecha", FechaMySQL(Fecha.Value.Date))
                AgregarParametro("@tienda", cbTiendas.Text)
                AgregarParametro("@ean13", eanstr)
                AgregarParametro("@referencia", nvaref)
                AgregarParametro("@nombre", nvanombre)
                AgregarParametro("@coste", micoste)
                AgregarParametro("@pvp", mipvp)
                AgregarParametro("@categoria", nvacategoria)
                AgregarParametro("@cantidad", nuevacat)
                AgregarParametro("@color", nvacolor)
                AgregarParametro("@talla", nvatalla)
                AgregarParametro("@marca", marca)
                dbCommand.ExecuteNonQuery()
                dbCommand.Parameters.Clear()

                ' Subitems mirror the inserted fields. Tax type is fixed at 1 to match tipoiva=1,
                ' and the category is shown by name. Eleven empty columns come next, then the
                ' brand name.
                Dim Item As New ListViewItem
                Item = New ListViewItem(TextBoxExt_00.Text)
                Item.SubItems.Add(TextBoxExt_01.Text)
                Item.SubItems.Add(Fecha.Value.Date)
                Item.SubItems.Add(cbTiendas.Text)
                Item.SubItems.Add(eanstr)
                Item.SubItems.Add(nvaref)
                Item.SubItems.Add(nvanombre)
                Item.SubItems.Add(Format(micoste, Formato3))
                Item.SubItems.Add(Format(mipvp, Formato3))
                Item.SubItems.Add(1)
                Item.SubItems.Add(NOMBRE_CATEGORIA(nvacategoria))
                Item.SubItems.Add(nuevacat)
                Item.SubItems.Add(nvacolor)
                Item.SubItems.Add(nvatalla)
                Item.SubItems.Add("")
                Item.SubItems.Add("")
                Item.SubItems.Add("")
                Item.SubItems.Add("")
                Item.SubItems.Add("")
                Item.SubItems.Add("")
                Item.SubItems.Add("")
                Item.SubItems.Add("")
                Item.SubItems.Add("")
                Item.SubItems.Add("")
                Item.SubItems.Add("")
                Item.SubItems.Add(NoVa)

                Me.ListView1.Items.Add(Item)

                FilaIni = FilaIni + 1
            Loop
            colorearListView(ListView1)
            Tickets.Cursor = Cursors.Default

            lblProgreso.Text = "Productos preparados correctamente"
            Application.DoEvents()

        Catch ex As OutOfMemoryException
            MessageBox.Show(ex.Message & " fila :" & FilaIni)
        Catch ex As Exception
            MessageBox.Show(ex.Message & " fila :" & FilaIni)
        Finally
            ' Quit and the COM release run even after an error, so no hidden Excel process is left
            ' behind. The cursor is reset here as well.
            If xlApp IsNot Nothing Then xlApp.Quit()
            CerrarCOM(xlApp)
            xlLibro = Nothing
            xlHoja = Nothing
            xlApp = Nothing
            GC.Collect()
            ClearMemory()
            Tickets.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Builds a parameter from the shared dbCommand and appends it. Call order therefore decides
    ''' its position in the collection.
    ''' </summary>
    Private Sub AgregarParametro(nombre As String, valor As Object)
        Dim prm = dbCommand.CreateParameter()
        prm.ParameterName = nombre
        prm.Value = valor
        dbCommand.Parameters.Add(prm)
    End Sub
End Class
