' Estadísticas (informes a Excel), etiquetas impresas, envío de SMS e importación de albaranes.
Imports Excel = Microsoft.Office.Interop.Excel

Public Class UtilidadesTests

    ''' <summary>Dos productos con stock en TIENDA1 y dos tickets de hoy con tres líneas.</summary>
    Friend Shared Sub Ventas()
        ' Today's date in SQL quotes, reused for every ticket and every ticket line, so all the
        ' inserted sales are dated on the day the test runs.
        Dim hoy = "'" & Date.Today.ToString("yyyy-MM-dd") & "'"
        Dim sql = "INSERT INTO tpv_vendedores SET Codigo='1',Descripcion='ANA',Tienda='TIENDA1';"
        ' Each string is split on commas into id, EAN, quoted name, reference, price, cost and
        ' shop stock. No field contains a comma, so the split keeps the quoted names whole. The
        ' stock values 4 and 2 are the ones the inventory test expects back.
        For Each p In {"10,'8400000000011','CAMISA AZUL','REF10',20,8,4", "11,'8400000000028','CAMISA ROJA','REF11',30,12,2"}
            Dim v = p.Split(","c)
            sql &= "INSERT INTO tpv_productos SET id=" & v(0) & ",ean13=" & v(1) & ",nombre=" & v(2) & ",referencia=" & v(3) & ",precio=" & v(4) & ",coste=" & v(5) & ",descripcion='',descripcion_corta='',fotos='';" &
                   "INSERT INTO tpv_productos_tienda SET id=" & v(0) & ",ean13=" & v(1) & ",nombre=" & v(2) & ",cantidad=" & v(6) & ",tienda='TIENDA1';"
        Next
        ' Fields are barcode, ticket number, time and total, and the total is also written as the
        ' cash amount. T1 totals 70 = 2 × 20 + 1 × 30 from its two lines below, and T2 totals 30
        ' from its single line.
        For Each t In {"'T1',1,'10:15',70", "'T2',2,'12:30',30"}
            Dim v = t.Split(","c)
            sql &= "INSERT INTO tpv_tickets SET CodigoBarras=" & v(0) & ",Ticket=" & v(1) & ",Fecha=" & hoy & ",Hora=" & v(2) & ",Vendedor='1',Total=" & v(3) & ",Efectivo=" & v(3) & ",Tienda='TIENDA1',Caja='1';"
        Next
        ' Fields are ticket barcode, ticket number, line number, EAN, description, cost, price
        ' (written to both PVP and PrecioVenta), quantity and product id.
        For Each l In {"'T1',1,1,'8400000000011','CAMISA AZUL',8,20,2,10", "'T1',1,2,'8400000000028','CAMISA ROJA',12,30,1,11", "'T2',2,1,'8400000000028','CAMISA ROJA',12,30,1,11"}
            Dim v = l.Split(","c)
            sql &= "INSERT INTO tpv_tickets_lineas SET BarrasTicket=" & v(0) & ",Ticket=" & v(1) & ",Linea=" & v(2) & ",Fecha=" & hoy & ",CodigoBarras=" & v(3) & ",Descripcion=" & v(4) &
                   ",Coste=" & v(5) & ",PVP=" & v(6) & ",PrecioVenta=" & v(6) & ",Cantidad=" & v(7) & ",Id=" & v(8) & ",Tienda='TIENDA1',Caja='1';"
        Next
        ' The whole accumulated script is sent in a single mysql call, so every insert above must
        ' end with a semicolon.
        Consola("mysql", "-uroot " & BD, sql)
    End Sub

    ''' <summary>Abre Estadísticas desde el menú, hace lo pedido en el formulario y lo cierra.</summary>
    Friend Shared Sub Estadisticas(accion As Action(Of LorroRex.frmEstadisticas))
        ' The form handler is passed to Responder before the menu click, so it is already
        ' registered when the Estadísticas form appears.
        EnInterfaz(Sub()
                       Dim c = Caratula()
                       ' The lambda is cast to Action(Of Form) because the handler receives a
                       ' plain Form, and it is cast back to frmEstadisticas inside.
                       Responder(CType(Sub(f)
                                           accion(CType(f, LorroRex.frmEstadisticas))
                                           ' The form is closed right after the caller's action,
                                           ' so each request opens and closes its own instance.
                                           f.Close()
                                       End Sub, Action(Of Form)))
                       c.EstadísticasToolStripMenuItem.PerformClick()
                       Application.RaiseIdle(EventArgs.Empty)
                   End Sub)
    End Sub

    ''' <summary>Elige el informe y lo pide, con esas respuestas a sus diálogos.</summary>
    Friend Shared Sub Pedir(elegir As Func(Of LorroRex.frmEstadisticas, RadioButton), ParamArray respuestas() As Object)
        Estadisticas(Sub(e)
                         ' Checking the radio button selects the report. The answers are
                         ' registered before btnAceptar so that the dialogs raised by the request
                         ' can use them.
                         elegir(e).Checked = True
                         Responder(respuestas)
                         e.btnAceptar.PerformClick()
                     End Sub)
    End Sub

    ''' <summary>Pide el informe (con las respuestas a sus diálogos) y devuelve la hoja que ve el usuario.</summary>
    Friend Shared Function Informe(elegir As Func(Of LorroRex.frmEstadisticas, RadioButton), ParamArray respuestas() As Object) As Excel.Worksheet
        ' The new workbook is expected in the LorroRex\Excel folder under My Documents.
        Dim carpeta = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "LorroRex", "Excel")
        ' Files that already exist are recorded first. If the folder is missing, an empty array is
        ' used, so on a first run the workbook still counts as new.
        Dim antes = If(IO.Directory.Exists(carpeta), IO.Directory.GetFiles(carpeta), {})
        Pedir(elegir, respuestas)
        ' The last recorded message must be the completion notice. Otherwise no workbook is
        ' guaranteed to exist.
        Assert.Equal("Creación de hoja excel concluida", Mensajes.LastOrDefault())
        ' Single throws unless exactly one new file appeared. Leftover workbooks from earlier runs
        ' are ignored, but two new files fail the test.
        Dim libro = IO.Directory.GetFiles(carpeta).Except(antes).Single()
        ' The file is opened in a new Excel instance through interop, and its first worksheet is
        ' returned (interop indexes are 1-based).
        Return New Excel.Application().Workbooks.Open(libro).Worksheets(1)
    End Function

    <Fact>
    Public Sub ElListadoDeVentasDaUnLibroConLasLineasVendidas()
        BaseLimpia()
        Ventas()
        Dim hoja = Informe(Function(e) e.rdListadoVentas)
        Assert.StartsWith("LISTADO DE VENTAS DE TIENDA1", CStr(hoja.Cells(1, 1).Value))
        ' Rows 6 to 8 are the three ticket lines. Columns 1, 6, 11, 12 and 13 are read as ticket,
        ' description, quantity, seller and amount; for example, CAMISA AZUL 2 × 20 gives "1
        ' CAMISA AZUL 2 ANA 40".
        Dim filas = Enumerable.Range(6, 3).Select(Function(f) hoja.Cells(f, 1).Value & " " & hoja.Cells(f, 6).Value & " " & hoja.Cells(f, 11).Value & " " & hoja.Cells(f, 12).Value & " " & hoja.Cells(f, 13).Value)
        Assert.Equal({"1 CAMISA AZUL 2 ANA 40", "1 CAMISA ROJA 1 ANA 30", "2 CAMISA ROJA 1 ANA 30"}, filas.ToArray())
        ' An empty first cell in row 9 shows that the listing stops after the three inserted
        ' lines.
        Assert.Null(hoja.Cells(9, 1).Value)
    End Sub

    <Fact>
    Public Sub ElInventarioDaUnaFilaACadaProductoSinAtributos()
        BaseLimpia()
        Ventas()
        Dim hoja = Informe(Function(e) e.rdInventario)
        ' Rows 5 and 6 are read as reference, name and stock. The stock values 4 and 2 come from
        ' the tpv_productos_tienda rows written by Ventas.
        Assert.Equal({"REF10 CAMISA AZUL 4", "REF11 CAMISA ROJA 2"}, {5, 6}.Select(Function(f) hoja.Cells(f, 1).Value & " " & hoja.Cells(f, 2).Value & " " & hoja.Cells(f, 6).Value).ToArray())
    End Sub

    <Fact>
    Public Sub LasEtiquetasDeDosProductosSeImprimenEnLaImpresora()
        BaseLimpia()
        Ventas()
        ' The printed labels are read back as PDF files from the PDF folder in the user profile.
        ' Files already present are excluded through antes.
        Dim carpeta = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Dim antes = If(IO.Directory.Exists(carpeta), IO.Directory.GetFiles(carpeta), {})
        EnInterfaz(Sub()
                       Dim c = Caratula()
                       Responder(CType(Sub(f)
                                           Dim e = CType(f, LorroRex.frmEtiquetas)
                                           e.RadioButton1.Checked = True
                                           ' The sheet layout and font sizes are set before the
                                           ' barcodes are entered and Aceptar is pressed.
                                           e.NFilas.IntegerValue = 4 : e.NColumnas.IntegerValue = 2
                                           e.alto_etiqueta.DecimalValue = 30 : e.ancho_etiqueta.DecimalValue = 60
                                           e.FuenteTamanyo.IntegerValue = 10 : e.FuenteCodBarras.IntegerValue = 20
                                           For Each ean In {"8400000000011", "8400000000028"}
                                               ' Each EAN is typed into the barcode box, which adds
                                               ' both products of Ventas to the sheet.
                                               Intro(e.txtBarras, ean)
                                           Next
                                           e.btnAceptar.PerformClick()
                                           e.Close()
                                       End Sub, Action(Of Form)))
                       c.EtiquetasToolStripMenuItem.PerformClick()
                   End Sub)
        ' Printing is expected to finish without any message box.
        Assert.Empty(Mensajes)
        Dim texto As String = Nothing
        ' The loop polls up to 60 times with 500 ms pauses, about 30 seconds in all. It stops
        ' early once the text contains "30,00", the price of CAMISA ROJA, the second product.
        For vez = 1 To 60
            ' cups-pdf escribe el fichero poco a poco; otros trabajos pueden dejar los suyos.
            texto = String.Join(vbLf, If(IO.Directory.Exists(carpeta), IO.Directory.GetFiles(carpeta, "*.pdf"), {}).Except(antes).Select(
                                Function(p)
                                    Try
                                        ' pdftotext can fail on a partly written file. The
                                        ' exception becomes empty text, and the next pass tries
                                        ' again.
                                        Return Consola("pdftotext", """" & p & """ -")
                                    Catch ex As Exception
                                        Return ""
                                    End Try
                                End Function))
            If texto.Contains("30,00") Then Exit For
            Threading.Thread.Sleep(500)
        Next
        ' Prices are printed with a comma as the decimal separator, so a price of 20 appears as
        ' "20,00".
        For Each t In {"CAMISA AZUL", "20,00", "REF10", "CAMISA ROJA", "30,00", "REF11"}
            Assert.Contains(t, texto)
        Next
    End Sub

    <Fact>
    Public Sub UnaHojaDeEtiquetasSeGuardaYSeBorra()
        BaseLimpia()
        ' Results are collected as Object inside the UI call, so that a string and a Long can be
        ' compared in one array afterwards.
        Dim filas As New List(Of Object)
        EnInterfaz(Sub()
                       Dim c = Caratula()
                       Responder(CType(Sub(f)
                                           Dim e = CType(f, LorroRex.frmEtiquetas)
                                           e.NFilas.IntegerValue = 8 : e.NColumnas.IntegerValue = 3
                                           ' The answer for the save dialog is registered before
                                           ' btnGuardar is pressed.
                                           Responder(Aceptar)
                                           e.btnGuardar.PerformClick()
                                           ' The saved row is read after saving and before
                                           ' deleting, so one test covers both steps.
                                           filas.Add(Valor("SELECT CONCAT(nombre,' ',filas,'x',columnas) FROM tpv_etiquetas"))
                                           Responder(DialogResult.Yes)
                                           e.btnEliminar.PerformClick()
                                           filas.Add(Valor("SELECT COUNT(*) FROM tpv_etiquetas"))
                                           e.Close()
                                       End Sub, Action(Of Form)))
                       c.EtiquetasToolStripMenuItem.PerformClick()
                   End Sub)
        ' 8 rows × 3 columns gives "Hoja de 24 etiquetas 8x3". COUNT(*) comes back as a Long, so
        ' the expected zero is 0L boxed.
        Assert.Equal({"Hoja de 24 etiquetas 8x3", CObj(0L)}, filas.ToArray())
    End Sub

    <Fact>
    Public Sub LosSmsLleganALaPasarelaConSuNumeroYTextoYSinCuentaSeAvisa()
        BaseLimpia()
        ' antes counts the lines already in the sent log, so only the lines this test adds are
        ' compared.
        Dim enviados = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "LorroRex", "SMS", "enviados.txt")
        Dim antes = If(IO.File.Exists(enviados), IO.File.ReadAllLines(enviados).Length, 0)
        ' The clients are two plain 9-digit numbers, one number with a +34 prefix, and PACO's
        ' 5-digit number, which must not reach the gateway.
        Consola("mysql", "-uroot " & BD, "INSERT INTO tpv_clientes (Codigo,Nombre,Telefono1) VALUES (1,'ANA','600111222'),(2,'LUIS','+34611222333'),(3,'EVA','622333444'),(4,'PACO','12345');")
        EnInterfaz(Sub()
                       Dim c = Caratula()
                       c.EnvíoDeSMSToolStripMenuItem.PerformClick()
                       Dim s = Application.OpenForms.OfType(Of LorroRex.sms)().Single()
                       s.btnCargarAgenda.PerformClick()
                       s.txtMensaje.Text = "Rebajas: ¡última semana!"
                       s.txtRemitente.Text = "TIENDA1"
                       ' This first send happens before any configuration is saved, so it produces
                       ' the "No ha configurado los parámetros de conexión" warning.
                       s.btnEnviar.PerformClick()
                       ' The Configuracion handler is registered before btnConfiguracion opens
                       ' that form. The login contains "&" to check that it is written unchanged.
                       Responder(CType(Sub(f)
                                           Dim cf = CType(f, LorroRex.Configuracion)
                                           cf.txtLogin.Text = "lo&ro" : cf.txtPass.Text = "clave" : cf.txtCliente.Text = "77" : cf.txtCuenta.Text = "5"
                                           cf.btnGuardar.PerformClick()
                                           cf.Close()
                                       End Sub, Action(Of Form)))
                       s.btnConfiguracion.PerformClick()
                       s.btnEnviar.PerformClick()
                   End Sub)
        ' Four messages are expected. The first is not checked, and the rest must appear in this
        ' order.
        Assert.Equal(4, Mensajes.Count)
        Assert.Equal({"No ha configurado los parámetros de conexión", "Datos grabados correctamente", "Mensaje enviado correctamente"}, Mensajes.Skip(1).ToArray())
        ' Each valid number becomes 34 followed by nine digits: 600111222 → 34600111222, and
        ' +34611222333 → 34611222333. PACO's 12345 is absent, and "última" is written without its
        ' accent. Lines are sorted because their order is not fixed.
        Assert.Equal({"34600111222", "34611222333", "34622333444"}.Select(Function(n) n & vbTab & "TIENDA1" & vbTab & "Rebajas: ¡ultima semana!" & vbTab & "lo&ro" & vbTab & "77" & vbTab & "5"),
                     IO.File.ReadAllLines(enviados).Skip(antes).OrderBy(Function(l) l))
    End Sub

    ''' <summary>Importa de Mayoral esos archivos de precios y de productos, respondiendo Sí a sus preguntas.</summary>
    Private Shared Sub ImportarMayoral(precios As String, productos As String)
        EnInterfaz(Sub()
                       Dim c = Caratula()
                       Responder(CType(Sub(f)
                                           Dim d = CType(f, LorroRex.ImportarDatos)
                                           d.lblRutaPrecios.Text = precios
                                           d.lblRutaProductos.Text = productos
                                           d.btnMayoral.PerformClick()
                                           d.Close()
                                       End Sub, Action(Of Form)), DialogResult.Yes, DialogResult.Yes)
                       c.ImportaciónDeAlbaránDeMayoralToolStripMenuItem.PerformClick()
                   End Sub)
    End Sub

    <Fact>
    Public Sub ElAlbaranDeMayoralCreaElProductoConSusTallas()
        BaseLimpia()
        Dim precios = IO.Path.GetTempFileName(), productos = IO.Path.GetTempFileName()
        ' The price line holds code 71234 and 0001995, which the product is expected to store as
        ' 19.950.
        IO.File.WriteAllText(precios, "71234 PRECIO0001995" & vbCrLf)
        ' Código, 3 libres, talla, familia, 2 libres, color, descripción, coste en céntimos, EAN13, proveedor, cantidad.
        IO.File.WriteAllLines(productos, {"6M", "9M"}.Select(Function(t, i) "71234   " & t.PadRight(3) & "3  " & "Azul".PadRight(10) & "PELELE RAYAS".PadRight(29) & "01250" & "841234500000" & i & "01" & "0000" & (i + 2)))
        ImportarMayoral(precios, productos)
        ' The family digit 3 on these lines is expected to place the product in the category named
        ' "Baby niño".
        Assert.Equal("8412345000000 PELELE RAYAS 19.950 12.500 Baby niño", Valor("SELECT CONCAT_WS(' ',p.ean13,p.nombre,p.precio,p.coste,c.nombre) FROM tpv_productos p JOIN tpv_categorias c ON c.id=p.categoria WHERE p.referencia='71234'"))
        ' Each size becomes its own attribute row, with a "Color | Talla" description and the
        ' quantity from its line.
        Assert.Equal("8412345000000 Color: Azul | Talla: 6M 2;8412345000001 Color: Azul | Talla: 9M 3", Valor("SELECT GROUP_CONCAT(CONCAT_WS(' ',ean13,descripcion,cantidad) ORDER BY ean13 SEPARATOR ';') FROM tpv_productos_atributos"))
    End Sub

    ''' <summary>Las líneas en blanco de los archivos de Mayoral se saltan, y un color en blanco no crea atributo.</summary>
    <Fact>
    Public Sub LasLineasEnBlancoDeMayoralNoCortanLaImportacion()
        BaseLimpia()
        Dim precios = IO.Path.GetTempFileName(), productos = IO.Path.GetTempFileName()
        ' The quantity is fixed at 00002, and n is only the last digit of the EAN.
        Dim linea = Function(talla As String, color As String, n As Integer) "71234   " & talla.PadRight(3) & "3  " & color.PadRight(10) & "PELELE RAYAS".PadRight(29) & "01250" & "841234500000" & n & "01" & "00002"
        IO.File.WriteAllLines(precios, {"", "71234 PRECIO0001995"})
        ' A blank line sits between the two product lines, and the second product line has an
        ' all-space color.
        IO.File.WriteAllLines(productos, {linea("6M", "Azul", 0), "", linea("9M", "", 2)})
        ImportarMayoral(precios, productos)
        Assert.Equal(19.95D, CDec(Valor("SELECT precio FROM tpv_productos WHERE referencia='71234'")))
        ' The blank color leaves only "Talla: 9M" in the description of EAN 8412345000002.
        Assert.Equal("8412345000000 Color: Azul | Talla: 6M;8412345000002 Talla: 9M", Valor("SELECT GROUP_CONCAT(CONCAT_WS(' ',ean13,descripcion) ORDER BY ean13 SEPARATOR ';') FROM tpv_productos_atributos"))
        ' The blank color must not create an attribute with an empty name.
        Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM tpv_atributos WHERE TRIM(nombre)=''")))
    End Sub

    ''' <summary>Hoja1 sin cabeceras, nombre y móvil (número o texto); las filas con móvil o nombre erróneos se avisan y no entran.</summary>
    <Fact>
    Public Sub LaAgendaDeSmsSeImportaDeUnaHojaDeCalculo()
        BaseLimpia()
        ' A GUID in the file name keeps each run's spreadsheet separate.
        Dim ruta = IO.Path.Combine(IO.Path.GetTempPath(), "agenda_" & Guid.NewGuid().ToString("N") & ".xls")
        Dim libro As New NPOI.HSSF.UserModel.HSSFWorkbook()
        Dim hoja = libro.CreateSheet("Hoja1")
        ' Row contents are: ANA with a numeric phone, a long name with a text phone, EVA with a
        ' 5-digit phone, and a blank name.
        Dim filas = {New Object() {"ANA", 600111222.0}, New Object() {"LUIS MARTÍNEZ GARCÍA", "611222333"}, New Object() {"EVA", "12345"}, New Object() {"", "622333444"}}
        For i = 0 To filas.Length - 1
            Dim fila = hoja.CreateRow(i)
            fila.CreateCell(0).SetCellValue(CStr(filas(i)(0)))
            ' Doubles are written as numeric cells and everything else as text, so the import
            ' meets both cell types.
            If TypeOf filas(i)(1) Is Double Then fila.CreateCell(1).SetCellValue(CDbl(filas(i)(1))) Else fila.CreateCell(1).SetCellValue(CStr(filas(i)(1)))
        Next
        Using f = IO.File.Create(ruta)
            libro.Write(f)
        End Using
        Dim agenda As String() = Nothing
        EnInterfaz(Sub()
                       Caratula().EnvíoDeSMSToolStripMenuItem.PerformClick()
                       Dim s = Application.OpenForms.OfType(Of LorroRex.sms)().Single()
                       ' Yes and then the file path are registered before btnExcel, in the order
                       ' its dialogs ask for them.
                       Responder(DialogResult.Yes, Archivo(ruta))
                       s.btnExcel.PerformClick()
                       ' Each agenda entry is read as name:phone from the first two columns.
                       agenda = s.LvAgenda.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text & ":" & i.SubItems(1).Text).ToArray()
                   End Sub)
        IO.File.Delete(ruta)
        ' Errors use 1-based row numbers, so rows 3 (EVA) and 4 (blank name) are the rejected
        ' ones.
        Assert.Equal({"Error en fila 3 Teléfono de longitud errónea [9 caracteres]", "Error en fila 4 Falta nombre [15 caracteres]"}, Mensajes.Skip(1).ToArray())
        ' ANA's numeric 600111222.0 comes back as 600111222, and the long name is cut to its first
        ' 15 characters, "LUIS MARTÍNEZ G".
        Assert.Equal({"ANA:600111222", "LUIS MARTÍNEZ G:611222333"}, agenda)
    End Sub

    ''' <summary>El libro está en una ruta fija del escritorio; con MONO_IOMAP, bajo la carpeta de trabajo.</summary>
    <Fact>
    Public Sub LosNombresFalsosDeUnLibroSustituyenALosClientes()
        BaseLimpia()
        ' Client 9 already exists before the import and must not survive it.
        SQL("INSERT INTO tpv_clientes (Codigo, Nombre) VALUES (9, 'ANTIGUO')")
        IO.Directory.CreateDirectory("C:/Users/DrasaDex/Desktop")
        Dim libro = New Excel.Application().Workbooks.Add()
        ' A header row is followed by one data row, nine columns each.
        Dim filas = {New Object() {"Codigo", "Nombre", "Apellidos", "Direccion", "CP", "Poblacion", "Provincia", "Mail", "Telefono"},
                     New Object() {1, "Ana", "Pérez", "Mayor 1", 8001, "Barcelona", "Barcelona", "ana@x.es", "600111222"}}
        For f = 1 To 2
            For c = 1 To 9
                ' Interop cells are 1-based while the arrays are 0-based, hence the minus one on
                ' both indexes.
                libro.Worksheets(1).Cells(f, c) = filas(f - 1)(c - 1)
            Next
        Next
        libro.SaveAs("C:/Users/DrasaDex/Desktop/nombres.xlsx")
        EnInterfaz(Sub() Caratula().ImportarFakeNamesToolStripMenuItem.PerformClick())
        Assert.Equal({"Grabación concluida"}, Mensajes.ToArray())
        ' Only one client remains, so ANTIGUO is gone. CP 8001 is stored zero-padded as 08001,
        ' name and surname are joined with a space, and FormaPago is "00".
        Assert.Equal("1|Ana Pérez|Mayor 1|08001|Barcelona|ana@x.es|600111222|00", Valor("SELECT GROUP_CONCAT(CONCAT_WS('|',Codigo,Nombre,Direccion,CPostal,Poblacion,Mail,Telefono1,FormaPago)) FROM tpv_clientes"))
    End Sub

End Class
