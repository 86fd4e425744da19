' Imports supplier data from Excel sheets opened through Office Interop: one routine links
' existing products to suppliers by barcode, the other turns each sheet row into a delivery-note
' line in tpv_albaranes and shows it in ListView1. Both walk the first worksheet from row 2 until
' a key column is empty, look up category and supplier by name and create any that are missing.
' Each row is written straight away through the shared dbCommand, so a failing row leaves the
' earlier rows stored. The Finally blocks release every Excel COM object so no hidden Excel
' process stays open.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports C1.C1Excel
Imports Microsoft.Office.Interop.Excel

Partial Public Class EntradaAlbaranes
    Inherits System.Windows.Forms.Form

#Region "Excel1"
    ''' <summary>
    ''' Reads barcode (column 1) and supplier name (column 2) from each row and sets that supplier
    ''' on the matching product.
    ''' </summary>
    Public Sub Guardar_ArticulosExcelProveedores(rutaFile As String)
        Dim xlsApp As Microsoft.Office.Interop.Excel.Application
        Dim xlsWrkBk As Workbook
        Dim xlsWrkSheet1 As Worksheet
        Dim Fila As Integer
        Try
            xlsApp = New Microsoft.Office.Interop.Excel.Application()
            xlsApp.Visible = False
            xlsWrkBk = xlsApp.Workbooks.Open(rutaFile)
            xlsWrkSheet1 = xlsWrkBk.Worksheets(1)
            Tickets.Cursor = Cursors.WaitCursor
            Fila = 2

            ' The loop stops at the first row whose column 1 cell is empty, so a blank line in the
            ' middle ends the import early.
            Do While Not IsNothing(xlsWrkSheet1.Cells(Fila, 1).value)
                Dim CodBar As String = xlsWrkSheet1.Cells(Fila, 1).value
                Dim Nombre As String = xlsWrkSheet1.Cells(Fila, 2).value
                losDATOS = DATOS_TABLA("SELECT * FROM tpv_proveedores WHERE Nombre= '" & EscaparTextoSQL(Nombre) & "'")
                Dim Fila1 As DataRow
                Dim Codigo As Integer
                ' An unknown supplier name is created with the next code after the current
                ' maximum, e.g. MAX 41 gives 42. An empty table gives 1.
                If losDATOS.Tables(0).Rows.Count = 0 Then
                    losDATOS = DATOS_TABLA("SELECT MAX(Codigo) AS MAXIMO FROM tpv_proveedores")
                    Fila1 = losDATOS.Tables(0).Rows(0)
                    If (IsDBNull(Fila1.Item("MAXIMO"))) Then
                        Codigo = 1
                    Else
                        Codigo = Fila1.Item("MAXIMO") + 1
                    End If
                    losDATOS = Nothing
                    'GRABO O MODIFICO EL PROVEEDOR
                    Dim objProveedores As clsProveedores : objProveedores = New clsProveedores(Codigo, True)
                    ' The NIF is built from the code, e.g. 42 formatted with "#000000" becomes
                    ' "000042".
                    objProveedores.Nif = Format(Codigo, "#000000")
                    objProveedores.Nombre = Nombre
                    objProveedores.FormaPago = "00"
                    objProveedores.TipoIva = 1
                    objProveedores.GrabarNuevo()
                    objProveedores = Nothing
                Else
                    Fila1 = losDATOS.Tables(0).Rows(0)
                    Codigo = Fila1.Item("Codigo")
                End If
                lblProgreso.Text = "Actualizando producto ... Fila: " & Fila & " con código de barras " & CodBar
                ' DoEvents lets the progress label repaint while the loop keeps the UI thread
                ' busy.
                System.Windows.Forms.Application.DoEvents()
                ' The product id is resolved from the barcode by ID_PRODUCTO, and the UPDATE
                ' targets that id.
                Dim Codigoarticulo As Integer = Mod_Funciones.ID_PRODUCTO(CodBar)

                Dim Sql As String = "UPDATE tpv_productos FIELDS SET proveedor=" & Codigo & " WHERE id=" & Codigoarticulo


                dbCommand.CommandText = Sql

                dbCommand.ExecuteNonQuery()

                Fila = Fila + 1

            Loop
            Tickets.Cursor = Cursors.Default
            lblProgreso.Text = "Productos preparados correctamente"
            System.Windows.Forms.Application.DoEvents()
        Catch ex As OutOfMemoryException
            MessageBox.Show(ex.Message & " fila :" & Fila)

        Catch ex As Exception
            MessageBox.Show(ex.Message & " fila :" & Fila)
        Finally
            ' Objects are released from sheet up to application. The workbook is closed without
            ' saving, so the source file is never changed.
            CerrarCOM(xlsWrkSheet1)
            If xlsWrkBk IsNot Nothing Then
                xlsWrkBk.Close(False)
                CerrarCOM(xlsWrkBk)
            End If
            If xlsApp IsNot Nothing Then
                xlsApp.Quit()
                CerrarCOM(xlsApp)
            End If
            xlsWrkBk = Nothing
            xlsWrkSheet1 = Nothing
            xlsApp = Nothing
            ' Forcing a collection clears leftover runtime wrappers so the hidden Excel instance
            ' can exit.
            GC.Collect()
            ClearMemory()
            Tickets.Cursor = Cursors.Default
        End Try
    End Sub
