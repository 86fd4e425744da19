' Reads the first worksheet of an Excel workbook and inserts each filled row into tpv_albaranes as
' a delivery-note line. Guardar_ClientesExcel opens the file through Excel interop and walks the
' rows in order. For each row it looks up the category name (column 5) and supplier name (column
' 10), creating either one when it is missing, then runs an INSERT through the shared dbCommand.
' All text reaches SQL through TextoSql, and the Finally block quits Excel whether or not the
' import fails.
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid
Imports Microsoft.Office.Interop

Imports MySql.Data.MySqlClient

Partial Public Class EntradaAlbaranes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prefixing "" turns an empty cell (Nothing) into an empty string before CStr, and
    ''' MySqlHelper.EscapeString escapes quotes so a name like O'Neil cannot end the SQL literal
    ''' early.
    ''' </summary>
    Private Shared Function TextoSql(ByVal valor As Object) As String
        Return MySqlHelper.EscapeString(CStr("" & valor))
    End Function

    ''' <summary>
    ''' Any exception stops the import at the current row and shows its message with that row
    ''' number. Rows already inserted are not undone here.
    ''' </summary>
    Public Sub Guardar_ClientesExcel(ByVal rutaFile As String)
        Dim ObjetoExcel As Excel.Application
        Dim libro As Excel.Workbook
        Dim Hoja As Excel.Worksheet

        Dim fila As Integer

        Dim id As Integer
        Dim aux_EAN13 As String
        Dim aux_Coste As Double
        Dim aux_referencia As String
        Dim aux_categoria As String
        Dim aux_color As String
        Dim aux_nombre As String
        Dim aux_proveedor As Integer
        Dim aux_Talla As String
        Dim aux_tallas As Integer
        Dim aux_Pvp As Double
        Dim Cantidad As Double

        Try
            ObjetoExcel = New Excel.Application
            ObjetoExcel.Visible = False
            libro = ObjetoExcel.Workbooks.Open(rutaFile)
            Hoja = libro.Worksheets(1)

            Tickets.Cursor = Cursors.WaitCursor
            aux_tallas = 1
            ' Row 1 is skipped, and the loop ends at the first row whose column 2 (name) is empty,
            ' so a blank row in the middle ends the import.
            fila = 2

            While IsNothing(Hoja.Cells(fila, 2).value) = False
                aux_referencia = Hoja.Cells(fila, 1).value
                ' Reference and EAN13 are cut to 15 and 13 characters respectively before
                ' insertion.
                If Len(aux_referencia) > 15 Then
                    aux_referencia = Strings.Left(aux_referencia, 15)
                End If

                aux_color = Hoja.Cells(fila, 7).value
                aux_Talla = Hoja.Cells(fila, 8).value
                aux_nombre = Hoja.Cells(fila, 2).value
                ' Both single and double quotes in the name become ´, so the stored name carries
                ' neither quote character.
                aux_nombre = Replace(aux_nombre, "'", "´")
                aux_nombre = Replace(aux_nombre, Chr(34), "´")

                If Trim(Hoja.Cells(fila, 9).value) = "" Then
                    ' A blank EAN13 gets a time-based code of exactly 13 digits, kept above the
                    ' last code given out: at 14:05:09 with fraction 1234567 it is "1405091234567",
                    ' so the cut below leaves it whole.
                    aux_EAN13 = GenerarCodigoBarras("HHmmssfffffff")
                Else
                    aux_EAN13 = Hoja.Cells(fila, 9).value
                End If
                If Len(aux_EAN13) > 13 Then
                    aux_EAN13 = Strings.Left(aux_EAN13, 13)
                End If

                Cantidad = Hoja.Cells(fila, 6).value

                ' A non-numeric cost becomes 0, but the price below goes through Double.Parse
                ' unguarded, so a non-numeric price throws and ends the import at that row.
                If IsNumeric(Hoja.Cells(fila, 3).value) Then
                    aux_Coste = Double.Parse(Hoja.Cells(fila, 3).value)
                Else
                    aux_Coste = 0
                End If
                ' The price is formatted with Formato2 and converted back to Double, so it is
                ' stored as that format renders it.
                aux_Pvp = Format(Double.Parse(Hoja.Cells(fila, 4).value), Formato2)

                losDATOS = DATOS_TABLA("SELECT * FROM tpv_categorias WHERE nombre= '" & TextoSql(Hoja.Cells(fila, 5).value) & "'")
                ' For an unknown category the new id is MAX(id)+1, so with a highest id of 7 it
                ' gets 8. An empty table gives NULL and falls back to 1.
                If losDATOS.Tables(0).Rows.Count = 0 Then
                    losDATOS = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_categorias")
                    If IsDBNull(losDATOS.Tables(0).Rows(0).Item("MAXIMO")) Then
                        id = 1
                    Else
                        id = losDATOS.Tables(0).Rows(0).Item("MAXIMO") + 1
                    End If
                    losDATOS = Nothing

                    Dim cate As New clsCategorias(id, Hoja.Cells(fila, 5).value, 1, True)
                    cate.GrabarNuevo()
                    cate = Nothing
                Else
                    id = losDATOS.Tables(0).Rows(0).Item("id")
                End If
                ' The numeric id is stored in a String and later quoted into the INSERT.
                aux_categoria = id

                losDATOS = DATOS_TABLA("SELECT * FROM tpv_proveedores WHERE Nombre= '" & TextoSql(Hoja.Cells(fila, 10).value) & "'")
                If losDATOS.Tables(0).Rows.Count = 0 Then
                    losDATOS = DATOS_TABLA("SELECT MAX(Codigo) AS MAXIMO FROM tpv_proveedores")
                    If IsDBNull(losDATOS.Tables(0).Rows(0).Item("MAXIMO")) Then
                        id = 1
                    Else
                        id = losDATOS.Tables(0).Rows(0).Item("MAXIMO") + 1
                    End If
                    losDATOS = Nothing

                    ' A new supplier takes MAX(Codigo)+1 as its code, and its Nif is that code
                    ' zero-padded to six digits, so 42 becomes "000042".
                    Dim prove As New clsProveedores(CStr(id), True)
                    prove.Nif = Format(id, "#000000")
                    prove.Nombre = Hoja.Cells(fila, 10).value
                    prove.FormaPago = "00"
                    prove.TipoIva = 1
                    prove.GrabarNuevo()
                    prove = Nothing
                Else
                    id = losDATOS.Tables(0).Rows(0).Item("Codigo")
                End If
                aux_proveedor = id

                lblProgreso.Text = "Preparando producto ... Fila: " & fila & "  " & aux_referencia & " " & aux_nombre
                ' DoEvents lets the label repaint during the long loop.
                Application.DoEvents()

                Dim Sql As String
                Sql = "INSERT INTO tpv_albaranes SET proveedor= '" & aux_proveedor & "',albaran='" & TextoSql(TextBoxExt_01.Text) & "',fecha='" & FechaMySQL(Fecha.Value.Date) & "',tienda='" & TextoSql(cbTiendas.Text) & "',ean13='" & TextoSql(aux_EAN13) & "',referencia='" & TextoSql(aux_referencia) & "',nombre='" & TextoSql(aux_nombre) & "',coste=" & MySqlNumero(aux_Coste) _
             & ",pvp=" & MySqlNumero(aux_Pvp) & ",tipoiva=1,categoria='" & aux_categoria & "',cantidad=" & MySqlNumero(Cantidad) _
             & ",color='" & TextoSql(aux_color) & "',talla='" & TextoSql(aux_Talla) & "',descripcion_corta= '',descripcion='',fotos=''"

                dbCommand.CommandText = Sql
                dbCommand.ExecuteNonQuery()

                fila += 1
            End While

            ' Runs once after the loop, not per row.
            colorearListView(ListView1)

            Tickets.Cursor = Cursors.Default
            lblProgreso.Text = "Productos preparados correctamente"
            Application.DoEvents()

        Catch er As System.OutOfMemoryException
            MessageBox.Show(er.Message + " fila :" + fila.ToString)
        Catch ex As Exception
            MessageBox.Show(ex.Message + " fila :" + fila.ToString)
        Finally
            ' Quits Excel and releases its COM object even after an error, so no hidden Excel
            ' process is left behind.
            If ObjetoExcel IsNot Nothing Then
                ObjetoExcel.Quit()
                Mod_Excel.CerrarCOM(ObjetoExcel)
            End If
            libro = Nothing
            Hoja = Nothing
            ObjetoExcel = Nothing
            ' References are cleared before GC.Collect so the interop wrappers can be collected.
            GC.Collect()
            ClearMemory()

            Tickets.Cursor = Cursors.Default

        End Try
    End Sub

End Class
