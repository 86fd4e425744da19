' Builds semicolon-separated combination CSV files for the products of one category, and loads
' customer rows from an Excel sheet into tpv_clientes. The CSV routine walks products, then each
' product's attribute rows, then the combination rows of each attribute. It joins group names and
' attribute names into two fields per output line. It starts a new numbered file once a file holds
' more than LineasCSV lines. The import routine empties tpv_clientes, then inserts one row per
' spreadsheet row until column 1 stops being numeric, and releases the shared Excel objects in its
' Finally block.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports System
Imports Syncfusion.Windows.Forms.Grid

Partial Module Mod_Excel

    ''' <summary>
    ''' vCat is concatenated into the query text, so products whose categoria equals it are
    ''' selected, visited in id order.
    ''' </summary>
    Public Sub CrearCSVCombinacionesCat(vCat As Integer)
        ' Any error jumps to L0, which reports it, closes the current writer and restores the
        ' cursor; lines already written stay in their files.
        On Error GoTo L0

        ImportarDatos.Cursor = Cursors.WaitCursor
        Dim contador As Integer = 0
        Dim sCadena As String
        ' The last two characters act as a counter that goes up on each rollover, so
        ' combinaciones01 becomes combinaciones02.
        Dim nombreArchivos As String = "combinaciones01"
        Dim cadenaCombinacion As String
        Dim SwCombinaciones As New System.IO.StreamWriter("C:\EvvoLin\LorroRex\Prestashop\" & nombreArchivos & ".csv")
        Dim dtsAtributos As DataSet
        Dim dtsCombinacion As DataSet
        Dim dts As DataSet

        sCadena = "Product ID;Reference;Attribute;Value;Supplier reference;Reference;EAN13;UPC;Wholesale price;Impact on price;Ecotax;Quantity;Minimal quantity;Impact on weight;Default;Combination available date;Image position;Image URL"
        SwCombinaciones.WriteLine(sCadena)

        dts = DATOS_TABLA("SELECT id FROM tpv_productos_tienda WHERE categoria= " & vCat & " ORDER BY id")

        If dts.Tables(0).Rows.Count > 0 Then
            For Each Fila In dts.Tables(0).Rows
                dtsAtributos = DATOS_TABLA("SELECT * FROM tpv_productos_atributos WHERE id_producto=" & Fila("id"))
                If dtsAtributos.Tables(0).Rows.Count > 0 Then
                    For Each Fila2 In dtsAtributos.Tables(0).Rows
                        ' Rows whose ean13 has no matching .jpg in the images folder are left out,
                        ' because each line's image URL is built from that same ean13.
                        If Dir("C:\EvvoLin\LorroRex\Imagenes\" & Fila2("ean13") & ".jpg") = "" Then
                            Continue For
                        End If
                        ' Only attributes with positive stock are exported.
                        If Fila2("cantidad") <= 0 Then
                            Continue For
                        End If

                        Dim cadena As String = ""
                        Dim cadena2 As String = ""
                        dtsCombinacion = DATOS_TABLA("SELECT * FROM tpv_productos_combinacion WHERE id_combinacion= " & Fila2("id_combinacion") & " ORDER BY id_gatributo")

                        If dtsCombinacion.Tables(0).Rows.Count > 0 Then
                            For Each Fila3 In dtsCombinacion.Tables(0).Rows
                                ' Each combination row adds a pair such as Group:select:1, and
                                ' Value:1, at the same position in both strings, so the group and
                                ' value lists line up in id_gatributo order.
                                cadena = cadena & NOMBRE_GATRIBUTO(Fila3("id_gatributo")) & ":select:1,"
                                cadena2 = cadena2 & NOMBRE_ATRIBUTO(Fila3("id_atributo")) & ":1,"
                            Next
                        End If

                        ' An attribute whose combination has no rows is skipped. Otherwise the
                        ' trailing comma is dropped.
                        If cadena = "" Then Continue For
                        cadena = Left(cadena, Len(cadena) - 1)
                        cadena2 = Left(cadena2, Len(cadena2) - 1)

                        ' Eighteen fields in header order. The joined names fill Attribute and
                        ' Value, ean13 fills EAN13, stock fills Quantity and 1 fills Minimal
                        ' quantity. The image URL is DominioTienda plus /imagenes/ plus the ean13.
                        cadenaCombinacion = Fila2("id_producto") & ";" & REFERENCIA_PRODUCTO(Fila2("id_producto")) & ";" & cadena & ";" & cadena2 & ";" & "" & ";" & "" & ";" & Fila2("ean13") & ";" & "" & ";" & "" & ";" & "" & ";" & "" & ";" & Fila2("cantidad") & ";" & "1" & ";" & "" & ";" & "" & ";" & "" & ";" & "" & ";" & DominioTienda & "/imagenes/" & Fila2("ean13") & ".jpg"
                        SwCombinaciones.WriteLine(cadenaCombinacion)
                        contador = contador + 1
                        ' The check runs after writing, so a file holds LineasCSV + 1 data lines
                        ' plus the header before the next file opens.
                        If contador > LineasCSV Then
                            SwCombinaciones.Close()
                            SwCombinaciones = Nothing
                            ' The #00 format keeps two digits, so combinaciones09 becomes
                            ' combinaciones10.
                            nombreArchivos = Left(nombreArchivos, Len(nombreArchivos) - 2) & Format(Int32.Parse(Microsoft.VisualBasic.Right(nombreArchivos, 2)) + 1, "#00")
                            SwCombinaciones = New System.IO.StreamWriter("C:\EvvoLin\LorroRex\Prestashop\" & nombreArchivos & ".csv")
                            ' Each new file repeats the header line.
                            SwCombinaciones.WriteLine(sCadena)
                            contador = 0
                        End If
                    Next
                End If
            Next
        End If
        ImportarDatos.Cursor = Cursors.Default

        SwCombinaciones.Close()
        SwCombinaciones = Nothing

        ' Returning here keeps the L0 handler from running when no error occurred.
        Return

L0:
        MsgBox(Err.Description & " " & Err.Number)
        If SwCombinaciones IsNot Nothing Then SwCombinaciones.Close()
        SwCombinaciones = Nothing
        ImportarDatos.Cursor = Cursors.Default
    End Sub

    Public Sub Importar_fake_nombres()
        Try

            ' All existing customers are deleted before the import, and an error during the
            ' inserts does not bring them back.
            dbCommand.CommandText = "DELETE FROM tpv_clientes"
            dbCommand.ExecuteNonQuery()

            x_Excel = New Excel.Application
            x_Excel.Visible = True

            x_Libro = x_Excel.Workbooks.Open("C:\Users\DrasaDex\Desktop\nombres.xlsx",)
            x_Hoja = x_Libro.Worksheets.Item(1)

            Tickets.Cursor = Cursors.WaitCursor
            nFila = 2
            ' Reading starts at row 2 and stops at the first row whose column A is not numeric,
            ' such as an empty cell.
            Do While IsNumeric(x_Hoja.Cells(nFila, 1).value)

                dbCommand.Parameters.Clear()
                dbCommand.CommandText = "INSERT INTO tpv_clientes SET Codigo=?,Nif =?,Nombre =?,Direccion=?,CPostal=?,Poblacion=?,Provincia=?," &
                                        "Mail=?,Telefono1=?,FormaPago='00'"
                dbCommand.Parameters.AddWithValue("@Codigo", x_Hoja.Cells(nFila, 1).value)
                ' Nif comes from the current time's seven fractional-second digits plus A, not
                ' from the sheet.
                dbCommand.Parameters.AddWithValue("@Nif", Format(Now(), "fffffff") & "A")
                dbCommand.Parameters.AddWithValue("@Nombre", x_Hoja.Cells(nFila, 2).value.ToString & " " & x_Hoja.Cells(nFila, 3).value)
                dbCommand.Parameters.AddWithValue("@Direccion", CStr(x_Hoja.Cells(nFila, 4).value))
                ' A numeric postal code is padded to five digits, so 8001 becomes 08001.
                dbCommand.Parameters.AddWithValue("@CPostal", Format(x_Hoja.Cells(nFila, 5).value, "#00000"))
                dbCommand.Parameters.AddWithValue("@Poblacion", CStr(x_Hoja.Cells(nFila, 6).value))
                dbCommand.Parameters.AddWithValue("@Provincia", CStr(x_Hoja.Cells(nFila, 7).value))
                dbCommand.Parameters.AddWithValue("@Mail", CStr(x_Hoja.Cells(nFila, 8).value))
                dbCommand.Parameters.AddWithValue("@Telefono1", CStr(x_Hoja.Cells(nFila, 9).value))
                dbCommand.ExecuteNonQuery()

                nFila = nFila + 1
            Loop
            dbCommand.Parameters.Clear()
            Tickets.Cursor = Cursors.Default

            MessageBox.Show("Grabación concluida", "Terminado", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As OutOfMemoryException
            MessageBox.Show(ex.Message & " fila :" & nFila)
        Catch ex As Exception
            MessageBox.Show(ex.Message & " fila :" & nFila)
        Finally
            'libera .net
            CerrarCOM(x_Excel)
            x_Libro = Nothing
            x_Hoja = Nothing
            x_Excel = Nothing
            GC.Collect()
            ClearMemory()
            Tickets.Cursor = Cursors.Default
        End Try
    End Sub
End Module
