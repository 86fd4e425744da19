' Entrada de albaranes: notas a mano, importaciones con el formato de cada proveedor, creación de
' los productos con su stock y la reentrada desde el menú principal.
Imports LorroRex
Imports Excel = Microsoft.Office.Interop.Excel

''' <summary>
''' Each test starts from BaseLimpia, builds its input file under the temp folder with Libro or
''' Texto, and drives the EntradaAlbaranes screen through its menu items and buttons. It then checks
''' what was stored, usually as the single pipe-and-semicolon string built by Lineas. The albarán
''' column always comes out as the file name without its extension (pepe0.xls gives pepe0), because
''' none of these imports type a number into the screen.
''' </summary>
Public Class EntradaAlbaranesTests

    <Fact>
    Public Sub ImportaMayoralSaltandoLasLineasEnBlanco()
        BaseLimpia()
        ' The price file has an unrelated reference first and a blank line in the middle, and the
        ' albarán file starts with a blank line. The expected row matches the one from a clean
        ' import: 29.95 is found by the reference 01234 (stored as 0002995), not by line position,
        ' and the blank lines add nothing.
        Dim pvp = Texto("mayoral3", "PVP1.txt", "09999 OTRO      0001000", "", "01234 MAYORAL   0002995")
        Dim albaran = Texto("mayoral3", "AL0003.txt", "", LineaMayoral)
        ' The lambda runs inside the screen opened by EnEntrada, so ImportarMayoral acts on the
        ' same form that Lineas later reads back through the database.
        EnEntrada(Sub(f) ImportarMayoral(f, pvp, albaran))
        Assert.Equal("Mayoral|AL0003|8400000000307|1234|Conjunto|12.50|29.95|2|Marino|6M|Baby niño", Lineas())
    End Sub

    <Fact>
    Public Sub ImportaPepeJeansSinPvpComoCeroYConReferenciaNumerica()
        BaseLimpia()
        ' Row 2 has nothing in column 9 and row 3 does (79.95), so one import covers both PVP
        ' cases. Row 3 also carries the reference as the number 40512 rather than text.
        Dim ruta = Libro("pepe0.xls", {2, 1, "PJ2", 2, "Vaquero", 4, "Azul", 5, "32", 6, "8400000000413", 7, 3, 8, 30},
                                      {3, 1, 40512, 2, "Vaquero", 4, "Azul", 5, "34", 6, "8400000000444", 7, 1, 8, 30, 9, 79.95})
        Assert.Equal(2, Importar(Function(f) f.ImportaciónPepeJeansToolStripMenuItem, ruta, False))
        ' The missing PVP is expected as 0.00 rather than a skipped row. The numeric reference
        ' comes back as plain "40512", with no decimal part.
        Assert.Equal("Pepe Jeans|pepe0|8400000000413|PJ2|Vaquero|30.00|0.00|3|Azul|32|Pepe Jeans;" &
                     "Pepe Jeans|pepe0|8400000000444|40512|Vaquero|30.00|79.95|1|Azul|34|Pepe Jeans", Lineas())
    End Sub

    <Fact>
    Public Sub VerAlbaranMuestraElNumeroEscrito()
        BaseLimpia()
        ' Rows are given as row number then column, value pairs, so this writes A2=VA1, B2=Blanco,
        ' C2=Sábana and so on in the Seibe layout.
        Dim ruta = Libro("ver.xls", {2, 1, "VA1", 2, "Blanco", 3, "Sábana", 4, "135", 5, "8400000000420", 6, 2, 7, 14, 8, 32})
        EnEntrada(Sub(f)
                      Importar(f, Function(e) e.ImportaciónSeibeToolStripMenuItem, ruta, False)
                      ' TextBoxExt_01 holds the albarán number, which is the same box
                      ' GuardaUnaLineaEntradaAMano fills with A-100. "ver" matches the name that
                      ' Importar stored from ver.xls.
                      f.TextBoxExt_01.Text = "ver"
                      ' btnVerAlbaran reloads the list for the typed number, so a count of 1 shows
                      ' the single imported line was found under "ver".
                      f.btnVerAlbaran.PerformClick()
                      Assert.Equal(1, f.ListView1.Items.Count)
                  End Sub)
    End Sub

    <Fact>
    Public Sub ActualizaElPvpDeUnProductoSinCombinaciones()
        BaseLimpia()
        ' Product 8 gets no row in tpv_productos_atributos, so only the base price can change.
        ' Producto starts it at precio=10.
        Producto(8, "8400000000437", "PV2", "Gorra", 1)
        Dim ruta = Libro("pvp2.xls", {2, 1, "PV2", 2, 14.5})
        Importar(Function(f) f.ActualizarPVPYCosteToolStripMenuItem, ruta, False)
        ' CONCAT turns the stored price into text with three decimals, so 14.5 from the sheet
        ' reads back as "14.500".
        Assert.Equal("14.500", Valor("SELECT CONCAT(precio) FROM tpv_productos WHERE id=8"))
    End Sub

    ''' <summary>Libro de una hoja en la carpeta de estas pruebas; cada fila: su número y pares columna, valor.</summary>
    Private Shared Function Libro(nombre As String, ParamArray filas As Object()()) As String
        ' Texto with an empty name only creates and returns the shared temp folder, so every
        ' workbook lands beside the text files of these tests.
        Dim ruta = IO.Path.Combine(Texto("", ""), nombre)
        Dim libroExcel = New Excel.Application().Workbooks.Add()
        For Each fila In filas
            ' i walks the odd positions 1, 3, 5…, pairing fila(i) as the column with fila(i+1) as
            ' the value. For {2, 1, "PV2", 2, 14.5} that writes A2="PV2" and B2=14.5. Each row
            ' array therefore needs an odd length: its row number followed by whole pairs.
            For i = 1 To fila.Length - 1 Step 2
                ' The value is assigned as given, so numbers stay numbers in the cell, and a text
                ' starting with "=" is stored as a formula (the Nike test relies on that).
                libroExcel.Worksheets(1).Cells(CInt(fila(0)), CInt(fila(i))) = fila(i + 1)
            Next
        Next
        ' Tests that reopen the file, such as VaciaLasLineasEnBlancoDelArchivo, read it from this
        ' same path.
        libroExcel.SaveAs(ruta)
        Return ruta
    End Function

    ''' <summary>
    ''' Abre Entrada de albaranes desde el menú principal, elige el formato en su menú y el archivo
    ''' (con el nombre de albarán propuesto) y pulsa Importar, contestando Sí y luego 'respuestas'.
    ''' Devuelve el número de líneas de la lista.
    ''' </summary>
    Private Shared Function Importar(menu As Func(Of EntradaAlbaranes, ToolStripMenuItem), ruta As String, crear As Boolean, ParamArray respuestas() As Object) As Integer
        Dim lineas As Integer
        ' lineas is assigned inside the action and read after EnEntrada returns, so the count
        ' taken from the open screen reaches the caller.
        EnEntrada(Sub(f) lineas = Importar(f, menu, ruta, crear, respuestas))
        Return lineas
    End Function

    ''' <summary>Lo mismo en la pantalla ya abierta.</summary>
    Private Shared Function Importar(f As EntradaAlbaranes, menu As Func(Of EntradaAlbaranes, ToolStripMenuItem), ruta As String, crear As Boolean, ParamArray respuestas() As Object) As Integer
        ' The menu item chooses which supplier format the following Productos and Importar buttons
        ' use, so it must be clicked first.
        menu(f).PerformClick()
        ' The answers are set up before btnProductos is clicked, so they must already be in place
        ' when that handler asks for the file and shows its message.
        Responder(Archivo(ruta), Aceptar)
        f.btnProductos.PerformClick()
        ' crear decides whether the import also enters the products into the shop. Only the
        ' WelneLia test passes True.
        f.ckIntroducirEnTienda.Checked = crear
        ' The Yes is prepared before the extra answers and before btnImportar, which is the order
        ' in which the import asks: first its confirmation, then any format-specific question such
        ' as Dolce Petit's Aceptar.
        Responder(DialogResult.Yes)
        Responder(respuestas)
        f.btnImportar.PerformClick()
        ' The list is counted after the import, so rows the import leaves out are not counted (see
        ' Joma's zero-quantity line).
        Return f.ListView1.Items.Count
    End Function

    ''' <summary>Abre Entrada de albaranes como lo hace su menú en el principal y hace 'accion' con ella.</summary>
    Private Shared Sub EnEntrada(accion As Action(Of EntradaAlbaranes))
        EnInterfaz(Sub()
                       ' The screen is opened through the main form's menu, as a user would. The
                       ' form is then looked up among the open forms, because the click does not
                       ' return it.
                       Caratula().EntradaDeStockToolStripMenuItem.PerformClick()
                       accion(Application.OpenForms.OfType(Of EntradaAlbaranes)().First())
                   End Sub)
    End Sub

    ''' <summary>Archivo de texto en la carpeta de estas pruebas (o la carpeta, sin nombre); devuelve su ruta.</summary>
    Private Shared Function Texto(carpeta As String, nombre As String, ParamArray lineasArchivo() As String) As String
        ' Each caller passes its own subfolder (mayoral1, mayoral2, es…). This matters for the
        ' folder import, which reads every file in mayoral2 and must not meet another test's
        ' albaranes.
        Dim dir = IO.Path.Combine(IO.Path.GetTempPath(), "EntradaAlbaranesTests", carpeta)
        IO.Directory.CreateDirectory(dir)
        If nombre = "" Then Return dir
        Dim ruta = IO.Path.Combine(dir, nombre)
        ' WriteAllLines writes each argument as one line, so an empty string becomes a blank line
        ' in the file. That is how the Mayoral test puts blank lines into its input.
        IO.File.WriteAllLines(ruta, lineasArchivo)
        Return ruta
    End Function

    ''' <summary>Un producto ya dado de alta, con stock en la tienda.</summary>
    Private Shared Sub Producto(id As Integer, ean13 As String, referencia As String, nombre As String, cantidad As Integer)
        ' Precio 10 is the PVP expected for lines of this product entered by hand, and proveedor=0
        ' leaves it without a supplier until an update assigns one.
        Valor("INSERT INTO tpv_productos SET id=" & id & ",ean13='" & ean13 & "',referencia='" & referencia & "',nombre='" & nombre & "',precio=10,proveedor=0")
        ' The shop row carries the stock that the stock-update and product-creation tests read
        ' back as cantidad in TIENDA1.
        Valor("INSERT INTO tpv_productos_tienda SET id=" & id & ",ean13='" & ean13 & "',nombre='" & nombre & "',cantidad=" & cantidad & ",tienda='TIENDA1'")
    End Sub

    ''' <summary>Líneas del albarán: proveedor|albarán|ean13|referencia|nombre|coste|pvp|cantidad|color|talla|categoría.</summary>
    Private Shared Function Lineas() As String
        ' CONCAT_WS drops NULL arguments but keeps empty strings. A line without a matching
        ' supplier therefore has one field fewer (TuModaKids starts at "tumoda"), while an empty
        ' colour still shows as "||".
        Return CStr(Valor("SELECT GROUP_CONCAT(CONCAT_WS('|',p.Nombre,a.albaran,a.ean13,a.referencia,a.nombre,a.coste,a.pvp,a.cantidad,a.color,a.talla,c.nombre) SEPARATOR ';') " &
                          "FROM tpv_albaranes a LEFT JOIN tpv_categorias c ON c.id=a.categoria LEFT JOIN tpv_proveedores p ON p.Codigo=a.proveedor"))
    End Function

    <Fact>
    Public Sub ImportaAlbaranDeMiranda()
        BaseLimpia()
        ' All data sits in row 6 of the Miranda layout. The reference cell ABC000123 is expected
        ' to be stored as 123.
        Dim ruta = Libro("miranda.xls", {6, 1, "ABC000123", 2, "Vestido", 5, "M", 7, "Rojo", 9, 2, 11, "8400000000017", 13, 10.5, 15, 25})
        Assert.Equal(1, Importar(Function(f) f.ImportaciónMirandaToolStripMenuItem, ruta, False))
        Assert.Equal("Miranda|miranda|8400000000017|123|Vestido|10.50|25.00|2|Rojo|M|Miranda", Lineas())
    End Sub

    <Fact>
    Public Sub ImportaAlbaranDeBabyTous()
        BaseLimpia()
        ' Column 1 is left empty and column 4 holds a filler "x". Only the columns this format
        ' reads are filled.
        Dim ruta = Libro("babytous.xls", {2, 2, "Body", 3, "BT1", 4, "x", 5, "Rosa", 6, "6M", 7, 8.5, 8, 19.9, 9, "8400000000024"})
        Assert.Equal(1, Importar(Function(f) f.ImportaciónBabyTousToolStripMenuItem, ruta, False))
        Assert.Equal("Baby Tous|babytous|8400000000024|BT1|Body|8.50|19.90|1|Rosa|6M|Baby Tous", Lineas())
    End Sub

    <Fact>
    Public Sub ImportaAlbaranDePepeJeans()
        BaseLimpia()
        Dim ruta = Libro("pepe.xls", {2, 1, "PJ1", 2, "Vaquero", 4, "Azul", 5, "32", 6, "8400000000031", 7, 3, 8, 30, 9, 79.95})
        Assert.Equal(1, Importar(Function(f) f.ImportaciónPepeJeansToolStripMenuItem, ruta, False))
        Assert.Equal("Pepe Jeans|pepe|8400000000031|PJ1|Vaquero|30.00|79.95|3|Azul|32|Pepe Jeans", Lineas())
    End Sub

    <Fact>
    Public Sub ImportaAlbaranDeDolcePetitConIncrementoDelPvp()
        BaseLimpia()
        ' The reference comes from two cells: "DP" in column 3 and "01" in column 5 are expected
        ' joined as DP01. The category Bebé comes from column 17.
        Dim ruta = Libro("dolce.xls", {6, 3, "DP", 5, "01", 7, "Blanco", 10, "2A", 12, "8400000000048", 14, "Pelele", 17, "Bebé", 25, 2, 27, 20})
        ' No PVP column is given, so the import asks an extra question, answered with Aceptar. A
        ' cost of 20 in column 27 is expected to become a PVP of 40.99.
        Assert.Equal(1, Importar(Function(f) f.ImportaciónDolcePetitToolStripMenuItem, ruta, False, Aceptar))
        Assert.Equal("Dolce Petit|dolce|8400000000048|DP01|Pelele|20.00|40.99|2|Blanco|2A|Bebé", Lineas())
    End Sub

    <Fact>
    Public Sub ImportaAlbaranDeDolcePetitConPvp()
        BaseLimpia()
        ' Same layout as the previous test plus 45 in column 23, which the "con PVP" format takes
        ' as the price instead of deriving one, so no extra answer is needed.
        Dim ruta = Libro("dolcepvp.xls", {6, 3, "DP", 5, "02", 7, "Blanco", 10, "3A", 12, "8400000000055", 14, "Pelele", 17, "Bebé", 23, 45, 25, 1, 27, 20})
        Assert.Equal(1, Importar(Function(f) f.ImportaciónDolcePetitconPVPToolStripMenuItem, ruta, False))
        Assert.Equal("Dolce Petit|dolcepvp|8400000000055|DP02|Pelele|20.00|45.00|1|Blanco|3A|Bebé", Lineas())
    End Sub

    <Fact>
    Public Sub ImportaAlbaranDeDesigual()
        BaseLimpia()
        ' The size is written as "<M>" and expected as plain M. The category Abrigos comes from
        ' column 1 rather than being the supplier name.
        Dim ruta = Libro("desigual.xls", {2, 1, "Abrigos", 3, "DS1", 4, "Abrigo", 6, "<M>", 8, "8400000000062", 9, "Negro", 10, 1, 11, 60, 13, 129})
        Assert.Equal(1, Importar(Function(f) f.ImportaciónDesigualToolStripMenuItem, ruta, False))
        Assert.Equal("Desigual|desigual|8400000000062|DS1|Abrigo|60.00|129.00|1|Negro|M|Abrigos", Lineas())
    End Sub

    <Fact>
    Public Sub ImportaAlbaranDeTiffosi()
        BaseLimpia()
        ' Row 3 is the first data row here. The fabric "lino" in column 11 is expected to be
        ' appended to the name: Camisa lino.
        Dim ruta = Libro("tiffosi.xls", {3, 1, "x", 2, "8400000000079", 3, "TF1", 4, "Camisa", 6, "Gris", 7, "L", 8, 2, 11, "lino", 20, 15, 21, 35})
        Assert.Equal(1, Importar(Function(f) f.ImportaciónTiffosiToolStripMenuItem, ruta, False))
        Assert.Equal("Tiffosi|tiffosi|8400000000079|TF1|Camisa lino|15.00|35.00|2|Gris|L|Tiffosi", Lineas())
    End Sub

    <Fact>
    Public Sub ImportaAlbaranDeBoboli()
        BaseLimpia()
        ' Quantity sits in column 10, after cost (8) and PVP (9), unlike most layouts.
        Dim ruta = Libro("boboli.xls", {4, 1, "BB1", 3, "4A", 5, "8400000000086", 6, "Falda", 7, "Verde", 8, 12, 9, 29.9, 10, 2})
        Assert.Equal(1, Importar(Function(f) f.ImportaciónBoboliToolStripMenuItem, ruta, False))
        Assert.Equal("Boboli|boboli|8400000000086|BB1|Falda|12.00|29.90|2|Verde|4A|Boboli", Lineas())
    End Sub

    <Fact>
    Public Sub ImportaAlbaranDeMdM()
        BaseLimpia()
        ' The stored supplier and category read "Md-M", differing from the menu item's name.
        Dim ruta = Libro("mdm.xls", {4, 1, "MD1", 2, "Bolso", 3, "Beige", 4, "U", 5, "8400000000093", 6, 1, 7, 18, 8, 39})
        Assert.Equal(1, Importar(Function(f) f.ImportaciónMdMToolStripMenuItem, ruta, False))
        Assert.Equal("Md-M|mdm|8400000000093|MD1|Bolso|18.00|39.00|1|Beige|U|Md-M", Lineas())
    End Sub

    <Fact>
    Public Sub ImportaAlbaranDeSpagnolo()
        BaseLimpia()
        Dim ruta = Libro("spagnolo.xls", {2, 1, "SP1", 2, "Jersey", 4, "Crudo", 5, "S", 6, 2, 7, 22, 8, 49, 9, "8400000000109"})
        Assert.Equal(1, Importar(Function(f) f.ImportaciónSpagnoloToolStripMenuItem, ruta, False))
        Assert.Equal("Spagnolo|spagnolo|8400000000109|SP1|Jersey|22.00|49.00|2|Crudo|S|Spagnolo", Lineas())
    End Sub

    <Fact>
    Public Sub ImportaAlbaranDeJuanaLaLoca()
        BaseLimpia()
        Dim ruta = Libro("juana.xls", {2, 1, "JL1", 2, "Blusa", 4, "Malva", 5, "M", 6, 1, 7, 25, 8, 59, 9, "8400000000116"})
        Assert.Equal(1, Importar(Function(f) f.ImportaciónJuanaLaLocaAndTheVictoriansToolStripMenuItem, ruta, False))
        Assert.Equal("Juana La Loca and The Victorians|juana|8400000000116|JL1|Blusa|25.00|59.00|1|Malva|M|Juana La Loca and The Victorians", Lineas())
    End Sub

    <Fact>
    Public Sub ImportaAlbaranDeTommyHilfiger()
        BaseLimpia()
        ' Data is spread across columns 11 to 45. Column 13 ("401") is filled but does not appear
        ' in the expected line.
        Dim ruta = Libro("tommy.xls", {3, 1, "x", 11, "TH1", 13, "401", 14, "Navy", 15, "XL", 21, "8400000000123", 23, "Polo", 42, 2, 44, 30, 45, 75})
        Assert.Equal(1, Importar(Function(f) f.ImportaciónTommyHilfigerToolStripMenuItem, ruta, False))
        Assert.Equal("Tommy Hilfiger|tommy|8400000000123|TH1|Polo|30.00|75.00|2|Navy|XL|Tommy Hilfiger", Lineas())
    End Sub

    <Fact>
    Public Sub ImportaAlbaranDePuma()
        BaseLimpia()
        ' Column 9 packs reference and size: "PU1-42" is expected split into PU1 and 42. The name
        ' keeps only the text before the comma ("Zapatilla, blanca" gives Zapatilla). Colour is
        ' left empty in both rows.
        Dim ruta = Libro("puma.xls", {2, 1, "x", 8, "8400000000130", 9, "PU1-42", 10, "Zapatilla, blanca", 11, 1, 12, 35, 17, 80},
                         {3, 1, "x", 8, "8400000000147", 9, "PU2-M", 10, "Sudadera", 11, 2, 12, 20, 17, 45})
        Assert.Equal(2, Importar(Function(f) f.ImportaciónPumaToolStripMenuItem, ruta, False))
        Assert.Equal("Puma|puma|8400000000130|PU1|Zapatilla|35.00|80.00|1||42|Puma;Puma|puma|8400000000147|PU2|Sudadera|20.00|45.00|2||M|Puma", Lineas())
    End Sub

    <Fact>
    Public Sub ImportaAlbaranDeLeCoqSportif()
        BaseLimpia()
        ' Cost and PVP come first (A2=20.5, B2=45). The quantity is written as "-3" and expected
        ' as a positive 3.
        Dim ruta = Libro("lecoq.xls", {2, 1, 20.5, 2, 45, 5, "LC1", 6, "-3", 7, "8400000000147", 8, "40", 16, "Sudadera"})
        Assert.Equal(1, Importar(Function(f) f.ImportaciónLeCoqSportifToolStripMenuItem, ruta, False))
        Assert.Equal("Le Coq Sportif|lecoq|8400000000147|LC1|Sudadera|20.50|45.00|3||40|Le Coq Sportif", Lineas())
    End Sub

    <Fact>
    Public Sub ImportaAlbaranDeJohnSmith()
        BaseLimpia()
        ' Column 9 holds 40 with quantity 2 in column 11, and the expected cost is 20.00, not
        ' 40.00.
        Dim ruta = Libro("johnsmith.xls", {2, 1, "JS1", 2, "8400000000154", 3, "Chaqueta", 6, "Rojo", 9, 40, 10, "M", 11, 2, 12, 49.9})
        Assert.Equal(1, Importar(Function(f) f.ImportaciónJohnSmithToolStripMenuItem, ruta, False))
        Assert.Equal("John Smith|johnsmith|8400000000154|JS1|Chaqueta|20.00|49.90|2|Rojo|M|John Smith", Lineas())
    End Sub

    <Fact>
    Public Sub ImportaAlbaranDeAsics()
        BaseLimpia()
        Dim ruta = Libro("asics.xls", {2, 1, "AS1", 2, "Zapatilla", 5, "Azul", 6, "43", 7, 1, 8, 40, 10, "8400000000161", 11, 95})
        Assert.Equal(1, Importar(Function(f) f.ImportaciónAsicsToolStripMenuItem, ruta, False))
        Assert.Equal("Asics|asics|8400000000161|AS1|Zapatilla|40.00|95.00|1|Azul|43|Asics", Lineas())
    End Sub

    <Fact>
    Public Sub ImportaAlbaranDeJomaSinLasLineasACero()
        BaseLimpia()
        ' The second row is identical except for a quantity of 0 in column 8, and only the first
        ' row is expected to remain.
        Dim ruta = Libro("joma.xls", {2, 1, "JO1", 2, "Chándal", 3, "L", 4, "8400000000178", 5, "Rojo", 7, 25, 8, 2, 10, 55},
                                     {3, 1, "JO2", 2, "Chándal", 3, "M", 4, "8400000000185", 5, "Rojo", 7, 25, 8, 0, 10, 55})
        Assert.Equal(1, Importar(Function(f) f.ImportaciónJomaToolStripMenuItem, ruta, False))
        Assert.Equal("Joma|joma|8400000000178|JO1|Chándal|25.00|55.00|2|Rojo|L|Joma", Lineas())
    End Sub

    <Fact>
    Public Sub ImportaAlbaranDeNike()
        BaseLimpia()
        ' Column 3 holds a formula whose value is the barcode text, so the cell is read through
        ' its result. Cost 50.00 is expected although no cost column is filled.
        Dim ruta = Libro("nike.xls", {2, 1, "x", 2, "42", 3, "=""8400000000192""", 7, "NK1", 12, 121, 18, 1, 20, "Zapatilla", 22, "Negro"})
        Assert.Equal(1, Importar(Function(f) f.ImportaciónNikeToolStripMenuItem, ruta, False))
        Assert.Equal("Nike|nike|8400000000192|NK1|Zapatilla|50.00|121.00|1|Negro|42|Nike", Lineas())
    End Sub

    <Fact>
    Public Sub ImportaAlbaranDeIpanema()
        BaseLimpia()
        Dim ruta = Libro("ipanema.xls", {2, 1, "IP1", 2, "Oro", 3, "8400000000208", 4, "38", 5, 2, 6, "Chancla", 7, 9, 8, 19.95})
        Assert.Equal(1, Importar(Function(f) f.ImportaciónIpanemaToolStripMenuItem, ruta, False))
        Assert.Equal("Ipanema|ipanema|8400000000208|IP1|Chancla|9.00|19.95|2|Oro|38|Ipanema", Lineas())
    End Sub

    <Fact>
    Public Sub ImportaAlbaranDeConverse()
        BaseLimpia()
        ' Row 3 starts the data and column 9 holds 70 for quantity 2. The expected cost is 35.00.
        Dim ruta = Libro("converse.xls", {3, 4, "CV1", 5, "All Star", 6, "41", 7, "8400000000215", 8, 2, 9, 70, 10, 75})
        Assert.Equal(1, Importar(Function(f) f.ImportaciónConverseToolStripMenuItem, ruta, False))
        Assert.Equal("Converse|converse|8400000000215|CV1|All Star|35.00|75.00|2||41|Converse", Lineas())
    End Sub

    <Fact>
    Public Sub ImportaAlbaranDeAdidas()
        BaseLimpia()
        ' No colour or size columns are filled, so both come out as empty fields between the
        ' quantity and the category.
        Dim ruta = Libro("adidas.xls", {2, 1, "x", 3, "AD1", 4, "Camiseta", 6, "8400000000222", 8, 14, 9, 30, 10, 3})
        Assert.Equal(1, Importar(Function(f) f.ImportaciónAdidasToolStripMenuItem, ruta, False))
        Assert.Equal("Adidas|adidas|8400000000222|AD1|Camiseta|14.00|30.00|3|||Adidas", Lineas())
    End Sub

    <Fact>
    Public Sub ImportaAlbaranDeCondor()
        BaseLimpia()
        Dim ruta = Libro("condor.xls", {3, 1, "CO1", 2, "3", 4, "Marino", 5, "Leotardo", 6, "8400000000239", 7, 6, 9, 4, 10, 12.5})
        Assert.Equal(1, Importar(Function(f) f.ImportaciónCóndorToolStripMenuItem, ruta, False))
        Assert.Equal("Cóndor|condor|8400000000239|CO1|Leotardo|6.00|12.50|4|Marino|3|Cóndor", Lineas())
    End Sub

    <Fact>
    Public Sub ImportaAlbaranDeTucTuc()
        BaseLimpia()
        Dim ruta = Libro("tuctuc.xls", {2, 1, "8400000000246", 2, "TT1", 4, "Peto", 6, "Amarillo", 7, "12M", 8, 11, 9, 26})
        Assert.Equal(1, Importar(Function(f) f.ImportaciónTucTucToolStripMenuItem, ruta, False))
        Assert.Equal("Tuc Tuc|tuctuc|8400000000246|TT1|Peto|11.00|26.00|1|Amarillo|12M|Tuc Tuc", Lineas())
    End Sub

    <Fact>
    Public Sub ImportaAlbaranDeSeibe()
        BaseLimpia()
        Dim ruta = Libro("seibe.xls", {2, 1, "SE1", 2, "Blanco", 3, "Sábana", 4, "135", 5, "8400000000253", 6, 2, 7, 14, 8, 32})
        Assert.Equal(1, Importar(Function(f) f.ImportaciónSeibeToolStripMenuItem, ruta, False))
        Assert.Equal("Seibe|seibe|8400000000253|SE1|Sábana|14.00|32.00|2|Blanco|135|Seibe", Lineas())
    End Sub

    <Fact>
    Public Sub ImportaAlbaranDeTuModaKidsConSuCategoria()
        BaseLimpia()
        ' Row 2 is a "Parent" line with an image and no barcode; row 3 holds the actual item for
        ' the same reference TM1. Only one line is expected.
        Dim ruta = Libro("tumoda.xls", {2, 1, "TM1", 4, "Parent", 16, "foto.jpg"},
                                       {3, 1, "TM1", 5, "4", 6, "Verde", 9, "8400000000260", 10, "Ropa > Niños", 11, "Camiseta", 12, 10, 13, 2})
        Assert.Equal(1, Importar(Function(f) f.ImportaciónTuModaKidsToolStripMenuItem, ruta, False))
        ' Ten fields instead of eleven: no supplier is matched, so CONCAT_WS drops it. The
        ' category "Ropa > Niños" is expected as its last part, Niños, and 10 in column 12 as a
        ' PVP of 12.10 with a cost of 0.00.
        Assert.Equal("tumoda|8400000000260|TM1|Camiseta|0.00|12.10|2|Verde|4|Niños", Lineas())
    End Sub

    <Fact>
    Public Sub ImportaAlbaranDeTuttoPiccolo()
        BaseLimpia()
        Dim ruta = Libro("tutto.xls", {2, 1, "TP1", 2, "Vestido", 3, "01", 4, "Rosa", 5, "2A", 6, 1, 7, 16, 8, 38, 9, "8400000000277"})
        Assert.Equal(1, Importar(Function(f) f.ImportaciónTuttoPiccoloToolStripMenuItem, ruta, False))
        Assert.Equal("Tutto Piccolo|tutto|8400000000277|TP1|Vestido|16.00|38.00|1|Rosa|2A|Tutto Piccolo", Lineas())
    End Sub

    <Fact>
    Public Sub ImportaAlbaranDeNafNaf()
        BaseLimpia()
        ' Data starts at row 5 in the Naf Naf layout.
        Dim ruta = Libro("nafnaf.xls", {5, 1, "NN1", 3, "Negro", 4, "Top", 5, "S", 6, 9, 7, 24.99, 8, 3, 9, "8400000000284"})
        Assert.Equal(1, Importar(Function(f) f.ImportaciónNafNafToolStripMenuItem, ruta, False))
        Assert.Equal("Naf Naf|nafnaf|8400000000284|NN1|Top|9.00|24.99|3|Negro|S|Naf Naf", Lineas())
    End Sub

    <Fact>
    Public Sub ImportaAlbaranDeCreni()
        BaseLimpia()
        ' No cost column is filled and the quantity 2 sits in column 3, so the expected cost is
        ' 0.00.
        Dim ruta = Libro("creni.xls", {2, 1, "x", 3, 2, 5, "CR1", 7, "Pendientes", 9, "Plata", 10, 15, 11, "U", 12, "8400000000291"})
        Assert.Equal(1, Importar(Function(f) f.ImportaciónCreniToolStripMenuItem, ruta, False))
        Assert.Equal("Creni|creni|8400000000291|CR1|Pendientes|0.00|15.00|2|Plata|U|Creni", Lineas())
    End Sub

    ''' <summary>
    ''' A 78-character fixed-width Mayoral line: reference 01234 (5), 012 (3), size "6M " (3), "3"
    ''' (1), two spaces, colour padded to 10, name padded to 29, cost 01250 (5, read as 12.50), the
    ''' 13-digit barcode, "01" (2) and the quantity right-aligned in 5. Padding keeps every later
    ''' field at its offset, so changing a width shifts everything after it.
    ''' </summary>
    Private Shared ReadOnly LineaMayoral As String = "01234" & "012" & "6M " & "3" & "  " & "Marino".PadRight(10) & "Conjunto".PadRight(29) & "01250" & "8400000000307" & "01" & "    2"

    ''' <summary>Importa de Mayoral el albarán con su archivo de precios, respondiendo Sí a la importación.</summary>
    Private Shared Sub ImportarMayoral(f As EntradaAlbaranes, pvp As String, albaran As String)
        f.ImportaciónMayoralToolStripMenuItem.PerformClick()
        ' The price file is answered before btnPrecios and the albarán file before btnProductos.
        ' Prices are loaded first, so the albarán lines can find their PVP by reference.
        Responder(Archivo(pvp))
        f.btnPrecios.PerformClick()
        Responder(Archivo(albaran))
        f.btnProductos.PerformClick()
        Responder(DialogResult.Yes)
        f.btnImportar.PerformClick()
    End Sub

    <Fact>
    Public Sub ImportaAlbaranDeMayoralConSusPrecios()
        BaseLimpia()
        ' The price line's reference 01234 matches the albarán line's first field. Its 0002995 is
        ' expected as PVP 29.95.
        Dim pvp = Texto("mayoral1", "PVP1.txt", "01234 MAYORAL   0002995")
        Dim albaran = Texto("mayoral1", "AL0001.txt", LineaMayoral)
        EnEntrada(Sub(f)
                      ImportarMayoral(f, pvp, albaran)
                      Assert.Equal(1, f.ListView1.Items.Count)
                  End Sub)
        Assert.Equal("Mayoral|AL0001|8400000000307|1234|Conjunto|12.50|29.95|2|Marino|6M|Baby niño", Lineas())
    End Sub

    <Fact>
    Public Sub ImportaLosAlbaranesDeMayoralDeUnaCarpeta()
        BaseLimpia()
        Texto("mayoral2", "PVP1.txt", "01234 MAYORAL   0002995")
        ' PVP1.txt, AL0001.txt and AL0002.txt share the folder. The result expects only the two AL
        ' files as albaranes, each priced from PVP1.txt.
        Texto("mayoral2", "AL0001.txt", LineaMayoral)
        Dim carpeta = IO.Path.GetDirectoryName(Texto("mayoral2", "AL0002.txt", LineaMayoral))
        EnEntrada(Sub(f)
                      ' The first answer is a form action, not a button: it sets the folder on the
                      ' screen's own FolderBrowserDialog1 and presses that dialog's accept button.
                      ' The Yes then answers the price-preparation question checked below.
                      Responder(CType(Sub(d)
                                          f.FolderBrowserDialog1.SelectedPath = carpeta
                                          d.AcceptButton.PerformClick()
                                      End Sub, Action(Of Form)), DialogResult.Yes)
                      f.ImportacionMayoralMuchos.PerformClick()
                  End Sub)
        ' Both albaranes are expected at 29.95, so the one price file serves every albarán in the
        ' folder.
        Assert.Equal("AL0001 29.95,AL0002 29.95", Valor("SELECT GROUP_CONCAT(CONCAT(albaran,' ',pvp) ORDER BY albaran) FROM tpv_albaranes"))
        Assert.Equal({"Desea realizar la preparación de los precios?"}, Mensajes.ToArray())
    End Sub

    <Fact>
    Public Sub ImportaAlbaranDeEsCollection()
        BaseLimpia()
        ' Fixed-width lines: reference padded to 10, size to 5, a one-letter code, colour and name
        ' padded to 30, cost and PVP in 5 digits with two implied decimals ("01250" is 12.50, "
        ' 000" is 0), the barcode, then the quantity.
        Dim ruta = Texto("es", "es.txt", "ES0001    M    I" & "Azul".PadRight(30) & "Bikini".PadRight(30) & "  000" & "02995" & "8400000000314" & "  2",
                         "ES0002    L    B" & "Rojo".PadRight(30) & "Pareo".PadRight(30) & "01250" & "03995" & "8400000000321" & "  1")
        Assert.Equal(2, Importar(Function(f) f.ImportaciónESCollectionToolStripMenuItem, ruta, False))
        Assert.Equal("ES Collection|es|8400000000314|ES0001|Bikini|0.00|29.95|2|Azul|M|Íntimo;ES Collection|es|8400000000321|ES0002|Pareo|12.50|39.95|1|Rojo|L|Baño", Lineas())
    End Sub

    <Fact>
    Public Sub ImportaExcelSinCodigoDeBarrasConSuCategoriaYMarca()
        BaseLimpia()
        Dim ruta = Libro("excel.xls", {2, 1, "EX1", 2, "Gorro", 3, 5, 4, 12, 5, "Complementos", 6, 3, 7, "Gris", 8, "U", 12, "Lanas"})
        Assert.Equal(1, Importar(Function(f) f.ImportaciónExcelToolStripMenuItem, ruta, False))
        ' No barcode column is filled, so the regex only checks that some 13-digit code was given.
        ' Without a supplier, the line starts at the albarán.
        Assert.Matches("^excel\|\d{13}\|EX1\|Gorro\|5.00\|12.00\|3\|Gris\|U\|Complementos$", Lineas())
        Assert.Equal("Lanas", Valor("SELECT m.nombre FROM tpv_albaranes a JOIN tpv_marcas m ON m.id=a.marca"))
    End Sub

    <Fact>
    Public Sub ImportaExcelConProveedoresYVariasCategorias()
        BaseLimpia()
        ' Column 5 lists two categories. The expected line keeps the first and the second is
        ' checked in tpv_categoriasadd. Column 10 names a supplier that the line then shows.
        Dim ruta = Libro("conprov.xls", {2, 1, "EP1", 2, "Bufanda", 3, 6, 4, 15, 5, "Complementos, Invierno", 6, 2, 7, "Rojo", 8, "U", 9, "8400000000321", 10, "Lanas SA", 12, "Lanas"})
        Assert.Equal(1, Importar(Function(f) f.ImportaciónExcelconProveedoresToolStripMenuItem, ruta, False))
        Assert.Equal("Lanas SA|conprov|8400000000321|EP1|Bufanda|6.00|15.00|2|Rojo|U|Complementos", Lineas())
        Assert.Equal("Invierno", Valor("SELECT c.nombre FROM tpv_categoriasadd a JOIN tpv_categorias c ON c.id=a.IdCat WHERE a.Referencia='EP1'"))
    End Sub

    <Fact>
    Public Sub ImportaExcelDeWelneLiaYCreaSusProductos()
        BaseLimpia()
        Dim ruta = Libro("welnelia.xls", {2, 1, "WL1", 2, "Líquido", 3, 4, 4, 9.9, 5, "Líquidos", 6, 5, 9, "8400000000338", 10, "WelneLia", 11, "Fresa"})
        ' crear is True only here, so the import also enters the product in the shop, which the
        ' stock and attribute query below depends on.
        Assert.Equal(1, Importar(Function(f) f.ImportaciónExcelWelneLiaToolStripMenuItem, ruta, True))
        Assert.Equal("WelneLia|welnelia|8400000000338|WL1|Líquido|4.00|9.90|5|||Líquidos", Lineas())
        ' Column 11 "Fresa" is expected as the attribute text "Sabor: Fresa", and the shop stock
        ' equals the quantity 5 from column 6.
        Assert.Equal("Sabor: Fresa|5", Valor("SELECT CONCAT(a.descripcion,'|',t.cantidad) FROM tpv_productos_atributos a JOIN tpv_productos_tienda t ON t.ean13=a.ean13 WHERE a.ean13='8400000000338'"))
    End Sub

    <Fact>
    Public Sub ActualizaElPvpPorReferencia()
        BaseLimpia()
        Producto(7, "8400000000345", "PV1", "Gorra", 1)
        ' Giving the product one combination row lets the test check that the new price reaches
        ' both the product and its combination.
        Valor("INSERT INTO tpv_productos_atributos SET id_producto=7,id_combinacion=1,ean13='8400000000345',precio=10")
        Dim ruta = Libro("pvp.xls", {2, 1, "PV1", 2, 14.5})
        Importar(Function(f) f.ActualizarPVPYCosteToolStripMenuItem, ruta, False)
        Assert.Equal("14.500|14.500", Valor("SELECT CONCAT(p.precio,'|',a.precio) FROM tpv_productos p JOIN tpv_productos_atributos a ON a.id_producto=p.id"))
    End Sub

    <Fact>
    Public Sub ActualizaLosProveedoresSinBorrarlosSiSeContestaNo()
        BaseLimpia()
        Producto(7, "8400000000352", "PR1", "Gorra", 1)
        Valor("INSERT INTO tpv_proveedores SET Codigo=5,Nombre='Antiguo'")
        Dim ruta = Libro("prov.xls", {2, 1, "8400000000352", 2, "Nuevo SA"})
        ' The No answers the extra question. The old supplier Antiguo must survive while Nuevo SA
        ' is added and linked to the product through its barcode.
        Importar(Function(f) f.ActualizarProveedoresToolStripMenuItem, ruta, False, DialogResult.No)
        Assert.Equal("Antiguo,Nuevo SA", Valor("SELECT GROUP_CONCAT(Nombre ORDER BY Codigo) FROM tpv_proveedores"))
        Assert.Equal("Nuevo SA", Valor("SELECT v.Nombre FROM tpv_productos p JOIN tpv_proveedores v ON v.Codigo=p.proveedor"))
    End Sub

    <Fact>
    Public Sub ActualizaLosDatosDelProductoDesdeSuEan13()
        BaseLimpia()
        Producto(7, "8400000000369", "VIEJA", "Viejo", 1)
        Valor("INSERT INTO tpv_productos_atributos SET id_producto=7,id_combinacion=1,ean13='8400000000369'")
        Dim ruta = Libro("ean.xls", {2, 1, "NUEVA", 2, "Nuevo", 7, "Azul", 8, "L", 9, "8400000000369"})
        Importar(Function(f) f.ActualizarDatosDeProductoDesdeEAN13ToolStripMenuItem, ruta, False)
        ' The name is expected in both tpv_productos and tpv_productos_tienda, and colour and size
        ' are combined into one attribute text: "Color: Azul | Talla: L".
        Assert.Equal("NUEVA|Nuevo|Nuevo|Color: Azul | Talla: L", Valor("SELECT CONCAT_WS('|',p.referencia,p.nombre,t.nombre,a.descripcion) FROM tpv_productos p JOIN tpv_productos_tienda t ON t.id=p.id JOIN tpv_productos_atributos a ON a.id_producto=p.id"))
    End Sub

    <Fact>
    Public Sub TrasCrearUnProveedorActualizaLosDatosDesdeElEan13EnLaMismaPantalla()
        BaseLimpia()
        Producto(7, "8400000000369", "VIEJA", "Viejo", 1)
        Dim proveedores = Libro("prov2.xls", {2, 1, "8400000000369", 2, "Nuevo SA"})
        Dim ean = Libro("ean2.xls", {2, 1, "NUEVA", 2, "Nuevo", 9, "8400000000369"})
        EnEntrada(Sub(f)
                      ' Both imports run on the same open screen. The second must still work after
                      ' the first one's supplier update, and the product then keeps the new
                      ' supplier.
                      Importar(f, Function(e) e.ActualizarProveedoresToolStripMenuItem, proveedores, False, DialogResult.No)
                      Importar(f, Function(e) e.ActualizarDatosDeProductoDesdeEAN13ToolStripMenuItem, ean, False)
                  End Sub)
        Assert.Equal("NUEVA|Nuevo|Nuevo SA", Valor("SELECT CONCAT_WS('|',p.referencia,p.nombre,v.Nombre) FROM tpv_productos p JOIN tpv_proveedores v ON v.Codigo=p.proveedor"))
    End Sub

    <Fact>
    Public Sub ActualizaElStockPorReferencia()
        BaseLimpia()
        Producto(7, "8400000000376", "ST1", "Gorra", 1)
        ' Column 6 holds the quantity to add. Producto started the stock at 1.
        Dim ruta = Libro("stock.xls", {2, 1, "ST1", 6, 3})
        Importar(Function(f) f.ActualizarStockDesdeReferenciaToolStripMenuItem, ruta, False, Aceptar)
        ' 1 already in stock plus 3 from the sheet gives 4, so the import adds to the stock rather
        ' than replacing it.
        Assert.Equal(4, CInt(Valor("SELECT cantidad FROM tpv_productos_tienda WHERE id=7")))
    End Sub

    <Fact>
    Public Sub GuardaUnaLineaEntradaAMano()
        BaseLimpia()
        Producto(7, "8400000000383", "MN1", "Gorra", 0)
        Valor("INSERT INTO tpv_proveedores SET Codigo=3,Nombre='Local'")
        EnEntrada(Sub(f)
                      ' The supplier code 3 typed here is the Local supplier inserted above, which
                      ' Lineas shows as the first field.
                      f.TextBoxExt_00.Text = "3"
                      f.TextBoxExt_01.Text = "A-100"
                      f.TextBoxExt_02.Text = "8400000000383"
                      ' The key handler is called directly with Return, the way Enter in the
                      ' barcode box looks up the product, and fills in its reference, name and
                      ' PVP.
                      f.TextBoxExt_02_KeyPress(f.TextBoxExt_02, New KeyPressEventArgs(ChrW(Keys.Return)))
                      f.CurrencyTextBox_04.DecimalValue = 3
                      f.CurrencyTextBox_02.DecimalValue = 4.5D
                      ' Cost 4.50 and quantity 3 come from the currency boxes. PVP 10.00 comes
                      ' from the product's precio.
                      f.btnAnyadirLinea.PerformClick()
                      Assert.Equal(1, f.ListView1.Items.Count)
                  End Sub)
        Assert.Empty(Mensajes)
        ' Colour and size are empty strings; the category is NULL and dropped by CONCAT_WS, which
        ' is why the line ends in "||".
        Assert.Equal("Local|A-100|8400000000383|MN1|Gorra|4.50|10.00|3||", Lineas())
    End Sub

    <Fact>
    Public Sub SinNumeroSinTiendaOConOtroArchivoAvisaConSuMensaje()
        BaseLimpia()
        Dim otro = Texto("otro", "otro.txt", "no es un libro")
        EnEntrada(Sub(f)
                      ' No albarán number is typed, so adding a line fails first with the message
                      ' checked as Mensajes(0).
                      f.btnAnyadirLinea.PerformClick()
                      f.ImportaciónSeibeToolStripMenuItem.PerformClick()
                      Responder(Archivo(otro), Aceptar)
                      f.btnProductos.PerformClick()
                      ' Index -1 clears the shop selection, so the first import stops with the
                      ' shop message (Mensajes(1)). Index 0 then lets the second import reach the
                      ' file.
                      f.cbTiendas.SelectedIndex = -1
                      f.btnImportar.PerformClick()
                      f.cbTiendas.SelectedIndex = 0
                      Responder(DialogResult.Yes)
                      ' The file is plain text, not a workbook, so the import fails. Its message
                      ' containing " fila :" is expected at Mensajes(3); Mensajes(2) is not
                      ' checked.
                      f.btnImportar.PerformClick()
                  End Sub)
        Assert.Equal("Introduzca el número de albarán", Mensajes(0))
        Assert.Equal("Seleccione tienda, aunque no vaya a introducir los productos ahora.", Mensajes(1))
        Assert.Contains(" fila :", Mensajes(3))
        ' Neither failed attempt may leave an albarán line behind.
        Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM tpv_albaranes")))
    End Sub

    <Fact>
    Public Sub CreaLosProductosEnLaTiendaYOtraVezSumaSuStock()
        BaseLimpia()
        Dim ruta = Libro("crear.xls", {2, 1, "CP1", 2, "Blanco", 3, "Sábana", 4, "135", 5, "8400000000390", 6, 2, 7, 14, 8, 32})
        Dim stock As New List(Of Object)
        EnEntrada(Sub(f)
                      f.ImportaciónSeibeToolStripMenuItem.PerformClick()
                      Responder(Archivo(ruta), Aceptar)
                      f.btnProductos.PerformClick()
                      ' The box is left unchecked, so products are created only by btnAplicar
                      ' below, not by the import itself.
                      f.ckIntroducirEnTienda.Checked = False
                      Responder(DialogResult.Yes)
                      f.btnImportar.PerformClick()
                      For vez = 1 To 2
                          ' Each press applies the albarán again. The stock read after each press
                          ' is expected to go 2 then 4, so applying twice adds the quantity twice.
                          f.btnAplicar.PerformClick()
                          stock.Add(Valor("SELECT cantidad FROM tpv_productos_tienda WHERE ean13='8400000000390' AND tienda='TIENDA1'"))
                      Next
                  End Sub)
        Assert.Equal({2, 4}, stock.Select(Function(c) CInt(c)))
        ' The product is created from the line: reference, name, PVP 32 stored as 32.000, and the
        ' colour and size attribute text.
        Assert.Equal("CP1|Sábana|32.000|Color: Blanco | Talla: 135", Valor("SELECT CONCAT_WS('|',p.referencia,p.nombre,p.precio,a.descripcion) FROM tpv_productos p JOIN tpv_productos_atributos a ON a.id_producto=p.id WHERE a.ean13='8400000000390'"))
    End Sub

    <Fact>
    Public Sub NuevoAlbaranVuelveAAbrirLaEntradaDesdeElMenuPrincipal()
        BaseLimpia()
        Dim primera As EntradaAlbaranes = Nothing, nueva As EntradaAlbaranes = Nothing, vacia As Boolean
        EnInterfaz(Sub()
                       Dim c = Caratula()
                       ' Más de un segundo en el menú, como el usuario: Timer1 ya ha saltado y está parado.
                       Esperar(Function() Not c.Timer1.Enabled)
                       c.EntradaDeStockToolStripMenuItem.PerformClick()
                       primera = Application.OpenForms.OfType(Of EntradaAlbaranes)().First()
                       primera.TextBoxExt_01.Text = "A1"
                       ' The answer is a form action: it captures the form that is shown, records
                       ' whether it opened empty (no albarán number, no lines) and closes it so
                       ' the test can go on.
                       Responder(CType(Sub(d)
                                           nueva = TryCast(d, EntradaAlbaranes)
                                           vacia = nueva IsNot Nothing AndAlso nueva.TextBoxExt_01.Text = "" AndAlso nueva.ListView1.Items.Count = 0
                                           d.Close()
                                       End Sub, Action(Of Form)))
                       ' NuevoMenuItem1 on the first screen must open a separate EntradaAlbaranes.
                       ' Esperar waits until the action above has seen it.
                       primera.NuevoMenuItem1.PerformClick()
                       Esperar(Function() nueva IsNot Nothing)
                   End Sub)
        Assert.True(vacia)
        Assert.NotSame(primera, nueva)
        ' After the new screen is opened and closed, the reentry flag must be back at 0.
        Assert.Equal(0, LorroRex.FlagReentrada)
    End Sub

    <Fact>
    Public Sub ImportaAlbaranDeNikeConCodigoDeBarrasCorto()
        BaseLimpia()
        ' Column 3 holds "x" instead of a barcode, so a 13-digit code is expected to be supplied,
        ' as in the Excel import without barcodes.
        Dim ruta = Libro("nikecorto.xls", {2, 1, "x", 2, "42", 3, "x", 7, "NK1", 12, 121, 18, 1, 20, "Zapatilla", 22, "Negro"})
        Assert.Equal(1, Importar(Function(f) f.ImportaciónNikeToolStripMenuItem, ruta, False))
        Assert.Matches("^Nike\|nikecorto\|\d{13}\|NK1\|Zapatilla\|", Lineas())
    End Sub

    <Fact>
    Public Sub ImportaAlbaranDeTucTucConCodigoDeBarrasNumerico()
        BaseLimpia()
        ' The barcode is written as the number 8400000000246.0, and the expected line still shows
        ' it as the 13 plain digits.
        Dim ruta = Libro("tuctucnum.xls", {2, 1, 8400000000246.0, 2, "TT1", 4, "Peto", 6, "Amarillo", 7, "12M", 8, 11, 9, 26})
        Assert.Equal(1, Importar(Function(f) f.ImportaciónTucTucToolStripMenuItem, ruta, False))
        Assert.Equal("Tuc Tuc|tuctucnum|8400000000246|TT1|Peto|11.00|26.00|1|Amarillo|12M|Tuc Tuc", Lineas())
    End Sub

    <Fact>
    Public Sub VaciaLasLineasEnBlancoDelArchivo()
        BaseLimpia()
        ' Values go in rows 1, 4 and 5, leaving rows 2 and 3 blank.
        Dim ruta = Libro("vaciar.xls", {1, 1, "a"}, {4, 1, "b"}, {5, 1, "c"})
        Importar(Function(f) f.VaciarLíneasEnBlancoToolStripMenuItem, ruta, False)
        Dim hoja = New Excel.Application().Workbooks.Open(ruta).Worksheets(1)
        ' After the import the values are expected in rows 1 to 3 and row 4 empty. An empty cell
        ' adds nothing to the & concatenation, so the text ends in "c|".
        Assert.Equal("a|b|c|", hoja.Cells(1, 1).value & "|" & hoja.Cells(2, 1).value & "|" & hoja.Cells(3, 1).value & "|" & hoja.Cells(4, 1).value)
    End Sub

End Class
