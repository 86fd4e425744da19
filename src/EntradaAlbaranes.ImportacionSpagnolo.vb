' Imports a supplier spreadsheet into the delivery-note table. The code opens the workbook in a
' hidden Excel instance and finds or creates a product category named after the brand. It then
' walks the first sheet row by row, inserting one tpv_albaranes record per row and echoing each
' record into ListView1. Supplier, note number, date and store come from the form's controls,
' while each sheet row supplies the article data. The shared command object, the losDATOS field
' and the progress label are form state reused across the loop. Excel is shut down in the Finally
' block whether the import finishes or stops on an error.
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient


Partial Public Class EntradaAlbaranes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rows inserted before a failing row stay in the database; the error message reports the sheet
    ''' row where processing stopped.
    ''' </summary>
    Public Sub Guardar_ArticulosSpagnolo(rutaFile As String, Optional Marca As String = "Spagnolo")
        Dim Critetio As clsCategorias
        Dim NUEVACATEGORIA As Integer
        Dim COLUMNA As Integer
        Dim filaDatos As DataRow
        Dim APPEXCEL As Microsoft.Office.Interop.Excel.Application
        Dim hojaAsignacionAlm As Microsoft.Office.Interop.Excel.Worksheet
        Dim LibroAsignacionAlm As Microsoft.Office.Interop.Excel.Workbook
        Try
            Dim colorArticulo As String
            Dim talla As String
            Dim coste As Double
            Dim descripcionArticulo As String
            Dim referencia As String
            Dim cantidad As Double
            Dim pvp As Double
            Dim Categoria As String
            Dim EAN13 As String
            Dim sql As String
            Dim itmX As ListViewItem

            APPEXCEL = New Microsoft.Office.Interop.Excel.Application
            APPEXCEL.Visible = False
            LibroAsignacionAlm = APPEXCEL.Workbooks.Open(rutaFile)

            hojaAsignacionAlm = LibroAsignacionAlm.Worksheets(1)

            Tickets.Cursor = Cursors.WaitCursor

            Dim Fila As Integer = 1

            ' Only the first matching category row is used, so duplicate names resolve to
            ' whichever row the query returns first.
            losDATOS = ConsultaConParametro("SELECT * FROM tpv_categorias WHERE nombre= ?", "nombre", Marca)
            If losDATOS.Tables(0).Rows.Count = 0 Then
                ' The new id is the current maximum plus one, e.g. a highest id of 7 gives 8; an
                ' empty table yields DBNull and starts at 1.
                losDATOS = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_categorias")
                filaDatos = losDATOS.Tables(0).Rows(0)
                If IsDBNull(filaDatos.Item("MAXIMO")) Then
                    NUEVACATEGORIA = 1
                Else
                    NUEVACATEGORIA = filaDatos.Item("MAXIMO") + 1
                End If
                losDATOS = Nothing

                Critetio = New clsCategorias(NUEVACATEGORIA, Marca, 1, True)
                Critetio.GrabarNuevo()
                Critetio = Nothing
            Else
                filaDatos = losDATOS.Tables(0).Rows(0)

                NUEVACATEGORIA = filaDatos.Item("id")
            End If

            ' COLUMNA is used as the sheet row index: row 1 is skipped as a header, and the loop
            ' ends at the first row whose column A is empty.
            COLUMNA = 2

            While Not IsNothing(hojaAsignacionAlm.Cells(COLUMNA, 1).value)
                referencia = hojaAsignacionAlm.Cells(COLUMNA, 1).value
                ' Keeps only the last 13 characters, e.g. a 16-character reference
                ' "ABC1234567890123" becomes "1234567890123".
                If Len(referencia) > 13 Then
                    referencia = Microsoft.VisualBasic.Right(referencia, 13)
                End If
                colorArticulo = hojaAsignacionAlm.Cells(COLUMNA, 4).value
                talla = hojaAsignacionAlm.Cells(COLUMNA, 5).value

                Categoria = NUEVACATEGORIA
                descripcionArticulo = hojaAsignacionAlm.Cells(COLUMNA, 2).value
                ' Single and double quotes in the name become an acute accent, so the stored name
                ' contains neither quote character.
                descripcionArticulo = Replace(descripcionArticulo, "'", "´")
                descripcionArticulo = Replace(descripcionArticulo, CChar(Chr(34)), "´")
                EAN13 = hojaAsignacionAlm.Cells(COLUMNA, 9).value

                If Trim(EAN13) = "" Then
                    ' A blank barcode gets a 13-character timestamp: yyMMdd plus seven
                    ' fractional-second digits, e.g. 240315 followed by 1234567, kept above the last
                    ' code given out.
                    EAN13 = GenerarCodigoBarras()
                End If
                cantidad = hojaAsignacionAlm.Cells(COLUMNA, 6).value

                ' Double.Parse throws on text that is not a number, which ends the loop and jumps
                ' to the generic handler with the current row.
                pvp = Double.Parse(hojaAsignacionAlm.Cells(COLUMNA, 8).value)
                coste = Double.Parse(hojaAsignacionAlm.Cells(COLUMNA, 7).value)


                lblProgreso.Text = "Preparando producto ... " & referencia & " " & descripcionArticulo
                Application.DoEvents()

                ' The VAT type is fixed at 1, and the short description, description and photos
                ' columns are stored empty.
                sql = "INSERT INTO tpv_albaranes SET proveedor= ?,albaran=?,fecha=?,tienda=?,ean13=?,referencia=?,nombre=?,coste=?,pvp=?,tipoiva=" & 1 & ",categoria=?,cantidad=?,color=?,talla=?,descripcion_corta= '',descripcion='',fotos=''"

                dbCommand.CommandText = sql
                ' The command object is shared, so old parameters are cleared first; the
                ' AddWithValue calls follow the same order as the ? placeholders.
                dbCommand.Parameters.Clear()
                dbCommand.Parameters.AddWithValue("@proveedor", TextBoxExt_00.Text)
                dbCommand.Parameters.AddWithValue("@albaran", TextBoxExt_01.Text)
                dbCommand.Parameters.AddWithValue("@fecha", FechaMySQL(Fecha.Value.Date))
                dbCommand.Parameters.AddWithValue("@tienda", cbTiendas.Text)
                dbCommand.Parameters.AddWithValue("@ean13", EAN13)
                dbCommand.Parameters.AddWithValue("@referencia", referencia)
                dbCommand.Parameters.AddWithValue("@nombre", descripcionArticulo)
                dbCommand.Parameters.AddWithValue("@coste", MySqlNumero(coste))
                dbCommand.Parameters.AddWithValue("@pvp", MySqlNumero(pvp))
                dbCommand.Parameters.AddWithValue("@categoria", Categoria)
                dbCommand.Parameters.AddWithValue("@cantidad", MySqlNumero(cantidad))
                dbCommand.Parameters.AddWithValue("@color", colorArticulo)
                dbCommand.Parameters.AddWithValue("@talla", talla)
                dbCommand.ExecuteNonQuery()
                dbCommand.Parameters.Clear()
                itmX = New ListViewItem
                ' The list row mirrors the inserted columns in the same order; the literal 1 added
                ' below stands for the fixed VAT type.
                itmX = New ListViewItem(TextBoxExt_00.Text)
                itmX.SubItems.Add(TextBoxExt_01.Text)
                itmX.SubItems.Add(Fecha.Value.Date)

                itmX.SubItems.Add(cbTiendas.Text)
                itmX.SubItems.Add(EAN13)
                itmX.SubItems.Add(referencia)
                itmX.SubItems.Add(descripcionArticulo)


                itmX.SubItems.Add(Format(coste, Formato3))
                itmX.SubItems.Add(Format(pvp, Formato3))

                itmX.SubItems.Add(1)

                itmX.SubItems.Add(NOMBRE_CATEGORIA(Categoria))
                itmX.SubItems.Add(cantidad)

                itmX.SubItems.Add(colorArticulo)
                itmX.SubItems.Add(talla)
                ListView1.Items.Add(itmX)

                COLUMNA += 1
            End While
            colorearListView(ListView1)
            Tickets.Cursor = Cursors.Default
            lblProgreso.Text = "Productos preparados correctamente"
            Application.DoEvents()
        Catch ex2 As System.OutOfMemoryException
            MessageBox.Show(ex2.Message & " fila :" & COLUMNA)
        Catch ex As Exception
            MessageBox.Show(ex.Message & " fila :" & COLUMNA)
            Exit Sub
        Finally
            ' Quitting and releasing the COM object stops the hidden Excel process from lingering
            ' after the import.
            If APPEXCEL IsNot Nothing Then
                APPEXCEL.Quit()
                CerrarCOM(APPEXCEL)
            End If
            LibroAsignacionAlm = Nothing
            hojaAsignacionAlm = Nothing
            APPEXCEL = Nothing
            ' Forcing a collection after dropping the references lets the runtime release the
            ' remaining COM wrappers now rather than later.
            GC.Collect()
            ClearMemory()
            Tickets.Cursor = Cursors.Default
        End Try
    End Sub

End Class
