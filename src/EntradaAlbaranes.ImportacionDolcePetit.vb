' Imports a supplier's Excel product sheet into tpv_albaranes, with one INSERT per spreadsheet
' row, and shows each inserted row in ListView1. Both methods open the first worksheet in a hidden
' Excel instance and walk it from row 6. For each row they find or create a tpv_categorias entry
' from column 17, then bind the form fields (supplier, note number, date, shop) and the row's
' cells to the shared dbCommand. They differ only in how the PVP is obtained:
' Guardar_ArticulosDolcePetit computes it from column 27 and a percentage the user types in, while
' Guardar_ArticulosDolcePetitPVP reads it from column 23. Any exception stops the import, reports
' the current row, and still closes Excel in Finally.
Imports MySql.Data.MySqlClient

Imports Microsoft.Office.Interop

Imports VB = Microsoft.VisualBasic

Partial Public Class EntradaAlbaranes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Imports the sheet with the PVP derived from the sheet price plus a markup percentage asked
    ''' for before Excel is opened.
    ''' </summary>
    Public Sub Guardar_ArticulosDolcePetit(ByVal rutaFile As String)
        Dim xApp As Excel.Application
        Dim xBook As Excel.Workbook
        Dim xHoja As Excel.Worksheet
        Dim elREG As System.Data.DataRow
        Dim fila, j, Columna As Integer

        Dim elPRECIO As Double
        Dim laREFERENCIAPROVEEDOR As String
        Dim lEAN13 As String
        Dim laDESCRIPCION As String
        Dim elCOSTE As Double
        Dim elPVP As Double
        Dim laCATEGORIA As String
        Dim elCOLOR As String
        Dim laTALLA As String

        Dim incremento As String
        Dim elINCREMENTO As Integer

        Try
            incremento = InputBox("Introduzca el incremento del PVP sobre el precio de coste." & vbCrLf & _
                                  "Este incremento se aplicará sobre el coste SIN IVA, y será el PVP final" & vbCrLf & vbCrLf & _
                                  "Ej.:" & vbCrLf & "Coste= 20 €" & vbCrLf & "Incremento= 100" & vbCrLf & "PVP= (20 + (100 %))" & vbCrLf & "PVP= (20 + 20)= 40 €", "Cálculo del PVP", "100")
            ' Cancelling the InputBox returns an empty string, which fails IsNumeric and exits
            ' here. A value such as 12.5 passes IsNumeric, but Integer.Parse then throws, which
            ' lands in the general Catch with fila still 0.
            If Not IsNumeric(incremento) Then
                MessageBox.Show("Debe introducir un número", "Error", _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            elINCREMENTO = Integer.Parse(incremento)

            ' Finally quits Excel only when xApp is not Nothing, so everything opened from here on
            ' is released even if opening the workbook fails.
            xApp = New Excel.Application
            xApp.Visible = False
            xBook = xApp.Workbooks.Open(rutaFile)
            xHoja = xBook.Worksheets(1)

            Tickets.Cursor = Cursors.WaitCursor
            Columna = 1
            ' Data starts at sheet row 6, and j counts every visited row, blank ones included,
            ' capping the loop at 60000.
            fila = 6
            j = 1

            Do
                ' A blank column 7 marks a gap: a single blank row is skipped, while two blank
                ' rows in a row end the import. For example, with row 10 blank and row 11 filled,
                ' row 10 is skipped; with rows 12 and 13 both blank, the import stops at row 12.
                If Convert.ToString(xHoja.Cells(fila, 7).value) = "" Then
                    If Convert.ToString(xHoja.Cells(fila + 1, 7).value) <> "" Then
                        GoTo siguiente
                    Else
                        GoTo fin
                    End If
                End If

                ' The reference is columns 3 and 5 joined with no separator.
                laREFERENCIAPROVEEDOR = xHoja.Cells(fila, 3).value & xHoja.Cells(fila, 5).value
                elCOLOR = xHoja.Cells(fila, 7).value
                laTALLA = xHoja.Cells(fila, 10).value

                Dim Category As Integer

                ' Looks up the category by its column 17 text. Backslashes and single quotes are
                ' escaped because the name is spliced into the SQL text rather than passed as a
                ' parameter.
                losDATOS = DATOS_TABLA("SELECT * FROM tpv_categorias WHERE nombre= '" & Replace(Replace(xHoja.Cells(fila, 17).value, "\", "\\"), "'", "''") & "'")
                If losDATOS.Tables(0).Rows.Count = 0 Then
                    ' la categoría no existe, la creamos
                    losDATOS = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_categorias")
                    elREG = losDATOS.Tables(0).Rows(0)
                    ' An empty table gives a NULL MAX(id), so the first category gets id 1;
                    ' otherwise the new id is MAX + 1, so MAX 14 gives 15.
                    If IsDBNull(elREG("MAXIMO")) Then
                        Category = 1
                    Else
                        Category = elREG("MAXIMO") + 1
                    End If

                    losDATOS = Nothing
                    ' The category is saved under the same raw column 17 text the lookup searched
                    ' for, so later rows with that name find it instead of creating another.
                    Dim objNew As clsCategorias = New clsCategorias(Category, xHoja.Cells(fila, 17).value, 1, True)
                    objNew.GrabarNuevo()
                    objNew = Nothing
                Else
                    elREG = losDATOS.Tables(0).Rows(0)
                    Category = elREG("id")
                End If

                ' The category id travels on as a string, both into the INSERT and into
                ' NOMBRE_CATEGORIA.
                laCATEGORIA = CStr(Category)

                laDESCRIPCION = xHoja.Cells(fila, 14).value
                ' Single and double quotes in the description both become an acute accent.
                laDESCRIPCION = Replace(laDESCRIPCION, "'", "´")
                laDESCRIPCION = Replace(laDESCRIPCION, """", "´")

                lEAN13 = xHoja.Cells(fila, 12).value
                elCOSTE = xHoja.Cells(fila, 25).value

                ' Double.Parse throws on a blank or non-numeric price cell, which ends the import
                ' at that row.
                elPRECIO = Double.Parse(xHoja.Cells(fila, 27).value)
                ' Applies the markup to the column 27 price: 20 with incremento 100 gives 20 + 20
                ' × 1 = 40. Format returns text, which is converted back to Double.
                elPVP = Format(elPRECIO + (elPRECIO * (elINCREMENTO / 100)), Formato2)
                ' para que siempre acabe en ,99
                elPVP = Math.Truncate(elPVP) + 0.99

                lblProgreso.Text = "Preparando producto ... " & laREFERENCIAPROVEEDOR & " " & laDESCRIPCION
                ' DoEvents lets the progress label repaint during the long loop.
                Application.DoEvents()

                ' tipoiva, descripcion_corta, descripcion and fotos are fixed literals; the other
                ' thirteen columns come from ? placeholders.
                Dim eltxtINSERT As String = "" & _
                    "INSERT INTO tpv_albaranes SET " & _
                    "proveedor= ?," & _
                    "albaran=?," & _
                    "fecha=?," & _
                    "tienda=?," & _
                    "ean13=?," & _
                    "referencia=?," & _
                    "nombre=?," & _
                    "coste=?," & _
                    "pvp=?," & _
                    "tipoiva=1," & _
                    "categoria=?," & _
                    "cantidad=?," & _
                    "color=?," & _
                    "talla=?," & _
                    "descripcion_corta= ''," & _
                    "descripcion=''," & _
                    "fotos=''"

                ' dbCommand is shared form state, so clearing it first drops parameters left by
                ' earlier commands. The AddWithValue calls follow the placeholder order and must
                ' stay aligned with it. The column 27 price goes to coste, the PVP to pvp, and the
                ' column 25 value to cantidad.
                With dbCommand
                    .CommandText = eltxtINSERT
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@proveedor", TextBoxExt_00.Text)
                    .Parameters.AddWithValue("@albaran", TextBoxExt_01.Text)
                    .Parameters.AddWithValue("@fecha", FechaMySQL(Fecha.Value.Date))
                    .Parameters.AddWithValue("@tienda", cbTiendas.Text)
                    .Parameters.AddWithValue("@ean13", lEAN13)
                    .Parameters.AddWithValue("@referencia", laREFERENCIAPROVEEDOR)
                    .Parameters.AddWithValue("@nombre", laDESCRIPCION)
                    .Parameters.AddWithValue("@coste", MySqlNumero(elPRECIO))
                    .Parameters.AddWithValue("@pvp", MySqlNumero(elPVP))
                    .Parameters.AddWithValue("@categoria", laCATEGORIA)
                    .Parameters.AddWithValue("@cantidad", MySqlNumero(elCOSTE))
                    .Parameters.AddWithValue("@color", elCOLOR)
                    .Parameters.AddWithValue("@talla", laTALLA)
                    .ExecuteNonQuery()
                    .Parameters.Clear()
                End With

                ' The display row mirrors the inserted values, with a literal 1 after the PVP and
                ' the column 25 value after the category name.
                Dim Lista As ListViewItem = New ListViewItem()
                Lista = New ListViewItem(TextBoxExt_00.Text)
                Lista.SubItems.Add(TextBoxExt_01.Text)
                Lista.SubItems.Add(Fecha.Value.Date)
                Lista.SubItems.Add(cbTiendas.Text)
                Lista.SubItems.Add(lEAN13)
                Lista.SubItems.Add(laREFERENCIAPROVEEDOR)
                Lista.SubItems.Add(laDESCRIPCION)
                Lista.SubItems.Add(Format(elPRECIO, Formato3))
                Lista.SubItems.Add(Format(elPVP, Formato3))
                Lista.SubItems.Add(1)
                Lista.SubItems.Add(NOMBRE_CATEGORIA(laCATEGORIA))
                Lista.SubItems.Add(elCOSTE)
                Lista.SubItems.Add(elCOLOR)
                Lista.SubItems.Add(laTALLA)
                ListView1.Items.Add(Lista)
' Skipped blank rows land here too, so they still advance fila and count toward the 60000 limit.
siguiente:
                fila = fila + 1
                j = j + 1
            Loop While j <= 60000

            ' Reached only when the loop runs to 60000 rows; the GoTo fin exit jumps past this
            ' call.
            colorearListView(ListView1)
fin:
            Tickets.Cursor = Cursors.Default

            lblProgreso.Text = "Productos preparados correctamente"
            Application.DoEvents()

        Catch excepcionOOM As OutOfMemoryException
            ' Both handlers append the current sheet row to the message, which points to the row
            ' in the file where the import stopped.
            MessageBox.Show(excepcionOOM.Message & " fila :" & fila)
        Catch excepcion As Exception
            MessageBox.Show(excepcion.Message & " fila :" & fila)
        Finally
            ' Runs after success, an error or an early exit. Quit closes the hidden instance and
            ' CerrarCOM is given xApp, then the references are cleared and a collection is forced.
            If xApp IsNot Nothing Then
                xApp.Quit()
                CerrarCOM(xApp)
            End If
            xBook = Nothing
            xHoja = Nothing
            xApp = Nothing
            GC.Collect()
            ClearMemory()
            Tickets.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Same import as above, except the PVP is read as-is from column 23 instead of being computed,
    ''' so no markup prompt is shown.
    ''' </summary>
    Public Sub Guardar_ArticulosDolcePetitPVP(ByVal rutaFile As String)
        Dim xApp As Excel.Application
        Dim xBook As Excel.Workbook
        Dim xHoja As Excel.Worksheet
        Dim elREG As System.Data.DataRow
        Dim fila, j As Integer

        Dim laREFERENCIAPROVEEDOR As String
        Dim lEAN13 As String
        Dim laDESCRIPCION As String
        Dim elCOSTE As Double
        Dim elPVP As Double
        Dim laCATEGORIA As String
        Dim elCOLOR As String
        Dim laTALLA As String

        Try
            xApp = New Excel.Application
            xApp.Visible = False
            xBook = xApp.Workbooks.Open(rutaFile)
            xHoja = xBook.Worksheets(1)

            Tickets.Cursor = Cursors.WaitCursor
            ' Starts at row 6, with j counting every visited row up to 60000.
            fila = 6
            j = 1

            Do
                ' Same gap rule as above: one blank column 7 row is skipped, two consecutive
                ' blanks stop the import.
                If Convert.ToString(xHoja.Cells(fila, 7).value) = "" Then
                    If Convert.ToString(xHoja.Cells(fila + 1, 7).value) <> "" Then
                        GoTo siguiente
                    Else
                        GoTo fin
                    End If
                End If

                laREFERENCIAPROVEEDOR = xHoja.Cells(fila, 3).value & xHoja.Cells(fila, 5).value
                elCOLOR = xHoja.Cells(fila, 7).value
                laTALLA = xHoja.Cells(fila, 10).value

                Dim Category As Integer

                ' The name is escaped for backslashes and single quotes because it is spliced
                ' directly into the SQL text.
                losDATOS = DATOS_TABLA("SELECT * FROM tpv_categorias WHERE nombre= '" & Replace(Replace(xHoja.Cells(fila, 17).value, "\", "\\"), "'", "''") & "'")
                If losDATOS.Tables(0).Rows.Count = 0 Then
                    ' la categoría no existe, la creamos
                    losDATOS = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_categorias")
                    elREG = losDATOS.Tables(0).Rows(0)
                    ' A NULL MAX(id) means the table is empty, so the new category starts at 1;
                    ' otherwise it is MAX + 1.
                    If IsDBNull(elREG("MAXIMO")) Then
                        Category = 1
                    Else
                        Category = elREG("MAXIMO") + 1
                    End If

                    losDATOS = Nothing
                    ' Saved under the same column 17 text that was searched, so later rows reuse
                    ' this category.
                    Dim objNew As clsCategorias = New clsCategorias(Category, xHoja.Cells(fila, 17).value, 1, True)
                    objNew.GrabarNuevo()
                    objNew = Nothing
                Else
                    elREG = losDATOS.Tables(0).Rows(0)
                    Category = elREG("id")
                End If

                laCATEGORIA = CStr(Category)

                laDESCRIPCION = xHoja.Cells(fila, 14).value
                laDESCRIPCION = Replace(laDESCRIPCION, "'", "´")
                ' Quotes of both kinds in the description become an acute accent.
                laDESCRIPCION = Replace(laDESCRIPCION, """", "´")

                lEAN13 = xHoja.Cells(fila, 12).value
                elCOSTE = xHoja.Cells(fila, 25).value
                Dim elPRECIO As Double
                ' Both price cells go through Double.Parse, so a blank or non-numeric cell in
                ' column 27 or 23 throws and stops the import at that row.
                elPRECIO = Double.Parse(xHoja.Cells(fila, 27).value)
                elPVP = Double.Parse(xHoja.Cells(fila, 23).value)

                lblProgreso.Text = "Preparando producto ... " & laREFERENCIAPROVEEDOR & " " & laDESCRIPCION
                Application.DoEvents()

                Dim eltxtINSERT As String = "" & _
                    "INSERT INTO tpv_albaranes SET " & _
                    "proveedor= ?," & _
                    "albaran=?," & _
                    "fecha=?," & _
                    "tienda=?," & _
                    "ean13=?," & _
                    "referencia=?," & _
                    "nombre=?," & _
                    "coste=?," & _
                    "pvp=?," & _
                    "tipoiva=1," & _
                    "categoria=?," & _
                    "cantidad=?," & _
                    "color=?," & _
                    "talla=?," & _
                    "descripcion_corta= ''," & _
                    "descripcion=''," & _
                    "fotos=''"

                ' Clears the shared command's parameters before binding, keeping the AddWithValue
                ' order aligned with the placeholders. coste takes the column 27 price, pvp the
                ' column 23 value, and cantidad column 25.
                With dbCommand
                    .CommandText = eltxtINSERT
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@proveedor", TextBoxExt_00.Text)
                    .Parameters.AddWithValue("@albaran", TextBoxExt_01.Text)
                    .Parameters.AddWithValue("@fecha", FechaMySQL(Fecha.Value.Date))
                    .Parameters.AddWithValue("@tienda", cbTiendas.Text)
                    .Parameters.AddWithValue("@ean13", lEAN13)
                    .Parameters.AddWithValue("@referencia", laREFERENCIAPROVEEDOR)
                    .Parameters.AddWithValue("@nombre", laDESCRIPCION)
                    .Parameters.AddWithValue("@coste", MySqlNumero(elPRECIO))
                    .Parameters.AddWithValue("@pvp", MySqlNumero(elPVP))
                    .Parameters.AddWithValue("@categoria", laCATEGORIA)
                    .Parameters.AddWithValue("@cantidad", MySqlNumero(elCOSTE))
                    .Parameters.AddWithValue("@color", elCOLOR)
                    .Parameters.AddWithValue("@talla", laTALLA)
                    .ExecuteNonQuery()
                    .Parameters.Clear()
                End With

                ' Display row mirroring the insert, including a literal 1 and the column 25 value.
                Dim Lista As ListViewItem = New ListViewItem()
                Lista = New ListViewItem(TextBoxExt_00.Text)
                Lista.SubItems.Add(TextBoxExt_01.Text)
                Lista.SubItems.Add(Fecha.Value.Date)
                Lista.SubItems.Add(cbTiendas.Text)
                Lista.SubItems.Add(lEAN13)
                Lista.SubItems.Add(laREFERENCIAPROVEEDOR)
                Lista.SubItems.Add(laDESCRIPCION)
                Lista.SubItems.Add(Format(elPRECIO, Formato3))
                Lista.SubItems.Add(Format(elPVP, Formato3))
                Lista.SubItems.Add(1)
                Lista.SubItems.Add(NOMBRE_CATEGORIA(laCATEGORIA))
                Lista.SubItems.Add(elCOSTE)
                Lista.SubItems.Add(elCOLOR)
                Lista.SubItems.Add(laTALLA)
                ListView1.Items.Add(Lista)
' Skipped rows also advance fila and count toward the limit.
siguiente:
                fila = fila + 1
                j = j + 1
            Loop While j <= 60000

            ' Only reached after 60000 rows; the blank-row exit jumps straight to fin.
            colorearListView(ListView1)
fin:
            Tickets.Cursor = Cursors.Default

            lblProgreso.Text = "Productos preparados correctamente"
            Application.DoEvents()

        Catch excepcionOOM As OutOfMemoryException
            MessageBox.Show(excepcionOOM.Message & " fila :" & fila)
        Catch excepcion As Exception
            MessageBox.Show(excepcion.Message & " fila :" & fila)
        Finally
            ' Closes the hidden Excel instance whether the import finished or failed, then clears
            ' the references and forces a collection.
            If xApp IsNot Nothing Then
                xApp.Quit()
                CerrarCOM(xApp)
            End If
            xBook = Nothing
            xHoja = Nothing
            xApp = Nothing
            GC.Collect()
            ClearMemory()
            Tickets.Cursor = Cursors.Default
        End Try

    End Sub

End Class
