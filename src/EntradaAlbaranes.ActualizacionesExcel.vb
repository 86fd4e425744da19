' Four spreadsheet imports open the first worksheet of an Excel workbook through COM interop and
' read it from row 2 until a key column turns empty, writing each row to the product and
' delivery-note tables. All of them share the form's dbCommand: the values for each statement's ?
' placeholders are added in order, and the parameters are cleared after every execute so the next
' statement starts empty. Progress goes to lblProgreso, with DoEvents keeping the form repainting
' during the loop. Any exception is shown with the current row number, and rows already written
' stay in the database. Each Finally quits Excel and releases its COM objects.
Imports System.Drawing.Imaging

Partial Public Class EntradaAlbaranes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Inserts one tpv_albaranes line per sheet row, taking the description from column 1 and the
    ''' price from column 2. The albaran number comes from TextBoxExt_01 and the date from the Fecha
    ''' picker.
    ''' </summary>
    Public Sub Guardar_ArticulosExcelPVP(ByVal rutaFile As String)
        Dim i As Integer
        Dim Fila As Integer
        Dim DescripcionArt As String
        Dim PVP As Double

        Dim add As String
        Dim aux As String

        Dim xlApp As Microsoft.Office.Interop.Excel.Application
        Dim xlLibro As Microsoft.Office.Interop.Excel.Workbook
        Dim xlHoja As Microsoft.Office.Interop.Excel.Worksheet

        Try

            xlApp = New Microsoft.Office.Interop.Excel.Application()
            xlApp.Visible = False
            ' If opening the file throws, xlApp already exists, so the Finally block still quits
            ' that Excel instance.
            xlLibro = xlApp.Workbooks.Open(rutaFile)   ' cargamos archivo
            xlHoja = xlLibro.Worksheets(1)
            Tickets.Cursor = Cursors.WaitCursor

            i = 1

            Fila = 2
            ' Row 1 is treated as a header. The loop stops at the first empty cell in column 1, so
            ' a blank row in the middle ends the import there.
            Do While IsNothing(xlHoja.Cells(Fila, 1).value) = False

                DescripcionArt = xlHoja.Cells(Fila, 1).value
                ' The stored reference is capped at 15 characters; a 20-character description
                ' keeps only its first 15.
                If Len(DescripcionArt) > 15 Then
                    DescripcionArt = Microsoft.VisualBasic.Left(DescripcionArt, 15)
                End If

                ' A non-numeric price makes Double.Parse throw, which ends the loop; the message
                ' names the failing row and the earlier inserts remain.
                PVP = Format(Double.Parse(xlHoja.Cells(Fila, 2).value), Formato2)


                lblProgreso.Text = "Preparando producto ... Fila: " & Fila & "  " & DescripcionArt & " " & aux
                Application.DoEvents()

                ' The parameters added below follow the same order as the placeholders: albaran
                ' first, then referencia.
                add = "INSERT INTO tpv_albaranes SET " & _
                "albaran=?," & _
                "fecha='" & FechaMySQL(Fecha.Value.Date) & "'," & _
                "referencia=?," & _
                "pvp=" & MySqlNumero(PVP)

                dbCommand.CommandText = add
                dbCommand.Parameters.AddWithValue("albaran", If(TextBoxExt_01.Text, ""))
                dbCommand.Parameters.AddWithValue("referencia", If(DescripcionArt, ""))
                dbCommand.ExecuteNonQuery()
                ' dbCommand is reused on every row, so clearing here keeps the parameters of one
                ' row from piling up on the next.
                dbCommand.Parameters.Clear()

                Fila = Fila + 1
            Loop
            Call Mod_Inicial.colorearListView(ListView1)

            Tickets.Cursor = Cursors.Default


            lblProgreso.Text = "Productos preparados correctamente"
            Application.DoEvents()

        Catch ex As OutOfMemoryException
            MessageBox.Show(ex.Message & " fila :" & Fila)
        Catch ex As Exception
            MessageBox.Show(ex.Message & " fila :" & Fila)
        Finally
            ' Clearing again covers an exception raised between AddWithValue and Clear, which
            ' would otherwise leave stale parameters on the shared command.
            dbCommand.Parameters.Clear()
            ' xlApp is Nothing only when Excel itself could not be started; otherwise it is quit
            ' and then handed to CerrarCOM.
            If xlApp IsNot Nothing Then
                xlApp.Quit()
                Call CerrarCOM(xlApp)
            End If
            xlLibro = Nothing
            xlHoja = Nothing
            xlApp = Nothing

            GC.Collect()
            ClearMemory()

            Tickets.Cursor = Cursors.Default
        End Try
    End Sub
    '////////////////////////////////////////////////////////////////////////////////////////////////////

    Public Sub Actualizar_EANDenier(ByVal rutaFile As String)
        ' Processes rows with an EAN in column 9 and acts only when that EAN already exists in
        ' tpv_productos_atributos; rows with unknown codes are skipped without notice. A matching
        ' row has its variant deleted and saved again, and the parent product gets a new name,
        ' price, category 15, proveedor 4 and reference.
        Dim Fila As Integer
        Dim oldArtID As Integer
        Dim Ref As String
        Dim DescripcionArt As String
        Dim Descripcion_Variante As String
        Dim EAN13 As String
        Dim Color As String
        Dim Talla As String
        Dim PVP As Double
        Dim Categoria As Integer
        Dim dSet As DataSet
        Dim dRow As DataRow

        Dim xlApp As Microsoft.Office.Interop.Excel.Application
        Dim xlLibro As Microsoft.Office.Interop.Excel.Workbook
        Dim xlHoja As Microsoft.Office.Interop.Excel.Worksheet

        Try

            xlApp = New Microsoft.Office.Interop.Excel.Application()
            xlApp.Visible = False
            xlLibro = xlApp.Workbooks.Open(rutaFile)   ' cargamos archivo
            xlHoja = xlLibro.Worksheets(1)
            Tickets.Cursor = Cursors.WaitCursor


            Fila = 2
            Do While IsNothing(xlHoja.Cells(Fila, 9).value) = False

                Ref = xlHoja.Cells(Fila, 1).value
                If Len(Ref) > 15 Then
                    Ref = Microsoft.VisualBasic.Left(Ref, 15)
                End If
                Color = Trim(xlHoja.Cells(Fila, 7).value)
                Talla = Trim(xlHoja.Cells(Fila, 8).value)


                DescripcionArt = xlHoja.Cells(Fila, 2).value
                ' Single and double quotes in the name are turned into ´ before being stored.
                DescripcionArt = Replace(DescripcionArt, "'", "´")
                DescripcionArt = Replace(DescripcionArt, """", "´")


                Color = Trim(xlHoja.Cells(Fila, 7).value)
                Talla = Trim(xlHoja.Cells(Fila, 8).value)

                EAN13 = xlHoja.Cells(Fila, 9).value

                ' A price cell that is not numeric stores a price of 0 instead of failing the row.
                If IsNumeric(xlHoja.Cells(Fila, 4).value) = True Then
                    PVP = Format(Double.Parse(xlHoja.Cells(Fila, 4).value), Formato2)
                Else
                    PVP = 0
                End If

                Categoria = 15

                'DESCRIPCION VARIANTE
                dSet = DATOS_TABLA("SELECT id_producto FROM tpv_productos_atributos WHERE ean13= '" & Replace(Replace(EAN13, "\", "\\"), "'", "''") & "'")
                ' Only the first matching row is used to take the product id.
                If dSet.Tables(0).Rows.Count <> 0 Then
                    lblProgreso.Text = "Modificando producto ... Fila: " & Fila & "  " & Ref & " " & DescripcionArt
                    Application.DoEvents()

                    ' Builds the variant label; Color "Rojo" and Talla "M" give "Color: Rojo |
                    ' Talla: M", only Talla gives "Talla: M", and both empty give an empty label.
                    Descripcion_Variante = ""
                    If Color <> "" Then
                        Descripcion_Variante = "Color: " & Color
                    End If
                    If Talla <> "" Then
                        If Descripcion_Variante <> "" Then
                            Descripcion_Variante = Descripcion_Variante & " | "
                        End If
                        Descripcion_Variante = Descripcion_Variante & "Talla: " & Talla
                    End If

                    dRow = dSet.Tables(0).Rows(0)
                    oldArtID = CInt(dRow.Item("id_producto"))

                    'BORRAR LA VARIANTE 1 POR EL RE-INSERT DEL SCRIPT
                    dbCommand.CommandText = "DELETE FROM tpv_productos_atributos WHERE ean13=?"
                    dbCommand.Parameters.AddWithValue("ean13", If(EAN13, ""))
                    dbCommand.ExecuteNonQuery()
                    dbCommand.Parameters.Clear()

                    ' Called after the delete, with the same EAN and the product id found above;
                    ' both attribute ids come from ID_ATRIBUTO, one for the colour and one for the
                    ' size.
                    Call Guardar_Combinacion(Descripcion_Variante, oldArtID, ID_ATRIBUTO(Color, "Color"), ID_ATRIBUTO(Talla, "Talla"), 1, 2, EAN13, 0, PVP, 0, 0, 0, 0, 0, 0, 0, 0)

                    ' Name and reference are bound to the placeholders, while price, category,
                    ' proveedor and id are joined into the text.
                    dbCommand.CommandText = "UPDATE tpv_productos FIELDS SET nombre=?,precio=" & MySqlNumero(PVP) & ",categoria=" & Categoria & _
                                                    ",proveedor=4,referencia=? WHERE id= " & oldArtID
                    dbCommand.Parameters.AddWithValue("nombre", If(DescripcionArt, ""))
                    dbCommand.Parameters.AddWithValue("referencia", If(Ref, ""))
                    dbCommand.ExecuteNonQuery()
                    dbCommand.Parameters.Clear()


                    dbCommand.CommandText = "UPDATE tpv_productos_tienda FIELDS SET nombre=? WHERE id= " & oldArtID
                    dbCommand.Parameters.AddWithValue("nombre", If(DescripcionArt, ""))
                    dbCommand.ExecuteNonQuery()
                    dbCommand.Parameters.Clear()




                End If

                Fila = Fila + 1
            Loop

            Tickets.Cursor = Cursors.Default


            ' Fila is one past the last row read, so data in rows 2 to 10 reports 11.
            lblProgreso.Text = "Proceso finalizado. Filas leídas: " & Fila

            Application.DoEvents()

        Catch ex As OutOfMemoryException
            MessageBox.Show(ex.Message & " fila :" & Fila)
        Catch ex As Exception
            MessageBox.Show(ex.Message & " fila :" & Fila)
        Finally
            dbCommand.Parameters.Clear()
            If xlApp IsNot Nothing Then
                xlApp.Quit()
                Call CerrarCOM(xlApp)
            End If
            xlLibro = Nothing
            xlHoja = Nothing
            xlApp = Nothing

            GC.Collect()
            ClearMemory()

            Tickets.Cursor = Cursors.Default
        End Try
    End Sub
    '////////////////////////////////////////////////////////////////////////////////////////////////////
    Public Sub Actualizar_DesdeEAN(ByVal rutaFile As String)
        ' Updates name, reference and variant label by EAN in three tables without checking first
        ' that the EAN exists; a statement that matches nothing changes no rows and raises no
        ' error.
        Dim i As Integer
        Dim Fila As Integer
        Dim Cod_Producto As String
        Dim DescripcionArt As String
        Dim EAN13 As String
        Dim Color As String
        Dim Talla As String
        Dim Descripcion_Variante As String
        Dim xlApp As Microsoft.Office.Interop.Excel.Application
        Dim xlLibro As Microsoft.Office.Interop.Excel.Workbook
        Dim xlHoja As Microsoft.Office.Interop.Excel.Worksheet


        Try

            xlApp = New Microsoft.Office.Interop.Excel.Application()
            xlApp.Visible = False
            xlLibro = xlApp.Workbooks.Open(rutaFile)   ' cargamos archivo
            xlHoja = xlLibro.Worksheets(1)
            Tickets.Cursor = Cursors.WaitCursor

            i = 1

            Fila = 2
            Do While IsNothing(xlHoja.Cells(Fila, 9).value) = False

                Cod_Producto = xlHoja.Cells(Fila, 1).value
                If Len(Cod_Producto) > 15 Then
                    Cod_Producto = Microsoft.VisualBasic.Left(Cod_Producto, 15)
                End If
                Color = Trim(xlHoja.Cells(Fila, 7).value)
                Talla = Trim(xlHoja.Cells(Fila, 8).value)

                DescripcionArt = xlHoja.Cells(Fila, 2).value
                DescripcionArt = Replace(DescripcionArt, "'", "´")
                DescripcionArt = Replace(DescripcionArt, """", "´")

                ' The loop only enters rows whose column 9 is not empty, so this branch is reached
                ' by text that trims to nothing. It then builds a 13-digit code from the current
                ' time: 2 hours, 2 minutes, 2 seconds and 7 fraction digits.
                If Trim(xlHoja.Cells(Fila, 9).value) = "" Then
                    EAN13 = Format(Now, "HHmmssfffffff").ToString
                Else
                    EAN13 = xlHoja.Cells(Fila, 9).value
                End If
                ' Longer codes are cut to 13 characters, the length an EAN13 has.
                If Len(EAN13) > 13 Then
                    EAN13 = Microsoft.VisualBasic.Left(EAN13, 13)
                End If

                lblProgreso.Text = "Actualizando producto ... Fila: " & Fila & "  " & Cod_Producto & " " & DescripcionArt & "  [" & EAN13 & "]"
                Application.DoEvents()

                dbCommand.CommandText = "UPDATE tpv_productos FIELDS SET nombre =?,referencia= ? WHERE ean13=?"
                dbCommand.Parameters.AddWithValue("nombre", If(DescripcionArt, ""))
                dbCommand.Parameters.AddWithValue("referencia", If(Cod_Producto, ""))
                dbCommand.Parameters.AddWithValue("ean13", If(EAN13, ""))
                dbCommand.ExecuteNonQuery()
                dbCommand.Parameters.Clear()
                Application.DoEvents()


                ' Same label rule as in Actualizar_EANDenier: "Color: x", "Talla: y" or "Color: x
                ' | Talla: y".
                Descripcion_Variante = ""
                If Color <> "" Then
                    Descripcion_Variante = "Color: " & Color
                End If
                If Talla <> "" Then
                    If Color = "" Then
                        Descripcion_Variante = "Talla: " & Talla
                    Else
                        Descripcion_Variante = Descripcion_Variante & " | Talla: " & Talla
                    End If

                End If

                dbCommand.CommandText = "UPDATE tpv_productos_atributos FIELDS SET descripcion =? WHERE ean13=?"
                dbCommand.Parameters.AddWithValue("descripcion", If(Descripcion_Variante, ""))
                dbCommand.Parameters.AddWithValue("ean13", If(EAN13, ""))
                dbCommand.ExecuteNonQuery()
                dbCommand.Parameters.Clear()
                Application.DoEvents()

                dbCommand.CommandText = "UPDATE tpv_productos_tienda FIELDS SET nombre =? WHERE ean13=?"
                dbCommand.Parameters.AddWithValue("nombre", If(DescripcionArt, ""))
                dbCommand.Parameters.AddWithValue("ean13", If(EAN13, ""))
                dbCommand.ExecuteNonQuery()
                dbCommand.Parameters.Clear()

                Fila = Fila + 1
            Loop

            Tickets.Cursor = Cursors.Default


            lblProgreso.Text = "Productos actualizados correctamente"

            Application.DoEvents()

        Catch ex As OutOfMemoryException
            MessageBox.Show(ex.Message & " fila :" & Fila)
        Catch ex As Exception
            MessageBox.Show(ex.Message & " fila :" & Fila)
        Finally
            dbCommand.Parameters.Clear()
            If xlApp IsNot Nothing Then
                xlApp.Quit()
                Call CerrarCOM(xlApp)
            End If
            xlLibro = Nothing
            xlHoja = Nothing
            xlApp = Nothing

            GC.Collect()
            ClearMemory()

            Tickets.Cursor = Cursors.Default
        End Try
    End Sub

    '//////////////////////////////////////////////////////////////////

    Public Sub Actualizar_StockReferencia(ByVal rutaFile As String)
        ' Adds the quantity in column 6 to the stock of the store chosen in cbTiendas. Products
        ' are looked up either by reference or by EAN, as the user picks.
        Dim i As Integer
        Dim Fila As Integer
        Dim oldArtID As Integer
        Dim Ref As String
        Dim Cantidad As Integer
        Dim Opcion As String
        Dim Columna As Integer

        Dim xlApp As Microsoft.Office.Interop.Excel.Application
        Dim xlLibro As Microsoft.Office.Interop.Excel.Workbook
        Dim xlHoja As Microsoft.Office.Interop.Excel.Worksheet

        Try

            xlApp = New Microsoft.Office.Interop.Excel.Application()
            xlApp.Visible = False
            xlLibro = xlApp.Workbooks.Open(rutaFile)   ' cargamos archivo
            xlHoja = xlLibro.Worksheets(1)
            Tickets.Cursor = Cursors.WaitCursor

            i = 1

            Fila = 2

            ' Excel is already open here, so leaving through Exit Sub still runs the Finally block
            ' that quits it.
            Do
                Opcion = UCase(InputBox("Introduzca una R para actualizar stock mediante la Referencia " & vbCrLf & _
                                  "Introduzca una C para actualizar stock mediante el Código de barras (EAN13)", "Seleccione opción", "R"))

                ' The answer is upper-cased, so "r" is accepted. Cancel returns "", which ends the
                ' import; any other text brings the prompt back.
                If Opcion = "" Then Exit Sub
                If Opcion <> "R" And Opcion <> "C" Then
                    MsgBox("Introduzca R o C", MsgBoxStyle.Critical)
                End If
            Loop Until Opcion = "R" Or Opcion = "C"

            ' R reads the key from column 1 and C reads it from column 9; the same column also
            ' decides where the row loop stops.
            If Opcion = "R" Then
                Columna = 1
            End If

            If Opcion = "C" Then
                Columna = 9
            End If

            Do While IsNothing(xlHoja.Cells(Fila, Columna).value) = False

                Ref = xlHoja.Cells(Fila, Columna).value
                ' The quantity is added, not assigned, so a negative value lowers stock. A cell
                ' that cannot be converted to Integer throws and stops the import at that row.
                Cantidad = xlHoja.Cells(Fila, 6).value

                lblProgreso.Text = "Actualizando producto ... Fila: " & Fila & "  " & Ref

                Application.DoEvents()

                ' ID_DESDE_REF resolves a reference and ID_PRODUCTO resolves an EAN; the resulting
                ' id is joined into the UPDATE below.
                If Columna = 1 Then
                    oldArtID = ID_DESDE_REF(Ref)
                End If
                If Columna = 9 Then
                    oldArtID = ID_PRODUCTO(Ref)
                End If

                ' Only the row for this store and product id changes; if the lookup returns an id
                ' with no store row, nothing is updated.
                dbCommand.CommandText = "UPDATE tpv_productos_tienda FIELDS SET cantidad= cantidad + " & Cantidad & _
                                           " WHERE tienda= ? AND id= " & oldArtID
                dbCommand.Parameters.AddWithValue("tienda", If(cbTiendas.Text, ""))

                dbCommand.ExecuteNonQuery()
                dbCommand.Parameters.Clear()

                Application.DoEvents()

                Fila = Fila + 1
            Loop

            Tickets.Cursor = Cursors.Default


            lblProgreso.Text = "Stock actualizados correctamente"

            Application.DoEvents()

        Catch ex As OutOfMemoryException
            MessageBox.Show(ex.Message & " fila :" & Fila)
        Catch ex As Exception
            MessageBox.Show(ex.Message & " fila :" & Fila)
        Finally
            dbCommand.Parameters.Clear()
            If xlApp IsNot Nothing Then
                xlApp.Quit()
                Call CerrarCOM(xlApp)
            End If
            xlLibro = Nothing
            xlHoja = Nothing
            xlApp = Nothing

            GC.Collect()
            ClearMemory()

            Tickets.Cursor = Cursors.Default
        End Try
    End Sub


End Class
