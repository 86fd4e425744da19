' Estadísticas: listados, rankings y estadísticas de venta que se abren en un libro de Excel.
Imports Excel = Microsoft.Office.Interop.Excel

Public Class EstadisticasTests

    ''' <summary>
    ''' Las ventas de UtilidadesTests.Ventas con categoría, proveedor y combinación de atributos
    ''' (talla y color) en cada producto y en sus líneas de ticket.
    ''' </summary>
    Private Sub Datos()
        ' Ventas supplies the products and ticket lines, so it must run first: the UPDATEs below
        ' change rows that already have to exist.
        UtilidadesTests.Ventas()
        ' With categoria=id-9, product 10 gets category and supplier 1 (CAMISAS, TEXTIL SUR) and
        ' product 11 gets 2 (BLUSAS, MODAS NORTE). Id_combinacion=id+90 links the lines of product
        ' 10 to combination 100 (M, Azul) and those of 11 to combination 101 (L, Rojo), the ids
        ' inserted just above.
        Consola("mysql", "-uroot " & BD,
                "INSERT INTO tpv_categorias (id,nombre) VALUES (1,'CAMISAS'),(2,'BLUSAS');" &
                "INSERT INTO tpv_proveedores (Codigo,Nombre) VALUES (1,'TEXTIL SUR'),(2,'MODAS NORTE');" &
                "INSERT INTO tpv_atributos_grupos (id,nombre) VALUES (1,'Talla'),(2,'Color');" &
                "INSERT INTO tpv_atributos (id,nombre) VALUES (1,'M'),(2,'L'),(3,'Azul'),(4,'Rojo');" &
                "INSERT INTO tpv_productos_combinacion (id_combinacion,id_atributo,id_gatributo) VALUES (100,1,1),(100,3,2),(101,2,1),(101,4,2);" &
                "INSERT INTO tpv_productos_atributos (id_producto,id_combinacion,descripcion) VALUES (10,100,'Color: Azul | Talla: M'),(11,101,'Color: Rojo | Talla: L');" &
                "UPDATE tpv_productos SET categoria=id-9, proveedor=id-9;" &
                "UPDATE tpv_tickets_lineas l JOIN tpv_productos p ON p.id=l.Id SET l.Referencia=p.referencia, l.Familia=p.categoria, l.Proveedor=p.proveedor, l.Id_combinacion=p.id+90;")
    End Sub

    ''' <summary>Las filas de la hoja, cada una con los valores no vacíos de esas columnas separados por un espacio.</summary>
    Private Function Filas(hoja As Excel.Worksheet, desde As Integer, hasta As Integer, ParamArray columnas() As Integer) As String()
        ' Rows and columns are 1-based Excel indices, and Range(desde, hasta-desde+1) yields every
        ' row from desde to hasta inclusive, so 5 to 7 gives three strings. Empty cells are
        ' dropped rather than joined. A fully empty row therefore comes out as "", which the tests
        ' put last to prove the report ends there.
        Return Enumerable.Range(desde, hasta - desde + 1).Select(Function(f) String.Join(" ", columnas.Select(Function(c) hoja.Cells(f, c).Value).Where(Function(v) v IsNot Nothing))).ToArray()
    End Function

    ''' <summary>
    ''' Columns 8 to 10 are not read. The category and supplier names come from the ids that Datos
    ''' sets on each product.
    ''' </summary>
    <Fact>
    Public Sub ElListadoDeProductosDaCadaUnoConSuCategoriaYProveedor()
        BaseLimpia()
        Datos()
        Dim hoja = UtilidadesTests.Informe(Function(e) e.rdListadoProductos)
        Assert.Equal({"CAMISA AZUL REF10 8400000000011 CAMISAS TEXTIL SUR 8 20 10", "CAMISA ROJA REF11 8400000000028 BLUSAS MODAS NORTE 12 30 11", ""},
                     Filas(hoja, 5, 7, 1, 2, 3, 4, 5, 6, 7, 11))
    End Sub

    ''' <summary>
    ''' The clients go in as LUIS, EVA, ANA, but must come out ordered by the value in MailContacto
    ''' and then by name, so ANA and EVA (TIENDA1) come before LUIS (TIENDA2). The utf8mb4 client
    ''' charset keeps accented values such as 'Cádiz' intact.
    ''' </summary>
    <Fact>
    Public Sub ElListadoDeClientesVaPorTiendaDeAltaYNombre()
        BaseLimpia()
        Consola("mysql", "-uroot --default-character-set=utf8mb4 " & BD, "INSERT INTO tpv_clientes (Codigo,Nombre,Poblacion,Fax,Puntos,MailContacto) VALUES (1,'LUIS','Sevilla','España',15,'TIENDA2'),(2,'EVA','Cádiz','España',0,'TIENDA1'),(3,'ANA','Huelva','Portugal',7,'TIENDA1');")
        Dim hoja = UtilidadesTests.Informe(Function(e) e.rdListadoClientes)
        Assert.Equal({"3 ANA Huelva Portugal 7 TIENDA1", "2 EVA Cádiz España 0 TIENDA1", "1 LUIS Sevilla España 15 TIENDA2", ""}, Filas(hoja, 5, 8, 1, 3, 7, 9, 13, 14))
    End Sub

    ''' <summary>
    ''' SelectedIndex -1 leaves no store chosen. The ranking must stop with this one message and
    ''' nothing else, which comparing the whole Mensajes array checks.
    ''' </summary>
    <Fact>
    Public Sub SinTiendaElegidaLosInformesDeTiendaLaPiden()
        BaseLimpia()
        UtilidadesTests.Estadisticas(Sub(e)
                         e.cbTiendas.SelectedIndex = -1
                         e.rdRankingRef.Checked = True
                         e.btnAceptar.PerformClick()
                     End Sub)
        Assert.Equal({"Seleccione tienda"}, Mensajes.ToArray())
    End Sub

    ''' <summary>
    ''' Each product sells 2 units, and the amounts 40 and 60 are 2 × 20 and 2 × 30, the figures of
    ''' each product in the listing.
    ''' </summary>
    <Fact>
    Public Sub ElRankingPorReferenciaSumaUnidadesEImportes()
        BaseLimpia()
        Datos()
        Dim hoja = UtilidadesTests.Informe(Function(e) e.rdRankingRef)
        Assert.Equal({"REF10 CAMISA AZUL 2 40 CAMISAS TEXTIL SUR", "REF11 CAMISA ROJA 2 60 BLUSAS MODAS NORTE", ""}, Filas(hoja, 6, 8, 1, 2, 3, 4, 5, 6))
    End Sub

    ''' <summary>
    ''' Each supplier here has a single product, so the per-supplier totals equal those of the
    ''' reference ranking.
    ''' </summary>
    <Fact>
    Public Sub ElRankingPorProveedorSumaUnidadesEImportes()
        BaseLimpia()
        Datos()
        Dim hoja = UtilidadesTests.Informe(Function(e) e.rdRankingProv)
        Assert.Equal({"TEXTIL SUR 2 40", "MODAS NORTE 2 60", ""}, Filas(hoja, 6, 8, 1, 2, 3))
    End Sub

    ''' <summary>
    ''' Rows 7 to 14 hold two blocks, each with a group name, its values by amount (60 before 40)
    ''' and a blank row. Color comes first although its group id is 2.
    ''' </summary>
    <Fact>
    Public Sub ElRankingPorAtributosCuentaCadaVentaBajoSuTallaYSuColor()
        BaseLimpia()
        Datos()
        Dim hoja = UtilidadesTests.Informe(Function(e) e.rdRankingAttr)
        Assert.Equal({"Color", "Rojo 2 60", "Azul 2 40", "", "Talla", "L 2 60", "M 2 40", ""}, Filas(hoja, 7, 14, 1, 2, 3))
        ' Un mismo nombre en dos grupos se cuenta en cada uno.
        Valor("UPDATE tpv_atributos SET nombre='L' WHERE id=4")
        ' After Rojo is renamed L, the Color block shows L with Rojo's figures and Talla keeps its
        ' own L. The totals are therefore kept per group, not merged by name.
        hoja = UtilidadesTests.Informe(Function(e) e.rdRankingAttr)
        Assert.Equal({"Color", "L 2 60", "Azul 2 40", "", "Talla", "L 2 60", "M 2 40", ""}, Filas(hoja, 7, 14, 1, 2, 3))
    End Sub

    <Fact>
    Public Sub ElListadoDeReposicionesDaLoVendidoConProveedorYStock()
        BaseLimpia()
        Datos()
        Dim hoja = UtilidadesTests.Informe(Function(e) e.rdListadoReposiciones, DialogResult.Yes)
        Assert.Equal({"8400000000011 2 REF10 CAMISA AZUL TEXTIL SUR Cod.:1 4", "8400000000028 2 REF11 CAMISA ROJA MODAS NORTE Cod.:2 2", ""}, Filas(hoja, 1, 3, 1, 2, 4, 5, 6, 7))
    End Sub

    ''' <summary>
    ''' TEXTIL SUR has one line of 2 units, totalled as 16 and 40 (8 × 2, 20 × 2). MODAS NORTE has
    ''' two lines of 1 unit, totalled as 24 and 60 (12 + 12, 30 + 30). Each group is its name, its
    ''' lines, a blank row, the total row and another blank.
    ''' </summary>
    <Fact>
    Public Sub LaEstadisticaPorProveedorAgrupaLasLineasYLasTotaliza()
        BaseLimpia()
        Datos()
        Dim hoja = UtilidadesTests.Informe(Function(e) e.rdProveedor)
        Assert.Equal({"TEXTIL SUR", "1 10 CAMISA AZUL 8 20 2", "", "TEXTIL SUR 16 40", "", "MODAS NORTE", "2 11 CAMISA ROJA 12 30 1", "1 11 CAMISA ROJA 12 30 1", "", "MODAS NORTE 24 60", ""},
                     Filas(hoja, 6, 16, 1, 5, 6, 7, 9, 10))
    End Sub

    ''' <summary>
    ''' This has the same layout and figures as the supplier statistics. Category and supplier share
    ''' ids in Datos, so only the group names differ.
    ''' </summary>
    <Fact>
    Public Sub LaEstadisticaPorFamiliaAgrupaLasLineasYLasTotaliza()
        BaseLimpia()
        Datos()
        Dim hoja = UtilidadesTests.Informe(Function(e) e.rdFamilia)
        Assert.Equal({"CAMISAS", "1 10 CAMISA AZUL 8 20 2", "", "CAMISAS 16 40", "", "BLUSAS", "2 11 CAMISA ROJA 12 30 1", "1 11 CAMISA ROJA 12 30 1", "", "BLUSAS 24 60", ""},
                     Filas(hoja, 6, 16, 1, 5, 6, 7, 9, 10))
    End Sub

    ''' <summary>
    ''' The store name D'ANA is written with a doubled quote in the SQL literal. With that store
    ''' chosen, the report must still reach the completion message, and only the last message is
    ''' checked.
    ''' </summary>
    <Fact>
    Public Sub LaEstadisticaPorFamiliaSaleConUnApostrofoEnLaTienda()
        BaseLimpia()
        Datos()
        Consola("mysql", "-uroot " & BD, "INSERT INTO tpv_tiendas (nombre) VALUES ('D''ANA'); UPDATE tpv_tickets_lineas SET Tienda='D''ANA';")
        UtilidadesTests.Estadisticas(Sub(e)
                                         e.cbTiendas.SelectedIndex = e.cbTiendas.Items.IndexOf("D'ANA")
                                         e.rdFamilia.Checked = True
                                         e.btnAceptar.PerformClick()
                                     End Sub)
        Assert.Equal("Creación de hoja excel concluida", Mensajes.LastOrDefault())
    End Sub

    ''' <summary>
    ''' Each block is headed by the description that Datos attached to combination 100 or 101. Its
    ''' total row repeats the supplier figures (16 40 and 24 60).
    ''' </summary>
    <Fact>
    Public Sub LaEstadisticaPorAtributoAgrupaLasLineasPorCombinacion()
        BaseLimpia()
        Datos()
        Dim hoja = UtilidadesTests.Informe(Function(e) e.rdAtributos)
        Assert.Equal({"Color: Azul | Talla: M", "", "CAMISA AZUL 8400000000011 CAMISAS 8 20 2 1", "", "Color: Azul | Talla: M 16 40 2", "", "Color: Rojo | Talla: L", "",
                      "CAMISA ROJA 8400000000028 BLUSAS 12 30 1 2", "CAMISA ROJA 8400000000028 BLUSAS 12 30 1 1", "", "Color: Rojo | Talla: L 24 60 2", ""},
                     Filas(hoja, 6, 18, 1, 2, 3, 4, 6, 7, 8))
    End Sub

    ''' <summary>
    ''' Escribir("REF11") supplies the reference for this report. Only REF11's two lines appear, and
    ''' the header joins name, reference, category and supplier with '||'.
    ''' </summary>
    <Fact>
    Public Sub LaEstadisticaPorProductoDaSoloLaReferenciaPedida()
        BaseLimpia()
        Datos()
        Dim hoja = UtilidadesTests.Informe(Function(e) e.rdProducto, Escribir("REF11"))
        Assert.Equal({"CAMISA ROJA || Referencia: REF11 || Categoría: BLUSAS   || Proveedor: MODAS NORTE", "", "CAMISA ROJA 8400000000028 12 30 1", "CAMISA ROJA 8400000000028 12 30 1", "", "CAMISA ROJA 24 60 2", ""},
                     Filas(hoja, 6, 12, 1, 2, 3, 5, 6))
    End Sub

End Class