#End Region

#Region "Albaranes Excel"

    ''' <summary>
    ''' Builds delivery-note lines from the sheet: reference, name, cost, price, category, quantity,
    ''' barcode, supplier and flavour columns. Header values come from the form's note number, date
    ''' and store.
    ''' </summary>
    Public Sub Guardar_ArticulosExcelDeWelneLia(rutaFile As String)
        Dim xlsApp As Microsoft.Office.Interop.Excel.Application
        Dim xlsWrkBk As Workbook
        Dim xlsWrkSheet1 As Worksheet
        Dim Fila As Integer
        Try
            xlsApp = New Microsoft.Office.Interop.Excel.Application()
            xlsApp.Visible = False
            xlsWrkBk = xlsApp.Workbooks.Open(rutaFile)
            xlsWrkSheet1 = xlsWrkBk.Worksheets(1)
            Tickets.Cursor = Cursors.WaitCursor
            Dim Cantidad As Double
            Dim Codigo As Integer
            Dim EAN13 As String
            Dim Referencia As String
            Dim Nombre As String
            Dim Categoria As String
            Dim Proveedor As Integer
            Dim Coste As Double
            Dim PVP As Double
            Dim SABOR As String
            Dim Codigoarticulo As Integer
            Codigoarticulo = 1
            Fila = 2
            ' Here the loop depends on column 2 (name), not column 1, so rows without a reference
            ' are still imported.
            Do While Not IsNothing(xlsWrkSheet1.Cells(Fila, 2).value)
                Referencia = xlsWrkSheet1.Cells(Fila, 1).value
                ' The reference is cut to 15 characters, e.g. a 17-character value keeps its first
                ' 15.
                If Len(Referencia) > 15 Then
                    Referencia = Microsoft.VisualBasic.Left(Referencia, 15)
                End If
                SABOR = xlsWrkSheet1.Cells(Fila, 11).value
                Nombre = xlsWrkSheet1.Cells(Fila, 2).value
                ' Single and double quotes in the name become an acute accent before it is stored
                ' and shown.
                Nombre = Replace(Nombre, "'", "´")
                Nombre = Replace(Nombre, """", "´")

                ' A blank barcode cell gets a generated code. Either way the result is cut to 13
                ' characters.
                If Trim(xlsWrkSheet1.Cells(Fila, 9).value) = "" Then
                    EAN13 = GenerarCodigoBarras("HHmmssfffffff")
                Else
                    EAN13 = xlsWrkSheet1.Cells(Fila, 9).value
                End If
                If Len(EAN13) > 13 Then
                    EAN13 = Microsoft.VisualBasic.Left(EAN13, 13)
                End If
                Cantidad = xlsWrkSheet1.Cells(Fila, 6).value
                ' A non-numeric cost becomes 0. The price in column 4 has no such check, so a
                ' non-numeric price raises an error that ends the import at that row.
                If IsNumeric(xlsWrkSheet1.Cells(Fila, 3).value) Then
                    Coste = Double.Parse(xlsWrkSheet1.Cells(Fila, 3).value)
                Else
                    Coste = 0
                End If

                ' The price is formatted with Formato2 and converted back to a Double, so it keeps
                ' only the precision that pattern shows.
                PVP = Format(Double.Parse(xlsWrkSheet1.Cells(Fila, 4).value), Formato2)
                Dim Fila1 As DataRow
                ' Categories are matched by the exact name in column 5. A missing one is created
                ' with MAX(id)+1, or 1 when the table is empty.
                losDATOS = DATOS_TABLA("SELECT * FROM tpv_categorias WHERE nombre= '" & EscaparTextoSQL(xlsWrkSheet1.Cells(Fila, 5).value) & "'")
                If losDATOS.Tables(0).Rows.Count = 0 Then
                    losDATOS = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_categorias")
                    Fila1 = losDATOS.Tables(0).Rows(0)
                    If (IsDBNull(Fila1.Item("MAXIMO"))) Then
                        Codigo = 1
                    Else
                        Codigo = Fila1.Item("MAXIMO") + 1
                    End If
                    losDATOS = Nothing
                    'GRABO O MODIFICO LA CATEGORIA
                    Dim objCategoria As clsCategorias : objCategoria = New clsCategorias(Codigo, xlsWrkSheet1.Cells(Fila, 5).value, 1, True)
                    objCategoria.GrabarNuevo()
                    objCategoria = Nothing
                Else
                    Fila1 = losDATOS.Tables(0).Rows(0)
                    Codigo = Fila1.Item("id")
                End If
                ' The category id must be copied here, because Codigo is reused and overwritten by
                ' the supplier lookup that follows.
                Categoria = Codigo
                ' Suppliers are matched by the column 10 name and created the same way as in the
                ' first routine.
                losDATOS = DATOS_TABLA("SELECT * FROM tpv_proveedores WHERE Nombre= '" & EscaparTextoSQL(xlsWrkSheet1.Cells(Fila, 10).value) & "'")
                If losDATOS.Tables(0).Rows.Count = 0 Then
                    losDATOS = DATOS_TABLA("SELECT MAX(Codigo) AS MAXIMO FROM tpv_proveedores")
                    Fila1 = losDATOS.Tables(0).Rows(0)
                    If (IsDBNull(Fila1.Item("MAXIMO"))) Then
                        Codigo = 1
                    Else
                        Codigo = Fila1.Item("MAXIMO") + 1
                    End If
                    losDATOS = Nothing
                    'GRABO O MODIFICO EL PROVEEDOR
                    Dim objProveedores As clsProveedores : objProveedores = New clsProveedores(Codigo, True)
                    objProveedores.Nif = Format(Codigo, "#000000")
                    objProveedores.Nombre = xlsWrkSheet1.Cells(Fila, 10).value
                    objProveedores.FormaPago = "00"
                    objProveedores.TipoIva = 1
                    objProveedores.GrabarNuevo()
                    objProveedores = Nothing
                Else
                    Fila1 = losDATOS.Tables(0).Rows(0)
                    Codigo = Fila1.Item("Codigo")
                End If
                Proveedor = Codigo
                lblProgreso.Text = "Preparando producto ... Fila: " & Fila & "  " & Referencia & " " & Nombre
                System.Windows.Forms.Application.DoEvents()


                ' Each row is inserted on its own. Repeating the import for the same file adds
                ' duplicate lines.
                Dim Sql As String = "INSERT INTO tpv_albaranes SET proveedor= '" & Proveedor & "',albaran='" & EscaparTextoSQL(TextBoxExt_01.Text) & "',fecha='" & FechaMySQL(Fecha.Value.Date) & "',tienda='" & EscaparTextoSQL(cbTiendas.Text) & "',ean13='" & EscaparTextoSQL(EAN13) & "',referencia='" & EscaparTextoSQL(Referencia) & "',nombre='" & EscaparTextoSQL(Nombre) & "',coste=" & MySqlNumero(Coste) & ",pvp=" & MySqlNumero(PVP) & ",tipoiva=1,categoria='" & Categoria & "',cantidad=" & MySqlNumero(Cantidad) & ",sabor='" & EscaparTextoSQL(SABOR) & "',descripcion_corta= '',descripcion='',fotos=''"


                dbCommand.CommandText = Sql

                dbCommand.ExecuteNonQuery()
                ' The list row mirrors the inserted values. The category id is turned back into
                ' its name for display.
                ListView1.Items.Add(New ListViewItem(New String() {Proveedor, TextBoxExt_01.Text, Fecha.Value.Date, cbTiendas.Text, EAN13, Referencia, Nombre, Format(Coste, Formato3), Format(PVP, Formato3), 1, NOMBRE_CATEGORIA(Categoria), Cantidad, "", ""}))

                Fila = Fila + 1

            Loop
            ' Colouring runs once, after all rows have been added.
            colorearListView(ListView1)
            Tickets.Cursor = Cursors.Default
            lblProgreso.Text = "Productos preparados correctamente"
            System.Windows.Forms.Application.DoEvents()
        Catch ex As OutOfMemoryException
            MessageBox.Show(ex.Message & " fila :" & Fila)

        Catch ex As Exception
            MessageBox.Show(ex.Message & " fila :" & Fila)
        Finally
            CerrarCOM(xlsWrkSheet1)
            If xlsWrkBk IsNot Nothing Then
                xlsWrkBk.Close(False)
                CerrarCOM(xlsWrkBk)
            End If
            If xlsApp IsNot Nothing Then xlsApp.Quit()
            CerrarCOM(xlsApp)
            xlsWrkBk = Nothing
            xlsWrkSheet1 = Nothing
            xlsApp = Nothing
            GC.Collect()
            ClearMemory()
            Tickets.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

End Class
