Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class EntradaAlbaranes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Same steps as the Nike handler for Cóndor, tag "CONDOR" and logo file logo-condor.jpg. The
    ''' file is then read by Guardar_ArticulosCondor.
    ''' </summary>
    Private Sub ImportaciónCóndorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportaciónCóndorToolStripMenuItem.Click
        Dim dtsProv As DataSet = ConsultaConParametro("SELECT * FROM tpv_proveedores WHERE Nombre= ?", "Nombre", "Cóndor")

        Dim Contador As Integer
        Dim drProv As DataRow
        If dtsProv.Tables(0).Rows.Count() = 0 Then
            dtsProv = Mod_ADO_Utilidades.DATOS_TABLA("SELECT MAX(Codigo) AS MAXIMO FROM tpv_proveedores")
            drProv = dtsProv.Tables(0).Rows(0)
            If IsDBNull(drProv.Item("MAXIMO")) = True Then
                Contador = 0
            Else
                Contador = drProv.Item("MAXIMO") + 1
            End If

            dtsProv = Nothing

            ' Introducir el proveedor.
            Dim myProveedor As clsProveedores = New clsProveedores(Contador, True)
            myProveedor.Nif = Format(Contador, "#00000000")
            myProveedor.Nombre = "Cóndor"
            myProveedor.FormaPago = "00"
            myProveedor.TipoIva = 1
            myProveedor.GrabarNuevo()
            myProveedor = Nothing

            'Aumentamos el numero de proveedor 
            Dim myParametros As New clsParametros
            myParametros.NumeroProveedor = Contador
            myParametros.Aumentar_NumeroProveedor()
            myParametros = Nothing
        Else
            drProv = dtsProv.Tables(0).Rows(0)
            Contador = drProv("Codigo")
        End If

        TextBoxExt_00.Text = Contador

        'ESPECIFICADO EN EL MENU

        lblNombreProveedor.Text = "Cóndor"
        Me.PictureLogos.ImageLocation = Application.StartupPath & "\logos\logo-condor.jpg"
        Me.btnImportar.Visible = True
        btnPrecios.Enabled = False
        btnProductos.Enabled = True
        lblRutaPrecios.Text = "Seleccione archivo de Precios"
        lblRutaProductos.Text = "Seleccione archivo de Productos"
        FlagImportacion = "CONDOR"
    End Sub

    ''' <summary>
    ''' Reads a Juana La Loca and The Victorians sheet in the Spagnolo layout: row 1 is the header,
    ''' and rows are read until the first empty reference in column A. Columns: A reference, B name,
    ''' D colour, E size, F quantity, G cost, H price, I barcode. Every line goes under the category
    ''' named after the supplier, which is created when missing.
    ''' </summary>
    Public Sub Guardar_ArticulosJuana(ByVal rutaFile As String)
        Dim oExcel As Excel.Application
        Dim oBook As Excel.Workbook
        Dim oSheet As Excel.Worksheet
        Dim Fila As Integer
        Dim Categoria As Integer
        Dim referencia, descripcion, colorArticulo, talla, EAN13 As String
        Dim cantidad, coste, pvp As Double
        Dim itmX As ListViewItem

        Try
            oExcel = New Excel.Application
            oExcel.Visible = False
            oBook = oExcel.Workbooks.Open(rutaFile)
            oSheet = oBook.Worksheets(1)

            Tickets.Cursor = Cursors.WaitCursor

            losDATOS = ConsultaConParametro("SELECT * FROM tpv_categorias WHERE nombre= ?", "nombre", "Juana La Loca and The Victorians")
            If losDATOS.Tables(0).Rows.Count = 0 Then
                losDATOS = DATOS_TABLA("SELECT MAX(id) AS MAXIMO FROM tpv_categorias")
                If IsDBNull(losDATOS.Tables(0).Rows(0).Item("MAXIMO")) Then Categoria = 1 Else Categoria = losDATOS.Tables(0).Rows(0).Item("MAXIMO") + 1
                losDATOS = Nothing
                Dim cate As New clsCategorias(Categoria, "Juana La Loca and The Victorians", 1, True)
                cate.GrabarNuevo()
                cate = Nothing
            Else
                Categoria = losDATOS.Tables(0).Rows(0).Item("id")
            End If

            Fila = 2
            While Not IsNothing(oSheet.Cells(Fila, 1).value)
                referencia = oSheet.Cells(Fila, 1).value
                If Len(referencia) > 13 Then referencia = Microsoft.VisualBasic.Right(referencia, 13)
                descripcion = "" & oSheet.Cells(Fila, 2).value
                descripcion = Replace(Replace(descripcion, "'", "´"), Chr(34), "´")
                colorArticulo = "" & oSheet.Cells(Fila, 4).value
                talla = "" & oSheet.Cells(Fila, 5).value
                EAN13 = "" & oSheet.Cells(Fila, 9).value
                If Trim(EAN13) = "" Then EAN13 = Format(Now, "yyMMddfffffff")
                cantidad = oSheet.Cells(Fila, 6).value
                coste = Double.Parse(oSheet.Cells(Fila, 7).value)
                pvp = Double.Parse(oSheet.Cells(Fila, 8).value)

                lblProgreso.Text = "Preparando producto ... " & referencia & " " & descripcion
                Application.DoEvents()

                dbCommand.CommandText = "INSERT INTO tpv_albaranes SET proveedor=?,albaran=?,fecha=?,tienda=?,ean13=?,referencia=?,nombre=?,coste=?,pvp=?,tipoiva=1,categoria=?,cantidad=?,color=?,talla=?,descripcion_corta='',descripcion='',fotos=''"
                dbCommand.Parameters.Clear()
                dbCommand.Parameters.AddWithValue("proveedor", TextBoxExt_00.Text)
                dbCommand.Parameters.AddWithValue("albaran", TextBoxExt_01.Text)
                dbCommand.Parameters.AddWithValue("fecha", FechaMySQL(Fecha.Value.Date))
                dbCommand.Parameters.AddWithValue("tienda", cbTiendas.Text)
                dbCommand.Parameters.AddWithValue("ean13", EAN13)
                dbCommand.Parameters.AddWithValue("referencia", referencia)
                dbCommand.Parameters.AddWithValue("nombre", descripcion)
                dbCommand.Parameters.AddWithValue("coste", coste)
                dbCommand.Parameters.AddWithValue("pvp", pvp)
                dbCommand.Parameters.AddWithValue("categoria", Categoria)
                dbCommand.Parameters.AddWithValue("cantidad", cantidad)
                dbCommand.Parameters.AddWithValue("color", colorArticulo)
                dbCommand.Parameters.AddWithValue("talla", talla)
                dbCommand.ExecuteNonQuery()
                dbCommand.Parameters.Clear()

                itmX = New ListViewItem(TextBoxExt_00.Text)
                itmX.SubItems.Add(TextBoxExt_01.Text)
                itmX.SubItems.Add(Fecha.Value.Date)
                itmX.SubItems.Add(cbTiendas.Text)
                itmX.SubItems.Add(EAN13)
                itmX.SubItems.Add(referencia)
                itmX.SubItems.Add(descripcion)
                itmX.SubItems.Add(Format(coste, Formato3))
                itmX.SubItems.Add(Format(pvp, Formato3))
                itmX.SubItems.Add(1)
                itmX.SubItems.Add(NOMBRE_CATEGORIA(Categoria))
                itmX.SubItems.Add(cantidad)
                itmX.SubItems.Add(colorArticulo)
                itmX.SubItems.Add(talla)
                ListView1.Items.Add(itmX)

                Fila += 1
            End While
            colorearListView(ListView1)
            Tickets.Cursor = Cursors.Default
            lblProgreso.Text = "Productos preparados correctamente"
            Application.DoEvents()
        Catch ex2 As System.OutOfMemoryException
        Catch ex As Exception
            MessageBox.Show(ex.Message & " fila :" & Fila)
        Finally
            oExcel.Quit()
            CerrarCOM(oExcel)
            oBook = Nothing
            oSheet = Nothing
            oExcel = Nothing
            GC.Collect()
            ClearMemory()
            Tickets.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Melybea sets no supplier on the form, so its sheet names the supplier on each row. That is
    ''' the layout Guardar_ClientesExcel reads (products despite its name): A reference, B name,
    ''' C cost, D price, E category, F quantity, G colour, H size, I barcode, J supplier.
    ''' </summary>
    Public Sub Guardar_ArticulosMelybea(ByVal rutaFile As String)
        Guardar_ClientesExcel(rutaFile)
    End Sub

    ''' <summary>
    ''' Runs the supplier import of the Sincronizar window (CONTROL 32), which asks for the Excel
    ''' file. Shared, because the main menu calls it through the class name.
    ''' </summary>
    Public Shared Sub Importacion_Melybea_proveedores()
        Dim f As New Sincronizar()
        f.CONTROL = 32
        f.Label1.Text = "Espere un momento. Importando proveedores ..."
        f.Top = 0
        f.ShowDialog()
    End Sub

End Class
